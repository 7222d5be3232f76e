Imports System.Net
Imports System.Threading

''' <summary>
''' The listening part: an HttpListener on all addresses of a port.
''' </summary>
Public Class Server
    Private ReadOnly m_listener As New HttpListener()

    Public ReadOnly Property Port As Integer

    Public Sub New(port As Integer)
        Me.Port = port
        ' The "*" host accepts requests for any host name on this port. Start runs in the
        ' constructor, so a Server listens as soon as it exists.
        m_listener.Prefixes.Add(String.Format("http://*:{0}/", port))
        m_listener.Start()
    End Sub

    Public ReadOnly Property Listener As HttpListener
        Get
            Return m_listener
        End Get
    End Property

    ''' <summary>
    ''' Stop is called only while listening, and Close then releases the listener. After that, the
    ''' blocking GetContext in HttpServer.Listen throws, which ends its loop.
    ''' </summary>
    Public Sub Close()
        If m_listener.IsListening Then m_listener.Stop()
        m_listener.Close()
    End Sub
End Class

''' <summary>
''' One received request: its body (Content), the body or else the URL's query (QueryString),
''' and the query's and form's parameters (Query).
''' </summary>
Public Class HttpRequest
    Public ReadOnly Property Method As String
    Public ReadOnly Property Url As Uri
    Public ReadOnly Property Content As String
    Public ReadOnly Property Query As New Dictionary(Of String, String)

    Public Sub New(context As HttpListenerRequest)
        Method = context.HttpMethod
        Url = context.Url
        ' The body is decoded with the request's declared encoding, or UTF-8 when none is given.
        ' The stream is read to its end here, so later code gets the body only through Content.
        Using reader As New IO.StreamReader(context.InputStream, If(context.ContentEncoding, Text.Encoding.UTF8))
            Content = reader.ReadToEnd()
        End Using
        AddParameters(context.Url.Query.TrimStart("?"c))
        ' Form-encoded bodies add their fields after the URL's parameters. A form field with the
        ' same name as a query parameter therefore overwrites it in Query.
        If If(context.ContentType, "").StartsWith("application/x-www-form-urlencoded") Then AddParameters(Content)
    End Sub

    Private Sub AddParameters(text As String)
        Dim values = System.Web.HttpUtility.ParseQueryString(text)
        For Each key As String In values.AllKeys
            ' ParseQueryString gives a Nothing key for bare values without '=', and these are
            ' skipped. A repeated key arrives as one comma-joined value.
            If key IsNot Nothing Then Query(key) = values(key)
        Next
    End Sub

    Public ReadOnly Property QueryString As String
        Get
            ' Content wins even when it is not form data. A JSON POST returns its JSON text, while
            ' a GET with no body and ?a=1&b=2 returns "a=1&b=2".
            If Content <> "" Then Return Content
            Return Url.Query.TrimStart("?"c)
        End Get
    End Property
End Class

''' <summary>
''' Serves the requests of a Server: each one is handed to OnProcessRequest, whose response and
''' content type are sent back.
''' </summary>
Public Class HttpServer
    Public Event OnProcessRequest(request As HttpRequest, ByRef response As String, ByRef contentType As String)

    Public ReadOnly Property Server As Server

    Public Sub New(server As Server)
        Me.Server = server
        ' The listening loop runs on a background thread, so it does not keep the process alive,
        ' and the constructor returns at once.
        Dim t As New Thread(AddressOf Listen) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Listen()
        Do While Server.Listener.IsListening
            Try
                ' GetContext blocks until a request arrives. Each request is answered on a thread
                ' pool thread, so a slow handler does not delay the next one. Any exception, such
                ' as after the listener is stopped, ends the loop for good.
                Dim context = Server.Listener.GetContext()
                ThreadPool.QueueUserWorkItem(Sub() Answer(context))
            Catch ex As Exception
                Exit Do
            End Try
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Try
            Dim response As String = ""
            Dim contentType As String = "text/plain"
            ' Handlers set response and contentType by reference. With no handler attached, the
            ' client gets an empty text/plain answer.
            RaiseEvent OnProcessRequest(New HttpRequest(context.Request), response, contentType)
            Dim data = Text.Encoding.UTF8.GetBytes(If(response, ""))
            context.Response.ContentType = contentType & "; charset=utf-8"
            context.Response.ContentLength64 = data.Length
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Catch ex As Exception
            ' Errors from the handler or from writing the response are only logged, never passed
            ' to the caller.
            Log.Error(ex)
        End Try
    End Sub
End Class
