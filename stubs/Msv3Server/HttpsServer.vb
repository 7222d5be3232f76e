' Stand-in part: a minimal HTTPS server (TcpListener + SslStream) for the local stand-ins of the
' wholesalers' web services (stubs/Msv3Server, stubs/SolraroServer), the single-sign-on service
' (stubs/SsoServer), the drug database site (stubs/AmdbSite) and the SecurPharm servers
' (stubs/SecurPharmServer, which asks for client certificates). It reads one HTTP/1.1 request per
' connection, checks HTTP Basic login where asked, and hands method, path, query and body to a handler.
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Class HttpsRequest
    Public Method As String
    Public Path As String
    Public Query As New Dictionary(Of String, String)
    Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Body As String = ""
    Public User As String
    Public Password As String
    Public ClientCertificate As X509Certificate2
End Class

Public Class HttpsResponse
    Public Status As Integer = 200
    Public ContentType As String = "text/xml; charset=utf-8"
    Public Body As String = ""
    ''' <summary>A binary body; when set, it is sent instead of Body.</summary>
    Public Data As Byte()
    Public Headers As New Dictionary(Of String, String)
End Class

Public Class HttpsServer
    Private ReadOnly m_listener As TcpListener
    Public ReadOnly Certificate As X509Certificate2
    Private ReadOnly m_handler As Func(Of HttpsRequest, HttpsResponse)
    Private ReadOnly m_askClientCertificate As Boolean

    ''' <param name="askClientCertificate">Asks every client for a certificate (optional in the
    ''' handshake); any certificate is let through, and the handler decides what it accepts.</param>
    Public Sub New(port As Integer, pfxFile As String, pfxPassword As String, handler As Func(Of HttpsRequest, HttpsResponse), Optional askClientCertificate As Boolean = False)
        Certificate = New X509Certificate2(pfxFile, pfxPassword)
        m_listener = New TcpListener(IPAddress.Loopback, port)
        m_handler = handler
        m_askClientCertificate = askClientCertificate
    End Sub

    Public Sub Run()
        m_listener.Start()
        While True
            Dim client As TcpClient = m_listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        End While
    End Sub

    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Using ssl As New SslStream(client.GetStream(), False, Function(s, c, ch, e) True)
                    ssl.AuthenticateAsServer(Certificate, m_askClientCertificate, System.Security.Authentication.SslProtocols.Tls12, False)
                    Dim req = ReadRequest(ssl)
                    If req Is Nothing Then Return
                    If ssl.RemoteCertificate IsNot Nothing Then req.ClientCertificate = New X509Certificate2(ssl.RemoteCertificate)
                    Dim resp As HttpsResponse
                    Try
                        resp = m_handler(req)
                    Catch ex As Exception
                        resp = New HttpsResponse With {.Status = 500, .ContentType = "text/plain", .Body = ex.ToString()}
                    End Try
                    WriteResponse(ssl, resp)
                End Using
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("connection: " & ex.Message)
        End Try
    End Sub

    Private Shared Function ReadLine(s As IO.Stream) As String
        Dim bytes As New List(Of Byte)
        Do
            Dim b = s.ReadByte()
            If b < 0 Then
                If bytes.Count = 0 Then Return Nothing
                Exit Do
            End If
            If b = 10 Then Exit Do
            If b <> 13 Then bytes.Add(CByte(b))
        Loop
        Return Encoding.ASCII.GetString(bytes.ToArray())
    End Function

    Private Shared Function ReadRequest(s As SslStream) As HttpsRequest
        Dim first = ReadLine(s)
        If String.IsNullOrEmpty(first) Then Return Nothing
        Dim parts = first.Split(" "c)
        Dim target = parts(1)
        Dim q = target.IndexOf("?"c)
        Dim req As New HttpsRequest With {.Method = parts(0), .Path = Uri.UnescapeDataString(If(q < 0, target, target.Substring(0, q)))}
        If q >= 0 Then
            For Each pair In target.Substring(q + 1).Split("&"c)
                Dim eq = pair.IndexOf("="c)
                ' Uri.UnescapeDataString leaves "+" as it is, so a "+" in the query is not turned
                ' into a space as form decoding would do; a pair with no "=", or with an empty
                ' name, is dropped.
                If eq > 0 Then req.Query(Uri.UnescapeDataString(pair.Substring(0, eq))) = Uri.UnescapeDataString(pair.Substring(eq + 1))
            Next
        End If
        Do
            Dim line = ReadLine(s)
            If String.IsNullOrEmpty(line) Then Exit Do
            Dim ix = line.IndexOf(":"c)
            If ix > 0 Then req.Headers(line.Substring(0, ix).Trim()) = line.Substring(ix + 1).Trim()
        Loop
        If req.Headers.ContainsKey("Expect") AndAlso req.Headers("Expect").ToLower().Contains("100-continue") Then
            Dim cont = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            s.Write(cont, 0, cont.Length)
            s.Flush()
        End If
        ' A body is read only by Content-Length, so a chunked request body, which HTTP/1.1 servers
        ' must accept, is left unread here and Body stays empty.
        If req.Headers.ContainsKey("Content-Length") Then
            Dim len = Integer.Parse(req.Headers("Content-Length"))
            Dim buf(len - 1) As Byte
            Dim read = 0
            While read < len
                Dim n = s.Read(buf, read, len - read)
                If n <= 0 Then Exit While
                read += n
            End While
            req.Body = Encoding.UTF8.GetString(buf, 0, read).TrimStart(ChrW(&HFEFF))
        End If
        If req.Headers.ContainsKey("Authorization") AndAlso req.Headers("Authorization").StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then
            Dim pair = Encoding.UTF8.GetString(Convert.FromBase64String(req.Headers("Authorization").Substring(6).Trim()))
            Dim ix = pair.IndexOf(":"c)
            If ix >= 0 Then
                req.User = pair.Substring(0, ix)
                req.Password = pair.Substring(ix + 1)
            End If
        End If
        Return req
    End Function

    Private Shared Sub WriteResponse(s As SslStream, resp As HttpsResponse)
        Dim body = If(resp.Data, Encoding.UTF8.GetBytes(resp.Body))
        Dim sb As New StringBuilder()
        ' The reason phrase is the HttpStatusCode enum name, so 404 goes out as "404 NotFound" and
        ' 500 as "500 InternalServerError", not with the HTTP standard phrases "Not Found" and
        ' "Internal Server Error".
        sb.Append("HTTP/1.1 " & resp.Status & " " & CType(resp.Status, HttpStatusCode).ToString() & vbCrLf)
        sb.Append("Content-Type: " & resp.ContentType & vbCrLf)
        sb.Append("Content-Length: " & body.Length & vbCrLf)
        For Each h In resp.Headers
            sb.Append(h.Key & ": " & h.Value & vbCrLf)
        Next
        sb.Append("Connection: close" & vbCrLf & vbCrLf)
        Dim head = Encoding.ASCII.GetBytes(sb.ToString())
        s.Write(head, 0, head.Length)
        s.Write(body, 0, body.Length)
        s.Flush()
    End Sub

    ''' <summary>The 401 answer that makes a client send its Basic login.</summary>
    Public Shared Function Unauthorized(realm As String) As HttpsResponse
        Dim r As New HttpsResponse With {.Status = 401, .ContentType = "text/plain", .Body = "login required"}
        r.Headers("WWW-Authenticate") = "Basic realm=""" & realm & """"
        Return r
    End Function
End Class
