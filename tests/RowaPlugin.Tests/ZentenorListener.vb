' Test helper: the ZENTENOR service's message URL as the Rowa plugin posts to it, on a local port.
' Like the data channel, it serves only /ZENTENOR3Service/Message (case-sensitive, else 404).
' It keeps what it is sent and answers from it: a RowaInputRequest is allowed with the scan code as
' article id, anything else is taken with Status 1, unless a test sets Answer (and Status). Down closes the
' port (nothing listening), Up opens it again.
Imports System.IO
Imports System.Net
Imports System.Threading

Public Class ZentenorListener
    Public Class Message
        Public Property Body As XElement
        Public Property UserAgent As String
    End Class

    Private ReadOnly m_port As Integer
    Private m_listener As HttpListener
    Private ReadOnly m_received As New List(Of Message)

    ''' <summary>Answer for a request; Nothing gives the default answer.</summary>
    Public Property Answer As Func(Of XElement, String)
    ''' <summary>HTTP status for a request; Nothing gives 200.</summary>
    Public Property Status As Func(Of XElement, Integer)
    ''' <summary>Closes the port once a RowaInputRequest has been answered.</summary>
    Public Property DownAfterInputRequest As Boolean

    Public Sub New(port As Integer)
        m_port = port
        Up()
    End Sub

    Public Sub Up()
        If m_listener IsNot Nothing AndAlso m_listener.IsListening Then Return
        m_listener = New HttpListener()
        m_listener.Prefixes.Add("http://localhost:" & m_port & "/")
        m_listener.Start()
        Dim l = m_listener
        Dim t As New Thread(Sub() Serve(l)) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub Down()
        m_listener.Stop()
        m_listener.Close()
    End Sub

    Private Sub Serve(listener As HttpListener)
        Try
            While True
                Dim ctx = listener.GetContext()
                If ctx.Request.Url.AbsolutePath <> "/ZENTENOR3Service/Message" Then
                    ctx.Response.StatusCode = 404
                    ctx.Response.Close()
                    Continue While
                End If
                Dim body As XElement
                Using r As New StreamReader(ctx.Request.InputStream)
                    body = XElement.Parse(r.ReadToEnd())
                End Using
                SyncLock m_received
                    m_received.Add(New Message With {.Body = body, .UserAgent = ctx.Request.UserAgent})
                End SyncLock
                Dim answerText = If(Answer?.Invoke(body), DefaultAnswer(body))
                Dim bytes = Text.Encoding.UTF8.GetBytes(answerText)
                ctx.Response.KeepAlive = False
                ctx.Response.StatusCode = If(Status?.Invoke(body), 200)
                ctx.Response.ContentType = "text/xml"
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                ctx.Response.Close()
                If DownAfterInputRequest AndAlso body.<Type>.Value = "RowaInputRequest" Then
                    DownAfterInputRequest = False
                    listener.Stop()
                    listener.Close()
                End If
            End While
        Catch ex As Exception
            ' closed
        End Try
    End Sub

    Public Shared Function DefaultAnswer(request As XElement) As String
        If request.<Type>.Value = "RowaInputRequest" Then
            Return <Response><Return><Status>1</Status><Msg/></Return>
                       <Pack><Handling>allowed</Handling><HandlingMsg>ok</HandlingMsg><ArticleId><%= request.<Pack>.<Scancode>.Value %></ArticleId>
                           <ArticleName>Test</ArticleName><DosageForm>TAB</DosageForm><Lagfak>20</Lagfak><Uni>St</Uni></Pack>
                   </Response>.ToString()
        End If
        Return <Response><Return><Status>1</Status><Msg/></Return></Response>.ToString()
    End Function

    ''' <summary>Waits up to the given seconds for a message of the type that fits.</summary>
    Public Function WaitFor(type As String, fits As Func(Of XElement, Boolean), Optional seconds As Integer = 20) As Message
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            SyncLock m_received
                Dim m = m_received.FirstOrDefault(Function(x) x.Body.<Type>.Value = type AndAlso fits(x.Body))
                If m IsNot Nothing Then Return m
            End SyncLock
            If DateTime.Now > until Then Return Nothing
            Thread.Sleep(200)
        Loop
    End Function
End Class
