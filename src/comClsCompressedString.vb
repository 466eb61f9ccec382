Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Text held both ways: as itself, and compressed as Prefix + Base64(GZip(text bytes in the
''' encoding)) + Suffix, e.g. "&lt;COMPRESSED&gt;H4sI...&lt;/COMPRESSED&gt;". Setting either side
''' fills the other. A string that is not such a compressed string gives sizes of 0.
''' </summary>
Public Class comClsCompressedString

    Private m_Encoding As System.Text.Encoding
    Private m_szUnCompressed As String = Nothing
    Private m_szCompressed As String = Nothing
    Private m_nUnCompressedSize As Long = 0
    Private m_nPayloadSize As Long = 0

    Public Property PrefixForCompressedString As String = ""
    Public Property SuffixForCompressedString As String = ""

    Public Sub New(ByVal TextEncoding As System.Text.Encoding)
        m_Encoding = TextEncoding
    End Sub

    Public Property UnCompressed As String
        Get
            Return m_szUnCompressed
        End Get
        Set(ByVal Value As String)
            Dim TextBytes As Byte() = m_Encoding.GetBytes(Value & "")
            Using msCompressed As New MemoryStream
                Using gzStream As New GZipStream(msCompressed, CompressionMode.Compress)
                    gzStream.Write(TextBytes, 0, TextBytes.Length)
                End Using
                Dim szPayload As String = Convert.ToBase64String(msCompressed.ToArray())
                m_szUnCompressed = Value & ""
                m_szCompressed = PrefixForCompressedString & szPayload & SuffixForCompressedString
                m_nUnCompressedSize = TextBytes.Length
                m_nPayloadSize = szPayload.Length
            End Using
        End Set
    End Property

    Public Property Compressed As String
        Get
            Return m_szCompressed
        End Get
        Set(ByVal Value As String)
            m_szCompressed = Value
            m_szUnCompressed = Nothing
            m_nUnCompressedSize = 0
            m_nPayloadSize = 0
            If Value Is Nothing Then Exit Property
            Dim nStart As Integer = Value.IndexOf(PrefixForCompressedString, StringComparison.Ordinal)
            Dim nEnd As Integer = If(SuffixForCompressedString = "", Value.Length, Value.LastIndexOf(SuffixForCompressedString, StringComparison.Ordinal))
            If nStart < 0 OrElse nEnd < nStart + PrefixForCompressedString.Length Then Exit Property
            Dim szPayload As String = Value.Substring(nStart + PrefixForCompressedString.Length, nEnd - nStart - PrefixForCompressedString.Length)
            Try
                Using msCompressed As New MemoryStream(Convert.FromBase64String(szPayload)), gzStream As New GZipStream(msCompressed, CompressionMode.Decompress), msText As New MemoryStream
                    gzStream.CopyTo(msText)
                    m_szUnCompressed = m_Encoding.GetString(msText.ToArray())
                    m_nUnCompressedSize = msText.Length
                    m_nPayloadSize = szPayload.Length
                End Using
            Catch ex As FormatException
                ' Not Base64: not a compressed string.
            Catch ex As InvalidDataException
                ' Not GZip data: not a compressed string.
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Bytes of the text in the encoding; 0 when no compressed string was read.
    ''' </summary>
    Public ReadOnly Property UnCompressed_Size As Long
        Get
            Return m_nUnCompressedSize
        End Get
    End Property

    ''' <summary>
    ''' Characters of the Base64 payload between prefix and suffix; 0 when there is none.
    ''' </summary>
    Public ReadOnly Property Compressed_Size As Long
        Get
            Return m_nPayloadSize
        End Get
    End Property

    ''' <summary>
    ''' Text size to payload size, e.g. "4.25"; "0" when either is 0.
    ''' </summary>
    Public ReadOnly Property Compression_Ratio As String
        Get
            If m_nUnCompressedSize = 0 OrElse m_nPayloadSize = 0 Then Return "0"
            Return (m_nUnCompressedSize / m_nPayloadSize).ToString("0.00", System.Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

End Class
