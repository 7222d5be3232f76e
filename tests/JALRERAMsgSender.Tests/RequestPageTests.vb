''' <summary>
''' Drives the message sender's request page through its private controls and send handler in three
''' setups: a local HttpServer whose Answer handler records what arrives, a free port where nothing
''' listens, and a data channel process started from a written configuration. In each test,
''' NewPageWithTemplate makes the binaries' folder current and selects a template by file name. The
''' test then sets the URL box, calls the click handler, and reads the page's Response member and
''' status box. The fields m_received and m_query carry what the server callback saw back to the
''' assertions.
''' </summary>
Public Class RequestPageTests

    ''' <summary>
    ''' Set on the server side by Answer and read straight after the click handler returns.
    ''' </summary>
    Private m_received As String
    Private m_query As Dictionary(Of String, String)

    ''' <summary>
    ''' Binding port 0 lets the system pick a free loopback port, which is read and released. It is
    ''' not reserved, so another process could take it before the test binds it.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Handler for OnProcessRequest. It stores the body and the parsed query, then answers a fixed
    ''' XML document whose Return is 1, typed as text/xml.
    ''' </summary>
    Private Sub Answer(request As HttpRequest, ByRef response As String, ByRef contentType As String)
        m_received = request.Content
        m_query = request.Query
        response = "<Response><Return>1</Return></Response>"
        contentType = "text/xml"
    End Sub

    ''' <summary>
    ''' A RequestPage in the folder that holds XmlTemplates, the template of one request type chosen.
    ''' </summary>
    Private Shared Function NewPageWithTemplate(type As String) As JALRERA.MsgSender.RequestPage
        ' The page is built with the test binaries' folder as the current folder, where its
        ' templates lie.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim page As New JALRERA.MsgSender.RequestPage()
        Dim templates = CType(Member(page, "m_cbTemplates"), ComboBox)
        ' The items are DictionaryEntry values keyed by a file path. The first key whose file name
        ' without extension equals type is selected, so "Artikel" matches a key such as
        ' XmlTemplates\Artikel.xml. First throws when no template matches, which fails the test.
        templates.SelectedItem = templates.Items.Cast(Of DictionaryEntry)().First(Function(d) Path.GetFileNameWithoutExtension(CStr(d.Key)) = type)
        Return page
    End Function

    <Fact>
    Public Sub SendPostsTheTemplateAndShowsTheAnswerAndTheStatus()
        TestDisplay.Ensure()
        Dim port = FreePort()
        ' The server listens on the free port, and Answer is attached before anything is sent.
        Dim server As New HttpServer(New Server(port))
        AddHandler server.OnProcessRequest, AddressOf Answer
        Try
            Using page = NewPageWithTemplate("Artikel")
                ' The query value holds a second '?', so only the first one may split the path
                ' from the query.
                CType(Member(page, "m_cbUrls"), ComboBox).Text = "http://localhost:" & port & "/ZENTENOR3Service/message?text=Wer?Wo"
                ' Calls the private handler with the page as sender, as a button click would.
                CallPrivate(page, "m_btSend_Click", page, EventArgs.Empty)

                Assert.Contains("<Type>Artikel</Type>", m_received)
                ' The embedded request control holds the server's XML answer, and the status box
                ' the HTTP status text.
                Assert.Contains("<Return>1</Return>", CStr(Member(Member(page, "RequestControl1"), "Response")))
                Assert.Equal("OK", CType(Member(page, "m_tbRespenseStatus"), TextBox).Text)
                ' A second question mark stays in the query value.
                Assert.Equal("Wer?Wo", m_query("text"))
            End Using
        Finally
            ' Closing the server in Finally frees the port even when an assertion fails.
            server.Server.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SendToAServiceThatDoesNotAnswerShowsTheErrorInTheStatusLine()
        TestDisplay.Ensure()
        Using page = NewPageWithTemplate("Version")
            ' A freshly picked free port has no listener, so the connection is refused.
            CType(Member(page, "m_cbUrls"), ComboBox).Text = "http://localhost:" & FreePort() & "/ZENTENOR3Service/message"
            CallPrivate(page, "m_btSend_Click", page, EventArgs.Empty)

            ' Without an answer, Response stays empty and the error text goes to the status box
            ' instead.
            Assert.Equal("", CStr(Member(Member(page, "RequestControl1"), "Response")))
            Assert.NotEqual("", CType(Member(page, "m_tbRespenseStatus"), TextBox).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ThePresetUrlReachesTheDataChannelsWebService()
        TestDisplay.Ensure()
        ' settings.xml and the config are written to the current folder, so it must be set first.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim port = FreePort()
        ' The data channel's config with one BRIRIRA host, started as its plugin starts it; its
        ' add-on is not there, so the host answers with its own XML.
        Dim config = <Configuration>
                         <Hosts>
                             <Host Name="ZENTENOR3Service">
                                 <Type>BRIRIRA</Type>
                                 <AddOn>JALRERA.DataChannel.BRIRIRA.dll</AddOn>
                                 <Port><%= port %></Port>
                                 <Partners/>
                             </Host>
                         </Hosts>
                     </Configuration>
        ' This file name must match the ConfigFile value written into settings.xml below.
        File.WriteAllText("msgsendertest.config", config.ToString())
        ' The page finds the data channel's config through settings.xml in the current folder.
        File.WriteAllText("settings.xml", <SqSettings>
                                              <Categories>
                                                  <Category Name="sqDataChannel">
                                                      <Entries>
                                                          <Entry Name="ConfigFile">
                                                              <Value>msgsendertest.config</Value>
                                                          </Entry>
                                                      </Entries>
                                                  </Category>
                                              </Categories>
                                          </SqSettings>.ToString())
        Dim p = JALRERA.DataChannel.Process.TheProcess
        Try
            ' SetConfiguration takes the XML text itself, and the test expects 1. The file written
            ' above is for the page.
            Assert.Equal(1L, p.SetConfiguration(config.ToString()))
            Assert.True(p.StartService())
            Using page = NewPageWithTemplate("Version")
                ' The URL box comes preset from the data channel config found via settings.xml, so
                ' its port must be the configured one.
                Dim url = CType(Member(page, "m_cbUrls"), ComboBox).Text
                Assert.StartsWith("http://localhost:" & port & "/ZENTENOR3Service/", url, StringComparison.OrdinalIgnoreCase)
                CallPrivate(page, "m_btSend_Click", page, EventArgs.Empty)

                ' The status line holds the answer's status text (Mono's WCF sends none), no error.
                Dim status = CType(Member(page, "m_tbRespenseStatus"), TextBox).Text
                Assert.True(status = "" OrElse status = "OK", status)
                ' The Version template has no login, so the data channel answers its login refusal.
                Dim response = CStr(Member(Member(page, "RequestControl1"), "Response"))
                Assert.NotEqual("", response)
                Assert.Equal("-3", XElement.Parse(response).Element("Return").Value)
            End Using
        Finally
            ' Disposing the process stops the service, and deleting the files keeps them from
            ' affecting later tests.
            p.Dispose()
            File.Delete("settings.xml")
            File.Delete("msgsendertest.config")
        End Try
    End Sub
End Class
