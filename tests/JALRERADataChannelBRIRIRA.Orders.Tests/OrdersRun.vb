''' <summary>
''' The service (DataChannelRun) with the BRIRIRA add-on on the test database (DSN Z16T, set up by .ci/run) and
''' the MUSE stand-in out/MuseServer.exe, both on free ports: partners MUSE (type MUSE) and MUSEG3 (type MUSEG3),
''' whose s8200srv rows point at the stand-in and its data folder MuseFolder.
''' </summary>
Public Class OrdersRun
    Implements IDisposable

    ''' <summary>
    ''' Both the Sql helper and the ini file written in New use this one connection string, so the
    ''' tests and the service read and write the same database.
    ''' </summary>
    Public Const ConnectString As String = "DSN=Z16T;UID=jalrera;PWD=jalrera"
    ''' <summary>
    ''' Field initializers run before the constructor body, so both ports are already chosen when
    ''' New writes the partner rows and starts the processes. Each instance gets its own pair of
    ''' ports.
    ''' </summary>
    Public ReadOnly HostPort As Integer = DataChannelRun.FreePort()
    Public ReadOnly MusePort As Integer = DataChannelRun.FreePort()
    ''' <summary>
    ''' The GUID makes the folder unique for each instance. The ini file is placed beside the folder
    ''' as MuseFolder &amp; ".ini", and Dispose deletes both.
    ''' </summary>
    Public ReadOnly MuseFolder As String = Path.Combine(Path.GetTempPath(), "muse-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_muse As Process
    Private ReadOnly m_run As DataChannelRun

    ''' <summary>
    ''' Each call opens and closes its own connection and returns the first column of the first row.
    ''' Callers that send several statements joined by semicolons rely on the driver running them in
    ''' a single call.
    ''' </summary>
    Public Shared Function Sql(text As String, ParamArray values As Object()) As Object
        Using connection As New OdbcConnection(ConnectString), command As New OdbcCommand(text, connection)
            For Each v In values
                ' ODBC binds parameters by position to the "?" markers, not by name. That is why
                ' the name can be empty, and why the values must come in the same order as the
                ' markers.
                command.Parameters.AddWithValue("", v)
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    Public Sub New(ParamArray categories As XElement())
        ' Creating the documents subfolder also creates MuseFolder itself. The server receives the
        ' folder as an argument.
        Directory.CreateDirectory(Path.Combine(MuseFolder, "documents"))
        ' The Database section carries the DBParm ConnectString. The host configuration below
        ' points IniFile at this file and IniSection at that section. Lines are joined with vbLf.
        File.WriteAllText(MuseFolder & ".ini", String.Format("[General]{0}FormatVersion=17{0}[Database]{0}DBTransfer=ODBC{0}dbms=ODBC{0}DBParm=ConnectString='{1}'{0}", vbLf, ConnectString))
        ' Deleting the rows first lets repeated runs insert srvid 1601 and 1602 without key
        ' clashes.
        Sql("DELETE FROM s8200srv WHERE srvid IN (1601, 1602)")
        Dim url = "http://localhost:" & MusePort & "/"
        ' Two partner rows (1601 MUSE and 1602 MUSEG3) point at the same server and port. Columns
        ' url3 to url6 hold its ping, login, document/ and logout addresses.
        For Each p In {"1601,MUSE", "1602,MUSEG3"}
            Dim v = p.Split(","c)
            Sql("INSERT INTO s8200srv (srvid, des, url2, portnr, url3, url4, url5, url6, usrmuse) VALUES (?, ?, 'localhost', ?, ?, ?, ?, ?, 'anna')",
                CInt(v(0)), v(1), MusePort, url & "ping", url & "login", url & "document/", url & "logout")
        Next
        ' The server runs under mono from DataChannelRun.OutFolder. Its arguments are the port,
        ' the quoted data folder, a user name and an empty quoted string.
        Dim psi As New ProcessStartInfo("mono", String.Format("MuseServer.exe {0} ""{1}"" anna """"", MusePort, MuseFolder)) With {
            .WorkingDirectory = DataChannelRun.OutFolder, .UseShellExecute = False, .RedirectStandardOutput = True}
        m_muse = Process.Start(psi)
        ' A first message reaches the server's MUSE/message address before the service exists, so
        ' the server is known to answer before any partner request depends on it.
        DataChannelRun.Request("POST", url & "MUSE/message", "<IsAliveTest/>")
        ' The configuration has one host and one Partner element per type, built by the embedded
        ' query. Each partner's login name and CryptedPassWord are its type in lower case, which
        ' is what the tests pass to Post as login. The relative IniFile path names the ini file
        ' written above by file name only, one folder up. The categories are passed on unchanged.
        m_run = New DataChannelRun(
            <Configuration>
                <MessageQueueIntervall>2</MessageQueueIntervall>
                <Hosts>
                    <Host Name="ZENTENOR3Service">
                        <Type>BRIRIRA</Type>
                        <AddOn>JALRERA.DataChannel.BRIRIRA.dll</AddOn>
                        <Port><%= HostPort %></Port>
                        <IniFile>..\<%= Path.GetFileName(MuseFolder) %>.ini</IniFile>
                        <IniSection>Database</IniSection>
                        <Partners>
                            <%= From t In {"MUSE", "MUSEG3"} Select
                                <Partner Name=<%= t %>>
                                    <Type><%= t %></Type>
                                    <Adress>localhost</Adress>
                                    <Port><%= MusePort %></Port>
                                    <User><LoginName><%= t.ToLower() %></LoginName><CryptedPassWord><%= t.ToLower() %></CryptedPassWord></User>
                                    <PartnerID><%= t %></PartnerID>
                                </Partner> %>
                        </Partners>
                    </Host>
                </Hosts>
            </Configuration>, categories)
    End Sub

    ''' <summary>Posts a request (Notify TRUE when notify) of the partner's user with the ID pairs key, value, ...</summary>
    Public Function Post(login As String, type As String, notify As Boolean, ParamArray ids As String()) As XElement
        ' Embedding Nothing adds no element, so Notify appears only when notify is True. The
        ' password is sent equal to the login. Integer division drops an odd trailing key: 5 ids
        ' give 2 ID elements.
        Dim request = <Request><Type><%= type %></Type><%= If(notify, <Notify>TRUE</Notify>, Nothing) %>
                          <User><login><%= login %></login><password><%= login %></password></User>
                          <%= From i In Enumerable.Range(0, ids.Length \ 2) Select <ID><Key><%= ids(2 * i) %></Key><Value><%= ids(2 * i + 1) %></Value></ID> %>
                      </Request>
        ' The path segment must match the Host Name in the configuration. XElement.Parse throws if
        ' the answer is not XML.
        Return XElement.Parse(DataChannelRun.Request("POST", String.Format("http://localhost:{0}/ZENTENOR3Service/Message", HostPort), request.ToString()))
    End Function

    ''' <summary>Waits up to 30 s until the SQL's scalar is not 0 or null; returns it.</summary>
    Public Shared Function WaitFor(text As String, ParamArray values As Object()) As Object
        Dim v As Object = Nothing
        ' 60 tries at 500 ms apart give the 30 s limit. After the last try the value is returned
        ' as it is, still 0 or null, so the caller's assertion shows what was read.
        For i = 1 To 60
            v = Sql(text, values)
            ' CStr lets a numeric count and a text result both be compared with "0".
            If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CStr(v) <> "0" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Return v
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service stops before the server is killed. Any failure during cleanup is swallowed,
        ' and if Kill throws, the folder and the ini file are left behind.
        m_run.Dispose()
        Try
            m_muse.Kill()
            Directory.Delete(MuseFolder, True)
            File.Delete(MuseFolder & ".ini")
        Catch
        End Try
    End Sub
End Class
