' Example: one document through its life, as a calling program uses ObteRa.
' Usage: ObteRaExample.exe CONNECTION-STRING INDEX-DATABASE USER IMAGE-FOLDER PELMENIX-URL
' It walks the document once with the image store in IMAGE-FOLDER and once through the PelmeNix
' service at PELMENIX-URL, and prints what the library returned at each step.
Module Program

    Function Main(args As String()) As Integer
        ' Fewer than five arguments prints the usage line and exits with code 2, and any arguments
        ' past the fifth are ignored.
        If args.Length < 5 Then
            Console.Error.WriteLine("usage: ObteRaExample.exe CONNECTION-STRING INDEX-DATABASE USER IMAGE-FOLDER PELMENIX-URL")
            Return 2
        End If
        Dim oParameters As New clsGlobalParameters
        oParameters.ConnectionString = args(0)
        oParameters.IndexDB = args(1)
        oParameters.UserID = args(2)
        ' Trailing slashes or backslashes are trimmed and exactly one backslash is added, so both
        ' "C:\img/" and "C:\img\\" become "C:\img\".
        oParameters.GIImagePath = args(3).TrimEnd("/"c, "\"c) & "\"

        Console.WriteLine("== Image store in the folder " & oParameters.GIImagePath)
        oParameters.PelmeNixServiceUrl = ""
        WalkDocument(oParameters)

        Console.WriteLine("== Image store through the PelmeNix service at " & args(4))
        ' The same parameters object serves both walks, and only the service URL differs between
        ' them.
        oParameters.PelmeNixServiceUrl = args(4)
        WalkDocument(oParameters)

        ' This runs once, after both walks, so it removes the files registered in either walk.
        basTempFiles.DeleteTempFiles()
        Return 0
    End Function

    Private Sub WalkDocument(oParameters As clsGlobalParameters)
        Dim oDocument As New comClsDocument(Company_Type.C_MEDICAL)
        ' The ID must be set first, because DocumentName below is built from DocumentID.
        Console.WriteLine("SetDocumentID: " & oDocument.SetDocumentID())
        oDocument.DocumentType = "EXAM"
        oDocument.DocumentName = "Eye exam " & oDocument.DocumentID & ".xml"
        oDocument.DocumentScanDate = Now.ToString()
        oDocument.DocumentPath = oParameters.GIImagePath
        Console.WriteLine("SetDocumentFilename: " & oDocument.SetDocumentFilename(".xml", "MAIN"))
        Dim szXml As String = "<?xml version='1.0'?><exam><patient>Jane O'Neil</patient><visual_acuity>20/20</visual_acuity></exam>"
        oDocument.XmlString = szXml
        Console.WriteLine("XmlString set to: " & szXml)
        Console.WriteLine("InsertDocument: " & oDocument.InsertDocument())
        Console.WriteLine("SaveImageToImageStore: " & oDocument.SaveImageToImageStore(oDocument.DocumentFilename, New StringBuilder(szXml)))

        ' A fresh instance loads the document by its ID, so the fields printed next come from
        ' GetDocument and not from the first object.
        Dim oLoaded As New comClsDocument(Company_Type.C_MEDICAL)
        Console.WriteLine("GetDocument(" & oDocument.DocumentID & "): " & oLoaded.GetDocument(oDocument.DocumentID))
        Console.WriteLine("  DocumentName: " & oLoaded.DocumentName & ", DocumentFilename: " & oLoaded.DocumentFilename & ", DocumentPath: " & oLoaded.DocumentPath)
        Console.WriteLine("  XmlString: " & oLoaded.XmlString)

        Dim szTarget As String = oLoaded.GetDocTempFilename(oLoaded.DocumentFilename)
        Console.WriteLine("RetrieveImageFromImageStore(" & szTarget & "): " & oLoaded.RetrieveImageFromImageStore(szTarget))
        Dim szFile As String = New comClsCompression().DecompressFile(szTarget)
        ' Registering the decompressed file lets the DeleteTempFiles call in Main remove it.
        basTempFiles.AddTempFile(szFile)
        Console.WriteLine("  DecompressFile: " & szFile & ", which holds: " & File.ReadAllText(szFile))
    End Sub

End Module
