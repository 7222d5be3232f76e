' Stand-in for the drug database web site (RemoteSite) that the evteRio HTTPS proxy (ProxyServer)
' forwards to: a local HTTPS server with a few pages. Each page counts its calls, so an answer that
' came from the proxy's cache shows an old count.
'   GET  /            start page, cacheable for 5 minutes (Cache-Control: max-age=300)
'   GET  /zeit        the server's time, not cacheable (Cache-Control: no-cache)
'   POST /suche       search: answers with the posted form, not cacheable (no-store)
' Usage: AmdbSite.exe <port> <certificate.pfx> <pfx password>
Module Program
    Private ReadOnly m_calls As New Dictionary(Of String, Integer)

    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        Dim server As New HttpsServer(port, args(1), args(2), AddressOf Handle)
        Console.WriteLine("AmdbSite listening on https://localhost:{0}/", port)
        server.Run()
    End Sub

    Private Function Handle(req As HttpsRequest) As HttpsResponse
        Dim key = req.Method & " " & req.Path
        Dim n As Integer
        SyncLock m_calls
            m_calls.TryGetValue(key, n)
            n += 1
            m_calls(key) = n
        End SyncLock
        Dim r As New HttpsResponse With {.ContentType = "text/html; charset=utf-8"}
        If req.Method = "GET" AndAlso (req.Path = "/" OrElse req.Path = "/index.html") Then
            r.Headers("Cache-Control") = "max-age=300"
            r.Body = String.Format("<html><body><h1>Arzneimitteldatenbank</h1><p>Aufruf {0}</p><a href=""/zeit"">Zeit</a></body></html>", n)
        ElseIf req.Method = "GET" AndAlso req.Path = "/zeit" Then
            r.Headers("Cache-Control") = "no-cache"
            r.Body = String.Format("<html><body><p>{0:O}</p><p>Aufruf {1}</p></body></html>", DateTime.Now, n)
        ElseIf req.Method = "POST" AndAlso req.Path = "/suche" Then
            r.Headers("Cache-Control") = "no-store"
            r.ContentType = "text/xml; charset=utf-8"
            Dim form = System.Web.HttpUtility.ParseQueryString(req.Body)
            Dim result = New Xml.Linq.XElement("Suche", New Xml.Linq.XAttribute("Aufruf", n),
                                               form.AllKeys.Where(Function(k) k IsNot Nothing).Select(Function(k) New Xml.Linq.XElement("Feld", New Xml.Linq.XAttribute("Name", k), form(k))))
            r.Body = result.ToString()
        Else
            r.Status = 404
            r.Body = "<html><body>nicht gefunden</body></html>"
        End If
        Return r
    End Function
End Module
