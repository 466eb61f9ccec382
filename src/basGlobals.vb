''' <summary>
''' The settings shared by the whole library. clsGlobalParameters writes them; the modules and
''' classes read them.
''' </summary>
Module basGlobals

    Public gszConnectionstring As String
    Public gszIndexDB As String
    Public gszUserID As String
    Public gszPassword As String
    Public szGIImagePath As String = ""

    Public gszPelmeNixServiceConnectionString As String
    Public gszPelmeNixServiceUrl As String
    Public gPelmeNixService As PelmeNixService.iPelmeNixHttpClient
    ''' <summary>
    ''' True while the image store is the PelmeNix document service instead of a folder.
    ''' </summary>
    Public bGIUseWebService As Boolean = False
    ''' <summary>
    ''' The token from the service's CreateToken; "" until one is asked for, and reset to "" when
    ''' the service refuses it.
    ''' </summary>
    Public szGPelmenixToken As String = ""

    ''' <summary>
    ''' The key that the sign-in values sent to CreateToken are encrypted with.
    ''' </summary>
    Public Const EncryptionString As String = "ObteRa.PelmeNix.Token"

    ''' <summary>
    ''' Doubles every single quote so the text stays inside one SQL string literal. Nothing gives "".
    ''' </summary>
    Public Function FixQuotes(ByVal szText As String) As String
        Return (szText & "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Encrypts the text with AES under a key and IV made from the key text, and returns it as
    ''' Base64. Nothing is encrypted as "".
    ''' </summary>
    Public Function EncryptString(ByVal szText As String, ByVal szKey As String) As String
        Dim KeyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(szKey)
        Using oAes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            oAes.Key = System.Security.Cryptography.SHA256.Create().ComputeHash(KeyBytes)
            oAes.IV = System.Security.Cryptography.MD5.Create().ComputeHash(KeyBytes)
            Dim PlainBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(szText & "")
            Using oEncryptor As System.Security.Cryptography.ICryptoTransform = oAes.CreateEncryptor()
                Return Convert.ToBase64String(oEncryptor.TransformFinalBlock(PlainBytes, 0, PlainBytes.Length))
            End Using
        End Using
    End Function

End Module
