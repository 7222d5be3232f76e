' Stand-in for a wholesaler's MSV3 server: starts Msv3Service on a local HTTPS port.
' Usage: Msv3Server.exe <port> <certificate.pfx> <pfx password> <user> <password>
Module Program
    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        Dim service As New Msv3Service(args(3), args(4))
        Dim server As New HttpsServer(port, args(1), args(2), AddressOf service.Handle)
        Console.WriteLine("Msv3Server listening on https://localhost:{0}/", port)
        server.Run()
    End Sub
End Module
