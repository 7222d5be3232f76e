' Hosts the SecurPharm proxy as a plugin of the service host. Init registers every setting of the
' "SecurPharm-Plugin" category together with its defaults. Start queues DoStartSecurPharmProxy on
' the thread pool, and that method reads the settings into a new SecurPharmProxy and initializes
' it. Stop disposes the proxy. m_sp and m_state are shared by the host thread and the pool thread,
' and the proxy is built only while the state reads Running.
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces
Imports JALRERA.Common


Public Class SecurPharmPlugin
    Inherits BasePlugin

    ''' <summary>
    ''' These constants are the setting keys used both when registering entries in Init and when
    ''' reading them in DoStartSecurPharmProxy, so renaming one changes the key under which the
    ''' value is stored.
    ''' </summary>
    Public Const Kommunikationspartner As String = "Kommunikationspartner"
    Public Const PluginCategory As String = "SecurPharm-Plugin"
    Public Const Port As String = "Port"
    Public Const Testsystem As String = "Testsystem"
    Public Const UrlAuthentication As String = "UrlAuthentication"
    Public Const UrlPharmacy As String = "UrlPharmacy"

    Public Const OnSiteProxyServerAddress = "OnSiteProxyServerAddress"
    Public Const OnSiteProxyServerPort = "OnSiteProxyServerPort"
    Public Const OnSiteProxyServerUser = "OnSiteProxyServerUser"
    Public Const OnSiteProxyServerPwd = "OnSiteProxyServerPwd"
    Public Const NotificationWaitingTime As String = "NotificationWaitingTime"
    Public Const LogIncommingOutgoingMessage As String = "LogIncommingOutgoingMessage"
    Public Const LogDebugMessage As String = "LogDebugMessage"
    Public Const LogNGDAMessage As String = "LogNGDAMessage"


    ''' <summary>
    ''' Stays Nothing until a background start gets past its state check. It is set back to Nothing
    ''' by Stop and by a start whose Init throws.
    ''' </summary>
    Private m_sp As SecurPharmProxy

    ''' <summary>
    ''' The state starts as Stopped, and DoStartSecurPharmProxy only builds a proxy once m_state
    ''' reads Running, which this constructor does not set.
    ''' </summary>
    Public Sub New()
        m_name = "SecurPharmPlugin"
        m_description = "Kommunikations-Service für SecurPharm."
        m_state = ServiceState.Stopped
    End Sub

    ''' <summary>
    ''' Only registers entries and reads no values. Each registered default matches the fallback
    ''' used later in DoStartSecurPharmProxy, for example "90" for NotificationWaitingTime.
    ''' </summary>
    Public Overrides Sub Init(ByVal host As IServiceHost)
        MyBase.Init(host)
        Log.Info("Init SecurPharmPlugin...")

        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = Kommunikationspartner, .Description = "ZENTENOR Kommunikationspartner"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = Port, .Description = "Interner Kommunikationsport für ZENTENOR"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = Testsystem, .Description = "Testsystem der NGDA: true/false", .DefaultValue = "false"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = UrlAuthentication, .Description = "Authentifizierungsserver"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = UrlPharmacy, .Description = "Apothekenserver"})

        ' Empty defaults here mean no on-site proxy is configured. When the port is read later, an
        ' unset value falls back to 0.
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = OnSiteProxyServerAddress, .Description = "Adresse eines mglw. vorhandenen internen Proxy Servers. Kann leer sein, wenn nicht vorhanden.", .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = OnSiteProxyServerPort, .Description = "Port des mglw. vorhandenen internen Proxy Servers.", .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = OnSiteProxyServerUser, .Description = "", .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = OnSiteProxyServerPwd, .Description = "", .DefaultValue = ""})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = NotificationWaitingTime, .Description = "Wartezeit in Sekunden für zwischengespeicherte Notifications (2 bis 900)", .DefaultValue = "90"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = LogIncommingOutgoingMessage, .Description = "Logging der ein- und ausgehenden Nachrichten (für externe Anbindung): true/false", .DefaultValue = "false"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = LogNGDAMessage, .Description = "Logging der Nachrichten von/zu NGDA: true/false", .DefaultValue = "false"})
        AddConfigEntry(PluginCategory, New ConfigEntry() With {.Name = LogDebugMessage, .Description = "Zusätzliches Logging für Problemanalyse", .DefaultValue = "false"})
    End Sub


    Public Overrides Sub Start()
        MyBase.Start()

        Log.Info("Starting SecurPharmPlugin...")

        ' Start returns at once and the proxy is set up in the background. A failure there is
        ' logged and sets the plugin state to stopped.
        Threading.ThreadPool.QueueUserWorkItem(Sub() DoStartSecurPharmProxy())
    End Sub


    ''' <summary>
    ''' The proxy is disposed before the base Stop runs. Clearing m_sp lets the next Start build a
    ''' new proxy instead of being skipped by the Nothing check.
    ''' </summary>
    Public Overrides Sub [Stop]()
        Log.Info("Stopping SecurPharmPlugin...")
        If m_sp IsNot Nothing Then m_sp.Dispose()
        m_sp = Nothing
        MyBase.[Stop]()
    End Sub


    ''' <summary>
    ''' Only the first successful call creates a proxy, and any later call does nothing. If
    ''' m_sp.Init throws, m_sp is cleared, so calling this again builds a new one.
    ''' </summary>
    Public Sub DoStartSecurPharmProxy()
        ' Keeps this call's own instance, so the Catch block can tell whether m_sp still refers to
        ' it.
        Dim sp As SecurPharmProxy = Nothing
        Try
            ' A Stop that came before this background start leaves the plugin stopped.
            If m_sp Is Nothing AndAlso m_state = ServiceState.Running Then
                sp = New SecurPharmProxy()
                m_sp = sp

                ' Each Settings call supplies a fallback for an unset value: port 8020, Testsystem
                ' False, empty URLs and proxy data, proxy port 0, and a notification timeout of
                ' 90.
                m_sp.Port = Settings.Integer(PluginCategory, Port, 8020)
                m_sp.Testsystem = Settings.Boolean(PluginCategory, Testsystem, False)
                m_sp.UrlAuthentifizierungsServer = Settings.String(PluginCategory, UrlAuthentication, "")
                m_sp.UrlApothekenServer = Settings.String(PluginCategory, UrlPharmacy, "")
                m_sp.ProxyServerAddress = Settings.String(PluginCategory, OnSiteProxyServerAddress, "")
                m_sp.ProxyServerPort = Settings.Integer(PluginCategory, OnSiteProxyServerPort, 0)
                m_sp.ProxyServerUser = Settings.String(PluginCategory, OnSiteProxyServerUser, "")
                m_sp.ProxyServerPwd = Settings.String(PluginCategory, OnSiteProxyServerPwd, "")
                m_sp.Kommunikationspartner = Settings.String(PluginCategory, Kommunikationspartner, "")
                m_sp.NotificationTimeout = Settings.Integer(PluginCategory, NotificationWaitingTime, 90)

                ' Every property is assigned before Init. If Init throws, the Catch block runs,
                ' and the listening message and the log flags below are skipped.
                m_sp.Init()
                Log.InfoFormat("SecurPharm-Server listening on port {0}", m_sp.Port)

                ' The log switches are set only after Init succeeds, so anything logged during
                ' Init still uses the earlier flag values.
                Log.SecPharmLog = Settings.Boolean(PluginCategory, LogIncommingOutgoingMessage, False)
                Log.SecPharmLogDebug = Settings.Boolean(PluginCategory, LogDebugMessage, False)
                Log.NGDALog = Settings.Boolean(PluginCategory, LogNGDAMessage, False)

            End If
        Catch ex As Exception
            Log.Error(ex)
            ' A Stop (and Start) during this start has replaced m_sp; only this call's proxy is cleared.
            If m_sp Is sp Then
                m_sp = Nothing
                m_state = ServiceState.Stopped
            End If
        End Try
    End Sub


End Class
