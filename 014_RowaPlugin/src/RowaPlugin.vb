Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces
''' <summary>
''' Init registers the settings, Start hands proxy creation to a pool thread, and Stop disposes that
''' proxy. The state field is shared between Start and the background DoStartRowaProxy.
''' </summary>
Public Class RowaPlugin
    Inherits BasePlugin

    ''' <summary>
    ''' Init registers all settings under this category, and DoStartRowaProxy reads "Port" from it,
    ''' so both must use the same name.
    ''' </summary>
    Public Const PluginCategory As String = "Rowa-Plugin"

    ''' <summary>
    ''' Holds Nothing until DoStartRowaProxy creates the proxy, and again after Stop. The Nothing
    ''' check in DoStartRowaProxy keeps a repeated start from creating a second proxy.
    ''' </summary>
    Private m_rp As RowaProxy

    Public Sub New()
        MyBase.New()
        m_name = "RowaPlugin"
        m_description = "Anbindung des Kommissionierautomaten (Rowa) an ZENTENOR."
        ' DoStartRowaProxy creates the proxy only while the state reads Running, so a plugin still
        ' marked Stopped never listens.
        m_state = ServiceState.Stopped
    End Sub

    Public Overrides Sub Init(host As IServiceHost)
        MyBase.Init(host)
        Log.Info("Init RowaPlugin...")
        ' Only Port gets a default here. Its value 8022 matches the fallback in DoStartRowaProxy,
        ' so keep the two equal.
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "Port", .Description = "Interner Kommunikationsport für ZENTENOR", .DefaultValue = "8022", .Hint = ConfigHint.Number})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "ROWA-KS: URL", .Description = "Adresse des Rowa-Kommissioniersystems"})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "ROWA-KS: Port", .Description = "Port des Rowa-Kommissioniersystems", .Hint = ConfigHint.Number})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "PATHLOG", .Description = "Verzeichnis für Protokolle", .Hint = ConfigHint.Folder})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "PATHBUFFER", .Description = "Verzeichnis für zwischengespeicherte Nachrichten (*.rowa)", .Hint = ConfigHint.Folder})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "ZENTENOR: Kommunikationspartner", .Description = "Kommunikationspartner im ZENTENOR-Service"})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "ZENTENOR Service: User", .Description = "Benutzer für das ZENTENOR-Service"})
        AddConfigEntry(PluginCategory, New ConfigEntry With {.Name = "ZENTENOR Service: Pwd", .Description = "Passwort für das ZENTENOR-Service", .Hint = ConfigHint.Password})
    End Sub

    Public Overrides Sub Start()
        MyBase.Start()
        Log.Info("Starting RowaPlugin...")
        ' Start returns without waiting for the proxy. Any error while creating it is only logged
        ' in DoStartRowaProxy and never reaches the caller of Start.
        System.Threading.ThreadPool.QueueUserWorkItem(Sub() DoStartRowaProxy(), Nothing)
    End Sub

    Public Overrides Sub [Stop]()
        Log.Info("Stopping RowaPlugin...")
        If m_rp IsNot Nothing Then m_rp.Dispose()
        ' Clearing the field lets a later start create a fresh proxy, because DoStartRowaProxy
        ' creates one only while the field is Nothing.
        m_rp = Nothing
        MyBase.Stop()
    End Sub

    Public Sub DoStartRowaProxy()
        Try
            ' A Stop that came before this background start leaves the plugin stopped.
            If m_rp Is Nothing AndAlso m_state = ServiceState.Running Then
                m_rp = New RowaProxy
                ' Falls back to 8022 when the setting is missing, the same value as the default
                ' registered in Init.
                m_rp.Port = Settings.Integer(PluginCategory, "Port", 8022)
                m_rp.Init()
                ' Logged only when Init returned without throwing.
                Log.InfoFormat("Rowa-Server listening on port {0}", m_rp.Port)
            End If
        Catch ex As Exception
            ' Failures only go to the log. The plugin state is not changed here.
            Log.Error(ex)
        End Try
    End Sub

End Class
