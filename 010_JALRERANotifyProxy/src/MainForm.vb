' A window that runs an HTTP server on the port typed into the port box, which defaults to 8010.
' It appends each request's body to the output box and answers "OK" as text/xml. Restart rebuilds
' the server from the current port text.
Imports JALRERA.Common

Public Class MainForm

    Private WithEvents m_httpServer As HttpServer

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_tbPort.Text = "8010"
        InitServer()

        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    Sub InitServer()
        Try
            ' The previous server is closed before a new one is built in its place.
            If m_httpServer IsNot Nothing Then m_httpServer.Server.Close()
            m_httpServer = Nothing
            GC.Collect()
            ' CInt throws on non-numeric port text, which lands in the Catch and is shown in a
            ' message box.
            m_httpServer = New HttpServer(New Server(CInt(m_tbPort.Text)))
            RemoveHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
            AddHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        InitServer()
    End Sub

    Private Sub HandleRequest(ByVal request As HttpRequest, ByRef response As String, ByRef contentType As String)
        m_tbOutput.Text &= vbCrLf & request.Content
        m_tbOutput.ScrollToCaret()
        ' Both ByRef parameters carry the reply back to the event's raiser.
        response = "OK"
        contentType = "text/xml"
    End Sub

    Private Sub m_btRestart_Click(sender As Object, e As EventArgs) Handles m_btRestart.Click
        InitServer()
    End Sub

    Private Sub m_btClear_Click(sender As Object, e As EventArgs) Handles m_btClear.Click
        m_tbOutput.Text = ""
    End Sub
End Class
