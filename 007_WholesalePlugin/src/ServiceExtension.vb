' Builds and configures WCF SOAP clients for the two generated port-client types, so that calls go
' over HTTPS with a username/password message credential and no security timestamp. The
' Create…PortClient factories get a BasicHttpBinding from CreateBinding (timeouts, optional proxy,
' quotas), construct the client, set credentials and only then call CreateCustomBinding, which
' needs the client's finished endpoint. The SetupClient overloads apply the same address,
' credential and binding rewrite to an existing client and report failure as False.
' AcceptAllCertificates installs a process-wide certificate check.
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Security
Imports WholesalePlugin.SolraroBestandsabfrage
Imports WholesalePlugin.SolraroBestellung

Public Module ServiceExtension

    ''' <summary>
    ''' Sets the static ServicePointManager callback, so it affects every HTTPS connection made
    ''' through that stack in the process, not only these clients.
    ''' </summary>
    Public Sub AcceptAllCertificates()
        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf RemoteCertificateValidationCallback
    End Sub

    ''' <summary>
    ''' Accepts a server certificate only when the TLS policy check found no errors; any name
    ''' mismatch, chain or unavailability error rejects it.
    ''' </summary>
    Public Function RemoteCertificateValidationCallback(sender As Object, certificate As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Works only on a client whose binding is still a BasicHttpBinding; after one successful call
    ''' the binding is a CustomBinding, so a second call fails the cast and returns False.
    ''' </summary>
    Public Function SetupClient(client As WebServiceBestandsabfrageApothekePortClient, sServiceUrl As String, sUser As String, sPwd As String) As Boolean

        Try

            Dim address = New EndpointAddress(sServiceUrl)
            client.Endpoint.Address = address

            client.ClientCredentials.UserName.UserName = sUser
            client.ClientCredentials.UserName.Password = sPwd

            ' The cast returns the same object the endpoint holds, so changing its security mode
            ' changes the binding from which the elements are built below.
            Dim basicBinding = CType(client.Endpoint.Binding, BasicHttpBinding)
            basicBinding.Security.Mode = BasicHttpSecurityMode.TransportWithMessageCredential
            basicBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.None

            ' With TransportWithMessageCredential the element list contains a
            ' TransportSecurityBindingElement; if it were missing, Find returns Nothing and the
            ' next line throws, ending in False.
            Dim bes = client.Endpoint.Binding.CreateBindingElements()
            Dim transportSecurity = bes.Find(Of TransportSecurityBindingElement)()
            transportSecurity.IncludeTimestamp = False

            ' BasicHttpBinding exposes no timestamp setting, so the tuned elements are wrapped in
            ' a CustomBinding to make IncludeTimestamp = False take effect.
            client.Endpoint.Binding = New CustomBinding(bes)

            Return True

        Catch ex As Exception
            ' Address and credentials set before the failing step stay on the client; only the
            ' binding rewrite is incomplete.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same steps as the other overload, for the second port-client type.
    ''' </summary>
    Public Function SetupClient(client As WebServiceBestellungApothekePortClient, sServiceUrl As String, sUser As String, sPwd As String) As Boolean

        Try
            Dim address = New EndpointAddress(sServiceUrl)
            client.Endpoint.Address = address

            client.ClientCredentials.UserName.UserName = sUser
            client.ClientCredentials.UserName.Password = sPwd

            Dim basicBinding = CType(client.Endpoint.Binding, BasicHttpBinding)
            basicBinding.Security.Mode = BasicHttpSecurityMode.TransportWithMessageCredential
            basicBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.None

            Dim bes = client.Endpoint.Binding.CreateBindingElements()
            Dim transportSecurity = bes.Find(Of TransportSecurityBindingElement)()
            transportSecurity.IncludeTimestamp = False

            client.Endpoint.Binding = New CustomBinding(bes)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns a plain transport-security binding; the factories later switch it to
    ''' TransportWithMessageCredential, which is when the Message settings below take effect.
    ''' </summary>
    Public Function CreateBinding(sProxyServerAddress As String, nProxyServerPort As Integer) As BasicHttpBinding

        Dim oBinding As New BasicHttpBinding

        'Settings
        oBinding.SendTimeout = TimeSpan.FromMinutes(10)
        ' Send and receive get 10 minutes; open and close only 1 minute.
        oBinding.OpenTimeout = TimeSpan.FromMinutes(1)
        oBinding.CloseTimeout = TimeSpan.FromMinutes(1)
        oBinding.ReceiveTimeout = TimeSpan.FromMinutes(10)

        'Cookies werden nicht benötigt
        oBinding.AllowCookies = False

        If sProxyServerAddress.Trim <> "" Then
            oBinding.UseDefaultWebProxy = False
            oBinding.BypassProxyOnLocal = True
            oBinding.ProxyAddress = New Uri($"http://{sProxyServerAddress}:{nProxyServerPort}")
        Else
            oBinding.BypassProxyOnLocal = False
        End If

        oBinding.HostNameComparisonMode = HostNameComparisonMode.StrongWildcard
        oBinding.MessageEncoding = WSMessageEncoding.Text
        oBinding.TextEncoding = System.Text.Encoding.UTF8
        oBinding.TransferMode = TransferMode.Buffered

        'Quotas
        oBinding.ReaderQuotas.MaxDepth = 32
        ' These quotas cap incoming messages; a reply with a string over 8192 characters or an
        ' array over 16384 items fails to deserialize.
        oBinding.ReaderQuotas.MaxStringContentLength = 8192
        oBinding.ReaderQuotas.MaxArrayLength = 16384
        oBinding.ReaderQuotas.MaxBytesPerRead = 4096
        oBinding.ReaderQuotas.MaxNameTableCharCount = 4096

        'Sicherheitseinstellungen
        oBinding.Security.Mode = BasicHttpSecurityMode.Transport
        oBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.None
        ' Proxy authentication uses Windows credentials, filled by the factories from the on-site
        ' proxy user and password.
        oBinding.Security.Transport.ProxyCredentialType = HttpProxyCredentialType.Windows
        oBinding.Security.Transport.Realm = ""
        ' Username message credentials carry the service user and password set on
        ' ClientCredentials.UserName.
        oBinding.Security.Message.ClientCredentialType = BasicHttpMessageCredentialType.UserName
        oBinding.Security.Message.AlgorithmSuite = SecurityAlgorithmSuite.Default

        Return oBinding

    End Function

    Public Function CreateWebServiceBestandsabfrageApothekePortClient(endpointUrl As String, sUser As String, sPwd As String, sOnSiteProxyServerAddress As String, nOnSiteProxyServerPort As Integer, sOnSiteProxyServerUser As String, sOnSiteProxyServerPwd As String) As WebServiceBestandsabfrageApothekePortClient

        Dim port As WebServiceBestandsabfrageApothekePortClient
        Dim binding As BasicHttpBinding

        binding = CreateBinding(sOnSiteProxyServerAddress, nOnSiteProxyServerPort)

        port = New WebServiceBestandsabfrageApothekePortClient(binding, New EndpointAddress(endpointUrl))

        ' Sets the same URL the constructor already received.
        Dim address = New EndpointAddress(endpointUrl)
        port.Endpoint.Address = address

        port.ClientCredentials.UserName.UserName = sUser
        port.ClientCredentials.UserName.Password = sPwd

        ' The proxy user is only applied when non-blank; otherwise the client's default Windows
        ' credential stays in place.
        If sOnSiteProxyServerUser.Trim <> "" Then
            port.ClientCredentials.Windows.ClientCredential.UserName = sOnSiteProxyServerUser
            port.ClientCredentials.Windows.ClientCredential.Password = sOnSiteProxyServerPwd
        End If

        ' Must run last, after the client exists, because it reads and replaces
        ' port.Endpoint.Binding.
        CreateCustomBinding(port.Endpoint)

        Return port

    End Function

    Public Function CreateWebServiceBestellungApothekePortClient(endpointUrl As String, sUser As String, sPwd As String, sOnSiteProxyServerAddress As String, nOnSiteProxyServerPort As Integer, sOnSiteProxyServerUser As String, sOnSiteProxyServerPwd As String) As WebServiceBestellungApothekePortClient

        Dim port As WebServiceBestellungApothekePortClient
        Dim binding As BasicHttpBinding

        binding = CreateBinding(sOnSiteProxyServerAddress, nOnSiteProxyServerPort)

        port = New WebServiceBestellungApothekePortClient(binding, New EndpointAddress(endpointUrl))

        Dim address = New EndpointAddress(endpointUrl)
        port.Endpoint.Address = address

        port.ClientCredentials.UserName.UserName = sUser
        port.ClientCredentials.UserName.Password = sPwd

        If sOnSiteProxyServerUser.Trim <> "" Then
            port.ClientCredentials.Windows.ClientCredential.UserName = sOnSiteProxyServerUser
            port.ClientCredentials.Windows.ClientCredential.Password = sOnSiteProxyServerPwd
        End If

        CreateCustomBinding(port.Endpoint)

        Return port

    End Function

    ''' <summary>
    ''' Changes the endpoint in place; the endpoint's binding must be a BasicHttpBinding or the cast
    ''' throws, and this method has no catch.
    ''' </summary>
    Public Sub CreateCustomBinding(sp As ServiceEndpoint)

        Dim basicBinding = CType(sp.Binding, BasicHttpBinding)
        basicBinding.Security.Mode = BasicHttpSecurityMode.TransportWithMessageCredential
        basicBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.None

        ' Built after the mode change so the security element reflects
        ' TransportWithMessageCredential.
        Dim bes = sp.Binding.CreateBindingElements()
        Dim transportSecurity = bes.Find(Of TransportSecurityBindingElement)()
        transportSecurity.IncludeTimestamp = False

        ' From here on the endpoint's binding is a CustomBinding, so this method and SetupClient
        ' cannot be applied to it again.
        sp.Binding = New CustomBinding(bes)

    End Sub

End Module
