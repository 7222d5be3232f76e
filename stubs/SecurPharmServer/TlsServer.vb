' Stand-in part (stubs/SecurPharmServer): the HTTPS listener of the local stand-in for the SecurPharm
' authentication and pharmacy servers. It asks every client for a certificate (optional in the TLS
' handshake, as the token endpoint alone needs one), reads one HTTP/1.1 request per connection and
' hands it, with the client certificate if one was sent, to a handler.
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Class TlsRequest
    Public Method As String
    Public Path As String
    Public Query As New Dictionary(Of String, String)
    Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Body As String = ""
    Public ClientCertificate As X509Certificate2
End Class

Public Class TlsResponse
    Public Status As Integer = 200
    Public ContentType As String = "application/json"
    Public Body As Byte() = {}

    Public Shared Function Json(status As Integer, body As String) As TlsResponse
        Return New TlsResponse With {.Status = status, .Body = Encoding.UTF8.GetBytes(body)}
    End Function
End Class

Public Class TlsServer
    Private ReadOnly m_listener As TcpListener
    Private ReadOnly m_cert As X509Certificate2
    Private ReadOnly m_handler As Func(Of TlsRequest, TlsResponse)

    Public Sub New(port As Integer, pfxFile As String, pfxPassword As String, handler As Func(Of TlsRequest, TlsResponse))
        m_cert = New X509Certificate2(pfxFile, pfxPassword)
        m_listener = New TcpListener(IPAddress.Loopback, port)
        m_handler = handler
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
                ' Any client certificate is let through the handshake; the handler decides what it
                ' accepts.
                Using ssl As New SslStream(client.GetStream(), False, Function(s, c, ch, e) True)
                    ssl.AuthenticateAsServer(m_cert, True, System.Security.Authentication.SslProtocols.Tls12, False)
                    Dim req = ReadRequest(ssl)
                    If req Is Nothing Then Return
                    If ssl.RemoteCertificate IsNot Nothing Then req.ClientCertificate = New X509Certificate2(ssl.RemoteCertificate)
                    Dim resp As TlsResponse
                    Try
                        resp = m_handler(req)
                    Catch ex As Exception
                        resp = TlsResponse.Json(500, "{""res"":{""cod"":""SP-900"",""mes"":" & Newtonsoft.Json.JsonConvert.ToString(ex.Message) & "}}")
                    End Try
                    Console.WriteLine("{0} {1} -> {2}", req.Method, req.Path, resp.Status)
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

    Private Shared Function ReadRequest(s As SslStream) As TlsRequest
        Dim first = ReadLine(s)
        If String.IsNullOrEmpty(first) Then Return Nothing
        Dim parts = first.Split(" "c)
        Dim target = parts(1)
        Dim req As New TlsRequest With {.Method = parts(0)}
        Dim q = target.IndexOf("?"c)
        req.Path = Uri.UnescapeDataString(If(q < 0, target, target.Substring(0, q)))
        If q >= 0 Then
            For Each pair In target.Substring(q + 1).Split("&"c)
                Dim eq = pair.IndexOf("="c)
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
        If req.Headers.ContainsKey("Content-Length") Then
            Dim len = Integer.Parse(req.Headers("Content-Length"))
            Dim buf(len - 1) As Byte
            Dim read = 0
            While read < len
                Dim n = s.Read(buf, read, len - read)
                If n <= 0 Then Exit While
                read += n
            End While
            req.Body = Encoding.UTF8.GetString(buf, 0, read)
        End If
        Return req
    End Function

    Private Shared Sub WriteResponse(s As SslStream, resp As TlsResponse)
        Dim reason = CType(resp.Status, HttpStatusCode).ToString()
        Dim head = Encoding.ASCII.GetBytes("HTTP/1.1 " & resp.Status & " " & reason & vbCrLf &
                                           "Content-Type: " & resp.ContentType & vbCrLf &
                                           "Content-Length: " & resp.Body.Length & vbCrLf &
                                           "Connection: close" & vbCrLf & vbCrLf)
        s.Write(head, 0, head.Length)
        s.Write(resp.Body, 0, resp.Body.Length)
        s.Flush()
    End Sub
End Class
