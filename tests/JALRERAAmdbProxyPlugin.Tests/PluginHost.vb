' Test fixture: the stand-ins plus the evteRio plugin, loaded through PluginManager with a
' settings.xml in the test folder that points its sign-on at stubs/SsoServer and its HTTPS proxy at
' stubs/AmdbSite.
Imports JALRERA.Service.Core

Public Class PluginHost
    Inherits StandIns

    ''' <summary>
    ''' AuthPort is where the plugin takes sign-on requests (see SignOn) and ProxyPort is where its
    ''' HTTPS proxy listens (see ThroughProxy); both values are written into settings.xml below.
    ''' </summary>
    Public ReadOnly AuthPort As Integer = FreePort()
    Public ReadOnly ProxyPort As Integer = FreePort()
    Private ReadOnly m_pm As PluginManager

    Public Sub New()
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml"),
            <?xml version="1.0"?>
            <SqSettings>
                <Categories>
                    <Category Name="Plugins">
                        <Entries>
                            <Entry Name="PluginCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1"><Value>JALRERAAmdbProxyPlugin.dll</Value></Entry>
                            <Entry Name="Plugin1ClassCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1:Class1"><Value>JALRERA.AmdbProxyPlugin.evteRioPlugin</Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="evteRio-Authorisierung">
                        <Entries>
                            <Entry Name="ActivateAuthorisation"><Value>True</Value></Entry>
                            <Entry Name="AuthPort"><Value><%= AuthPort %></Value></Entry>
                            <Entry Name="SingleSignOnURL"><Value><%= SsoUrl %></Value></Entry>
                            <Entry Name="CertThumbprint"><Value><%= SsoThumbprint %></Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="evteRio-Https">
                        <Entries>
                            <Entry Name="ActivateProxy"><Value>True</Value></Entry>
                            <Entry Name="LocalPort"><Value><%= ProxyPort %></Value></Entry>
                            <Entry Name="RemoteSite"><Value>https://localhost:<%= SitePort %>/</Value></Entry>
                        </Entries>
                    </Category>
                </Categories>
            </SqSettings>.ToString())
        m_pm = New PluginManager()
        m_pm.Init()
        m_pm.LoadPlugins()
        m_pm.InitPlugins()
        m_pm.Run()
        ' Before the tests start, the constructor waits until both plugin ports accept a TCP
        ' connection; if a port never answers, WaitForPort throws TimeoutException.
        WaitForPort(AuthPort)
        WaitForPort(ProxyPort)
    End Sub

    ''' <summary>Asks the plugin's AuthPort for a sign-on, as the pharmacy's client does.</summary>
    Public Function SignOn(companyPwd As String, appIdHash As String, login As String) As XElement
        Using wc As New Net.WebClient()
            ' Without this, WebClient could send the request through a system proxy instead of
            ' straight to the plugin.
            wc.Proxy = Nothing
            wc.Encoding = Text.Encoding.UTF8
            Return XElement.Parse(wc.DownloadString(String.Format("http://127.0.0.1:{0}/?CompanyIdHash={1}&CompanyPwd={2}&AppIdHash={3}&Login={4}",
                AuthPort, CompanyIdHash, Uri.EscapeDataString(companyPwd), Uri.EscapeDataString(appIdHash), Uri.EscapeDataString(login))))
        End Using
    End Function

    Public Overrides Sub Dispose()
        Try
            m_pm.Stop()
        Catch ex As Exception
        End Try
        MyBase.Dispose()
    End Sub
End Class
