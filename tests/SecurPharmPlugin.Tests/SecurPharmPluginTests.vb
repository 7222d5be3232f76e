' The jobs of the SecurPharm plugin (015) through its HTTP port, against the stand-in
' stubs/SecurPharmServer. A Request (VERIFY, DISPENSE, UNDO_DISPENSE, ...) needs the ZENTENOR database
' (login, client, saving the request) before the plugin calls the server; until the BRIRIRA add-on's
' database path is there, the pack calls are made through SecurPharmService as the proxy sets it up
' for a request (SecurPharmProxy.SecurPharm: server URLs, the client's certificate and token).
Imports System.IO

''' <summary>
''' Every test shares one PluginHost through the xUnit class fixture, so what one test leaves on the
''' plugin or the stub server, such as a downloaded certificate or a dispensed pack, is still there
''' for the tests that follow.
''' </summary>
Public Class SecurPharmPluginTests
    Implements IClassFixture(Of PluginHost)

    Private ReadOnly m_host As PluginHost

    Public Sub New(host As PluginHost)
        m_host = host
    End Sub

    ''' <summary>
    ''' Builds a SecurPharmService without going through the plugin's port. The certificate path is
    ''' the host's certificate folder, then "users", then the certificate id with ".p12", and both
    ''' the authentication URL and the pharmacy URL are the one stub server URL. InitCertificate is
    ''' called before CertificateCollection and Token are read from the config.
    ''' </summary>
    Private Function Service() As SecurPharmService
        Dim config As New SecurPharmConfig With {
            .CertificateFile = Path.Combine(m_host.CertFolder, "users", PluginHost.CertificateId & ".p12"),
            .CertificateTAN = PluginHost.CertificateTan}
        config.InitCertificate()
        Return New SecurPharmService With {
            .Url_AuthentifizierungsServer = m_host.ServerUrl, .Url_ApothekenServer = m_host.ServerUrl,
            .CertificateCollection = config.CertificateCollection, .Token = config.Token}
    End Function

    ''' <summary>
    ''' Every pack gets a new ClientTransaktionscode GUID, so VERIFY, DISPENSE and UNDO_DISPENSE of
    ''' the same serial go out as separate transactions; ActionCodeId is taken from GetAktionId only
    ''' after the initializer has set Aktion.
    ''' </summary>
    Private Shared Function Pack(action As String, serial As String) As SecurPharmDataRequest
        Dim r As New SecurPharmDataRequest With {.Aktion = action, .Kodierschema = "PPN", .Produktcode = "110123456779",
            .Seriennummer = serial, .Chargeninformation = "LOT-A1", .ExpiryDateString = "281231", .ClientTransaktionscode = Guid.NewGuid()}
        r.ActionCodeId = r.GetAktionId()
        Return r
    End Function

    ''' <summary>
    ''' Sends an NGDA_Certificate job with the given TAN; its ClientId 7 is the number the ping test
    ''' expects back as ClientNumber.
    ''' </summary>
    Private Function Certificate(tan As String) As XElement
        Return m_host.Send(<NGDA_Certificate><Id>1</Id><Client>Apotheke Test</Client><ClientId>7</ClientId>
                               <CertificateServer><%= m_host.ServerUrl %></CertificateServer>
                               <CertificateId><%= PluginHost.CertificateId %></CertificateId><CertificateTAN><%= tan %></CertificateTAN>
                           </NGDA_Certificate>)
    End Function

    <Fact>
    Public Sub VersionRequest_AnswersForPartnerAndClient()
        Dim r = m_host.Send(<VersionRequest><PartnerType>KIS</PartnerType><Partner>P1</Partner><Client>001</Client></VersionRequest>)
        Assert.Equal("VersionResponse", r.Name.LocalName)
        Assert.Equal({"KIS", "P1", "001"}, {r.<PartnerType>.Value, r.<Partner>.Value, r.<Client>.Value})
        Assert.Matches("^\d+\.\d+\.\d+[A-Z]?$", r.<Version>.Value)
    End Sub

    <Fact>
    Public Sub PingRequest_WithDownloadedCertificate_ReachesAuthAndVerificationServer()
        ' In this test the certificate download comes before the ping.
        Dim cert = Certificate(PluginHost.CertificateTan)
        Assert.Equal("true", cert.<Return>.<Status>.Value)
        Assert.NotEmpty(cert.<CertificateFileBase64>.Value)

        Dim r = m_host.Send(<PingRequest/>)
        Assert.Equal("true", r.<Successful>.Value)
        Dim test = r.<PingTest>.Single()
        Assert.Equal("7", test.<ClientNumber>.Value)
        ' Both the authentication check and the verification server check are expected to answer
        ' Result 1.
        Assert.Equal({"1", "1"}, {test.<AuthServer>.<Result>.Value, test.<VerificationServer>.<Result>.Value})
    End Sub

    <Fact>
    Public Sub NgdaCertificate_WrongTan_IsRefusedByTheServer()
        Dim r = Certificate("000000")
        Assert.Equal("false", r.<Return>.<Status>.Value)
        Assert.Contains("Forbidden", r.<Return>.<Msg>.Value)
    End Sub

    <Fact>
    Public Sub AuthenticateRequest_WrongPassword_GetsNoToken()
        Dim r = m_host.Send(<AuthenticateRequest><User>kis</User><Password>falsch</Password><Partner>KIS</Partner></AuthenticateRequest>)
        Assert.Equal("0", r.<Return>.Value)
        Assert.Empty(r.<Token>)
    End Sub

    <Fact>
    Public Sub Request_WithoutValidToken_IsRefusedBeforeAnyServerCall()
        Dim r = m_host.Send(<Request><Token>unbekannt</Token><Type>VERIFY</Type><Client>001</Client></Request>)
        Assert.Equal("0", r.<Return>.Value)
        ' The token was never issued, so the refusal carries the numeric value of
        ' EMessageID.UnknownCredentials as MessageID, compared as its decimal string.
        Assert.Equal(CInt(SecurPharmAuthentication.EMessageID.UnknownCredentials).ToString(), r.<MessageID>.Value)
    End Sub

    <Fact>
    Public Sub MalformedXml_GetsAnEmptyAnswer()
        ' The body is parsed before the proxy's own error handling; the exception is logged and
        ' the answer stays empty.
        Assert.Equal("", m_host.SendText("<Request><Token>abc</Token"))
    End Sub

    <Fact>
    Public Sub Verify_Dispense_UndoDispense_OnePack()
        Dim service = Me.Service()
        Dim verify As New SecurPharmDataResponse
        ' The test expects True from SecurPharm and reads the results from the response object it
        ' passed in; the three steps run in this order on the one serial SN1000002.
        Assert.True(service.SecurPharm(Pack("VERIFY", "SN1000002"), verify))
        Assert.Equal({"SP-001", "ACTIVE", "01234567"}, {verify.CodeRueckmeldung, verify.Status, verify.Pzn_String})

        Dim dispense As New SecurPharmDataResponse
        Assert.True(service.SecurPharm(Pack("DISPENSE", "SN1000002"), dispense))
        Assert.Equal({"SP-002", "INACTIVE", "DISPENSED"}, {dispense.CodeRueckmeldung, dispense.Status, dispense.AufzaehlungGrund(0)})

        Dim undo = Pack("UNDO_DISPENSE", "SN1000002")
        ' The undo names the dispense it reverses by the server transaction code from the DISPENSE
        ' answer, so it can only be built after that answer is in.
        undo.Ruecknahme_TransaktionsnummerServer_String = dispense.ServerTransaktionscode_String
        Dim undone As New SecurPharmDataResponse
        Assert.True(service.SecurPharm(undo, undone))
        Assert.Equal({"SP-002", "ACTIVE"}, {undone.CodeRueckmeldung, undone.Status})
        Assert.Equal(1, undone.XmlId)
    End Sub

    <Fact>
    Public Sub Verify_UnknownPack_IsReportedNotFound()
        Dim response As New SecurPharmDataResponse
        ' An unknown serial still gets True from SecurPharm; the not-found shows only in the
        ' response, as HTTP status 404 and reply code SP-102.
        Assert.True(Service().SecurPharm(Pack("VERIFY", "SN9999999"), response))
        Assert.Equal(Net.HttpStatusCode.NotFound, response.HttpStatusCode)
        Assert.Equal("SP-102", response.CodeRueckmeldung)
    End Sub
End Class
