' STAND-IN for the PelmeNix document web service, for running ObteRa and its tests where the real
' service can't be had. It serves, over HTTPS/SOAP 1.1 (SoapCore on ASP.NET Core), the operations of the
' iPelmeNixHttp contract that the library calls, with the contract's names, actions and namespaces, and
' does the real file work on this machine. CreateToken hands out a random token to any caller: there is
' no sign-in check. It is not the real service.
'
' Usage: PelmeNix PORT CERTIFICATE.pem KEY.pem STORE-FOLDER DATABASE-FILE
' Listens on https://127.0.0.1:PORT/PelmeNix.svc. STORE-FOLDER holds the files named without a folder;
' DATABASE-FILE is the SQLite file that the SQL Server stand-in serves (for DeleteFileByIDFromDocumentStore).
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.AspNetCore.Builder
Imports Microsoft.AspNetCore.Hosting
Imports Microsoft.Extensions.DependencyInjection
Imports SoapCore

Module Program

    Sub Main(args As String())
        If args.Length < 5 Then
            Console.Error.WriteLine("usage: PelmeNix PORT CERTIFICATE.pem KEY.pem STORE-FOLDER DATABASE-FILE")
            Environment.Exit(2)
        End If
        Dim Certificate As X509Certificate2 = X509Certificate2.CreateFromPemFile(args(1), args(2))
        Dim Builder As WebApplicationBuilder = WebApplication.CreateBuilder()
        Builder.WebHost.ConfigureKestrel(Sub(Options) Options.Listen(IPAddress.Loopback, CInt(args(0)), Sub(Listen) Listen.UseHttps(Certificate)))
        Builder.Services.AddSoapCore()
        Builder.Services.AddSingleton(Of IPelmeNixHttp)(New DocumentService(args(3), args(4)))
        Dim App As WebApplication = Builder.Build()
        CType(App, IApplicationBuilder).UseSoapEndpoint(Of IPelmeNixHttp)("/PelmeNix.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        Console.WriteLine("PelmeNix stand-in listening on https://127.0.0.1:" & args(0) & "/PelmeNix.svc")
        App.Run()
    End Sub

End Module
