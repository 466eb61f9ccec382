' Compresses a file into a GZip copy beside it, restores a GZip file to its path without the last
' extension, and unwraps XML strings marked with COMPRESSED tags through comClsCompressedString.
' The ComClass attribute exposes these methods to COM clients. The methods share no state: each
' one opens and disposes its own streams within a single call, so calls may come in any order.
Imports System.IO
Imports System.IO.Compression

<Microsoft.VisualBasic.ComClass("e59d2c9c-ed53-4f85-a9e7-6d94de7cf43d", _
                                "c3e9d5dd-954e-4009-8003-a02a60d48524", _
                                "6f31b151-8d91-44ae-bf55-48ab3bbb8400")> _
Public Class comClsCompression

  ' These  GUIDs provide the COM identity for this class 
  ' and its COM interfaces. If you change them, existing 
  ' clients will no longer be able to access the class.

  Public Const ClassId As String = "e59d2c9c-ed53-4f85-a9e7-6d94de7cf43d"
  Public Const InterfaceId As String = "c3e9d5dd-954e-4009-8003-a02a60d48524"
  Public Const EventsId As String = "6f31b151-8d91-44ae-bf55-48ab3bbb8400"

  ' A creatable COM class must have a Public Sub New() 
  ' with no parameters; otherwise, the class will not be 
  ' registered in the COM registry and cannot be created 
  ' via CreateObject.
  Public Sub New()
    MyBase.New()
  End Sub

  Public Function CompressFile(szFileName As String, Encrypt_Key As String) As String
    Try
      Dim fileToCompress As New System.IO.FileInfo(szFileName)
      Using originFileStream As FileStream = fileToCompress.OpenRead
        ' Comparison binds tighter than And, so this reads (not hidden) And (extension is not
        ' ".gz"). The extension test is case-sensitive, so "x.GZ" is still compressed. If the test
        ' fails, the method returns an empty string and writes nothing.
        If (System.IO.File.GetAttributes(fileToCompress.FullName) And System.IO.FileAttributes.Hidden) _
            <> System.IO.FileAttributes.Hidden And fileToCompress.Extension <> ".gz" Then
          ' The target is the full name plus ".gz", so C:\d\a.txt becomes C:\d\a.txt.gz, and any
          ' existing file at that path is overwritten.
          Using compressedFileStream As FileStream = System.IO.File.Create(fileToCompress.FullName + ".gz")
            Using compressionStream As GZipStream = New GZipStream(compressedFileStream, CompressionMode.Compress)

              If Not Encrypt_Key = "" Then
              Else
                originFileStream.CopyTo(compressionStream)
              End If
              ' Returning inside the Using blocks disposes the GZipStream before the file stream,
              ' which writes the GZip footer, so the caller gets the path only after both streams
              ' are closed.
              Return fileToCompress.FullName + ".gz"
            End Using
          End Using
        Else
          Return ""
        End If
      End Using
    Catch eX As Exception
      Throw eX
    End Try
  End Function

  ''' <summary>
  ''' Applies the same checks and gives the same output as the string overload, but takes an
  ''' existing FileInfo and has no Try wrapper.
  ''' </summary>
  Public Function CompressFile(fi As System.IO.FileInfo, Encrypt_Key As String) As String
    Using originFileStream As FileStream = fi.OpenRead
      If (System.IO.File.GetAttributes(fi.FullName) And System.IO.FileAttributes.Hidden) _
          <> System.IO.FileAttributes.Hidden And fi.Extension <> ".gz" Then
        Using compressedFileStream As FileStream = System.IO.File.Create(fi.FullName + ".gz")
          Using compressionStream As GZipStream = New GZipStream(compressedFileStream, CompressionMode.Compress)
            If Not Encrypt_Key = "" Then
            Else
              originFileStream.CopyTo(compressionStream)
            End If
            Return fi.FullName + ".gz"
          End Using
        End Using
      Else
        Return ""
      End If
    End Using
  End Function


  Public Function DecompressFile(szFilename As String) As String
    Try
      Dim fileToDecompress As New System.IO.FileInfo(szFilename)
      Using originalFileStream As FileStream = fileToDecompress.OpenRead()
        Dim currentFileName As String = fileToDecompress.FullName
        ' Strips whatever the last extension is, not only ".gz": "data.xml.gz" gives "data.xml"
        ' and "pack.zip" gives "pack".
        Dim newFileName As String = currentFileName.Remove(currentFileName.Length - fileToDecompress.Extension.Length)

        Using decompressedFileStream As FileStream = System.IO.File.Create(newFileName)
          Using decompressionStream As GZipStream = New GZipStream(originalFileStream, CompressionMode.Decompress)
            decompressionStream.CopyTo(decompressedFileStream)
            Return newFileName

          End Using
        End Using
      End Using
    Catch eX As Exception
      Throw eX
    End Try
  End Function

  ''' <summary>
  ''' Decompress an XML, compressed between <COMPRESSED></COMPRESSED> tags
  ''' </summary>
  ''' <param name="XML_String">if XML contains COMPRESSED... string, else retur the same XML_String</param>
  ''' <returns>DECOMPRESSED XML string</returns>
  Public Function DecompressXml(ByVal XML_String As String) As String
    Dim szXml As String
    Try
      szXml = XML_String
      ' InStr gives the 1-based position or 0, and any nonzero position converts to True.
      If InStr(szXml, "<COMPRESSED>") Then
        Dim oComponent As New comClsCompressedString(System.Text.Encoding.GetEncoding("utf-8"))
        oComponent.PrefixForCompressedString = "<COMPRESSED>"
        oComponent.SuffixForCompressedString = "</COMPRESSED>"
        oComponent.Compressed = szXml
        ' When the reported size is not positive, the input string is kept unchanged, tags
        ' included.
        If oComponent.UnCompressed_Size > 0L Then
          szXml = oComponent.UnCompressed
        End If
      End If
      ' The length check keeps Substring from throwing on short input. When the header holds
      ' doubled apostrophes, every doubled apostrophe in the whole string becomes a single one.
      If szXml.Length >= 23 AndAlso szXml.Substring(0, 23) = "<?xml version=''1.0''?>" Then szXml = szXml.Replace("''", "'")
      Return szXml
    Catch
      ' Any failure returns Nothing instead of rethrowing, unlike the file methods.
      Return Nothing
    End Try
  End Function
End Class
