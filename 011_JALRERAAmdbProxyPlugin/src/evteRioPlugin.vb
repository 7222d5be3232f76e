''' <summary>
''' Hosts two optional local services inside the JALRERA service core: an authorisation proxy
''' (AuthProxyServer) and a shared HTTP(S) forwarding proxy reached through
''' HTTPProxyServer.ProxyServer.Server. Init registers every user-editable setting in three
''' categories and switches the process to TLS 1.2. Start queues DoStartAuthProxy on the thread pool
''' and returns at once. DoStartAuthProxy reads the settings back, configures each enabled server
''' and starts it. Stop and DoStartAuthProxy share m_sync and m_stopRequested, so a Stop that
''' arrives before the queued start runs makes that start return without opening any listener.
''' </summary>
Public Class evteRioPlugin
    Inherits JALRERA.Service.Core.BasePlugin

#Region "Constants"

    ''' <summary>
    ''' Used both as the plugin's m_name and in the start and stop log messages.
    ''' </summary>
    Private Const PluginName As String = "evteRioPlugin"
    ''' <summary>
    ''' Key names, not values, for entries in Service.Core.Settings. Each key is read in
    ''' DoStartAuthProxy under its category. CertFile is the only key that Init does not register,
    ''' so it is only read.
    ''' </summary>
    Private Const ActivateAuthorisation As String = "ActivateAuthorisation"
    Private Const AuthPort As String = "AuthPort"
    ''' <summary>
    ''' Serves both as the displayed default in Init and as the fallback when the setting is read.
    ''' </summary>
    Private Const DefaultAuthPort As Integer = 8011
    Private Const SingleSignOnUrl As String = "SingleSignOnURL"
    ''' <summary>
    ''' Used only as the displayed default in Init. The read in DoStartAuthProxy falls back to an
    ''' empty string, not to this constant.
    ''' </summary>
    Private Const DefaultSingleSignOnUrl As String = "https://www.winapo-offizin24.de/SingleSignOn/SingleSignOnService.svc"
    Private Const CertThumbprint As String = "CertThumbprint"
    Private Const ActivateProxy As String = "ActivateProxy"
    Private Const HttpProxyPort As String = "LocalPort"
    ''' <summary>
    ''' Serves both as the displayed default and as the read fallback for the local listening port.
    ''' </summary>
    Private Const DefaultHttpProxyPort As Integer = 8081
    Private Const HttpProxyIP As String = "LocalIP"
    Private Const RemoteSite As String = "RemoteSite"
    Private Const RemotePort As String = "RemotePort"
    Private Const CertFile As String = "CertFile"
    Private Const TimeoutGetRequest As String = "TimeoutGetRequest"
    Private Const TimeoutPostRequest As String = "TimeoutPostRequest"
    Private Const BufferSize As String = "BufferSize"
    Private Const ActivateLogging As String = "ActivateLogging"
    Private Const AttemptsWebRequest As String = "AttemptsWebRequest"
    ''' <summary>
    ''' These four on-site proxy keys feed both the auth proxy and the HTTP(S) proxy, so changing
    ''' one affects both.
    ''' </summary>
    Private Const OnSiteProxyServerAddress As String = "OnSiteProxyServerAddress"
    Private Const OnSiteProxyServerPort As String = "OnSiteProxyServerPort"
    Private Const OnSiteProxyServerUser As String = "OnSiteProxyServerUser"
    Private Const OnSiteProxyServerPwd As String = "OnSiteProxyServerPwd"

#End Region

#Region "Private Members"

    ''' <summary>
    ''' A new instance is created on each DoStartAuthProxy run that has authorisation enabled. It
    ''' stays Nothing while authorisation is disabled or before the first start, which is why Stop
    ''' checks it.
    ''' </summary>
    Private m_authProxy As AuthProxyServer = Nothing

    ''' <summary>
    ''' Guards the background start against a concurrent Stop; Start clears the flag again.
    ''' </summary>
    Private ReadOnly m_sync As New Object
    ''' <summary>
    ''' Set by Stop and reset by Start. It is read only inside the m_sync lock by DoStartAuthProxy.
    ''' </summary>
    Private m_stopRequested As Boolean = False

    ''' <summary>
    ''' Category names must match exactly between AddConfigEntry in Init and the Settings reads in
    ''' DoStartAuthProxy. Otherwise the reads silently fall back to their defaults.
    ''' </summary>
    Private Const AuthSettingsCategory As String = "evteRio-Authorisierung"
    Private Const HttpsSettingsCategory As String = "evteRio-Https"
    Private Const OnSiteProxySettingsCategory As String = "evteRio-Interner-Proxy"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        m_name = PluginName
        m_description = "Arzneimittel Datenbank Authorisierung/ HTTPS Proxy"
        ' The plugin reports Stopped until the base Start runs.
        m_state = JALRERA.Service.Core.Interfaces.ServiceState.Stopped
    End Sub
#End Region

#Region "IPlugin Interface"

    ''' <summary>
    ''' Initialisiert dieses Plugin
    ''' </summary>
    ''' <param name="host">Der CreateService dieses Plugins hören soll.</param>
    Public Overrides Sub Init(host As JALRERA.Service.Core.Interfaces.IServiceHost)
        ' Base initialisation with the host happens before any config entries are registered.
        MyBase.Init(host)
        Common.Log.InfoFormat("  Init {0}...", PluginName)

        ' No DefaultValue is given. DoStartAuthProxy reads this checkbox with a False fallback, so
        ' authorisation stays off unless it is enabled explicitly.
        Me.AddConfigEntry(AuthSettingsCategory,
                            New  Service.Core.Interfaces.ConfigEntry With
                                {.Name = ActivateAuthorisation,
                                 .Description = "WEBAPO® Authorisierung überhaupt verwenden.",
                                 .Hint = Service.Core.Interfaces.ConfigHint.CheckBox,
                                .Sort = -2
                                 })

        Me.AddConfigEntry(AuthSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = AuthPort,
                               .Description = "Interner Kommunikationsport zur WEBAPO® Authorisierung",
                               .DefaultValue = DefaultAuthPort,
                               .Hint = Service.Core.Interfaces.ConfigHint.Numeric
                               })

        ' Without a CertThumbprint entry, the thumbprint read in DoStartAuthProxy falls back to an
        ' empty string.
        Me.AddConfigEntry(AuthSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = SingleSignOnUrl,
                               .Description = "Adresse des WEBAPO® Authentifizierungs-Webservice",
                               .DefaultValue = DefaultSingleSignOnUrl
                               })

        Me.AddConfigEntry(AuthSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = CertThumbprint,
                               .Description = "Fingerabdruck des Zertifikates zur sicheren Verbindung zu WEBAPO® LAUER FISCHER."
                               })

        ' Like the authorisation switch, this has no DefaultValue and is read with a False
        ' fallback, so the HTTP(S) proxy starts only when it is enabled.
        Me.AddConfigEntry(HttpsSettingsCategory,
                           New Service.Core.Interfaces.ConfigEntry With
                               {.Name = ActivateProxy,
                                .Description = "HTTP(s) Proxy zur AmDB Kommunikation verwenden.",
                                .Hint = Service.Core.Interfaces.ConfigHint.CheckBox,
                                .Sort = -2
                                })

        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = HttpProxyIP,
                               .Description = "Lokale IP Adresse dieses Servers auf dem der ProxyServer horcht. (Als IP4 Adresse!)",
                               .Hint = Service.Core.Interfaces.ConfigHint.TextBox,
                               .DefaultValue = "127.0.0.1"
                               })

        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = HttpProxyPort,
                               .Description = "Lokaler Port zur Anfrageweiterleitung an die Arzneimitteldatenbank.",
                               .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                               .DefaultValue = DefaultHttpProxyPort
                               })

        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = RemoteSite,
                               .Description = "Internetadresse der Arzneimitteldatenbank.",
                               .DefaultValue = "https://webapo-pilot.lauer-fischer.de"
                               })

        ' The default is the string "443". The matching read also passes "443" as the Integer
        ' fallback, which VB converts implicitly.
        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = RemotePort,
                               .Description = "Portnummer für die sicherte HTTPS Verbindung zur Arzneimitteldatenbank (Standard: 443).",
                               .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                               .DefaultValue = "443"
                               })

        ' The value is in seconds, so the default 20 means a 20-second GET timeout.
        Me.AddConfigEntry(HttpsSettingsCategory,
              New Service.Core.Interfaces.ConfigEntry With
                  {.Name = TimeoutGetRequest,
                   .Description = "Timeout für Get-Request in Sekunden (Standard: 20 Sekunden).",
                   .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                   .DefaultValue = "20"
                   })

        ' The default is 0 both here and in the read fallback, whatever the description suggests.
        ' The value is handed unchanged to the proxy server.
        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = BufferSize,
                               .Description = "Blockgröße beim Senden und Empfangen. (1400)",
                               .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                               .DefaultValue = "0"
                               })

        ' The value is in seconds: 1200 s / 60 = 20 minutes, matching the description.
        Me.AddConfigEntry(HttpsSettingsCategory,
               New Service.Core.Interfaces.ConfigEntry With
                   {.Name = TimeoutPostRequest,
                    .Description = "Timeout für Post-Request in Sekunden (Standard: 20 Minuten).",
                    .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                    .DefaultValue = "1200"
                    })
        Me.AddConfigEntry(HttpsSettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = ActivateLogging,
                               .Description = "Erweiterte Protokollierung zur Analyse von Problemen aktivieren.",
                               .Hint = Service.Core.Interfaces.ConfigHint.CheckBox,
                               .DefaultValue = False
                               })

        ' The default 1 is also the read fallback, so a request is attempted once unless
        ' configured otherwise.
        Me.AddConfigEntry(HttpsSettingsCategory,
                New Service.Core.Interfaces.ConfigEntry With
                    {.Name = AttemptsWebRequest,
                     .Description = "Anzahl der Versuche bei Timeout eines WebRequests.",
                     .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                     .DefaultValue = 1
                     })

        Me.AddConfigEntry(OnSiteProxySettingsCategory,
               New Service.Core.Interfaces.ConfigEntry With
                   {.Name = OnSiteProxyServerAddress,
                    .Description = "Adresse eines mglw. vorhandenen internen Proxy Servers. Kann leer sein, wenn nicht vorhanden.",
                    .Hint = Service.Core.Interfaces.ConfigHint.Textbox,
                    .DefaultValue = ""
                    })

        ' Registered with an empty default, but DoStartAuthProxy reads it with 8080 as the Integer
        ' fallback for both servers.
        Me.AddConfigEntry(OnSiteProxySettingsCategory,
                           New Service.Core.Interfaces.ConfigEntry With
                               {.Name = OnSiteProxyServerPort,
                                .Description = "Port des mglw. vorhandenen internen Proxy Servers.",
                                .Hint = Service.Core.Interfaces.ConfigHint.Numeric,
                                .DefaultValue = ""
                                })
        Me.AddConfigEntry(OnSiteProxySettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = OnSiteProxyServerUser,
                               .Description = "Username (wenn benötigt) für internen ProxyServer.",
                               .Hint = Service.Core.Interfaces.ConfigHint.Textbox,
                               .DefaultValue = ""
                               })
        Me.AddConfigEntry(OnSiteProxySettingsCategory,
                          New Service.Core.Interfaces.ConfigEntry With
                              {.Name = OnSiteProxyServerPwd,
                               .Description = "Passwort (wenn benötigt) für internen ProxyServer.",
                               .Hint = Service.Core.Interfaces.ConfigHint.Password,
                               .DefaultValue = ""
                               })
        ' This assignment replaces the process-wide protocol flags rather than adding to them.
        ' Every HTTPS connection made through ServicePointManager in this process, not just this
        ' plugin's, is then limited to TLS 1.2.
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        Common.Log.Info("SecurityProtocol: " & Me.GetType().FullName & ":" & Net.ServicePointManager.SecurityProtocol.ToString() & " in use")
    End Sub

    ''' <summary>
    ''' Starten dieses Plugins
    ''' </summary>
    Public Overrides Sub Start()

        ' The base Start runs first, so the host sees the plugin as started even though the
        ' proxies are not listening yet.
        MyBase.Start()
        Common.Log.InfoFormat("Starting {0}...", PluginName)
        'Beim Starten der Proxy-Server NICHT! sofort sind die Proxy-EInträge in der Registry noch 
        '   fehlerhaft (ist eine Sekunde verzögert) und solange bleibt das die IE Oberfläche blockiert !!!
        'Mit ThreadPool.QueueUserWorkItem wird sofort zurückgekehrt und die Genehmigung zum Start des Plugins erteilt.
        SyncLock m_sync
            ' Without this reset, a Stop followed by a new Start would leave the flag set, and the
            ' queued start would return without doing anything.
            m_stopRequested = False
        End SyncLock
        ' DoStartAuthProxy runs later on a pool thread, so any start failure is only logged there
        ' and never reaches the caller of Start.
        Threading.ThreadPool.QueueUserWorkItem(Sub() DoStartAuthProxy(), Nothing)

    End Sub

    ''' <summary>
    ''' Stoppen dieses Plugins
    ''' </summary>
    Public Overrides Sub [Stop]()
        ' The lock is held for the whole stop sequence. Stop therefore waits for a
        ' DoStartAuthProxy already in progress to finish, and a queued start cannot begin halfway
        ' through a stop.
        SyncLock m_sync
        ' The flag is set first, so a queued DoStartAuthProxy that acquires the lock after this
        ' Stop returns without starting anything.
        m_stopRequested = True
        Try
            Common.Log.InfoFormat("Stopping {0}...", PluginName)

            ' m_authProxy is stopped but not cleared. The next start replaces it with a fresh
            ' instance.
            If (m_authProxy IsNot Nothing) Then
                m_authProxy.StopProxy()
            End If

            ' Any exception from StopProxy or from this call is swallowed. The unconditional Stop
            ' after the Try still runs in either case.
            HTTPProxyServer.ProxyServer.Server.Stop()
        Catch ex As Exception
        End Try

        ' Danach ALLE Proxy stoppen, ggf. wurden einige vorher noch nicht gestartet: Sonst bleibt Proxy aktiv!
        HTTPProxyServer.ProxyServer.Server.Stop()
        End SyncLock
        ' Called after the lock is released, so the base shutdown never holds m_sync.
        MyBase.Stop()
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Arzneimitteldaten Proxy starten.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub DoStartAuthProxy()

        ' This is the same lock as Stop, so configuring and starting both servers happens as one
        ' step that Stop cannot interleave with.
        SyncLock m_sync
        Try
            ' Returning from inside SyncLock still releases the lock.
            If m_stopRequested Then Return
            'Beim Starten der Proxy-Server NICHT! sofort sind die Proxy-EInträge in der Registry noch 
            '   fehlerhaft (ist eine Sekunde verzögert) und solange bleibt das die IE Oberfläche blockiert !!!
            'Mit ThreadPool.QueueUserWorkItem wird sofort zurückgekehrt und die Genehmigung zum Start des Plugins erteilt.

            If Service.Core.Settings.Boolean(AuthSettingsCategory, ActivateAuthorisation, False) Then
                ' Every property is assigned before Init is called, and the fallbacks below apply
                ' when a setting is missing.
                Me.m_authProxy = New AuthProxyServer
                Me.m_authProxy.Port = Service.Core.Settings.Integer(AuthSettingsCategory, AuthPort, DefaultAuthPort)
                Me.m_authProxy.CertificateTumbPrint = Service.Core.Settings.String(AuthSettingsCategory, CertThumbprint, "")
                ' An empty fallback here means that a missing setting leaves RemoteUrl empty
                ' instead of using DefaultSingleSignOnUrl.
                Me.m_authProxy.RemoteUrl = Service.Core.Settings.String(AuthSettingsCategory, SingleSignOnUrl, "")
                Me.m_authProxy.OnSiteProxyServerAddress = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerAddress, "")
                ' 8080 is the fallback when no port is stored, even though Init registers an empty
                ' default.
                Me.m_authProxy.OnSiteProxyServerPort = Service.Core.Settings.Integer(OnSiteProxySettingsCategory, OnSiteProxyServerPort, 8080)
                Me.m_authProxy.OnSiteProxyServerUser = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerUser, "")
                Me.m_authProxy.OnSiteProxyServerPwd = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerPwd, "")

                ' Init returns a Boolean. Only success is logged here, and on failure m_authProxy
                ' stays assigned, so Stop will still call StopProxy on it.
                If m_authProxy.Init() Then
                    Common.Log.InfoFormat("JALRERA.AmdbProxyPlugin SignOn listening on port {0}", Me.m_authProxy.Port)
                End If
            End If

            ' This switch is independent of the authorisation switch, so either server, both or
            ' neither may run. An exception in the authorisation part goes to the outer Catch and
            ' skips this block entirely.
            If Service.Core.Settings.Boolean(HttpsSettingsCategory, ActivateProxy, False) Then

                ' The inner Try means an HTTP(S) proxy failure is logged here without affecting an
                ' auth proxy that already started.
                Try
                    ' All settings are copied onto the shared server instance before Start is
                    ' called, so each start picks up the current configuration.
                    HTTPProxyServer.ProxyServer.Server.ListeningIp = Service.Core.Settings.String(HttpsSettingsCategory, HttpProxyIP, "127.0.0.1")
                    HTTPProxyServer.ProxyServer.Server.ListeningPort = Service.Core.Settings.Integer(HttpsSettingsCategory, HttpProxyPort, DefaultHttpProxyPort)
                    ' "443" is converted implicitly to the Integer fallback 443.
                    HTTPProxyServer.ProxyServer.Server.RemotePort = Service.Core.Settings.Integer(HttpsSettingsCategory, RemotePort, "443")
                    HTTPProxyServer.ProxyServer.Server.RemoteSite = Service.Core.Settings.String(HttpsSettingsCategory, RemoteSite, "")
                    ' CertFile has no entry registered in Init, so it yields an empty string
                    ' unless the setting already exists.
                    HTTPProxyServer.ProxyServer.Server.CertificateFile = Service.Core.Settings.String(HttpsSettingsCategory, CertFile, "")
                    HTTPProxyServer.ProxyServer.Server.BufferSize = Service.Core.Settings.Integer(HttpsSettingsCategory, BufferSize, 0)
                    HTTPProxyServer.ProxyServer.Server.TimeoutGetRequest = Service.Core.Settings.Integer(HttpsSettingsCategory, TimeoutGetRequest, 20)
                    HTTPProxyServer.ProxyServer.Server.TimeoutPostRequest = Service.Core.Settings.Integer(HttpsSettingsCategory, TimeoutPostRequest, 1200)
                    HTTPProxyServer.ProxyServer.Server.ActivateLogging = Service.Core.Settings.Boolean(HttpsSettingsCategory, ActivateLogging, False)
                    HTTPProxyServer.ProxyServer.Server.AttemptsWebRequest = Service.Core.Settings.Integer(HttpsSettingsCategory, AttemptsWebRequest, 1)

                    ' These are the same on-site proxy values, with the same 8080 port fallback,
                    ' that were given to the auth proxy.
                    HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerAddress = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerAddress, "")
                    HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerPort = Service.Core.Settings.Integer(OnSiteProxySettingsCategory, OnSiteProxyServerPort, 8080)
                    HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerUser = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerUser, "")
                    HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerPwd = Service.Core.Settings.String(OnSiteProxySettingsCategory, OnSiteProxyServerPwd, "")

                    ' Start returns a Boolean, and only success is logged. The log uses
                    ' ListeningIPInterface rather than the configured ListeningIp.
                    If HTTPProxyServer.ProxyServer.Server.Start Then
                        Common.Log.InfoFormat("LfAmdb HTTP(s)-ProxyServer started {0}:{1}",
                                              HTTPProxyServer.ProxyServer.Server.ListeningIPInterface,
                                              HTTPProxyServer.ProxyServer.Server.ListeningPort)
                    End If
                Catch ex As Exception
                    ' A failure here is logged and not rethrown, because the pool thread has no
                    ' caller to report to.
                    Common.Log.Exception(ex)
                End Try
            End If
        Catch ex As Exception
            ' This catches failures from the authorisation part and settings reads outside the
            ' inner Try. Nothing is rethrown, so the pool thread ends normally.
            Common.Log.Exception(ex)
        End Try
        End SyncLock
    End Sub

#End Region

End Class
