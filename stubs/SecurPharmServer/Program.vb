' Stand-in for the SecurPharm servers: starts PharmacyServer on a local HTTPS port.
' Usage: SecurPharmServer.exe <port> <server.pfx> <pfx password> <users folder> <packs file>
Module Program
    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        Dim service As New PharmacyServer(args(3), args(4))
        Dim server As New HttpsServer(port, args(1), args(2), AddressOf service.Handle, True)
        Console.WriteLine("SecurPharmServer listening on https://localhost:{0}/", port)
        server.Run()
    End Sub
End Module
