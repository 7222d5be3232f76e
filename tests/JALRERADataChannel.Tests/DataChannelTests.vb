Imports System.Net
Imports System.Threading
Imports JALRERA.DataChannel
Imports JALRERA.DataChannel.Common

''' <summary>
''' Each test starts its own pieces on ports from DataChannelRun.FreePort, so the tests do not
''' depend on fixed ports. Some tests run the full data channel through DataChannelRun. Others drive
''' one class directly: OciServer, Process, MessagePriorityQueue or SqMessageAgent.
''' </summary>
Public Class DataChannelTests

    ''' <summary>
    ''' Builds a data channel config with one host and one extension. The host's add-on is this test
    ''' assembly, and its single partner logs in as ociuser with the password PASSWORD, which
    ''' Message sends. The OciServer extension gets ociPort and forwardUrl from the caller. The
    ''' partner's own port is drawn fresh here because no test uses it.
    ''' </summary>
    Private Shared Function Config(hostPort As Integer, ociPort As Integer, forwardUrl As String) As XElement
        ' CodeBase is a file URI, and LocalPath turns it into a file path. Only the file name goes
        ' into the config.
        Dim addOn = Path.GetFileName(New Uri(GetType(EchoAddOn).Assembly.CodeBase).LocalPath)
        Return <Configuration>
                   <Hosts>
                       <Host Name="ZENTENOR3Service">
                           <Type>BRIRIRA</Type>
                           <AddOn><%= addOn %></AddOn>
                           <Port><%= hostPort %></Port>
                           <Partners>
                               <Partner Name="OCI">
                                   <Type>ORBIS</Type>
                                   <Adress>localhost</Adress>
                                   <Port><%= DataChannelRun.FreePort() %></Port>
                                   <User>
                                       <LoginName>ociuser</LoginName>
                                       <CryptedPassWord>PASSWORD</CryptedPassWord>
                                   </User>
                                   <PartnerID>OCI</PartnerID>
                               </Partner>
                           </Partners>
                       </Host>
                   </Hosts>
                   <Extensions>
                       <Extension>
                           <Dll>JALRERA.DataChannel.OCI.dll</Dll>
                           <ClassName>OciServer</ClassName>
                           <CallFunction>Init</CallFunction>
                           <Properties>
                               <Port><%= ociPort %></Port>
                               <ForwardUrl><%= forwardUrl %></ForwardUrl>
                           </Properties>
                       </Extension>
                   </Extensions>
               </Configuration>
    End Function

    ''' <summary>
    ''' The three empty Position elements are what EchoAddOn counts, which gives the 3 in the
    ''' expected answer.
    ''' </summary>
    Private Shared Function Message(login As String, password As String) As String
        Return <Request>
                   <User><login><%= login %></login><password><%= password %></password></User>
                   <Type>Bestand</Type>
                   <Data><Position/><Position/><Position/></Data>
               </Request>.ToString()
    End Function

    <Fact>
    Public Sub ThePluginStartsTheHostsWebServiceWhichHandsMessagesToTheAddOn()
        Dim hostPort = DataChannelRun.FreePort()
        ' The forward URL points at a port the test never serves, because this test sends no OCI
        ' order.
        Using run As New DataChannelRun(Config(hostPort, DataChannelRun.FreePort(), "http://localhost:1/"))
            Dim url = String.Format("http://localhost:{0}/ZENTENOR3Service/Message", hostPort)
            ' EchoAddOn answers with type;partner name;position count. That gives Bestand, then
            ' OCI (the partner the host matched to the login ociuser), then 3.
            Dim answer = XElement.Parse(DataChannelRun.Request("POST", url, Message("ociuser", "PASSWORD")))
            Assert.Equal("1", answer.Element("Return").Value)
            Assert.Equal("Bestand;OCI;3", answer.Element("ReturnMessage").Value)

            ' The same login with a wrong password is refused with Return -3 before the add-on is
            ' involved.
            Dim refused = XElement.Parse(DataChannelRun.Request("POST", url, Message("ociuser", "wrong")))
            Assert.Equal("-3", refused.Element("Return").Value)

            ' The plugins list must hold exactly one entry, because Single throws on none or
            ' several.
            Dim plugin = XElement.Parse(run.ApiGet("plugins")).Elements().Single()
            ' Child elements are matched by LocalName, so the check holds whatever XML namespace
            ' the API answer uses.
            Assert.Equal("sqDataChannel", plugin.Elements().Single(Function(e) e.Name.LocalName = "Name").Value)
            Assert.Equal("Running", plugin.Elements().Single(Function(e) e.Name.LocalName = "Status").Value)
        End Using
    End Sub

    <Fact>
    Public Sub TheOciExtensionForwardsAnOrderWithItsItemsAndShowsTheAnswerPage()
        Dim forwardPort = DataChannelRun.FreePort()
        Dim ociPort = DataChannelRun.FreePort()
        ' Set by the listener's continuation on another thread, and read only after receive.Wait
        ' has confirmed that the continuation finished.
        Dim forwarded As String = Nothing
        Using listener As New HttpListener()
            listener.Prefixes.Add(String.Format("http://localhost:{0}/order/", forwardPort))
            listener.Start()
            ' The listener stands in for the forward target. It takes one request, keeps its body
            ' and answers with the all-ok response so the forwarder sees success.
            Dim receive = listener.GetContextAsync().ContinueWith(
                Sub(t)
                    Using reader As New StreamReader(t.Result.Request.InputStream)
                        forwarded = reader.ReadToEnd()
                    End Using
                    Dim bytes = Text.Encoding.UTF8.GetBytes(JALRERA.DataChannel.Common.XmlHelper.GetAllOkResponse())
                    t.Result.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    t.Result.Response.Close()
                End Sub)
            Using run As New DataChannelRun(Config(DataChannelRun.FreePort(), ociPort, String.Format("http://localhost:{0}/order/", forwardPort)))
                ' Item fields carry the item index in brackets. %20%26%20 decodes to a space, an
                ' ampersand and a space, so the second description becomes Kochsalz & Wasser,
                ' which is checked below.
                Dim query = "orderid=4711&NEW_ITEM-DESCRIPTION[1]=Aspirin&NEW_ITEM-QUANTITY[1]=2&NEW_ITEM-DESCRIPTION[2]=Kochsalz%20%26%20Wasser&NEW_ITEM-QUANTITY[2]=5"
                Dim page = DataChannelRun.Request("GET", String.Format("http://localhost:{0}/?{1}", ociPort, query), Nothing)
                Assert.Contains("Bestellung 4711", page)
                Assert.Contains("<td>Aspirin</td><td>2</td>", page)
                ' The forward may arrive after the page is returned, so the test waits up to 30
                ' seconds for the listener's continuation.
                Assert.True(receive.Wait(30000))
            End Using
        End Using
        ' Parsed after both Using blocks, once the listener and the data channel are shut down and
        ' forwarded is final.
        Dim order = XElement.Parse(forwarded)
        Assert.Equal("OciOrder", order.Element("Type").Value)
        ' The OciServer has no login of its own in the config, yet the forwarded order carries the
        ' partner's login ociuser.
        Assert.Equal("ociuser", order.Element("User").Element("login").Value)
        Assert.Equal("4711", order.Elements("ID").Single(Function(e) e.Element("Key").Value = "orderid").Element("Value").Value)
        ' Each item index becomes one Position, so positions(1) is item [2].
        Dim positions = order.Element("Data").Elements("Position").ToList()
        Assert.Equal(2, positions.Count)
        Assert.Equal("Kochsalz & Wasser", positions(1).Element("NEW_ITEM-DESCRIPTION").Value)
        Assert.Equal("5", positions(1).Element("NEW_ITEM-QUANTITY").Value)
    End Sub

    <Fact>
    Public Sub AnOciRequestWithoutParametersGetsThePlainPageAndForwardsNothing()
        Dim forwardPort = DataChannelRun.FreePort()
        Using listener As New HttpListener()
            listener.Prefixes.Add(String.Format("http://localhost:{0}/order/", forwardPort))
            listener.Start()
            Dim receive = listener.GetContextAsync()
            ' The server is built without the data channel, and Port and ForwardUrl are set before
            ' Init.
            Using server As New JALRERA.DataChannel.OCI.OciServer() With {.Port = DataChannelRun.FreePort(), .ForwardUrl = String.Format("http://localhost:{0}/order/", forwardPort)}
                Assert.True(server.Init())
                Dim page = DataChannelRun.Request("GET", String.Format("http://localhost:{0}/", server.Port), Nothing)
                Assert.Contains("<body>OK</body>", page)
                ' No request reaches the listener within two seconds, which is taken to mean that
                ' nothing was forwarded.
                Assert.False(receive.Wait(2000))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheConfigParserKeepsHostsUniqueAndMapsPartnerTypes()
        ' Process.TheProcess is shared, so the Finally block disposes it even when an assertion
        ' fails.
        Dim p = Process.TheProcess
        Try
            Dim xml = <Configuration>
                          <MessageQueueIntervall>2</MessageQueueIntervall>
                          <Hosts>
                              <Host Name="A">
                                  <Type>BRIRIRA</Type><AddOn>none.dll</AddOn><Port>0</Port>
                                  <Partners>
                                      <Partner Name="P1"><Type>muse</Type><Adress>localhost</Adress><Port>9001</Port>
                                          <User><LoginName>u1</LoginName><CryptedPassWord>x</CryptedPassWord></User>
                                          <PartnerID>K1</PartnerID><PartnerID>K2</PartnerID></Partner>
                                      <Partner Name="P2"><Type>Sonstwas</Type><Adress>localhost</Adress><Port>9002</Port>
                                          <User><LoginName>u2</LoginName><CryptedPassWord>y</CryptedPassWord></User></Partner>
                                  </Partners>
                              </Host>
                              <Host Name="B">
                                  <Type>MUSE</Type><AddOn>none.dll</AddOn><Port>8000</Port>
                                  <Partners/>
                              </Host>
                          </Hosts>
                          <Extensions>
                              <Extension><Dll>x.dll</Dll><ClassName>X</ClassName></Extension>
                          </Extensions>
                      </Configuration>
            ' SetConfiguration returns 1 even though host B is dropped and the Extension lacks
            ' CallFunction and Properties.
            Assert.Equal(1, p.SetConfiguration(xml.ToString()))
            Dim a = p.GetHostByName("A")
            ' Port 0 becomes 8000, so host B on port 8000 is rejected.
            Assert.Equal(8000L, a.Port)
            Assert.Null(p.GetHostByName("B"))
            ' The interval is never below 5 seconds.
            Assert.Equal(5, a.TimerIntervall)

            ' Filled by CheckUser through its ByRef parameter with the partner that matches the
            ' login.
            Dim partner As CommunicationDataItem = Nothing
            Dim doc As New Xml.XmlDocument()
            doc.LoadXml("<Request><User><login>u1</login><password>x</password></User></Request>")
            ' Partner P1 has the type written as muse in lower case, and it still maps to MUSE.
            Assert.True(a.CheckUser(doc, partner))
            Assert.Equal(CommunicationDataType.MUSE, partner.type)
            ' P1 lists the PartnerIDs K1 and K2, and the default indexer at 2 yields K2.
            Assert.Equal("K2", partner(2))
            doc.LoadXml("<Request><User><login>u2</login><password>y</password></User></Request>")
            Assert.True(a.CheckUser(doc, partner))
            ' A type the parser does not know, such as Sonstwas, becomes Unknown instead of
            ' failing the configuration.
            Assert.Equal(CommunicationDataType.Unknown, partner.type)

            ' The partners the parser produces need the message queue thread.
            a.StartMessageQueueThread()
            Assert.True(a.MQThreadNeeded)
            ' Stopped before the Finally block so the thread does not outlive the disposed
            ' process.
            a.StopMessageQueueThread()
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ThePriorityQueueHandsOutTheHighestPriorityFirstAndOtherwiseInOrder()
        Dim doc = Function(n As String)
                      Dim d As New Xml.XmlDocument()
                      d.LoadXml("<Request><Type>" & n & "</Type></Request>")
                      Return d
                  End Function
        Dim q As New MessagePriorityQueue()
        ' Insertion order is A, B, C, D with priorities 0, 5, 0, 5.
        q.AddMessage(New SqMessage(1, "A", doc("A")), 0)
        q.AddMessage(New SqMessage(2, "B", doc("B")), 5)
        q.AddMessage(New SqMessage(3, "C", doc("C")), 0)
        q.AddMessage(New SqMessage(4, "D", doc("D")), 5)
        ' A repeat of C with a higher priority moves C up; a lower one leaves it.
        q.UpdatePriority(New SqMessage(9, "C", doc("C")), 7)
        ' B is repeated with priority 1, lower than its 5, so B keeps 5.
        q.UpdatePriority(New SqMessage(8, "B", doc("B")), 1)
        Dim order As New List(Of Long)
        While q.HasMessages()
            order.Add(q.GetNextMessage().Id)
        End While
        ' C comes first with Id 3, not 9, so UpdatePriority raises the queued message rather than
        ' adding the new one. B and D tie at 5 and come out in insertion order, and A with 0 comes
        ' last.
        Assert.Equal({3L, 2L, 4L, 1L}, order)
        ' An empty queue returns Nothing rather than throwing.
        Assert.Null(q.GetNextMessage())
    End Sub

    <Fact>
    Public Sub AMessageForWhichTheHostHasNoAddOnIsNoDuplicateAfterwards()
        ' The add-on path names a file that does not exist, so WorkOnMessage cannot hand the
        ' message to an add-on.
        Dim host As New Host() With {.AddOnPath = Path.Combine(DataChannelRun.OutFolder, "missing-addon.dll")}
        Dim agent As New SqMessageAgent(host, Nothing)
        Dim doc As New Xml.XmlDocument()
        ' A fresh GUID in the ID keeps the message distinct from any other Umbuchung the agent
        ' might know.
        doc.LoadXml("<Request><Type>Umbuchung</Type><ID><Key>Umbuchung</Key><Value>" & Guid.NewGuid().ToString("N") & "</Value></ID></Request>")
        Dim msg As New SqMessage(1, "Umbuchung", doc)
        agent.AddMessage(msg)
        agent.WorkOnMessage(msg)
        ' The new message has another Id but the same document. It does not count as existing, so
        ' a message that failed for lack of an add-on does not block the same message later.
        Assert.False(agent.MessageExists(New SqMessage(2, "Umbuchung", doc)))
    End Sub
End Class
