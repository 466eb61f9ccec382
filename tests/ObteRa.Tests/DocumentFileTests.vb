' File names, the folder image store, XSL rendering and annotations against the SQL Server stand-in,
' with the image store in a folder.
Public Class DocumentFileTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Configure runs before each one.
    ''' </summary>
    Public Sub New()
        Configure()
    End Sub

    ''' <summary>
    ''' A saved document, loaded again as a caller loads one, so its path is the image store.
    ''' </summary>
    Private Shared Function StoredDocument() As comClsDocument
        ' Each call saves a new EXAM document, so every test works on its own row and its own file
        ' names.
        Return New comClsDocument(NewDocument("EXAM").DocumentID)
    End Function

    <Fact>
    Public Sub ResetDocumentFilename_RenamesTheStoredFileAndTheRow()
        Dim oDocument As comClsDocument = StoredDocument()
        Dim szOld As String = oDocument.DocumentFilename
        ' A file must exist under the old name for the rename to have something to move.
        File.WriteAllText(oDocument.DocumentPath & szOld, "scan")
        Dim szNew As String = oDocument.ResetDocumentFilename(".pdf", "NORTH")
        ' The new name is built from the type code, the location passed here, the same time stamp
        ' that CreateDocument names show, the document ID and the new extension.
        Assert.Equal("EXAM_NORTH_12012026100500_" & oDocument.DocumentID & ".pdf", szNew)
        Assert.False(File.Exists(oDocument.DocumentPath & szOld))
        Assert.Equal("scan", File.ReadAllText(oDocument.DocumentPath & szNew))
        Assert.Equal(szNew, Scalar("SELECT DocFileName FROM Document WHERE DocID = @p0", oDocument.DocumentID))
    End Sub

    <Fact>
    Public Sub FolderImageStore_SavesRetrievesChecksAndDeletes()
        Dim oDocument As comClsDocument = StoredDocument()
        ' The name is switched to plain .xml and saved to the row first, so here the store works
        ' on an uncompressed file, unlike the .xml.gz name that a loaded document gets.
        oDocument.DocumentFilename = "exam_" & oDocument.DocumentID & ".xml"
        Assert.True(oDocument.UpdateDocumentFilename())
        Dim szTarget As String = basTempFiles.GetTempFileName(".xml")
        Assert.Equal(oDocument.DocumentFilename, oDocument.SaveImageToImageStore(oDocument.DocumentFilename, New StringBuilder(ExamXml)))
        Assert.True(oDocument.GetFileExist(oDocument.DocumentFilename, oDocument.DocumentPath))
        Assert.True(oDocument.RetrieveImageFromImageStore(szTarget))
        Assert.Equal(ExamXml, File.ReadAllText(szTarget))
        Assert.True(oDocument.CheckImageSize(szTarget))

        Dim szBig As String = basTempFiles.GetTempFileName(".tif")
        ' A zero-filled array declared with upper bound 600 * 1024 holds 614401 bytes, which
        ' CheckImageSize rejects, while the small XML file above passes.
        File.WriteAllBytes(szBig, New Byte(600 * 1024) {})
        Assert.False(oDocument.CheckImageSize(szBig))

        ' Deleting by ID removes the document's stored file, after which both the existence check
        ' and retrieval fail.
        Assert.True(oDocument.DeleteFileFromDocumentStore(oDocument.DocumentID))
        Assert.False(oDocument.GetFileExist(oDocument.DocumentFilename, oDocument.DocumentPath))
        Assert.False(oDocument.RetrieveImageFromImageStore(szTarget))

        oDocument.SaveImageToImageStore("extra.txt", New StringBuilder("extra"))
        ' Deleting by name removes any named file from the same store; each of the two deletes
        ' logs an FTPFILE DELETE keyed by the document ID, hence a count of 2.
        Assert.True(oDocument.DeleteFileFromDocumentStore("extra.txt"))
        Assert.False(oDocument.GetFileExist("extra.txt", oDocument.DocumentPath))
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM SystemLog WHERE Action = 'DELETE' AND TableName = 'FTPFILE' AND KeyValue = @p0", CStr(oDocument.DocumentID)))
    End Sub

    <Fact>
    Public Sub FolderImageStore_KeepsAGzTargetCompressed()
        Dim oDocument As comClsDocument = StoredDocument()
        Assert.EndsWith(".xml.gz", oDocument.DocumentFilename)
        oDocument.SaveImageToImageStore(oDocument.DocumentFilename, New StringBuilder(ExamXml))
        Dim szTarget As String = oDocument.GetDocTempFilename(oDocument.DocumentFilename)
        Assert.True(oDocument.RetrieveImageFromImageStore(szTarget))
        ' 0x1F is the first byte of a gzip stream, so the retrieved copy stays compressed, and
        ' decompressing it gives back the exact XML.
        Assert.Equal(&H1F, File.ReadAllBytes(szTarget)(0))
        Assert.Equal(ExamXml, File.ReadAllText(New comClsCompression().DecompressFile(szTarget)))
    End Sub

    <Fact>
    Public Sub RetrieveWithXsl_RendersTheExamDocumentAsHtml()
        Dim oDocument As comClsDocument = StoredDocument()
        oDocument.SaveImageToImageStore(oDocument.DocumentName, New StringBuilder(ExamXml))
        Dim szTarget As String = basTempFiles.GetTempFileName(".htm")
        ' The True argument makes retrieval render the stored XML as HTML, as the heading and the
        ' bold label show; the apostrophe in O'Brien comes through as a plain character.
        Assert.True(oDocument.RetrieveImageFromImageStore(szTarget, True))
        Dim szHtml As String = File.ReadAllText(szTarget)
        Assert.Contains("<h1>exam</h1>", szHtml)
        Assert.Contains("<b>note:</b> O'Brien", szHtml)
    End Sub

    <Fact>
    Public Sub Annotations_AreStoredCompressedAndReadBack()
        Dim oDocument As comClsDocument = StoredDocument()
        Dim szFile As String = basTempFiles.GetTempFileName(".xml")
        File.WriteAllText(szFile, "<annotations><line x='1'/></annotations>")
        ' The file's text is stored under annotation number 1, and the new row's ID comes back.
        Dim nID As Integer = oDocument.SaveAnnotationFile(szFile, 1)
        Assert.True(nID > 0)
        ' The column holds the text behind a <COMPRESSED> marker, while GetAnnotation returns the
        ' plain text.
        Assert.StartsWith("<COMPRESSED>", CStr(Scalar("SELECT AnnotateXML FROM DocumentAnnotation WHERE ID = @p0", nID)))
        Assert.Equal("<annotations><line x='1'/></annotations>", oDocument.GetAnnotation(1))

        File.WriteAllText(szFile, "<annotations/>")
        ' The update goes by row ID, and reading by annotation number 1 then gives the new text.
        Assert.Equal(1, oDocument.UpdateAnnotationFile(szFile, nID))
        Assert.Equal("<annotations/>", oDocument.GetAnnotation(1))
        ' A number with no annotation gives an empty string rather than Nothing.
        Assert.Equal("", oDocument.GetAnnotation(2))
    End Sub

End Class
