''' <summary>
''' Runs a local HTTP listener that turns each request's query parameters into a sign-on call
''' against a remote single sign-on service and returns the XML answer as the response. The
''' properties hold the remote address, the certificate thumbprint and optional on-site proxy
''' settings. ProcessRequest reads them again for every request, so changes apply to later requests.
''' Init must run before any request is served: it builds the server on the configured port and
''' attaches HandleRequest to the request event. StopProxy releases the server. HandleRequest
''' handles one request at a time and passes the parameters to ProcessRequest, which builds a new
''' SignOn client for each call.
''' </summary>
Public Class AuthProxyServer
    Private WithEvents m_httpServer As JALRERA.Common.HttpServer
    Private m_Server As JALRERA.Common.Server
    ''' <summary>
    ''' Default listening port; only Init reads it, so a change after a successful Init takes effect
    ''' only after StopProxy and another Init.
    ''' </summary>
    Private m_nPort As Integer = 8011
    Private m_sRemoteUrl As String = "https://sso.pharmacy-portal.example/SingleSignOn/SingleSignOnService.svc"
    Private m_sThumbPrint As String = "0c 3a 31 ba b8 16 1e bf bb 80 7a 43 cc 02 ea 4b 74 91 10 37"
    Private m_sOnSiteProxyServerAddress As String = ""
    Private m_OnSiteProxyServerPort As Integer
    Private m_sOnSiteProxyServerUser As String = ""
    Private m_sOnSiteProxyServerPwd As String = ""

    Public Property Port() As Integer
        Get
            Return Me.m_nPort
        End Get
        Set
            Me.m_nPort = Value
        End Set
    End Property


    Public Property RemoteUrl() As String
        Get
            Return Me.m_sRemoteUrl
        End Get
        Set
            ' Empty values are ignored so the built-in remote address stays; in VB, Nothing
            ' compares equal to "" here, so Nothing is ignored too.
            If Value <> "" Then
                Me.m_sRemoteUrl = Value
            End If
        End Set
    End Property


    Public Property CertificateTumbPrint() As String
        Get
            Return Me.m_sThumbPrint
        End Get
        Set
            ' The same rule as RemoteUrl: an empty or Nothing value keeps the current thumbprint.
            If Value <> "" Then
                Me.m_sThumbPrint = Value
            End If
        End Set
    End Property

    Public Property OnSiteProxyServerAddress As String
        Get
            Return m_sOnSiteProxyServerAddress
        End Get
        Set(value As String)
            ' The address is stored trimmed, so surrounding spaces from configuration do not reach
            ' the sign-on client.
            m_sOnSiteProxyServerAddress = value.Trim()
        End Set
    End Property

    Public Property OnSiteProxyServerPort As Integer
        Get
            Return m_OnSiteProxyServerPort
        End Get
        Set(value As Integer)
            m_OnSiteProxyServerPort = value
        End Set
    End Property

    Public Property OnSiteProxyServerUser As String
        Get
            Return m_sOnSiteProxyServerUser
        End Get
        Set(value As String)
            m_sOnSiteProxyServerUser = value
        End Set
    End Property

    Public Property OnSiteProxyServerPwd As String
        Get
            Return m_sOnSiteProxyServerPwd
        End Get
        Set(value As String)
            m_sOnSiteProxyServerPwd = value
        End Set
    End Property

    Public Function TestConnection() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Returns True only when this call created the server; calling again while a server exists
    ''' returns False without changing anything, and any exception is logged and also gives False.
    ''' </summary>
    Public Function Init() As Boolean
        Try
            If Me.m_Server Is Nothing Then
                Me.m_Server = New Common.Server(m_nPort)
                Me.m_httpServer = New Common.HttpServer(Me.m_Server)
                ' Removing first keeps HandleRequest from being attached twice to the same event.
                RemoveHandler Me.m_httpServer.OnProcessRequest, AddressOf Me.HandleRequest
                AddHandler Me.m_httpServer.OnProcessRequest, AddressOf Me.HandleRequest
                JALRERA.Common.Log.Info("SecurityProtocol: " + Me.GetType.FullName + ":" + System.Net.ServicePointManager.SecurityProtocol.ToString() + " in use")
                Return True
            End If
        Catch ex As System.Exception
            JALRERA.Common.Log.ErrorFormat("evteRio: AuthProxy.Init: {0}", ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does nothing if Init has not succeeded; afterwards m_Server is Nothing again, so Init can
    ''' build a fresh server.
    ''' </summary>
    Public Sub StopProxy()
        If Me.m_httpServer IsNot Nothing Then
            Me.m_httpServer = Nothing
            Me.m_Server.Close()
            Me.m_Server = Nothing
        End If
    End Sub

    ''' <summary>
    ''' response and contentType are ByRef outputs filled for the HTTP server; on an exception the
    ''' exception message becomes the response body.
    ''' </summary>
    Private Sub HandleRequest(ByVal request As JALRERA.Common.HttpRequest, ByRef response As String, ByRef contentType As String)
        Try
            Dim obj = Me.m_httpServer
            ' Locking on the HTTP server instance lets only one sign-on run at a time through this
            ' proxy, even if requests arrive on several threads.
            SyncLock obj
                contentType = "text/xml"
                response = ProcessRequest(GetReqParam(request, "CompanyIdHash"),
                                          GetReqParam(request, "CompanyPwd"),
                                          GetReqParam(request, "AppIdHash"),
                                          GetReqParam(request, "Login"))
            End SyncLock
        Catch ex As System.Exception
            JALRERA.Common.Log.Exception(ex)
            response = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing for an absent parameter, so ProcessRequest still runs and receives Nothing
    ''' for that value.
    ''' </summary>
    Function GetReqParam(ByVal req As JALRERA.Common.HttpRequest, ByVal paramName As String) As String
        If req.Query.Keys.Contains(paramName) Then
            Return req.Query.Item(paramName)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' The parameters are untyped and go unchanged to SignOn.DoSignOn, and the remote and proxy
    ''' settings are copied from the current properties on each call.
    ''' </summary>
    Function ProcessRequest(ByVal sCompanyIdHash, ByVal sCompanyPwd, ByVal sAppIdHash, ByVal sLogin) As String

        Dim signOnClient As New SignOn()
        signOnClient.RemoteUrl = Me.RemoteUrl
        signOnClient.ThumbPrint = Me.CertificateTumbPrint
        signOnClient.OnSiteProxyServerAddress = Me.OnSiteProxyServerAddress
        signOnClient.OnSiteProxyServerPort = Me.OnSiteProxyServerPort
        signOnClient.OnSiteProxyServerUser = Me.OnSiteProxyServerUser
        signOnClient.OnSiteProxyServerPwd = Me.OnSiteProxyServerPwd
        Return signOnClient.DoSignOn(sCompanyIdHash, sCompanyPwd, sAppIdHash, sLogin)

    End Function
End Class
