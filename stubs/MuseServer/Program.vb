' Stand-in for the MUSE partner that the data channel's BRIRIRA add-on talks to (ZENTENOR3AddOn's
' GetPartnerResponse and GetMuseDocument, HttpTools.IsPartnerAlive): plain HTTP on localhost.
'   POST <any>/message  <IsAliveTest/>: the OK answer. A Request with Notify TRUE (notification or
'        ticket) is kept as <folder>/received/<Type>_<time>_<n>.xml, answer OK. Any other Request (a
'        query) is answered with <folder>/<Type>_<value>.xml for the first of its ID values that has
'        such a file, else with the error answer (Return -1).
'   GET /ping (cookie XSRF-TOKEN), then with header X-XSRF-TOKEN: POST /login (JSON loginString
'   "=user=<user>,password=<password>"), GET /document/<id> (<folder>/documents/<id>), POST /logout.
' Usage: MuseServer.exe <port> <data folder> [<user> <password>]
Module Program
    Private m_folder As String
    Private m_user As String = ""
    Private m_pwd As String = ""
    Private ReadOnly m_tokens As New Dictionary(Of String, Boolean) ' XSRF token -> logged in
    Private m_count As Integer

    Sub Main(args As String())
        Dim port = Integer.Parse(args(0))
        m_folder = args(1)
        If args.Length > 3 Then m_user = args(2) : m_pwd = args(3)
        IO.Directory.CreateDirectory(IO.Path.Combine(m_folder, "received"))
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(String.Format("http://localhost:{0}/", port))
        listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        listener.Start()
        Console.WriteLine("MuseServer listening on http://localhost:{0}/, data folder {1}", port, m_folder)
        Do
            Dim ctx = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Handle(ctx))
        Loop
    End Sub

    Private Sub Handle(ctx As Net.HttpListenerContext)
        Dim req = ctx.Request, resp = ctx.Response
        Dim body As Byte() = Nothing, status = 200
        Try
            Dim path = req.Url.AbsolutePath
            Dim token = req.Headers("X-XSRF-TOKEN"), loggedIn As Boolean
            SyncLock m_tokens
                If token Is Nothing OrElse Not m_tokens.TryGetValue(token, loggedIn) Then token = Nothing
            End SyncLock
            If req.HttpMethod = "POST" AndAlso path.EndsWith("/message", StringComparison.OrdinalIgnoreCase) Then
                resp.ContentType = "text/xml; charset=utf-8"
                body = Text.Encoding.UTF8.GetBytes(Answer(New IO.StreamReader(req.InputStream, Text.Encoding.UTF8).ReadToEnd()))
            ElseIf path = "/ping" Then
                token = Guid.NewGuid().ToString("N")
                SyncLock m_tokens
                    m_tokens(token) = False
                End SyncLock
                resp.Headers.Add("Set-Cookie", "XSRF-TOKEN=" & token & "; Path=/")
            ElseIf token Is Nothing Then
                status = 403
            ElseIf path = "/login" Then
                Dim login = New IO.StreamReader(req.InputStream).ReadToEnd()
                If login.Contains("""=user=" & m_user & ",password=" & m_pwd & """") Then
                    SyncLock m_tokens
                        m_tokens(token) = True
                    End SyncLock
                Else
                    status = 401
                End If
            ElseIf Not loggedIn Then
                status = 401
            ElseIf path.StartsWith("/document/") Then
                Dim file = IO.Path.Combine(m_folder, "documents", IO.Path.GetFileName(path.Substring(10)))
                If IO.File.Exists(file) Then body = IO.File.ReadAllBytes(file) Else status = 404
            ElseIf path = "/logout" Then
                SyncLock m_tokens
                    m_tokens.Remove(token)
                End SyncLock
            Else
                status = 404
            End If
        Catch ex As Exception
            status = 500
            body = Text.Encoding.UTF8.GetBytes(ex.Message)
        End Try
        resp.StatusCode = status
        resp.KeepAlive = False
        If body IsNot Nothing Then resp.OutputStream.Write(body, 0, body.Length)
        resp.Close()
    End Sub

    Private Function Answer(xml As String) As String
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(xml)
        If doc.DocumentElement.Name <> "Request" Then Return XmlHelper.GetAllOkResponse()
        Dim type = XmlHelper.GetRequestType(doc)
        If XmlHelper.GetRequestNotify(doc) Then
            Dim n = Threading.Interlocked.Increment(m_count)
            doc.Save(IO.Path.Combine(m_folder, "received", String.Format("{0}_{1:yyyyMMddHHmmssfff}_{2}.xml", type, Now, n)))
            Console.WriteLine("received {0}", type)
            Return XmlHelper.GetAllOkResponse()
        End If
        For Each node As Xml.XmlNode In doc.SelectNodes("/Request/ID/Value")
            Dim file = IO.Path.Combine(m_folder, type & "_" & IO.Path.GetFileName(node.InnerText) & ".xml")
            If IO.File.Exists(file) Then Return IO.File.ReadAllText(file)
        Next
        Return XmlHelper.GetFehlerResponse(Security.SecurityElement.Escape(String.Format("{0}: keine Nachricht zu {1}", type, XmlHelper.GetIdValueString(doc))))
    End Function
End Module
