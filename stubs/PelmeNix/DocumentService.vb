' STAND-IN for the PelmeNix document web service: the contract the library calls, and the file work.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Text
Imports Microsoft.Data.Sqlite

''' <summary>
''' The sign-in values; the stand-in checks none of them.
''' </summary>
<DataContract(Name:="clsToken", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeNixService")>
Public Class clsToken
    <DataMember> Public Property ConnectionString As String
    <DataMember> Public Property IPAddress As String
    <DataMember> Public Property Password As String
    <DataMember> Public Property UserName As String
End Class

<ServiceContract(Name:="iPelmeNixHttp", [Namespace]:="http://tempuri.org/")>
Public Interface IPelmeNixHttp
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/CreateToken", ReplyAction:="http://tempuri.org/iPelmeNixHttp/CreateTokenResponse")>
    Function CreateToken(oToken As clsToken) As String
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromFile", ReplyAction:="http://tempuri.org/iPelmeNixHttp/GetDocumentImageFromFileResponse")>
    Function GetDocumentImageFromFile(TokenString As String, DocumentFileNameAndPath As String) As String
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/SaveDocumentImageToStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/SaveDocumentImageToStoreResponse")>
    Function SaveDocumentImageToStore(TokenString As String, ImageB64 As String, TargetFileNameAndPath As String) As String
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/DeleteFileByFileNameFromDocumentStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/DeleteFileByFileNameFromDocumentStoreResponse")>
    Function DeleteFileByFileNameFromDocumentStore(TokenString As String, FilenameAndPath As String) As String
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/DeleteFileByIDFromDocumentStore", ReplyAction:="http://tempuri.org/iPelmeNixHttp/DeleteFileByIDFromDocumentStoreResponse")>
    Function DeleteFileByIDFromDocumentStore(TokenString As String, DocID As String) As String
    <OperationContract(Action:="http://tempuri.org/iPelmeNixHttp/RenameDocument", ReplyAction:="http://tempuri.org/iPelmeNixHttp/RenameDocumentResponse")>
    Function RenameDocument(TokenString As String, CurrentFileNameAndPath As String, TargetFileNameAndPath As String) As String
End Interface

Public Class DocumentService
    Implements IPelmeNixHttp

    Private ReadOnly Tokens As New ConcurrentDictionary(Of String, Boolean)
    Private ReadOnly StoreFolder As String
    Private ReadOnly DatabaseFile As String

    Public Sub New(StoreFolder As String, DatabaseFile As String)
        Me.StoreFolder = StoreFolder
        Me.DatabaseFile = DatabaseFile
    End Sub

    Public Function CreateToken(oToken As clsToken) As String Implements IPelmeNixHttp.CreateToken
        Dim szToken As String = Guid.NewGuid().ToString("N")
        Tokens(szToken) = True
        Return szToken
    End Function

    ''' <summary>
    ''' The file's bytes as Base64 text, wrapped as the library's comClsCompressedString wraps text:
    ''' &lt;COMPRESSED&gt;Base64(GZip(utf-8 text))&lt;/COMPRESSED&gt;. "" when there is no such file;
    ''' Nothing for a token it didn't give.
    ''' </summary>
    Public Function GetDocumentImageFromFile(TokenString As String, DocumentFileNameAndPath As String) As String Implements IPelmeNixHttp.GetDocumentImageFromFile
        If Not Tokens.ContainsKey(If(TokenString, "")) Then Return Nothing
        Dim szFile As String = LocalPath(DocumentFileNameAndPath)
        If Not File.Exists(szFile) Then Return ""
        Dim TextBytes As Byte() = Encoding.UTF8.GetBytes(Convert.ToBase64String(File.ReadAllBytes(szFile)))
        Using Compressed As New MemoryStream
            Using Zip As New GZipStream(Compressed, CompressionMode.Compress)
                Zip.Write(TextBytes, 0, TextBytes.Length)
            End Using
            Return "<COMPRESSED>" & Convert.ToBase64String(Compressed.ToArray()) & "</COMPRESSED>"
        End Using
    End Function

    Public Function SaveDocumentImageToStore(TokenString As String, ImageB64 As String, TargetFileNameAndPath As String) As String Implements IPelmeNixHttp.SaveDocumentImageToStore
        Return FileWork(TokenString, Sub() File.WriteAllBytes(LocalPath(TargetFileNameAndPath), Convert.FromBase64String(ImageB64)))
    End Function

    Public Function DeleteFileByFileNameFromDocumentStore(TokenString As String, FilenameAndPath As String) As String Implements IPelmeNixHttp.DeleteFileByFileNameFromDocumentStore
        Return FileWork(TokenString, Sub() File.Delete(LocalPath(FilenameAndPath)))
    End Function

    ''' <summary>
    ''' The file named by the Document row: DocFileName in its archive batch's TargetPath, or in the
    ''' store folder.
    ''' </summary>
    Public Function DeleteFileByIDFromDocumentStore(TokenString As String, DocID As String) As String Implements IPelmeNixHttp.DeleteFileByIDFromDocumentStore
        Return FileWork(TokenString,
            Sub()
                Using Db As New SqliteConnection("Data Source=" & DatabaseFile & ";Mode=ReadOnly"), cmd As SqliteCommand = Db.CreateCommand()
                    Db.Open()
                    cmd.CommandText = "SELECT Document.DocFileName, DocArchiveBatch.TargetPath FROM Document LEFT JOIN DocArchiveBatch ON Document.ArchiveBatchID = DocArchiveBatch.BatchID WHERE Document.DocID = @DocID"
                    cmd.Parameters.AddWithValue("@DocID", CInt(DocID))
                    Using Reader As SqliteDataReader = cmd.ExecuteReader()
                        If Not Reader.Read() Then Throw New FileNotFoundException("No document " & DocID)
                        Dim szFolder As String = If(Reader.IsDBNull(1) OrElse Reader.GetString(1) = "", StoreFolder, LocalPath(Reader.GetString(1)))
                        File.Delete(Path.Combine(szFolder, Reader.GetString(0).Replace("\"c, "/"c)))
                    End Using
                End Using
            End Sub)
    End Function

    Public Function RenameDocument(TokenString As String, CurrentFileNameAndPath As String, TargetFileNameAndPath As String) As String Implements IPelmeNixHttp.RenameDocument
        Return FileWork(TokenString, Sub() File.Move(LocalPath(CurrentFileNameAndPath), LocalPath(TargetFileNameAndPath)))
    End Function

    ''' <summary>
    ''' "true" when the work is done; "false" for a token it didn't give or work that failed.
    ''' </summary>
    Private Function FileWork(TokenString As String, Work As Action) As String
        If Not Tokens.ContainsKey(If(TokenString, "")) Then Return "false"
        Try
            Work()
            Return "true"
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is SqliteException
            Console.Error.WriteLine(ex.Message)
            Return "false"
        End Try
    End Function

    ''' <summary>
    ''' Paths come as a Windows client writes them: "\" is a separator. A name without a folder is in
    ''' the store folder.
    ''' </summary>
    Private Function LocalPath(szPath As String) As String
        Return Path.Combine(StoreFolder, szPath.Replace("\"c, "/"c))
    End Function

End Class
