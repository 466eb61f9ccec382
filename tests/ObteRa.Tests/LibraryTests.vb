' What needs no server: configuration, file names, icons, compression, temporary files.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LibraryTests

    <Fact>
    Public Sub PelmeNixServiceUrl_SwitchesTheImageStore()
        ' The URL setter drives shared globals: an http or https address turns on bGIUseWebService
        ' and creates gPelmeNixService, and an empty string turns the flag back off.
        Dim oParameters As New clsGlobalParameters
        Try
            oParameters.PelmeNixServiceUrl = "https://localhost:1/PelmeNix.svc"
            Assert.True(bGIUseWebService)
            Assert.NotNull(gPelmeNixService)
            oParameters.PelmeNixServiceUrl = "http://localhost:1/PelmeNix.svc"
            Assert.True(bGIUseWebService)
            oParameters.PelmeNixServiceUrl = ""
            Assert.False(bGIUseWebService)
        Finally
            ' Reset in Finally because these are process-wide globals; the assembly-level setting
            ' that disables parallel tests keeps other tests from seeing them mid-change.
            oParameters.PelmeNixServiceUrl = ""
        End Try
    End Sub

    <Fact>
    Public Sub DocumentFileNames_FollowTypeLocationDateAndID()
        Dim oDocument As New comClsDocument
        oDocument.DocumentID = 42
        oDocument.DocumentType = "SCAN"
        oDocument.DocumentScanDate = "2024-03-05 14:07:09"
        ' The name built from scan date 2024-03-05 14:07:09 is 03052024020709, so hour 14 shows as
        ' 02 (a 12-hour clock); SetDocumentFilename puts the date before the ID and appends .gz.
        Assert.Equal("SCAN_LOC_03052024020709_42.pdf.gz", oDocument.SetDocumentFilename(".pdf", "LOC"))
        ' SetDocumentFilename also stores the name it returns in DocumentFilename.
        Assert.Equal("SCAN_LOC_03052024020709_42.pdf.gz", oDocument.DocumentFilename)
        ' GetDocumentFilename swaps the order to ID then date and adds no .gz.
        Assert.Equal("SCAN_LOC_42_03052024020709.tif", oDocument.GetDocumentFilename(".tif", "LOC"))
        oDocument.DocumentType = ""
        ' With an empty type the test expects UNK and only today's date, with no time part.
        Assert.Equal("UNK_LOC_42_" & Format(Now, "MMddyyyy") & ".tif", oDocument.GetDocumentFilename(".tif", "LOC"))

        ' The temporary name keeps the whole double extension, not just the last part.
        Dim szTemp As String = oDocument.GetDocTempFilename("SCAN_42.pdf.gz")
        Assert.EndsWith(".pdf.gz", szTemp)
        Assert.EndsWith(".xml", oDocument.GetDocTempFilename("SCAN_42.xml"))
    End Sub

    <Fact>
    Public Sub SaveIcon_CopiesIntoTheIconsFolder()
        Dim szFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(szFolder)
        File.WriteAllText(Path.Combine(szFolder, "chart.ico"), "icon")
        Dim oDocument As New comClsDocument
        ' Arguments are the new name, the source name and the source folder; 1 is what the call
        ' returns when the copy succeeds.
        Assert.Equal(1, oDocument.SaveIcon("test_chart.ico", "chart.ico", szFolder))
        Dim szSaved As String = Path.Combine(My.Application.Info.DirectoryPath, "Icons", "test_chart.ico")
        Assert.Equal("icon", File.ReadAllText(szSaved))
        ' The copy lands under the application folder rather than the temp folder, so the test
        ' removes it itself.
        File.Delete(szSaved)
    End Sub

    <Fact>
    Public Sub CompressFile_ThenDecompressFile_GivesTheBytesBack()
        Dim szFile As String = Path.GetTempFileName()
        ' 5003 bytes of mostly repeated characters, so the gzip output must come out smaller.
        Dim Bytes As Byte() = Encoding.UTF8.GetBytes(New String("x"c, 5000) & "end")
        File.WriteAllBytes(szFile, Bytes)
        Dim oCompression As New comClsCompression
        ' With an empty second argument the archive is written beside the source, named with .gz
        ' appended.
        Dim szCompressed As String = oCompression.CompressFile(szFile, "")
        Assert.Equal(szFile & ".gz", szCompressed)
        Assert.True(New FileInfo(szCompressed).Length < Bytes.Length)
        ' Deleting the original proves DecompressFile rebuilds it from the archive alone.
        File.Delete(szFile)
        ' DecompressFile returns the path with .gz stripped.
        Assert.Equal(szFile, oCompression.DecompressFile(szCompressed))
        Assert.Equal(Bytes, File.ReadAllBytes(szFile))
        ' A .gz file is not compressed again.
        Assert.Equal("", oCompression.CompressFile(New FileInfo(szCompressed), ""))
    End Sub

    ''' <summary>
    ''' Set up as the library's callers set one up: utf-8, between <COMPRESSED> tags.
    ''' </summary>
    Private Shared Function NewCompressedString() As comClsCompressedString
        Dim oString As New comClsCompressedString(Encoding.UTF8)
        oString.PrefixForCompressedString = "<COMPRESSED>"
        oString.SuffixForCompressedString = "</COMPRESSED>"
        Return oString
    End Function

    <Fact>
    Public Sub DecompressXml_UnwrapsOnlyCompressedText()
        Dim oString As comClsCompressedString = NewCompressedString()
        oString.UnCompressed = "<exam>O'Brien</exam>"
        Dim oCompression As New comClsCompression
        ' Text between the prefix and suffix is unpacked back to the original XML.
        Assert.Equal("<exam>O'Brien</exam>", oCompression.DecompressXml(oString.Compressed))
        ' Text without the prefix passes through unchanged.
        Assert.Equal("<exam>plain</exam>", oCompression.DecompressXml("<exam>plain</exam>"))
        ' Doubled single quotes are collapsed to one.
        Assert.Equal("<?xml version='1.0'?><a/>", oCompression.DecompressXml("<?xml version=''1.0''?><a/>"))
        ' Nothing in gives Nothing out.
        Assert.Null(oCompression.DecompressXml(Nothing))
    End Sub

    <Fact>
    Public Sub CompressedString_RoundTripsAndRejectsOtherText()
        Dim oString As comClsCompressedString = NewCompressedString()
        ' ö and ß take two UTF-8 bytes each, so these 406 characters are 408 bytes.
        Dim szText As String = "Größe " & New String("a"c, 400)
        oString.UnCompressed = szText
        Dim szCompressed As String = oString.Compressed
        Assert.StartsWith("<COMPRESSED>", szCompressed)
        Assert.EndsWith("</COMPRESSED>", szCompressed)
        ' The compressed size must be below the 406-character input.
        Assert.True(oString.Compressed_Size > 0 AndAlso oString.Compressed_Size < szText.Length)

        Dim oBack As comClsCompressedString = NewCompressedString()
        oBack.Compressed = szCompressed
        Assert.Equal(szText, oBack.UnCompressed)
        ' UnCompressed_Size counts UTF-8 bytes (408 here), not characters.
        Assert.Equal(CLng(Encoding.UTF8.GetByteCount(szText)), oBack.UnCompressed_Size)

        ' Missing tags, invalid base64 and Nothing each leave the size at 0 without an exception
        ' reaching the test.
        oBack.Compressed = "no prefix here"
        Assert.Equal(0L, oBack.UnCompressed_Size)
        oBack.Compressed = "<COMPRESSED>not base64!</COMPRESSED>"
        Assert.Equal(0L, oBack.UnCompressed_Size)
        oBack.Compressed = Nothing
        Assert.Equal(0L, oBack.UnCompressed_Size)
    End Sub

    <Fact>
    Public Sub TempFiles_AreFreeNamesAndDeletedTogether()
        Dim szHtml As String = basTempFiles.GetTempFileName(".html")
        Assert.EndsWith(".html", szHtml)
        ' GetTempFileName hands out a free name without creating the file.
        Assert.False(File.Exists(szHtml))
        File.WriteAllText(szHtml, "<html/>")
        Dim szPlain As String = basTempFiles.GetTempFileName()
        File.WriteAllText(szPlain, "x")
        Dim szOwn As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        File.WriteAllText(szOwn, "y")
        ' A file the caller made itself can join the list that DeleteTempFiles clears.
        Assert.True(basTempFiles.AddTempFile(szOwn))

        ' One call removes every listed file: both generated names and the added one.
        Assert.True(basTempFiles.DeleteTempFiles())
        Assert.False(File.Exists(szHtml))
        Assert.False(File.Exists(szPlain))
        Assert.False(File.Exists(szOwn))
    End Sub

End Class
