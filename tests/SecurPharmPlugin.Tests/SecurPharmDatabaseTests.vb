' The SecurPharm plugin's jobs that go through the ZENTENOR database (BRIRIRA add-on on mwi.ini):
' logins, Requests stored in s9650spp and sent to the stand-in, Notifications and the cached ones,
' the verification duty of an article, the certificate archived at the start and the handling
' messages. Database Z20T (jalrera20t, set up by .ci/run); the fixture writes its partner, client,
' profile and article rows before the service (sqService.exe under mono-service) starts.
Imports System.Data.Odbc
Imports System.Threading

''' <summary>
''' Prepare runs as the argument of MyBase.New, so the database rows exist before the base
''' constructor starts the service.
''' </summary>
Public Class DbPluginHost
    Inherits PluginHost

    Public Sub New()
        MyBase.New(Prepare(), "sqService.exe")
        ' the plugin's port opens before its add-on has connected to the database
        For i = 1 To 60
            ' After 60 tries of 500 ms the loop just ends, and tests then fail on their own
            ' logins.
            If Send(<AuthenticateRequest><User>kis</User><Password>geheim</Password><Partner>KIS</Partner></AuthenticateRequest>).<Return>.Value = "1" Then Exit For
            Thread.Sleep(500)
        Next
    End Sub

    Private Shared Function Prepare() As String
        ' Rows that depend on others are deleted first, such as the s9653spt rows of client 7
        ' before their s9650spp rows. Archive parts and headers go before the profile, because
        ' their subqueries read dtint10 from it. The inserts then give articles 1 and 2 different
        ' verifikation values.
        Exec("DELETE FROM s9653spt WHERE sppid IN (SELECT sppid FROM s9650spp WHERE mze = 7)", "DELETE FROM s9650spp WHERE mze = 7",
             "DELETE FROM s8200srv WHERE srvid IN (1, 2)", "DELETE FROM s6700mze WHERE mze = 7", "DELETE FROM s9651sph",
             "DELETE FROM s9511arp WHERE bloid IN (SELECT dtint10 FROM s8040prf WHERE prf = 1)", "DELETE FROM s9510arc WHERE bloid IN (SELECT dtint10 FROM s8040prf WHERE prf = 1)", "DELETE FROM s8040prf WHERE prf = 1",
             "DELETE FROM s1000art WHERE art IN (1, 2)", "DELETE FROM s1005arm WHERE art IN (1, 2)", "DELETE FROM s6026alu WHERE art IN (1, 2)",
             "INSERT INTO s8200srv (srvid, des) VALUES (1, 'SecurPharm')",
             "INSERT INTO s8200srv (srvid, des, logid, logpass) VALUES (2, 'KIS', 'kis', 'geheim')",
             "INSERT INTO s6700mze (mze, mat, bez) VALUES (7, '001', 'Apotheke Test')",
             "INSERT INTO s8040prf (prf, mze, srvid, fmtid, dtch3, dtch4) VALUES (1, 7, 1, 140, 'apotheke-test.p12', '246810')",
             "INSERT INTO s1000art (art, verifikation) VALUES (1, 2), (2, 1)",
             "INSERT INTO s1005arm (art, mze, securpharmchk) VALUES (1, 7, 3), (2, 7, 3)",
             "INSERT INTO s6026alu (art, pzn) VALUES (1, '01234567'), (2, '02345678')")
        ' The data source name the base writes into mwi.ini.
        Return "Z20T"
    End Function

    ''' <summary>
    ''' Opens one connection for all statements and runs them in order. It returns the scalar of the
    ''' last one, e.g. ("UPDATE ...", "SELECT count(*) ...") returns the count.
    ''' </summary>
    Public Shared Function Exec(ParamArray sql() As String) As Object
        Using c As New OdbcConnection("DSN=Z20T")
            c.Open()
            Dim result As Object = Nothing
            For Each s In sql
                result = New OdbcCommand(s, c).ExecuteScalar()
            Next
            Return result
        End Using
    End Function
End Class

''' <summary>
''' All facts share one service and database, so tests that insert s9650spp rows draw their sppid
''' from separate random ranges.
''' </summary>
Public Class SecurPharmDatabaseTests
    Implements IClassFixture(Of DbPluginHost)

    Private ReadOnly m_host As DbPluginHost

    Public Sub New(host As DbPluginHost)
        m_host = host
    End Sub

    Private Function Login(password As String) As XElement
        Return m_host.Send(<AuthenticateRequest><User>kis</User><Password><%= password %></Password><Partner>KIS</Partner></AuthenticateRequest>)
    End Function

    ''' <summary>
    ''' Each request logs in again and gets a new GUID as its ID. Client 001 is the mat given to
    ''' client 7 in Prepare.
    ''' </summary>
    Private Function Pack(type As String, serial As String, Optional ppn As String = "110123456779") As XElement
        Return m_host.Send(<Request><Token><%= Login("geheim").<Token>.Value %></Token><Type><%= type %></Type><Client>001</Client>
                               <PPN><%= ppn %></PPN><GTIN></GTIN><LotNumber>LOT-A1</LotNumber><ExpiryDate>2028-12-31</ExpiryDate>
                               <ExpiryDateString>281231</ExpiryDateString><SerialNumber><%= serial %></SerialNumber><ID><%= Guid.NewGuid() %></ID>
                               <VoucherType>1</VoucherType><VoucherPos>1</VoucherPos><VoucherID>B1</VoucherID></Request>)
    End Function

    ''' <summary>Sends a Request and asks GETSTATUS for its ID until the server's answer is stored.</summary>
    Private Function Done(type As String, serial As String) As XElement
        Dim r = Pack(type, serial)
        ' MessageID 100 is what an accepted, stored request answers here.
        Assert.Equal("100", r.<MessageID>.Value)
        ' Polls GETSTATUS up to 60 times, 500 ms apart, until the stored answer carries a code,
        ' then throws.
        For i = 1 To 60
            Dim s = m_host.Send(<Request><Token><%= Login("geheim").<Token>.Value %></Token><Type>GETSTATUS</Type><ID><%= r.<ID>.Value %></ID></Request>)
            If s.<Code>.Value <> "" Then Return s
            Thread.Sleep(500)
        Next
        Throw New TimeoutException(type & " " & serial)
    End Function

    ''' <summary>
    ''' Treats statuses 0 and 2 as not finished, and returns Nothing after 30 seconds; CInt then
    ''' makes that 0 in the callers' assertions.
    ''' </summary>
    Private Shared Function WaitStatus(sppid As Integer) As Object
        For i = 1 To 60
            Dim s = DbPluginHost.Exec("SELECT status FROM s9650spp WHERE sppid = " & sppid)
            If CInt(s) <> 0 AndAlso CInt(s) <> 2 Then Return s
            Thread.Sleep(500)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Authenticate_PartnerLogin_GetsToken_WrongPasswordRefused()
        Assert.Equal("1", Login("geheim").<Return>.Value)
        Assert.NotEmpty(Login("geheim").<Token>.Value)
        Dim wrong = Login("falsch")
        ' A wrong password answers Return 0, MessageID 401 and a fixed message.
        Assert.Equal({"0", "401", "Die Anmeldedaten sind nicht korrekt."}, {wrong.<Return>.Value, wrong.<MessageID>.Value, wrong.<Message>.Value})
    End Sub

    <Fact>
    Public Sub Requests_TwoPacks_AreStoredAndAnsweredFromTheServer()
        Dim verified = Done("VERIFY", "SN1000001")
        Assert.Equal({"SP-001", "ACTIVE"}, {verified.<Code>.Value, verified.<State>.Value})
        Dim dispensed = Done("DISPENSE", "SN1000001")
        Assert.Equal({"SP-002", "INACTIVE", "DISPENSED"}, {dispensed.<Code>.Value, dispensed.<State>.Value, dispensed.<Message>.Value})
        ' a second DISPENSE of the dispensed pack is refused before the server (IsAllowedDecommission)
        Assert.Equal("ZENTENOR-201", Done("DISPENSE", "SN1000001").<Code>.Value)
        ' The array is built in order, so the undo runs before the VERIFY that reads the pack's
        ' state.
        Assert.Equal({"SP-002", "ACTIVE"}, {Done("UNDO_DISPENSE", "SN1000001").<Code>.Value, Done("VERIFY", "SN1000001").<State>.Value})
        ' after the undo the pack may be dispensed again, whatever order the table gives the stored requests in (here the oldest first)
        DbPluginHost.Exec("CLUSTER s9650spp USING s9650spp_pkey")
        Assert.Equal("SP-002", Done("DISPENSE", "SN1000001").<Code>.Value)
        Dim destroyed = Done("DESTROY", "SN1000002")
        Assert.Equal({"SP-002", "INACTIVE", "DESTROYED"}, {destroyed.<Code>.Value, destroyed.<State>.Value, destroyed.<Message>.Value})
        ' The destroyed pack must have left at least one s9653spt row for its stored request.
        Assert.True(CInt(DbPluginHost.Exec("SELECT count(*) FROM s9653spt WHERE sppid IN (SELECT sppid FROM s9650spp WHERE mze = 7 AND serialno = 'SN1000002')")) >= 1)
    End Sub

    <Fact>
    Public Sub VersionRequest_AnswersTheReleaseOfPluginAndAddOn()
        Dim r = m_host.Send(<VersionRequest><PartnerType>KIS</PartnerType><Partner>P1</Partner><Client>001</Client></VersionRequest>)
        Assert.StartsWith("24.0.", r.<Version>.Value)
    End Sub

    <Fact>
    Public Sub Request_ArticleWithoutVerificationDuty_IsNotStored()
        Dim r = Pack("VERIFY", "SN2000001", "110234567838")
        ' The request is answered with Return 1 and MessageID 101 instead of 100, and no s9650spp
        ' row may be written.
        Assert.Equal({"1", "101"}, {r.<Return>.Value, r.<MessageID>.Value})
        Assert.Equal(0, CInt(DbPluginHost.Exec("SELECT count(*) FROM s9650spp WHERE serialno = 'SN2000001'")))
    End Sub

    <Fact>
    Public Sub Notification_AndCachedNotification_AreSentToTheServer()
        ' Inserts a row with status 0 and actioncode 2 for client 7, formatted with sppid and a
        ' new transclient GUID.
        Dim insert = "INSERT INTO s9650spp (sppid, transclient, mze, ppn, pzn, datverch, chades, serialno, actioncode, status) VALUES ({0}, '{1}', 7, '110123456779', '01234567', '281231', 'LOT-A1', 'SN1000002', 2, 0)"
        ' The 900000 range keeps these ids apart from the 700000 and 800000 ranges of the other
        ' tests.
        Dim id = 900000 + New Random().Next(90000)
        DbPluginHost.Exec(String.Format(insert, id, Guid.NewGuid()))
        Dim r = m_host.Send(<Notification><SPPID><%= id %></SPPID></Notification>)
        ' Status 1 only acknowledges the notification; WaitStatus then waits for the row itself to
        ' be handled.
        Assert.Equal("1", r.<Status>.Value)
        Assert.Equal(1, CInt(WaitStatus(id)))
        ' a new row that nobody notifies is found by the cached-notification pass (every 2 s here)
        DbPluginHost.Exec(String.Format(insert, id + 1, Guid.NewGuid()))
        Assert.Equal(1, CInt(WaitStatus(id + 1)))
        ' The server's answer code is written back to the notified row.
        Assert.Equal("SP-001", DbPluginHost.Exec("SELECT code FROM s9650spp WHERE sppid = " & (id + 1)))
    End Sub

    ''' <summary>An undo whose dispense row lacks the server's transaction number throws in the proxy; once the row has it, the same SPPID is handled.</summary>
    <Fact>
    Public Sub Notification_ThatThrew_IsHandledWhenSentAgain()
        ' The third placeholder fills actioncode, status and code together.
        Dim insert = "INSERT INTO s9650spp (sppid, transclient, mze, ppn, pzn, datverch, chades, serialno, actioncode, status, code) VALUES ({0}, '{1}', 7, '110123456779', '01234567', '281231', 'LOT-A1', 'SN9000001', {2})"
        Dim id = 700000 + New Random().Next(90000)
        ' The dispense row gets status 1 and code SP-002 but no transserver. The undo row id+1
        ' starts at status 0 with no code.
        DbPluginHost.Exec(String.Format(insert, id, Guid.NewGuid(), "3, 1, 'SP-002'"), String.Format(insert, id + 1, Guid.NewGuid(), "4, 0, NULL"))
        Assert.Equal("1", m_host.Send(<Notification><SPPID><%= id + 1 %></SPPID></Notification>).<Status>.Value)
        ' Waits up to 6 seconds for status 2, the state the undo row is left in after the proxy
        ' throws.
        For i = 1 To 60
            If CInt(DbPluginHost.Exec("SELECT status FROM s9650spp WHERE sppid = " & (id + 1))) = 2 Then Exit For
            Thread.Sleep(100)
        Next
        Thread.Sleep(3000)
        ' Gives the dispense row a transaction number, which is what the undo needs.
        DbPluginHost.Exec("UPDATE s9650spp SET transserver = '" & Guid.NewGuid().ToString() & "' WHERE sppid = " & id)
        m_host.Send(<Notification><SPPID><%= id + 1 %></SPPID></Notification>)
        WaitStatus(id + 1)
        ' Sending the same SPPID again now has the undo handled, with code SP-102.
        Assert.Equal("SP-102", DbPluginHost.Exec("SELECT code FROM s9650spp WHERE sppid = " & (id + 1)).ToString())
    End Sub

    ''' <summary>Certificate downloads for the profile while the cached-notification pass goes over the profiles.</summary>
    <Fact>
    Public Sub NgdaCertificate_RepeatedDuringTheCachedNotificationPass_ThePassGoesOn()
        Dim until = Date.Now.AddSeconds(10)
        ' Repeats certificate downloads for 10 seconds, and each one must answer true.
        While Date.Now < until
            Assert.Equal("true", m_host.Send(<NGDA_Certificate><Id>1</Id><Client>Apotheke Test</Client><ClientId>7</ClientId>
                                                 <CertificateServer><%= m_host.ServerUrl %></CertificateServer><CertificateId><%= PluginHost.CertificateId %></CertificateId>
                                                 <CertificateTAN><%= PluginHost.CertificateTan %></CertificateTAN></NGDA_Certificate>).<Return>.<Status>.Value)
        End While
        Dim id = 800000 + New Random().Next(90000)
        DbPluginHost.Exec(String.Format("INSERT INTO s9650spp (sppid, transclient, mze, ppn, pzn, datverch, chades, serialno, actioncode, status) VALUES ({0}, '{1}', 7, '110123456779', '01234567', '281231', 'LOT-A1', 'SN1000002', 2, 0)", id, Guid.NewGuid()))
        ' A new row must still be handled afterwards, which shows the pass was not stopped by the
        ' downloads.
        Assert.Equal(1, CInt(WaitStatus(id)))
    End Sub

    ''' <summary>Waits until the plugin's start has stored the profile's certificate file (SaveCertificate); its archive id.</summary>
    Private Shared Function ArchivedCertificate() As Integer
        ' Polls up to 30 seconds for dtint10 of profile 1 to be set.
        For i = 1 To 60
            Dim id = DbPluginHost.Exec("SELECT dtint10 FROM s8040prf WHERE prf = 1")
            If Not IsDBNull(id) Then Return CInt(id)
            Thread.Sleep(500)
        Next
        Throw New TimeoutException("s8040prf.dtint10")
    End Function

    <Fact>
    Public Sub SaveCertificate_TheProfilesCertificateFile_IsArchivedAndTheProfilePointsToIt()
        Dim id = ArchivedCertificate()
        Dim file = Convert.ToBase64String(IO.File.ReadAllBytes(IO.Path.Combine(m_host.CertFolder, "users", PluginHost.CertificateId & ".p12")))
        ' The archive parts joined in partid order must give the Base64 text of the certificate
        ' file, and arcsize is the length of that text.
        Assert.Equal(file, DbPluginHost.Exec("SELECT string_agg(part, '' ORDER BY partid) FROM s9511arp WHERE bloid = " & id))
        Assert.Equal(file.Length, CInt(DbPluginHost.Exec("SELECT arcsize FROM s9510arc WHERE arcname = 'apotheke-test.p12' AND bloid = " & id)))
        ' dtch1 is masked and dtch2 keeps the certificate id. The comparison shows that dtch4 no
        ' longer holds the TAN inserted in Prepare.
        Assert.Equal("****|apotheke-test|false", DbPluginHost.Exec("SELECT dtch1 || '|' || dtch2 || '|' || (dtch4 = '246810') FROM s8040prf WHERE prf = 1"))
    End Sub

    ''' <summary>A restart reads the certificate back from the archive; with the last retrieval a week ago it fetches the server's handlings.</summary>
    <Fact>
    Public Sub HandlingMessages_LastRetrievalOld_AreFetchedAtStartWithTheArchivedCertificate()
        ArchivedCertificate()
        ' Setting the last retrieval far back, and clearing the handlings, makes the restart fetch
        ' them again from a count of 0.
        DbPluginHost.Exec("UPDATE s8040prf SET dtdatum1 = '2020-01-01' WHERE prf = 1", "DELETE FROM s9651sph")
        m_host.Api("stop")
        m_host.Api("start")
        ' Polls up to 30 seconds until both handling rows are there.
        For i = 1 To 60
            If CInt(DbPluginHost.Exec("SELECT count(*) FROM s9651sph")) = 2 Then Exit For
            Thread.Sleep(500)
        Next
        Assert.Equal("H-001|H-002", DbPluginHost.Exec("SELECT string_agg(hid, '|' ORDER BY hid) FROM s9651sph"))
        Assert.Equal("Packung nicht abgeben, Verifikation wiederholen.", DbPluginHost.Exec("SELECT text FROM s9651sph WHERE hid = 'H-001'"))
        ' Waits for the restarted plugin port, so that later tests do not hit a closed port.
        PluginHost.WaitForPort(m_host.PluginPort)
    End Sub
End Class
