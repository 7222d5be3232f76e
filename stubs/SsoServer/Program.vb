' Stand-in for the single-sign-on service that the evteRio sign-on (011's SignOn) calls: starts
' SsoService on a local HTTPS port with the given certificate, for one company and its password.
' Usage: SsoServer.exe <port> <certificate.pfx> <pfx password> <CompanyIdHash> <CompanyPwd>
Module Program
    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        Dim service As New SsoService(port, args(3), args(4))
        Dim server As New HttpsServer(port, args(1), args(2), AddressOf service.Handle)
        Console.WriteLine("SsoServer listening on https://localhost:{0}/SingleSignOn/SingleSignOnService.svc", port)
        Console.WriteLine("certificate thumbprint {0}", server.Certificate.Thumbprint)
        server.Run()
    End Sub
End Module
