Imports System.ServiceModel
Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces
''' <summary>
''' Plugin hosted by the service core. Init registers its settings and Start creates the
''' WholesaleProxy that answers wholesale requests over HTTP.
''' </summary>
Public Class WholesalePlugin
    Inherits BasePlugin

    ''' <summary>
    ''' Category under which every setting of this plugin is registered and read;
    ''' DoStartWolesaleProxy reads "Port" from it.
    ''' </summary>
    Public Const PluginCategory As String = "sqWholesale-Plugin"

    ''' <summary>
    ''' These setting names are registered in Init, but this class reads none of them itself; only
    ''' "Port" is read here.
    ''' </summary>
    Public Const OnSiteProxyServerAddress = "OnSiteProxyServerAddress"
    Public Const OnSiteProxyServerPort = "OnSiteProxyServerPort"
    Public Const OnSiteProxyServerUser = "OnSiteProxyServerUser"
    Public Const OnSiteProxyServerPwd = "OnSiteProxyServerPwd"
    Public Const extendedLog = "extendedLog"

    Private m_wp As WholesaleProxy

    Public Sub New()
        MyBase.New()
        m_name = "WholesalePlugin"
        m_description = "Kommunikations-Service für Grosshändleranbindung."
        m_state = ServiceState.Stopped
    End Sub

    ''' <summary>
    ''' Registers the settings so they exist before Start. "Port" gets no default here, so
    ''' DoStartWolesaleProxy passes 8020 as the fallback when reading it.
    ''' </summary>
    Public Overrides Sub Init(host As IServiceHost)
        MyBase.Init(host)
        Log.Info("Init WholesalePlugin...")
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = "Port",
                       .Description = "Interner Kommunikationsport für ZENTENOR"})
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = OnSiteProxyServerAddress,
                       .Description = "Adresse eines mglw. vorhandenen internen Proxy Servers. Kann leer sein, wenn nicht vorhanden.",
                       .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = OnSiteProxyServerPort,
                       .Description = "Port des mglw. vorhandenen internen Proxy Servers.",
                       .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = OnSiteProxyServerUser,
                       .Description = "",
                       .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = OnSiteProxyServerPwd,
                       .Description = "",
                       .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry With {
                       .Name = extendedLog,
                       .Description = "Logging für diverse Funktionen",
                       .DefaultValue = "0"})
    End Sub

    Public Overrides Sub Start()
        MyBase.Start()
        Log.Info("Starting WholesalePlugin...")
        ' The proxy is built on a thread-pool thread so Start returns at once. A failure there is
        ' only logged and does not change the plugin state.
        System.Threading.ThreadPool.QueueUserWorkItem(Sub() DoStartWolesaleProxy(), Nothing)

    End Sub

    Public Overrides Sub [Stop]()
        Log.Info("Stopping WholesalePlugin...")
        MyBase.Stop()
    End Sub

    Public Sub DoStartWolesaleProxy()
        Try
            ' Sets TLS 1.2 for the whole process before the proxy is built; WholesaleProxy.Init
            ' logs the protocol then in effect.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            ' Once a proxy exists, a later call does nothing, so the server is created at most
            ' once per plugin instance.
            If m_wp Is Nothing Then
                m_wp = New WholesaleProxy
                ' Port must be set before Init, because Init binds the server to this value; with
                ' no configured Port the proxy listens on 8020.
                m_wp.Port = Settings.Integer(PluginCategory, "Port", 8020)
                m_wp.Init()
                Log.InfoFormat("sqWholesale-Server listening on port {0}", m_wp.Port)
            End If
        Catch ex As Exception
            Log.Error(ex, "Error starting sqWholesale-Server")
        End Try
    End Sub

End Class
