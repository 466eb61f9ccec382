' STAND-IN for Microsoft SQL Server: one client connection, read and answered as TDS 7.4 messages.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serves one client connection over TDS. Run reads each message and passes it, by packet type, to
''' the prelogin, login, batch, RPC or transaction handler. The reply goes back as TABULAR_RESULT
''' packets of the size the login chose. Any non-IO exception becomes an error and a DONE reply, so
''' the loop keeps serving. Transactions are savepoints named after the session. They are rolled
''' back when the client asks for a reset or when the connection ends.
''' </summary>
Public Class TdsSession

    Private Const SQL_BATCH As Byte = &H1
    Private Const RPC As Byte = &H3
    Private Const ATTENTION As Byte = &H6
    Private Const TRANSACTION_MANAGER As Byte = &HE
    Private Const LOGIN7 As Byte = &H10
    Private Const PRELOGIN As Byte = &H12
    Private Const TABULAR_RESULT As Byte = &H4

    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly SessionID As Integer
    Private PacketSize As Integer = 4096
    Private bInTransaction As Boolean = False

    Public Sub New(Client As TcpClient, SessionID As Integer)
        Me.Client = Client
        Me.Stream = Client.GetStream()
        Me.SessionID = SessionID
    End Sub

    Private ReadOnly Property SavepointName As String
        Get
            Return "session" & SessionID
        End Get
    End Property

    Public Sub Run()
        Try
            Do
                Dim nType As Byte, nStatus As Byte
                Dim Payload As Byte() = ReadMessage(nType, nStatus)
                If Payload Is Nothing Then Exit Do
                ' A connection taken again from the client's pool asks for a reset: its open
                ' transaction, if any, is rolled back.
                If (nStatus And &H8) <> 0 AndAlso bInTransaction Then EndTransaction(False)
                Dim Reply As New TdsWriter
                Try
                    Select Case nType
                        Case PRELOGIN : WritePreloginReply(Reply)
                        Case LOGIN7 : WriteLoginReply(Payload, Reply)
                        Case SQL_BATCH
                            Dim nStart As Integer = SkipAllHeaders(Payload)
                            ExecuteSql(Encoding.Unicode.GetString(Payload, nStart, Payload.Length - nStart), New List(Of KeyValuePair(Of String, Object)), Reply, &HFD)
                        Case RPC : RunRpc(Payload, Reply)
                        Case TRANSACTION_MANAGER : RunTransactionRequest(Payload, Reply)
                        Case ATTENTION : Reply.WriteDone(&HFD, &H20, 0)
                        Case Else
                            Reply.WriteError(50000, "Unsupported TDS message type " & nType)
                            Reply.WriteDone(&HFD, &H2, 0)
                    End Select
                Catch ex As Exception When TypeOf ex IsNot IOException
                    Reply = New TdsWriter
                    Reply.WriteError(50000, ex.Message)
                    Reply.WriteDone(&HFD, &H2, 0)
                End Try
                WriteMessage(Reply.ToArray())
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Finally
            If bInTransaction Then EndTransaction(False)
            Client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef nType As Byte, ByRef nStatus As Byte) As Byte()
        Dim Message As New MemoryStream
        Dim Header(7) As Byte
        Dim bFirst As Boolean = True
        Do
            If Not ReadExactly(Header, 8) Then Return Nothing
            If bFirst Then
                nType = Header(0)
                nStatus = Header(1)
                bFirst = False
            End If
            Dim nLength As Integer = (CInt(Header(2)) << 8) Or Header(3)
            Dim Body(nLength - 9) As Byte
            If Not ReadExactly(Body, nLength - 8) Then Return Nothing
            Message.Write(Body, 0, Body.Length)
        Loop Until (Header(1) And &H1) <> 0
        Return Message.ToArray()
    End Function

    Private Function ReadExactly(Buffer As Byte(), nCount As Integer) As Boolean
        Dim nRead As Integer = 0
        While nRead < nCount
            Dim n As Integer = Stream.Read(Buffer, nRead, nCount - nRead)
            If n = 0 Then Return False
            nRead += n
        End While
        Return True
    End Function

    Private Sub WriteMessage(Message As Byte())
        Dim nChunk As Integer = PacketSize - 8
        Dim nOffset As Integer = 0
        Dim nPacket As Byte = 1
        Do
            Dim nLength As Integer = Math.Min(nChunk, Message.Length - nOffset)
            Dim bLast As Boolean = nOffset + nLength >= Message.Length
            Dim Header As Byte() = {TABULAR_RESULT, CByte(If(bLast, 1, 0)), CByte((nLength + 8) >> 8), CByte((nLength + 8) And &HFF), 0, 0, nPacket, 0}
            Stream.Write(Header, 0, 8)
            Stream.Write(Message, nOffset, nLength)
            nOffset += nLength
            nPacket = CByte((nPacket + 1) And &HFF)
            If bLast Then Exit Do
        Loop
        Stream.Flush()
    End Sub

    ''' <summary>
    ''' VERSION, ENCRYPTION = not supported (the login and all that follows go in clear),
    ''' INSTOPT = 0, THREADID, MARS = off.
    ''' </summary>
    Private Sub WritePreloginReply(Reply As TdsWriter)
        Dim Options As Byte()() = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim nOffset As Integer = Options.Length * 5 + 1
        For i As Integer = 0 To Options.Length - 1
            Reply.WriteByte(CByte(i))
            Reply.WriteByte(CByte(nOffset >> 8)) : Reply.WriteByte(CByte(nOffset And &HFF))
            Reply.WriteByte(0) : Reply.WriteByte(CByte(Options(i).Length))
            nOffset += Options(i).Length
        Next
        Reply.WriteByte(&HFF)
        For Each OptionData As Byte() In Options
            Reply.WriteBytes(OptionData)
        Next
    End Sub

    ''' <summary>
    ''' Any login is accepted without checking the user or password, unlike SQL Server, which
    ''' authenticates it; only the requested packet size is read from the request.
    ''' </summary>
    Private Sub WriteLoginReply(Login As Byte(), Reply As TdsWriter)
        Dim nRequested As Integer = BitConverter.ToInt32(Login, 8)
        If nRequested >= 512 AndAlso nRequested <= 32767 Then PacketSize = nRequested
        Reply.WriteEnvChange(1, Encoding.Unicode.GetBytes("ObteRa"), Encoding.Unicode.GetBytes("master"), True)
        Reply.WriteEnvChange(7, Collation, New Byte() {}, False)
        ' LOGINACK: SQL_TSQL, TDS 7.4, program name, version 11.0.
        Dim Name As Byte() = Encoding.Unicode.GetBytes("Microsoft SQL Server")
        Reply.WriteByte(&HAD)
        Reply.WriteUInt16(1 + 4 + 1 + Name.Length + 4)
        Reply.WriteByte(1)
        Reply.WriteBytes(New Byte() {&H74, 0, 0, &H4})
        Reply.WriteByte(CByte(Name.Length \ 2))
        Reply.WriteBytes(Name)
        Reply.WriteBytes(New Byte() {11, 0, 0, 0})
        Reply.WriteEnvChange(4, Encoding.Unicode.GetBytes(PacketSize.ToString()), Encoding.Unicode.GetBytes("4096"), True)
        Reply.WriteDone(&HFD, 0, 0)
    End Sub

    Private Shared Function SkipAllHeaders(Payload As Byte()) As Integer
        Return BitConverter.ToInt32(Payload, 0)
    End Function

    ''' <summary>
    ''' sp_executesql (procedure id 10): the statement, its parameter list, then the values, bound by
    ''' name.
    ''' </summary>
    Private Sub RunRpc(Payload As Byte(), Reply As TdsWriter)
        Dim Reader As New TdsReader(Payload, SkipAllHeaders(Payload))
        Dim nNameLength As Integer = Reader.ReadUInt16()
        Dim szProcedure As String
        If nNameLength = &HFFFF Then
            szProcedure = If(Reader.ReadUInt16() = 10, "sp_executesql", "?")
        Else
            szProcedure = Reader.ReadUnicode(nNameLength)
        End If
        Reader.ReadUInt16()
        Dim Values As New List(Of KeyValuePair(Of String, Object))
        While Reader.Position < Payload.Length
            Dim szName As String = Reader.ReadUnicode(Reader.ReadByte())
            Reader.ReadByte()
            Values.Add(New KeyValuePair(Of String, Object)(szName, Reader.ReadTypedValue()))
        End While
        If Not szProcedure.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse Values.Count = 0 Then
            Reply.WriteError(50000, "The stand-in runs only sp_executesql, not " & szProcedure)
            Reply.WriteDone(&HFE, &H2, 0)
            Return
        End If
        ExecuteSql(CStr(Values(0).Value), Values.Skip(2).ToList(), Reply, &HFF)
        Reply.WriteByte(&H79) : Reply.WriteUInt32(0)
        Reply.WriteDone(&HFE, 0, 0)
    End Sub

    ''' <summary>
    ''' Begin (5), commit (7) and rollback (8): a savepoint named after the session, released or
    ''' rolled back to.
    ''' </summary>
    Private Sub RunTransactionRequest(Payload As Byte(), Reply As TdsWriter)
        Dim nRequest As Integer = BitConverter.ToUInt16(Payload, SkipAllHeaders(Payload))
        ' The transaction descriptor is the session ID widened to eight bytes, whereas SQL Server
        ' hands out a descriptor of its own.
        Dim Descriptor As Byte() = BitConverter.GetBytes(CLng(SessionID))
        Try
            Select Case nRequest
                Case 5
                    ExecuteDb("SAVEPOINT " & SavepointName)
                    bInTransaction = True
                    Reply.WriteEnvChange(8, Descriptor, New Byte() {}, False)
                Case 7, 8
                    If bInTransaction Then EndTransaction(nRequest = 7)
                    Reply.WriteEnvChange(If(nRequest = 7, 9, 10), New Byte() {}, Descriptor, False)
                Case Else
                    Reply.WriteError(50000, "Unsupported transaction request " & nRequest)
            End Select
        Catch ex As Microsoft.Data.Sqlite.SqliteException
            Reply.WriteError(50000, ex.Message)
        End Try
        Reply.WriteDone(&HFD, 0, 0)
    End Sub

    Private Sub EndTransaction(bCommit As Boolean)
        bInTransaction = False
        If bCommit Then
            ExecuteDb("RELEASE " & SavepointName)
        Else
            ExecuteDb("ROLLBACK TO " & SavepointName & "; RELEASE " & SavepointName)
        End If
    End Sub

End Class
