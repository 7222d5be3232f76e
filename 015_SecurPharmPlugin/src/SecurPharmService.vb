' Wraps the HTTP calls to an authentication server and a pack verification server, and turns their
' replies into status objects. A shared Token object holds the bearer token and a numeric status:
' 1 for ok, 2 for a server error and 3 for an exception. The public entry points reuse the token
' while IsValid holds and request a new one otherwise. They call the verification server only when
' the token's status is 1. Every request goes through a RestSharp client that gets the optional
' proxy, forces TLS 1.2 and writes a timed log entry; results are written into the caller's
' objects through XmlStatus.
Imports JALRERA.Common
Imports System.Net
Imports RestSharp
Imports Newtonsoft.Json.Linq
Imports System.Xml.Linq
Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports System.Diagnostics

Public Class SecurPharmService

    ''' <summary>
    ''' PingVerificationServer tracks its outcome in these values; they match the literal ids 1, 2
    ''' and 3 passed to XmlStatus throughout the class.
    ''' </summary>
    Enum ConstReturn
        Ok = 1
        Err = 2
        [Exception] = 3
        ClientNotFound = 4
    End Enum

    ''' <summary>
    ''' Read only by GetToken, where true selects the "testentity" realm path and false selects
    ''' "entity".
    ''' </summary>
    Private m_Testsystem As Boolean

    Public Property Testsystem() As Boolean
        Get
            Return m_Testsystem
        End Get
        Set(ByVal value As Boolean)
            m_Testsystem = value
        End Set
    End Property

    ''' <summary>
    ''' GetToken appends "/auth/realms/..." directly, so the value is expected without a trailing
    ''' slash.
    ''' </summary>
    Private m_UrlAuthentifizierungsServer As String

    Public Property Url_AuthentifizierungsServer() As String
        Get
            Return m_UrlAuthentifizierungsServer
        End Get
        Set(ByVal value As String)
            m_UrlAuthentifizierungsServer = value
        End Set
    End Property

    ''' <summary>
    ''' Base address for all verification-server URLs; paths such as "/api/handlings" and
    ''' "/api/products/..." are appended as plain strings.
    ''' </summary>
    Private m_UrlApothekenServer As String

    Public Property Url_ApothekenServer() As String
        Get
            Return m_UrlApothekenServer
        End Get
        Set(ByVal value As String)
            m_UrlApothekenServer = value
        End Set
    End Property

    ''' <summary>
    ''' Attached to the client only in GetToken; CallRestMethod and DownloadCertificate send no
    ''' client certificate.
    ''' </summary>
    Private m_CertificateCollection As X509Certificate2Collection

    Public Property CertificateCollection() As X509Certificate2Collection
        Get
            Return m_CertificateCollection
        End Get
        Set(ByVal value As X509Certificate2Collection)
            m_CertificateCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Shared session state: RefreshToken writes into this object, and every entry point reads its
    ''' XmlId, so it must be assigned before any server call.
    ''' </summary>
    Private m_Token As SecurPharmToken

    Public Property Token() As SecurPharmToken
        Get
            Return m_Token
        End Get
        Set(ByVal value As SecurPharmToken)
            m_Token = value
        End Set
    End Property

#Region "ProxyServer"

    ''' <summary>
    ''' An empty address disables the proxy entirely; see ProxyServer.
    ''' </summary>
    Private m_ProxyServerAddress As String

    Public Property ProxyServerAddress() As String
        Get
            Return m_ProxyServerAddress
        End Get
        Set(ByVal value As String)
            m_ProxyServerAddress = value
        End Set
    End Property

    Private m_ProxyServerPort As Integer

    Public Property ProxyServerPort() As Integer
        Get
            Return m_ProxyServerPort
        End Get
        Set(ByVal value As Integer)
            m_ProxyServerPort = value
        End Set
    End Property

    Private m_ProxyServerUser As String

    Public Property ProxyServerUser() As String
        Get
            Return m_ProxyServerUser
        End Get
        Set(ByVal value As String)
            m_ProxyServerUser = value
        End Set
    End Property

    Private m_ProxyServerPwd As String

    Public Property ProxyServerPwd() As String
        Get
            Return m_ProxyServerPwd
        End Get
        Set(ByVal value As String)
            m_ProxyServerPwd = value
        End Set
    End Property

    ''' <summary>
    ''' Called on every freshly built RestClient before Execute. It sets a proxy only when an
    ''' address is present, and then always attaches credentials built from user and password, even
    ''' if those are empty.
    ''' </summary>
    Private Sub ProxyServer(client As RestClient)
        If Not ProxyServerAddress = "" Then
            Dim proxy As WebProxy
            Dim credentials As NetworkCredential
            proxy = New WebProxy(ProxyServerAddress, ProxyServerPort)
            credentials = New NetworkCredential(ProxyServerUser, ProxyServerPwd)
            proxy.Credentials = credentials
            client.Proxy = proxy
        End If
    End Sub
#End Region

#Region "AuthServer_PostCertificate"

    Public Function DownloadCertificate(ByVal config As SecurPharmConfig) As Boolean
        Dim ret As Boolean = True
        ' The certificate id appears twice, as the user path segment and as the file name. The TAN
        ' travels as the otp query value.
        Dim url As String = config.CertificateServer & "/api/users/" & config.CertificateId & "/certificates/" & config.CertificateId & ".p12?otp=" & config.CertificateTAN
        ' Same URL with the TAN replaced by "***", so the one-time code never reaches the log.
        Dim logUrl As String = config.CertificateServer & "/api/users/" & config.CertificateId & "/certificates/" & config.CertificateId & ".p12?otp=***"
        Dim client As New RestClient(url)
        ProxyServer(client)
        Dim request As New RestRequest(Method.GET)
        request.AddHeader("Accept", "application/octet-stream")
        ' SecurityProtocol is a process-wide setting, so each call re-asserts TLS 1.2 before
        ' executing, whatever other code may have set.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim callTimer As New Stopwatch()
        callTimer.Start()
        Dim response As IRestResponse = client.Execute(request)
        callTimer.Stop()
        ' The body is binary certificate data and is not written to the log; only the status and
        ' error fields are.
        Log.LogSecurPharmFromToNGDA($"Method:{Method.GET.ToString()}{vbCrLf}Url:{logUrl}{vbCrLf}Response HTTP Statuscode:{response.StatusCode}{vbCrLf}Response JSON-Content:(nicht protokolliert){vbCrLf}Response ErrorMessage:{response.ErrorMessage}{vbCrLf}Response ErrorException:{response.ErrorException}{vbCrLf}Dauer:{callTimer.Elapsed.ToString()}{vbCrLf}", "", "")
        If response.StatusCode = HttpStatusCode.OK Then
            ' The raw .p12 bytes are stored base64-encoded in the config. The method's True result
            ' means only that this download succeeded.
            config.CertificateBase64 = Convert.ToBase64String(response.RawBytes)
        ElseIf CInt(response.StatusCode) = 0 Then
            ret = False
            config.CertificateDownloadMsg = String.Format("{0} (HTTP StatusCode: {1})", response.ErrorMessage, response.StatusCode)
        Else
            ret = False
            config.CertificateDownloadMsg = String.Format("(HTTP StatusCode: {0})", response.StatusCode)
        End If
        Return ret
    End Function

#End Region


#Region "AuthServer_RefreshToken"

    ''' <summary>
    ''' Requests a new token and records the outcome on Token via XmlStatus. It uses 3 for no
    ''' response, 1 for success and 2 for any other HTTP status.
    ''' </summary>
    Private Sub RefreshToken()
        Dim response As IRestResponse = GetToken()
        Select Case response.StatusCode
            Case CType(0, HttpStatusCode)
                Token.XmlStatus(3, response.ErrorMessage)

            Case HttpStatusCode.OK
                ' Throws if the body is not a JSON object. Callers wrap this method in Try and map
                ' such failures to status 3.
                Dim json_response As JObject = JObject.Parse(response.Content)
                Dim json_value As JToken

                ' Each field is optional; a key missing from the reply leaves the previous value
                ' on Token untouched rather than clearing it.
                json_value = json_response.SelectToken("access_token")
                If Not IsNothing(json_value) Then
                    Token.AccesToken = json_value.Value(Of String)

                End If

                json_value = json_response.SelectToken("expires_in")
                If Not IsNothing(json_value) Then
                    Token.ExpiresIn = json_value.Value(Of Integer)

                End If

                json_value = json_response.SelectToken("refresh_token")
                If Not IsNothing(json_value) Then
                    Token.RefreshToken = json_value.Value(Of String)

                End If

                json_value = json_response.SelectToken("refresh_expires_in")
                If Not IsNothing(json_value) Then
                    Token.RefreshExpiresIn = json_value.Value(Of Integer)

                End If

                json_value = json_response.SelectToken("token_type")
                If Not IsNothing(json_value) Then
                    Token.TokenType = json_value.Value(Of String)

                End If

                json_value = json_response.SelectToken("not-before-policy")
                If Not IsNothing(json_value) Then
                    Token.NotBeforePolicy = json_value.Value(Of Integer)

                End If

                json_value = json_response.SelectToken("session_state")
                If Not IsNothing(json_value) Then
                    Token.SessionState = json_value.Value(Of String)

                End If

                ' TokenRefreshed runs before the status is set to 1, so callers that later test
                ' IsValid see the new token's timing.
                Token.TokenRefreshed()
                Token.XmlStatus(1, "")
            Case Else
                ' Example: a 401 reply yields status 2 with a message of the form "Unauthorized
                ' (Unauthorized)", built from the description and the enum name.
                Token.XmlStatus(2, response.StatusDescription & " (" & response.StatusCode.ToString() & ")")
        End Select
    End Sub


    Private Function GetToken() As IRestResponse
        Dim url As String
        If Testsystem Then
            url = Url_AuthentifizierungsServer & "/auth/realms/testentity/protocol/openid-connect/token"
        Else
            url = Url_AuthentifizierungsServer & "/auth/realms/entity/protocol/openid-connect/token"
        End If

        Dim client As New RestClient(url)
        ProxyServer(client)
        ' The client certificates are the credentials for the token request; the body below
        ' carries no user or password fields.
        client.ClientCertificates = CertificateCollection
        Dim request As New RestRequest(Method.POST) With {
            .RequestFormat = DataFormat.Json
        }
        request.AddHeader("Accept", "application/json")
        request.Parameters.Clear()
        ' The body is sent as a raw form-urlencoded string through a single RequestBody parameter.
        request.AddParameter("application/x-www-form-urlencoded", "grant_type=password&client_id=securPharm", ParameterType.RequestBody)

        client.UserAgent = "Obbetor"
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim callTimer As New Stopwatch()
        callTimer.Start()
        Dim response As IRestResponse = client.Execute(request)
        callTimer.Stop()
        ' The response content holds the tokens and is not logged; CallRestMethod, by contrast,
        ' logs full bodies.
        Log.LogSecurPharmFromToNGDA($"Method:{Method.POST.ToString()}{vbCrLf}Url:{url}{vbCrLf}Response HTTP Statuscode:{response.StatusCode}{vbCrLf}Response JSON-Content:(nicht protokolliert){vbCrLf}Response ErrorMessage:{response.ErrorMessage}{vbCrLf}Response ErrorException:{response.ErrorException}{vbCrLf}Dauer:{callTimer.Elapsed.ToString()}{vbCrLf}", "", "")
        Return response
    End Function


    ''' <summary>
    ''' Always requests a new token, even when the current one is still valid, so this tests real
    ''' reachability of the authentication server. It returns True only when the refresh ended with
    ''' status 1.
    ''' </summary>
    Public Function PingAuthServer(ByRef msg As String) As Boolean
        Try
            RefreshToken()
        Catch aex As Exception
            Token.XmlStatus(3, aex.Message)
            Log.Error(aex)
        End Try

        ' XElement escapes the message text, so error messages with angle brackets or ampersands
        ' still yield valid XML.
        msg = New XElement("AuthServer",
            New XElement("Result", Token.XmlId),
            New XElement("Message", Token.XmlMsg)
            ).ToString

        Return (Token.XmlId = 1)
    End Function

    ''' <summary>
    ''' Fetches the server's current date and downloads the handling list only when that date is
    ''' later than maxDate. Each list entry is handed to handlingMsg.
    ''' </summary>
    Public Sub HandlingMessage_Refresh(ByVal handlingMsg As SecurPharmHandlingMessage, ByVal maxDate As DateTime)
        ' Starts as ok, so the result stays 1 unless a later step downgrades it; a skipped
        ' download therefore still reports success.
        handlingMsg.XmlStatus(1, "")

        Try
            ' Reuses a still-valid token and only refreshes when needed; an exception here leaves
            ' Token at status 3, which the next block copies into handlingMsg.
            If Token.IsValid() Then
                Token.XmlStatus(1, "")
            Else
                RefreshToken()
            End If
        Catch ex As Exception
            Token.XmlStatus(3, ex.Message)
            Log.Error(ex)
        End Try

        Try
            If Token.XmlId = 1 Then
                ' aktuelles Datum abfragen
                Dim response As IRestResponse = HandlingMessageActualDate(Token)
                handlingMsg.HttpStatusCodeActualDate = response.StatusCode
                If handlingMsg.HttpStatusCodeActualDate = HttpStatusCode.OK Then
                    Dim json_response As JObject = JObject.Parse(response.Content)
                    Dim json_value As JToken

                    json_value = json_response.SelectToken("dat")
                    If Not IsNothing(json_value) Then
                        handlingMsg.ActualDate_String = json_value.Value(Of String)
                    End If
                Else
                    handlingMsg.XmlStatus(2, "")
                End If


                ' The list is fetched only after a successful date query. Example: with maxDate at
                ' the 1st and the server date at the 2nd, the list is fetched; with both on the
                ' 2nd it is skipped and nothing is added.
                If handlingMsg.HttpStatusCodeActualDate = HttpStatusCode.OK AndAlso
                            (IsNothing(maxDate) Or maxDate < handlingMsg.ActualDate) Then

                    response = HandlingMessage(Token)
                    handlingMsg.HttpStatusCode = response.StatusCode
                    If handlingMsg.HttpStatusCode = HttpStatusCode.OK Then
                        ' Response:      status code != 200?( Token.XmlId= 2; sonst Response verarbeiten
                        Dim handlingToken As JToken
                        Dim json_response As JArray = JArray.Parse(response.Content)
                        If Not IsNothing(json_response) Then
                            ' Every array element is passed on unchanged; AddHandlingMessage
                            ' decides what to take from it.
                            For i As Integer = 0 To json_response.Count - 1
                                handlingToken = json_response.ElementAt(i)

                                handlingMsg.AddHandlingMessage(handlingToken)
                            Next
                        End If
                    Else
                        handlingMsg.XmlStatus(2, "")
                    End If
                End If

            Else
                ' With no usable token, the token's own status and message become the handling
                ' result.
                handlingMsg.XmlStatus(Token.XmlId, Token.XmlMsg)
            End If
        Catch ex As Exception
            handlingMsg.XmlStatus(3, ex.Message)
            Log.Error(ex)
        End Try
    End Sub

#End Region

#Region "VerificationServer_Ping"

    Public Function PingVerificationServer(ByRef msg As String) As Boolean
        ' The XML is serialized first with "{0}" and "{1}" as text, then filled by String.Format
        ' in the branches below.
        msg = New XElement("VerificationServer",
                        New XElement("Result", "{0}"),
                        New XElement("Message", "{1}")
                        ).ToString
        Dim Ret As Integer = ConstReturn.Ok
        Try
            If Token.XmlId = 1 Then
                Dim response As IRestResponse = HandlingMessageActualDate(Token)
                If response.StatusCode = HttpStatusCode.OK Then
                    msg = String.Format(msg, 1, "")
                Else
                    ' Inserted text is escaped by hand because it goes into already-serialized
                    ' XML, where XElement's automatic escaping no longer applies.
                    msg = String.Format(msg, 2, System.Security.SecurityElement.Escape(response.StatusDescription.ToString() & " [" & CInt(response.StatusCode).ToString() & "]"))
                    Ret = ConstReturn.Err
                End If
            Else
                ' No refresh is attempted here, so this check depends on an earlier successful
                ' token request leaving XmlId at 1.
                msg = String.Format(msg, 2, "Token nicht gültig")
                Ret = ConstReturn.Err
            End If
        Catch ex As Exception
            msg = String.Format(msg, 3, System.Security.SecurityElement.Escape(ex.Message))
            Ret = ConstReturn.Exception
            Log.Error(ex)
        End Try
        ' True only when Ret was never downgraded; the detailed outcome is in msg.
        Return (Ret = ConstReturn.Ok)
    End Function
#End Region

#Region "Verification server_handlings"


    ' GET / api / handlings
    Private Function HandlingMessage(ByVal token As SecurPharmToken) As IRestResponse
        Dim url As String
        url = Url_ApothekenServer & "/api/handlings"
        Return CallRestMethod(url, Method.GET, token)
    End Function

    ' GET / api / handlings / actualdate
    Private Function HandlingMessageActualDate(ByVal token As SecurPharmToken) As IRestResponse
        Dim url As String
        url = Url_ApothekenServer & "/api/handlings/actualdate"
        Return CallRestMethod(url, Method.GET, token)
    End Function

#End Region

#Region "VerificationServer_RestApis"

    ''' <summary>
    ''' Produces unpadded base64url text. UrlTokenEncode replaces '+' and '/' with '-' and '_',
    ''' drops '=' padding and appends a digit giving the padding count. Removing the last character
    ''' strips that digit. Example: "abc" gives "YWJj0", returned as "YWJj"; "ab" gives "YWI1",
    ''' returned as "YWI".
    ''' </summary>
    Private Function Base64UrlEncode(plain As String) As String
        Dim x As String = System.Web.HttpServerUtility.UrlTokenEncode(System.Text.Encoding.UTF8.GetBytes(plain))
        If x.Length > 0 Then
            Return x.Substring(0, (x.Length - 1))
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Common path for all verification-server calls: it authenticates with the bearer token and
    ''' returns the raw response without inspecting the status. RestSharp reports transport failures
    ''' through status 0 and ErrorMessage rather than by throwing.
    ''' </summary>
    Private Function CallRestMethod(ByVal url As String, ByVal method As Method, ByVal token As SecurPharmToken) As IRestResponse
        Dim client As New RestClient(url)
        ProxyServer(client)
        Dim request As New RestRequest(method)
        request.AddHeader("Cache-Control", "no-cache")
        request.AddHeader("Authorization", "Bearer " & token.AccesToken)

        client.UserAgent = "Obbetor"
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim callTimer As New Stopwatch()
        callTimer.Start()
        Dim response As IRestResponse = client.Execute(request)
        callTimer.Stop()
        ' Unlike the token and certificate calls, this logs the full response body.
        Log.LogSecurPharmFromToNGDA($"Method:{method.ToString()}{vbCrLf}Url:{url}{vbCrLf}Response HTTP Statuscode:{response.StatusCode}{vbCrLf}Response JSON-Content:{response.Content}{vbCrLf}Response ErrorMessage:{response.ErrorMessage}{vbCrLf}Response ErrorException:{response.ErrorException}{vbCrLf}Dauer:{callTimer.Elapsed.ToString()}{vbCrLf}", "", "")
        Return response
    End Function

    Private Function Verify(ByVal data As SecurPharmDataRequest, ByVal token As SecurPharmToken) As IRestResponse
        Dim url As String
        ' Serial number and lot are base64url-encoded so that arbitrary characters can sit in a
        ' path segment and a query value. Example: serial "abc" becomes the segment "YWJj".
        url = Url_ApothekenServer & String.Format("/api/products/{0}/packs/{1}?ctx={2}&sid={3}&lot={4}&exp={5}&pcs={6}",
                                                   data.Produktcode, Base64UrlEncode(data.Seriennummer), data.ClientTransaktionscode_String, data.Softwarekennung_String, Base64UrlEncode(data.Chargeninformation), data.ExpiryDateString, data.Kodierschema)
        Return CallRestMethod(url, Method.GET, token)
    End Function

    Private Function Decommission(ByVal data As SecurPharmDataRequest, ByVal token As SecurPharmToken) As IRestResponse
        Dim url As String
        ' Same URL as Verify plus act from GetAktion, sent as PUT to change the pack's state.
        url = Url_ApothekenServer & String.Format("/api/products/{0}/packs/{1}?ctx={2}&sid={3}&lot={4}&exp={5}&pcs={6}&act={7}",
                                                   data.Produktcode, Base64UrlEncode(data.Seriennummer), data.ClientTransaktionscode_String, data.Softwarekennung_String, Base64UrlEncode(data.Chargeninformation), data.ExpiryDateString, data.Kodierschema, data.GetAktion())
        Return CallRestMethod(url, Method.PUT, token)
    End Function

    Private Function UndoDecommission(ByVal data As SecurPharmDataRequest, ByVal token As SecurPharmToken) As IRestResponse
        Dim url As String
        ' Adds reftx, the server transaction number of the action being reversed, on top of the
        ' Decommission parameters.
        url = Url_ApothekenServer & String.Format("/api/products/{0}/packs/{1}?ctx={2}&sid={3}&lot={4}&exp={5}&pcs={6}&act={7}&reftx={8}",
                                                  data.Produktcode, Base64UrlEncode(data.Seriennummer), data.ClientTransaktionscode_String, data.Softwarekennung_String, Base64UrlEncode(data.Chargeninformation), data.ExpiryDateString, data.Kodierschema, data.GetAktion(), data.Ruecknahme_TransaktionsnummerServer_String)
        Return CallRestMethod(url, Method.PUT, token)
    End Function

#End Region

    ''' <summary>
    ''' Copies the HTTP status and the JSON reply into response, then sets its status. Each section
    ''' (res, tx, prod, pack) and each field inside it is optional; missing ones leave the
    ''' response's values unchanged.
    ''' </summary>
    Private Sub SupplyResponse(ByVal response As SecurPharmDataResponse, ByVal restResponse As IRestResponse)
        response.HttpStatusCode = restResponse.StatusCode
        ' With no HTTP response there is no body to parse, so this returns before JObject.Parse
        ' could throw on empty content.
        If CInt(response.HttpStatusCode) = 0 Then
            response.XmlStatus(3, restResponse.ErrorMessage)
            Return
        End If
        ' Non-JSON content throws here; SecurPharm catches it and marks the response as status 3.
        Dim json_response As JObject = JObject.Parse(restResponse.Content)
        Dim json_value As JToken
        Dim json_token As JToken

        json_token = json_response.SelectToken("res")
        If Not IsNothing(json_token) Then
            json_value = json_token.SelectToken("cod")
            If Not IsNothing(json_value) Then
                response.CodeRueckmeldung = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("mes")
            If Not IsNothing(json_value) Then
                response.BeschreibungRueckmeldung = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("hid")
            If Not IsNothing(json_value) Then
                response.IdHandlungsanweisung = json_value.Value(Of String)
            End If
        End If

        json_token = json_response.SelectToken("tx")
        If Not IsNothing(json_token) Then
            json_value = json_token.SelectToken("ctx")
            If Not IsNothing(json_value) Then
                response.ClientTransaktionscode_String = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("stx")
            If Not IsNothing(json_value) Then
                response.ServerTransaktionscode_String = json_value.Value(Of String)
            End If
        End If

        json_token = json_response.SelectToken("prod")
        If Not IsNothing(json_token) Then
            json_value = json_token.SelectToken("pc")
            If Not IsNothing(json_value) Then
                response.Produktcode = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("lot")
            If Not IsNothing(json_value) Then
                response.Chargennummer = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("exp")
            If Not IsNothing(json_value) Then
                response.VerfallsdatumHersteller_String = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("expMVS")
            If Not IsNothing(json_value) Then
                response.VerfallsdatumNMVS_String = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("nhrn")
            If Not IsNothing(json_value) Then
                response.Pzn_String = json_value.Value(Of String)
            End If
        End If

        json_token = json_response.SelectToken("pack")
        If Not IsNothing(json_token) Then
            json_value = json_token.SelectToken("sn")
            If Not IsNothing(json_value) Then
                response.Seriennummer = json_value.Value(Of String)
            End If
            json_value = json_token.SelectToken("state")
            If Not IsNothing(json_value) Then
                response.Status = json_value.Value(Of String)
            End If
            ' All entries of the reasons array are collected in order into a new list, which
            ' replaces AufzaehlungGrund.
            Dim json_array As JArray = json_token.SelectToken("reasons")
            If Not IsNothing(json_array) Then
                Dim tmp As New List(Of String)
                For i As Integer = 0 To json_array.Count - 1
                    tmp.Add(json_array.ElementAt(i).Value(Of String)())
                Next
                response.AufzaehlungGrund = tmp
            End If
        End If

        ' Only 500, 504 and one specific 400 count as errors. Every other status, such as 200 or
        ' 404, ends in status 1, because the parsed body then carries the server's answer for the
        ' caller to read.
        Select Case response.HttpStatusCode
            Case HttpStatusCode.InternalServerError
                response.XmlStatus(2, "")
                Return
            Case HttpStatusCode.BadRequest
                ' Example: a 400 whose res.cod is "SP-255" yields status 2; a 400 with any other
                ' code yields status 1.
                If response.CodeRueckmeldung = "SP-255" Then
                    response.XmlStatus(2, "")
                Else
                    response.XmlStatus(1, "")
                End If
                Return
            Case HttpStatusCode.GatewayTimeout
                response.XmlStatus(2, "")
                Return
        End Select

        response.XmlStatus(1, "")
    End Sub

    ''' <summary>
    ''' Single entry point for pack requests: it ensures a token, dispatches on request.GetAPI() and
    ''' fills response through SupplyResponse. True means the call was made and processed; the
    ''' server's verdict is in response's fields and status.
    ''' </summary>
    Public Function SecurPharm(ByVal request As SecurPharmDataRequest, ByVal response As SecurPharmDataResponse) As Boolean
        Dim ret As Boolean = True

        Try
            If Token.IsValid() Then
                Token.XmlStatus(1, "")
            Else
                RefreshToken()
            End If
        Catch ex As Exception
            ' A refresh exception sets Token to status 3, so the next block also skips the server
            ' call.
            ret = False
            Token.XmlStatus(3, ex.Message)
            Log.Error(ex)
        End Try

        Try
            If Token.XmlId = 1 Then
                Dim response_rest As IRestResponse
                ' Only the exact strings "Decommission" and "UndoDecommission" select a state
                ' change; any other value, including an unknown one, runs Verify.
                Select Case request.GetAPI()
                    Case "Decommission"
                        response_rest = Decommission(request, Token)
                    Case "UndoDecommission"
                        response_rest = UndoDecommission(request, Token)
                    Case Else
                        response_rest = Verify(request, Token)
                End Select
                SupplyResponse(response, response_rest)

            Else
                ' No server call is made; response receives no status, and the reason stays in
                ' Token.XmlId and Token.XmlMsg.
                ret = False
            End If
        Catch ex As Exception
            ret = False
            response.XmlStatus(3, ex.Message)
            Log.Error(ex)
        End Try

        ' False after any exception or an unusable token; True even when SupplyResponse recorded
        ' status 2.
        Return ret
    End Function
End Class
