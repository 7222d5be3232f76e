' Stand-in for Solraro's server: starts SolraroService on a local HTTPS port.
' Usage: SolraroServer.exe <port> <certificate.pfx> <pfx password> <user> <password>
Module Program
    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        Dim service As New SolraroService(args(3), args(4))
        Dim server As New HttpsServer(port, args(1), args(2), AddressOf service.Handle)
        Console.WriteLine("SolraroServer listening on https://localhost:{0}/", port)
        server.Run()
    End Sub
End Module
