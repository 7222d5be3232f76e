Imports System.Net
Imports System.Net.Security
Imports System.Runtime.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel

''' <summary>
''' Signs on at the single-sign-on service (ISingleSignOnService.GetApplicationUrl at RemoteUrl) and
''' gives the service's answer as XML; an error on the way comes back as an answer with its message.
''' </summary>
Public Class SignOn
    ''' <summary>
    ''' A RemoteUrl starting with "https", in any letter case, selects transport security; any other
    ''' URL is called without it.
    ''' </summary>
    Public Property RemoteUrl As String = ""
    ''' <summary>
    ''' Thumbprint of the service's certificate ("0c 3a ..."); spaces and letter case don't count.
    ''' </summary>
    Public Property ThumbPrint As String = ""
    ''' <summary>
    ''' When this is empty no proxy is set, and because UseDefaultWebProxy is False the system proxy
    ''' is not used either.
    ''' </summary>
    Public Property OnSiteProxyServerAddress As String = ""
    Public Property OnSiteProxyServerPort As Integer = 8080
    Public Property OnSiteProxyServerUser As String = ""
    Public Property OnSiteProxyServerPwd As String = ""

    Public Function DoSignOn(sCompanyIdHash As String, sCompanyPwd As String, sAppIdHash As String, sLogin As String) As String
        Dim answer As SsoService.ApplicationUrlAnswerParameter
        Try
            ' A certificate is accepted when it is trusted or when it is the one ThumbPrint names.
            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateCertificate
            Dim binding As New BasicHttpBinding(If(RemoteUrl.StartsWith("https", StringComparison.OrdinalIgnoreCase), BasicHttpSecurityMode.Transport, BasicHttpSecurityMode.None))
            binding.UseDefaultWebProxy = False
            If OnSiteProxyServerAddress <> "" Then
                binding.ProxyAddress = New Uri(String.Format("http://{0}:{1}", OnSiteProxyServerAddress, OnSiteProxyServerPort))
                ' Basic proxy authentication is turned on only when a user is set; its name and
                ' password come from factory.Credentials further down.
                If OnSiteProxyServerUser <> "" Then binding.Security.Transport.ProxyCredentialType = HttpProxyCredentialType.Basic
            End If
            Dim factory As New ChannelFactory(Of SsoService.ISingleSignOnService)(binding, New EndpointAddress(RemoteUrl))
            If OnSiteProxyServerUser <> "" Then
                factory.Credentials.UserName.UserName = OnSiteProxyServerUser
                factory.Credentials.UserName.Password = OnSiteProxyServerPwd
            End If
            Try
                ' The channel is created for this one call. The Finally block aborts the factory
                ' whether the call returns or throws, and Abort tears the connection down at once
                ' rather than closing it gracefully.
                answer = factory.CreateChannel().GetApplicationUrl(New SsoService.LogonParameter With {
                    .CompanyIdHash = sCompanyIdHash, .CompanyPwd = sCompanyPwd, .AppIdHash = sAppIdHash, .Login = sLogin})
            Finally
                factory.Abort()
            End Try
        Catch ex As Exception
            JALRERA.Common.Log.Exception(ex)
            ' Every failure up to and including the call becomes an answer carrying only
            ' ErrorMessage, so the caller still gets XML instead of an exception.
            answer = New SsoService.ApplicationUrlAnswerParameter With {.ErrorMessage = ex.Message}
        End Try
        Dim sw As New IO.StringWriter()
        ' OmitXmlDeclaration makes the returned string start directly with the answer element.
        Using xw = Xml.XmlWriter.Create(sw, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True})
            Dim serializer As New DataContractSerializer(GetType(SsoService.ApplicationUrlAnswerParameter))
            serializer.WriteObject(xw, answer)
        End Using
        ' sw is read only after the Using block has disposed xw, which flushes the buffered output
        ' into sw first.
        Return sw.ToString()
    End Function

    ''' <summary>
    ''' DoSignOn installs this callback on ServicePointManager, which is process-wide, so it also
    ''' judges the server certificates of other HTTPS connections made afterwards.
    ''' </summary>
    Private Function ValidateCertificate(sender As Object, certificate As X509Certificate, chain As X509Chain, errors As SslPolicyErrors) As Boolean
        ' A certificate whose chain validates without errors passes whatever ThumbPrint holds.
        If errors = SslPolicyErrors.None Then Return True
        ' GetCertHashString gives the hash as hex with no separators, and only spaces are removed
        ' from ThumbPrint, so a thumbprint written with other separators never matches. An empty
        ' ThumbPrint accepts nothing beyond trusted certificates.
        Return certificate IsNot Nothing AndAlso ThumbPrint <> "" AndAlso
            certificate.GetCertHashString().Equals(ThumbPrint.Replace(" ", ""), StringComparison.OrdinalIgnoreCase)
    End Function
End Class
