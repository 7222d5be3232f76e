Public Class RequestPageTests

    Private m_received As String

    Private Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Sub Answer(request As HttpRequest, ByRef response As String, ByRef contentType As String)
        m_received = request.Content
        response = "<Response><Return>1</Return></Response>"
        contentType = "text/xml"
    End Sub

    ''' <summary>
    ''' A RequestPage in the folder that holds XmlTemplates, the template of one request type chosen.
    ''' </summary>
    Private Shared Function NewPageWithTemplate(type As String) As JALRERA.MsgSender.RequestPage
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim page As New JALRERA.MsgSender.RequestPage()
        Dim templates = CType(Member(page, "m_cbTemplates"), ComboBox)
        templates.SelectedItem = templates.Items.Cast(Of DictionaryEntry)().First(Function(d) Path.GetFileNameWithoutExtension(CStr(d.Key)) = type)
        Return page
    End Function

    <Fact>
    Public Sub SendPostsTheTemplateAndShowsTheAnswerAndTheStatus()
        TestDisplay.Ensure()
        Dim port = FreePort()
        Dim server As New HttpServer(New Server(port))
        AddHandler server.OnProcessRequest, AddressOf Answer
        Try
            Using page = NewPageWithTemplate("Artikel")
                CType(Member(page, "m_cbUrls"), ComboBox).Text = "http://localhost:" & port & "/ZENTENOR3Service/message"
                CallPrivate(page, "m_btSend_Click", page, EventArgs.Empty)

                Assert.Contains("<Type>Artikel</Type>", m_received)
                Assert.Contains("<Return>1</Return>", CStr(Member(Member(page, "RequestControl1"), "Response")))
                Assert.Equal("OK", CType(Member(page, "m_tbRespenseStatus"), TextBox).Text)
            End Using
        Finally
            server.Server.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SendToAServiceThatDoesNotAnswerShowsTheErrorInTheStatusLine()
        TestDisplay.Ensure()
        Using page = NewPageWithTemplate("Version")
            CType(Member(page, "m_cbUrls"), ComboBox).Text = "http://localhost:" & FreePort() & "/ZENTENOR3Service/message"
            CallPrivate(page, "m_btSend_Click", page, EventArgs.Empty)

            Assert.Equal("", CStr(Member(Member(page, "RequestControl1"), "Response")))
            Assert.NotEqual("", CType(Member(page, "m_tbRespenseStatus"), TextBox).Text)
        End Using
    End Sub
End Class
