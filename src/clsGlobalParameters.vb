Imports System.ServiceModel
Imports System.ServiceModel.Channels
''' <summary>
''' Every property reads or writes a module-level global, so all instances share the same values and
''' setting one affects the whole library.
''' </summary>
Public Class clsGlobalParameters

    Public Property ConnectionString As String
        Get
            'Keep a copy of the string for the library to use.
            Return gszConnectionstring
        End Get
        Set(ByVal value As String)
            'Keep a copy of the string for the library to use.
            gszConnectionstring = value

        End Set
    End Property
    ''' <summary>
    ''' Only clsDocumentFields created after a change pick up the new path.
    ''' </summary>
    Public Property GIImagePath As String

        Get


            Return szGIImagePath

        End Get

        Set(ByVal value As String)


            szGIImagePath = value

        End Set

    End Property
    Public Property PelmeNixServiceConnectionString As String
        Get
            'Keep a copy of the string for the library to use.
            Return gszPelmeNixServiceConnectionString
        End Get

        Set(ByVal value As String)
            'Keep a copy of the string for the library to use.
            gszPelmeNixServiceConnectionString = value
        End Set
    End Property
    Public Property PelmeNixServiceUrl As String
        Get
            'Keep a copy of the string for the library to use.
            Return gszPelmeNixServiceUrl
        End Get

        Set(ByVal value As String)
            'Keep a copy of the string for the library to use.
            gszPelmeNixServiceUrl = value
            ' Setting Nothing stores it but leaves the existing client and bGIUseWebService
            ' unchanged.
            If gszPelmeNixServiceUrl IsNot Nothing Then
                Dim PelmeNixBinding As BasicHttpBinding = New BasicHttpBinding

                'Updating with a VB method isn't as easy as in C#
                With PelmeNixBinding
                    .Name = "BasicHttpBinding_iPelmeNixHttp"
                    .CloseTimeout = TimeSpan.FromMinutes(10)
                    .OpenTimeout = TimeSpan.FromMinutes(10)
                    .ReceiveTimeout = TimeSpan.FromMinutes(10)
                    .SendTimeout = TimeSpan.FromMinutes(10)
                    .AllowCookies = False
                    .BypassProxyOnLocal = False
                    .HostNameComparisonMode = HostNameComparisonMode.StrongWildcard
                    ' With Buffered transfer WCF requires MaxBufferSize to equal
                    ' MaxReceivedMessageSize. Both are set to Integer.MaxValue.
                    .MaxBufferSize = Integer.MaxValue
                    .MaxBufferPoolSize = Integer.MaxValue
                    .MaxReceivedMessageSize = Integer.MaxValue
                    .MessageEncoding = WSMessageEncoding.Text
                    .TextEncoding = System.Text.Encoding.UTF8
                    .TransferMode = TransferMode.Buffered
                    .UseDefaultWebProxy = False
                    With .ReaderQuotas
                        ' Nesting deeper than 64 levels is rejected. MaxBytesPerRead and
                        ' MaxNameTableCharCount stay at the WCF defaults.
                        .MaxDepth = 64
                        .MaxStringContentLength = Integer.MaxValue
                        .MaxArrayLength = Integer.MaxValue
                        .MaxBytesPerRead = 4096
                        .MaxNameTableCharCount = 16384
                    End With  'ReaderQuotas
                    With .Security
                        ' Transport security requires an https address, so an http: URL is
                        ' rejected by this binding.
                        .Mode = BasicHttpSecurityMode.Transport
                        With .Transport
                            .ClientCredentialType = HttpClientCredentialType.None
                            .ProxyCredentialType = HttpProxyCredentialType.None
                            .Realm = ""
                        End With  'Transport
                    End With  'Security
                End With
                ' The value cannot be Nothing here, so only an empty string selects the fixed
                ' endpoint.
                If gszPelmeNixServiceUrl Is Nothing OrElse gszPelmeNixServiceUrl = "" Then
                    gPelmeNixService = New PelmeNixService.iPelmeNixHttpClient(PelmeNixBinding, New EndpointAddress("https://records.example/service/documents.svc/mex"))
                Else
                    gPelmeNixService = New PelmeNixService.iPelmeNixHttpClient(PelmeNixBinding, New EndpointAddress(gszPelmeNixServiceUrl))
                End If
                ' Case-insensitive match anywhere in the URL, not just at the start. An empty URL
                ' gets a client but leaves bGIUseWebService False.
                If InStr(gszPelmeNixServiceUrl.ToLower(), "http:") > 0 Then
                    bGIUseWebService = True
                Else
                    ' "https:" does not contain "http:", so it needs its own check.
                    If InStr(gszPelmeNixServiceUrl.ToLower(), "https:") > 0 Then
                        bGIUseWebService = True
                    Else
                        bGIUseWebService = False
                    End If
                End If
            End If

        End Set
    End Property
    Public Property IndexDB As String
        Get
            Return gszIndexDB
        End Get
        Set(ByVal value As String)
            gszIndexDB = value
        End Set
    End Property
    Public Property UserID As String
        Get
            'Keep a copy of the string for the library to use.
            Return gszUserID
        End Get

        Set(ByVal value As String)
            'Keep a copy of the string for the library to use.
            gszUserID = value
        End Set
    End Property
    Public Property Password As String
        Get
            'Keep a copy of the string for the library to use.
            Return gszPassword
        End Get

        Set(ByVal value As String)
            'Keep a copy of the string for the library to use.
            gszPassword = value
        End Set
    End Property
End Class
