Imports System.Data.Odbc

''' <summary>
''' The BRIRIRA add-on as the data channel starts it: InitDB on the shipped ZENTENOR\zentenor.ini against the
''' ZENTENOR database (018_JALRERA/db/setup.sh, DSN ZENTENOR), and the message queue s8600amq.
''' </summary>
Public Class ZentenorAddOnTests

    ''' <summary>
    ''' Runs the real BRIRIRA add-on on the shipped ini and its Database section. It has two
    ''' partners whose passwords equal their logins, muse and idpharma. The IDPHARMA partner has
    ''' type ID and no Adress.
    ''' </summary>
    Private Shared Function Config(hostPort As Integer) As XElement
        Return <Configuration>
                   <MessageQueueIntervall>5</MessageQueueIntervall>
                   <Hosts>
                       <Host Name="ZENTENOR3Service">
                           <Type>BRIRIRA</Type>
                           <AddOn>JALRERA.DataChannel.BRIRIRA.dll</AddOn>
                           <Port><%= hostPort %></Port>
                           <IniFile>ZENTENOR\zentenor.ini</IniFile>
                           <IniSection>Database</IniSection>
                           <Partners>
                               <Partner Name="MUSE">
                                   <Type>MUSE</Type>
                                   <Adress>localhost</Adress>
                                   <Port><%= DataChannelRun.FreePort() %></Port>
                                   <User>
                                       <LoginName>muse</LoginName>
                                       <CryptedPassWord>muse</CryptedPassWord>
                                   </User>
                                   <PartnerID>MUSE</PartnerID>
                               </Partner>
                               <Partner Name="IDPHARMA">
                                   <Type>ID</Type>
                                   <Port><%= DataChannelRun.FreePort() %></Port>
                                   <User>
                                       <LoginName>idpharma</LoginName>
                                       <CryptedPassWord>idpharma</CryptedPassWord>
                                   </User>
                                   <PartnerID>IDPHARMA</PartnerID>
                               </Partner>
                           </Partners>
                       </Host>
                   </Hosts>
               </Configuration>
    End Function

    ''' <summary>
    ''' Adds rest after Type when it is given. An embedded Nothing adds no node, so a request
    ''' without rest has only User and Type.
    ''' </summary>
    Private Shared Function Post(url As String, password As String, type As String, Optional rest As XElement = Nothing, Optional login As String = "muse") As XElement
        Return XElement.Parse(DataChannelRun.Request("POST", url,
            <Request><User><login><%= login %></login><password><%= password %></password></User><Type><%= type %></Type><%= rest %></Request>.ToString()))
    End Function

    ''' <summary>
    ''' Counts rows straight in the database over the same DSN the ini points to. CInt converts
    ''' whatever numeric type count(*) comes back as.
    ''' </summary>
    Private Shared Function Count(sql As String) As Integer
        Using connection As New OdbcConnection("DSN=ZENTENOR;UID=jalrera;PWD=jalrera"), command As New OdbcCommand(sql, connection)
            connection.Open()
            Return CInt(command.ExecuteScalar())
        End Using
    End Function

    <Fact>
    Public Sub TheAddOnStartsOnTheShippedIniAndAnswersFromTheDatabase()
        Dim port = DataChannelRun.FreePort()
        Using run As New DataChannelRun(Config(port))
            Dim url = String.Format("http://localhost:{0}/ZENTENOR3Service/Message", port)
            ' The descendant axis finds Version wherever the add-on puts it in the answer.
            Assert.StartsWith("A3 24.0", Post(url, "muse", "Version")...<Version>.Value)
            ' An unknown request type is still answered with Return 1.
            Assert.Equal("1", Post(url, "muse", "GibtEsNicht").<Return>.Value)
            ' A wrong password is refused by the host with -3.
            Assert.Equal("-3", Post(url, "falsch", "Version").<Return>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub AnIdPharmaUserOfTheConfigGetsTheIdPharmaArticleAnswer()
        Dim port = DataChannelRun.FreePort()
        Using run As New DataChannelRun(Config(port))
            Dim url = String.Format("http://localhost:{0}/ZENTENOR3Service/Message", port)
            ' The idpharma login makes the host pick the IDPHARMA partner. The answer is the
            ' add-on's licence refusal, so the request reached the add-on's database code.
            Dim answer = Post(url, "idpharma", "Artikel_external", <ID><Key>Lieferstelle</Key><Value>P18</Value></ID>, "idpharma")
            Assert.Equal("Lizenz 'GALDENO' ist in ZENTENOR nicht vorhanden!", answer.<ReturnMessage>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ANotifyMessageIsQueuedHandledAndArchived()
        Dim port = DataChannelRun.FreePort()
        ' The mark is 32 hex digits, so it can go into the LIKE patterns below without escaping.
        Dim mark = Guid.NewGuid().ToString("N")
        ' Extra settings category passed to DataChannelRun. It sets the archive keep day count to
        ' 1.
        Dim keep = <Category Name="BRIRIRA-Service"><Entries><Entry Name="Zentenor3MessageArchive-KeepDayCount"><Value>1</Value></Entry></Entries></Category>
        Using run As New DataChannelRun(Config(port), keep)
            Dim url = String.Format("http://localhost:{0}/ZENTENOR3Service/Message", port)
            Dim answer = Post(url, "muse", "Umbuchung", <ID><Key>Umbuchung</Key><Value><%= mark %></Value></ID>)
            ' Return 1 means the message was accepted. It is handled later from the queue, which
            ' is why the archive is polled.
            Assert.Equal("1", answer.<Return>.Value)
            Dim archived = 0
            ' Polls up to 60 times, 500 ms apart, which is about 30 seconds, until the archive
            ' holds the marked message.
            For i = 1 To 60
                archived = Count("SELECT count(*) FROM s8600arc WHERE typ = 'Umbuchung' AND msg LIKE '%" & mark & "%'")
                If archived > 0 Then Exit For
                Threading.Thread.Sleep(500)
            Next
            Assert.Equal(1, archived)
            ' Once archived, the message must be gone from the queue table s8600amq.
            Assert.Equal(0, Count("SELECT count(*) FROM s8600amq WHERE msg LIKE '%" & mark & "%'"))
        End Using
    End Sub

    ''' <summary>The Rowa plugin's user, password and partner from the shipped settings.xml, its partner from the shipped config: its event reaches the add-on's Rowa handler.</summary>
    <Fact>
    Public Sub TheShippedRowaUserReachesTheAddOn()
        Dim settings = JALRERA.Service.Core.SqSettings.ReadFromFile(Path.Combine(DataChannelRun.OutFolder, "settings.xml"))
        ' The login comes from the shipped settings, and the shipped config must have exactly one
        ' partner with that LoginName, because Single below throws otherwise.
        Dim login = settings.Value("Rowa-Plugin", "ZENTENOR Service: User")
        Dim port = DataChannelRun.FreePort()
        Dim shipped = Config(port)
        ' Copies that partner element into this run's Partners, so the host knows the user
        ' alongside MUSE and IDPHARMA.
        shipped...<Partners>.Single().Add(XElement.Load(Path.Combine(DataChannelRun.OutFolder, "sqdatachannel.config"))...<Partner>.Single(Function(p) p.<User>.<LoginName>.Value = login))
        Using run As New DataChannelRun(shipped)
            Dim answer = XElement.Parse(DataChannelRun.Request("POST", String.Format("http://localhost:{0}/ZENTENOR3Service/Message", port),
                <Request><Type>RowaInputRequest</Type><ID><Key>Kommunikationspartner</Key><Value><%= settings.Value("Rowa-Plugin", "ZENTENOR: Kommunikationspartner") %></Value></ID>
                    <Pack><Scancode>4150000000011</Scancode><BatchNumber/><ExpiryDate/><SerialNumber/></Pack>
                    <User><login><%= login %></login><password><%= settings.Value("Rowa-Plugin", "ZENTENOR Service: Pwd") %></password></User></Request>.ToString()))
            ' The answer's Type echoes the request type, which only happens if the message got
            ' past the host's user check to the add-on.
            Assert.Equal("RowaInputRequest", answer.<Type>.Value)
        End Using
    End Sub

    ''' <summary>The data channel and the Rowa plugin in the shipped settings.xml's order (renumbered), the shipped Rowa category on free ports (its PATHBUFFER . is the run's folder):
    ''' the Rowa plugin's start-up request (RowaIncompleteOutputs) reaches the data channel and gets the add-on's refusal (not an empty response).</summary>
    <Fact>
    Public Sub TheRowaPluginsStartUpRequestReachesTheDataChannel()
        Dim settings = XElement.Load(Path.Combine(DataChannelRun.OutFolder, "settings.xml"))
        Dim entries = settings...<Category>.Single(Function(c) c.@Name = "Plugins")...<Entry>
        Dim nr = Function(e As XElement) e.@Name.Substring(6).Split(":"c)(0).Replace("ClassCount", "")
        ' Keeps the numbers whose entry value is one of the two DLLs and sorts them numerically,
        ' so the settings' order between the two plugins is kept.
        Dim nrs = entries.Where(Function(e) e.<Value>.Value = "JALRERA.DataChannel.dll" OrElse e.<Value>.Value = "RowaPlugin.dll").Select(nr).OrderBy(Function(n) CInt(n)).ToList()
        ' Rebuilds the Plugins category with a count of 2. Every entry of the kept numbers is
        ' renamed to its position plus one, so if nrs were 4 and 7, Plugin7: Name would become
        ' Plugin2: Name.
        Dim plugins = <Category Name="Plugins"><Entries><Entry Name="PluginCount"><Value>2</Value></Entry>
                          <%= From e In entries Where nrs.Contains(nr(e))
                              Select <Entry Name=<%= "Plugin" & (nrs.IndexOf(nr(e)) + 1) & e.@Name.Substring(6 + nr(e).Length) %>><%= e.Nodes %></Entry> %>
                      </Entries></Category>
        Dim rowa = settings...<Category>.Single(Function(c) c.@Name = "Rowa-Plugin")
        ' Every entry whose name ends in Port gets a free port, so the run does not clash with the
        ' shipped ports.
        For Each e In rowa...<Entry>.Where(Function(x) x.@Name.EndsWith("Port"))
            e.<Value>.Single().Value = DataChannelRun.FreePort().ToString()
        Next
        Dim login = rowa...<Entry>.Single(Function(e) e.@Name = "ZENTENOR Service: User").<Value>.Value
        Dim shipped = Config(DataChannelRun.FreePort())
        shipped...<Partners>.Single().Add(XElement.Load(Path.Combine(DataChannelRun.OutFolder, "sqdatachannel.config"))...<Partner>.Single(Function(p) p.<User>.<LoginName>.Value = login))
        Using run As New DataChannelRun(shipped, plugins, rowa)
            Dim log = ""
            For i = 1 To 60
                ' The list of log files is read again on each pass, because the test log may
                ' appear only after start-up.
                Dim names = XElement.Parse(run.ApiGet("logfiles")).Elements().ToList()
                ' FindIndex gives the position of the file whose name contains sqServiceTest-, and
                ' that position is the path segment of the logfile call.
                log = run.ApiGet("logfile/" & names.FindIndex(Function(e) e.Value.Contains("sqServiceTest-")))
                ' Stops polling as soon as the add-on's refusal for RowaIncompleteOutputs is
                ' logged. Otherwise it tries up to 60 times, 500 ms apart.
                If log.Contains("RowaIncompleteOutputs konnte") Then Exit For
                Threading.Thread.Sleep(500)
            Next
            Assert.Contains("RowaIncompleteOutputs konnte vom ZENTENOR Service nicht verarbeitet werden.", log)
        End Using
    End Sub
End Class
