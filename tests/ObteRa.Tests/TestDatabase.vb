' Test helper: points the library at the SQL Server stand-in (port in OBTERA_SQL_PORT, 14330 by
' default) and runs the tests' own parameterised SQL for the rows the larger program writes.
Imports System.Data.SqlClient

Friend Module TestDatabase

    ''' <summary>
    ''' An exam document as the larger program writes one: the header in single quotes.
    ''' </summary>
    Public Const ExamXml As String = "<?xml version='1.0'?><exam><note>O'Brien</note></exam>"

    Public ReadOnly ConnectionString As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("OBTERA_SQL_PORT"), "14330") & ";Initial Catalog=ObteRa;User ID=obtera;Password=stand-in;Connect Timeout=10"

    ''' <summary>
    ''' Configures the library as a caller does, with the image store in a new folder.
    ''' </summary>
    Public Function Configure() As clsGlobalParameters
        Dim oParameters As New clsGlobalParameters
        oParameters.ConnectionString = ConnectionString
        oParameters.IndexDB = "ObteRa"
        oParameters.UserID = "tester"
        oParameters.Password = "secret"
        oParameters.PelmeNixServiceUrl = ""
        Dim szStore As String = Path.Combine(Path.GetTempPath(), "obtera-store-" & Path.GetRandomFileName())
        Directory.CreateDirectory(szStore)
        oParameters.GIImagePath = szStore & "\"
        Return oParameters
    End Function

    Public Function Execute(szSql As String, ParamArray Values As Object()) As Integer
        Return Run(szSql, Values, Function(cmd) cmd.ExecuteNonQuery())
    End Function

    Public Function Rows(szSql As String, ParamArray Values As Object()) As DataTable
        Return Run(szSql, Values, Function(cmd)
                                      Dim dt As New DataTable
                                      dt.Load(cmd.ExecuteReader())
                                      Return dt
                                  End Function)
    End Function

    Public Function Scalar(szSql As String, ParamArray Values As Object()) As Object
        Return Run(szSql, Values, Function(cmd) cmd.ExecuteScalar())
    End Function

    ''' <summary>
    ''' Values bind to @p0, @p1, ... in order.
    ''' </summary>
    Private Function Run(Of T)(szSql As String, Values As Object(), Work As Func(Of SqlCommand, T)) As T
        Using cn As New SqlConnection(ConnectionString), cmd As New SqlCommand(szSql, cn)
            For i As Integer = 0 To Values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            cn.Open()
            Return Work(cmd)
        End Using
    End Function

    ''' <summary>
    ''' A new document saved as a caller saves one: next ID, properties, XML, InsertDocument.
    ''' </summary>
    Public Function NewDocument(szType As String, Optional szXml As String = ExamXml) As comClsDocument
        Dim oDocument As New comClsDocument(Company_Type.C_MEDICAL)
        oDocument.SetDocumentID()
        oDocument.DocumentType = szType
        oDocument.DocumentName = szType & " " & oDocument.DocumentID & ".xml"
        oDocument.DocumentDate = "2026-12-01 10:00:00"
        oDocument.DocumentScanDate = "2026-12-01 10:05:00"
        oDocument.DocumentNote = "note"
        oDocument.IsPrivate = Public_Or_Private_Mode.IsPublic
        oDocument.DocSourceType = Doc_Source_Type.C_EXAM_DOCUMENT
        oDocument.SetDocumentFilename(".xml", "LOC")
        oDocument.XmlString = szXml
        Assert.Equal(oDocument.DocumentID, oDocument.InsertDocument())
        Return oDocument
    End Function

    Public Function Link(nDocID As Integer, szType As String, nCategory As Doc_Category_Type, szQualifier As String, Optional nIsLive As Integer = 0) As Integer
        Execute("INSERT INTO DocumentLink (DocID, DocType, DocQualifierID, DocName, DocCatID, DocLedgerPosition, IsLive) VALUES (@p0, @p1, @p2, @p3, @p4, 0, @p5)", nDocID, szType, szQualifier, szType & " link", CInt(nCategory), nIsLive)
        Return CInt(Scalar("SELECT MAX(DocLinkID) FROM DocumentLink"))
    End Function

End Module
