' Stand-in part: a minimal HTTPS server (TcpListener + SslStream) shared by the local stand-ins of
' the single-sign-on service (stubs/SsoServer) and of the drug database site (stubs/AmdbSite). It
' reads one request per connection and sends back what the handler makes of it.
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Class HttpsRequest
    Public Method As String
    Public Path As String
    Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Body As String = ""
End Class

Public Class HttpsResponse
    Public Status As Integer = 200
    Public ContentType As String = "text/html; charset=utf-8"
    Public Body As String = ""
    Public Headers As New Dictionary(Of String, String)
End Class

Public Class HttpsServer
    Private ReadOnly m_listener As TcpListener
    Private ReadOnly m_handler As Func(Of HttpsRequest, HttpsResponse)
    Public ReadOnly Certificate As X509Certificate2

    Public Sub New(port As Integer, pfxFile As String, pfxPassword As String, handler As Func(Of HttpsRequest, HttpsResponse))
        Certificate = New X509Certificate2(pfxFile, pfxPassword)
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
                Using ssl As New SslStream(client.GetStream(), False)
                    ssl.AuthenticateAsServer(Certificate, False, System.Security.Authentication.SslProtocols.Tls12, False)
                    Dim req = ReadRequest(ssl)
                    If req Is Nothing Then Return
                    Dim resp As HttpsResponse
                    Try
                        resp = m_handler(req)
                    Catch ex As Exception
                        resp = New HttpsResponse With {.Status = 500, .ContentType = "text/plain", .Body = ex.Message}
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
            If b < 0 AndAlso bytes.Count = 0 Then Return Nothing
            If b < 0 OrElse b = 10 Then Exit Do
            If b <> 13 Then bytes.Add(CByte(b))
        Loop
        Return Encoding.ASCII.GetString(bytes.ToArray())
    End Function

    Private Shared Function ReadRequest(s As SslStream) As HttpsRequest
        Dim first = ReadLine(s)
        If String.IsNullOrEmpty(first) Then Return Nothing
        Dim parts = first.Split(" "c)
        Dim req As New HttpsRequest With {.Method = parts(0), .Path = parts(1)}
        Do
            Dim line = ReadLine(s)
            If String.IsNullOrEmpty(line) Then Exit Do
            Dim ix = line.IndexOf(":"c)
            If ix > 0 Then req.Headers(line.Substring(0, ix).Trim()) = line.Substring(ix + 1).Trim()
        Loop
        If req.Headers.ContainsKey("Expect") Then
            Dim cont = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            s.Write(cont, 0, cont.Length)
        End If
        If req.Headers.ContainsKey("Content-Length") Then
            Dim buf(Integer.Parse(req.Headers("Content-Length")) - 1) As Byte
            Dim read = 0
            While read < buf.Length
                Dim n = s.Read(buf, read, buf.Length - read)
                If n <= 0 Then Exit While
                read += n
            End While
            req.Body = Encoding.UTF8.GetString(buf, 0, read)
        End If
        Return req
    End Function

    Private Shared Sub WriteResponse(s As SslStream, resp As HttpsResponse)
        Dim body = Encoding.UTF8.GetBytes(resp.Body)
        Dim sb As New StringBuilder()
        sb.AppendFormat("HTTP/1.1 {0} {1}{2}", resp.Status, If(resp.Status = 200, "OK", If(resp.Status = 404, "Not Found", "Error")), vbCrLf)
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
End Class
