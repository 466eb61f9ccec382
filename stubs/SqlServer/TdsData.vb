' STAND-IN for Microsoft SQL Server: the TDS tokens it writes and the RPC parameter values it reads.
Imports System.IO
Imports System.Text

Public Class TdsWriter

    Private ReadOnly Buffer As New MemoryStream

    Public Sub WriteByte(Value As Integer)
        Buffer.WriteByte(CByte(Value))
    End Sub

    Public Sub WriteBytes(Value As Byte())
        Buffer.Write(Value, 0, Value.Length)
    End Sub

    Public Sub WriteUInt16(Value As Integer)
        WriteBytes(BitConverter.GetBytes(CUShort(Value)))
    End Sub

    Public Sub WriteUInt32(Value As UInteger)
        WriteBytes(BitConverter.GetBytes(Value))
    End Sub

    ''' <summary>
    ''' B_VARCHAR: a length in characters (one byte), then UCS-2.
    ''' </summary>
    Public Sub WriteBVarChar(Value As String)
        WriteByte(Value.Length)
        WriteBytes(Encoding.Unicode.GetBytes(Value))
    End Sub

    ''' <summary>
    ''' ENVCHANGE: the new and old values as B_VARCHAR (bCharacters, lengths in characters) or as
    ''' B_VARBYTE (lengths in bytes).
    ''' </summary>
    Public Sub WriteEnvChange(nType As Integer, NewValue As Byte(), OldValue As Byte(), bCharacters As Boolean)
        Dim nDivisor As Integer = If(bCharacters, 2, 1)
        WriteByte(&HE3)
        WriteUInt16(1 + 1 + NewValue.Length + 1 + OldValue.Length)
        WriteByte(nType)
        WriteByte(NewValue.Length \ nDivisor) : WriteBytes(NewValue)
        WriteByte(OldValue.Length \ nDivisor) : WriteBytes(OldValue)
    End Sub

    ''' <summary>
    ''' DONE, DONEPROC or DONEINPROC: status (0x01 more, 0x02 error, 0x10 count, 0x20 attention),
    ''' current command, row count.
    ''' </summary>
    Public Sub WriteDone(nToken As Byte, nStatus As Integer, nRowCount As Long)
        WriteByte(nToken)
        WriteUInt16(nStatus)
        WriteUInt16(0)
        WriteBytes(BitConverter.GetBytes(nRowCount))
    End Sub

    ''' <summary>
    ''' ERROR of class 16, which the client raises as a SqlException.
    ''' </summary>
    Public Sub WriteError(nNumber As Integer, szMessage As String)
        Dim Message As Byte() = Encoding.Unicode.GetBytes(szMessage)
        Dim Server As Byte() = Encoding.Unicode.GetBytes("stand-in")
        WriteByte(&HAA)
        WriteUInt16(4 + 1 + 1 + 2 + Message.Length + 1 + Server.Length + 1 + 4)
        WriteBytes(BitConverter.GetBytes(nNumber))
        WriteByte(1)
        WriteByte(16)
        WriteUInt16(szMessage.Length) : WriteBytes(Message)
        WriteByte(Server.Length \ 2) : WriteBytes(Server)
        WriteByte(0)
        WriteUInt32(1)
    End Sub

    Public Function ToArray() As Byte()
        Return Buffer.ToArray()
    End Function

End Class

Public Class TdsReader

    Private ReadOnly Data As Byte()
    Public Position As Integer

    Public Sub New(Data As Byte(), Position As Integer)
        Me.Data = Data
        Me.Position = Position
    End Sub

    Public Function ReadByte() As Integer
        Position += 1
        Return Data(Position - 1)
    End Function

    Public Function ReadUInt16() As Integer
        Position += 2
        Return BitConverter.ToUInt16(Data, Position - 2)
    End Function

    Public Function ReadInt32() As Integer
        Position += 4
        Return BitConverter.ToInt32(Data, Position - 4)
    End Function

    Public Function ReadBytes(nCount As Integer) As Byte()
        Dim Result(nCount - 1) As Byte
        Array.Copy(Data, Position, Result, 0, nCount)
        Position += nCount
        Return Result
    End Function

    Public Function ReadUnicode(nCharacters As Integer) As String
        Return Encoding.Unicode.GetString(ReadBytes(nCharacters * 2))
    End Function

    ''' <summary>
    ''' TYPE_INFO then the value, for the types System.Data.SqlClient sends as parameters. Dates come
    ''' back as the text that the database keeps them as.
    ''' </summary>
    Public Function ReadTypedValue() As Object
        Dim nType As Integer = ReadByte()
        Select Case nType
            Case &H30 : Return CLng(ReadByte())
            Case &H32 : Return CLng(ReadByte())
            Case &H34 : Return CLng(BitConverter.ToInt16(ReadBytes(2), 0))
            Case &H38 : Return CLng(ReadInt32())
            Case &H7F : Return BitConverter.ToInt64(ReadBytes(8), 0)
            Case &H26, &H68, &H6D, &H6F, &H24
                ReadByte()
                Dim nLength As Integer = ReadByte()
                If nLength = 0 Then Return Nothing
                Dim Value As Byte() = ReadBytes(nLength)
                Select Case nType
                    Case &H26, &H68
                        Select Case nLength
                            Case 1 : Return CLng(Value(0))
                            Case 2 : Return CLng(BitConverter.ToInt16(Value, 0))
                            Case 4 : Return CLng(BitConverter.ToInt32(Value, 0))
                            Case Else : Return BitConverter.ToInt64(Value, 0)
                        End Select
                    Case &H6D
                        Return If(nLength = 4, CDbl(BitConverter.ToSingle(Value, 0)), BitConverter.ToDouble(Value, 0))
                    Case &H6F
                        Dim dtValue As Date
                        If nLength = 4 Then
                            dtValue = New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(Value, 0)).AddMinutes(BitConverter.ToUInt16(Value, 2))
                        Else
                            dtValue = New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(Value, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(Value, 4) / 0.3))
                        End If
                        Return dtValue.ToString("yyyy-MM-dd HH:mm:ss.fff")
                    Case Else
                        Return New Guid(Value).ToString()
                End Select
            Case &H6A, &H6C
                ReadByte()
                ReadByte()
                Dim nScale As Integer = ReadByte()
                Dim nLength As Integer = ReadByte()
                If nLength = 0 Then Return Nothing
                Dim nSign As Integer = ReadByte()
                Dim Magnitude As Byte() = ReadBytes(nLength - 1)
                Dim dValue As Decimal = CDec(New Numerics.BigInteger(Magnitude.Concat(New Byte() {0}).ToArray())) / CDec(Math.Pow(10, nScale))
                Return CDbl(If(nSign = 1, dValue, -dValue))
            Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                Dim nMax As Integer = ReadUInt16()
                Dim bText As Boolean = nType <> &HA5 AndAlso nType <> &HAD
                If bText Then ReadBytes(5)
                Dim Value As Byte()
                If nMax = &HFFFF Then
                    Value = ReadPlp()
                Else
                    Dim nLength As Integer = ReadUInt16()
                    Value = If(nLength = &HFFFF, Nothing, ReadBytes(nLength))
                End If
                If Value Is Nothing OrElse Not bText Then Return Value
                Return If(nType = &HE7 OrElse nType = &HEF, Encoding.Unicode.GetString(Value), Encoding.Latin1.GetString(Value))
            Case &H63, &H23, &H22
                ReadInt32()
                If nType <> &H22 Then ReadBytes(5)
                Dim nLength As Integer = ReadInt32()
                If nLength = -1 Then Return Nothing
                Dim Value As Byte() = ReadBytes(nLength)
                If nType = &H22 Then Return Value
                Return If(nType = &H63, Encoding.Unicode.GetString(Value), Encoding.Latin1.GetString(Value))
            Case Else
                Throw New InvalidDataException("Unsupported parameter type 0x" & nType.ToString("X2"))
        End Select
    End Function

    Private Function ReadPlp() As Byte()
        Dim nTotal As ULong = BitConverter.ToUInt64(ReadBytes(8), 0)
        If nTotal = ULong.MaxValue Then Return Nothing
        Dim Value As New MemoryStream
        Do
            Dim nChunk As Integer = ReadInt32()
            If nChunk = 0 Then Exit Do
            Value.Write(ReadBytes(nChunk), 0, nChunk)
        Loop
        Return Value.ToArray()
    End Function

End Class
