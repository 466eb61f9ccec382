' The image store through the PelmeNix stand-in (OBTERA_PELMENIX_URL, its store folder
' OBTERA_PELMENIX_STORE), with the SQL Server stand-in for the rows.
Public Class PelmeNixStoreTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test reconfigures the shared globals.
    ''' </summary>
    Public Sub New()
        Dim oParameters As clsGlobalParameters = Configure()
        oParameters.GIImagePath = Environment.GetEnvironmentVariable("OBTERA_PELMENIX_STORE") & "\"
        oParameters.PelmeNixServiceConnectionString = ConnectionString
        oParameters.PelmeNixServiceUrl = Environment.GetEnvironmentVariable("OBTERA_PELMENIX_URL")
    End Sub

    Private Shared Function InStore(szFileName As String) As String
        Return Path.Combine(Environment.GetEnvironmentVariable("OBTERA_PELMENIX_STORE"), szFileName)
    End Function

    <Fact>
    Public Sub WebServiceStore_SavesRetrievesRenamesAndDeletes()
        Dim oDocument As New comClsDocument(NewDocument("EXAM").DocumentID)
        Assert.Equal(oDocument.DocumentFilename, oDocument.SaveImageToImageStore(oDocument.DocumentFilename, New StringBuilder(ExamXml)))
        ' The targets already hold a longer file: retrieving replaces it whole.
        Dim szTarget As String = oDocument.GetDocTempFilename(oDocument.DocumentFilename)
        ' The 4000-byte target is longer than the stored file, so any leftover tail would break
        ' the byte comparison below.
        File.WriteAllText(szTarget, New String("x"c, 4000))
        Assert.True(oDocument.RetrieveImageFromImageStore(szTarget))
        Assert.Equal(File.ReadAllBytes(InStore(oDocument.DocumentFilename)), File.ReadAllBytes(szTarget))
        ' The stored file is gzip data; unpacking it must give back the exam XML.
        Assert.Equal(ExamXml, File.ReadAllText(New comClsCompression().DecompressFile(szTarget)))

        oDocument.SaveImageToImageStore(oDocument.DocumentName, New StringBuilder(ExamXml))
        Dim szXml As String = basTempFiles.GetTempFileName(".xml")
        File.WriteAllText(szXml, New String("x"c, 4000))
        ' With False the raw XML comes back; with True an HTML rendering that shows the note in
        ' bold.
        Assert.True(oDocument.RetrieveImageFromImageStore(szXml, False))
        Assert.Equal(ExamXml, File.ReadAllText(szXml))
        Dim szHtml As String = basTempFiles.GetTempFileName(".htm")
        Assert.True(oDocument.RetrieveImageFromImageStore(szHtml, True))
        Assert.Contains("<b>note:</b> O'Brien", File.ReadAllText(szHtml))

        Dim szOld As String = oDocument.DocumentFilename
        ' An empty extension keeps .xml.gz. Scan date 2026-12-01 10:05:00 gives 12012026100500, so
        ' the store file is renamed and the Document row is updated.
        Dim szNew As String = oDocument.ResetDocumentFilename("", "WEB")
        Assert.Equal("EXAM_WEB_12012026100500_" & oDocument.DocumentID & ".xml.gz", szNew)
        Assert.False(File.Exists(InStore(szOld)))
        Assert.True(File.Exists(InStore(szNew)))
        Assert.Equal(szNew, Scalar("SELECT DocFileName FROM Document WHERE DocID = @p0", oDocument.DocumentID))

        ' One call takes a file name and one takes a document ID; the ID form removes the file
        ' named in the row.
        Assert.True(oDocument.DeleteFileFromDocumentStore(oDocument.DocumentName))
        Assert.False(File.Exists(InStore(oDocument.DocumentName)))
        Assert.True(oDocument.DeleteFileFromDocumentStore(oDocument.DocumentID))
        Assert.False(File.Exists(InStore(szNew)))
    End Sub

    <Fact>
    Public Sub ARefusedToken_IsReplacedOnce()
        Dim oDocument As New comClsDocument(NewDocument("EXAM").DocumentID)
        szGPelmenixToken = "refused"
        Assert.Equal(oDocument.DocumentFilename, oDocument.SaveImageToImageStore(oDocument.DocumentFilename, New StringBuilder(ExamXml)))
        Assert.True(File.Exists(InStore(oDocument.DocumentFilename)))
        Assert.NotEqual("refused", szGPelmenixToken)
    End Sub

End Class
