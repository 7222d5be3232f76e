Imports System.IO
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces

''' <summary>
''' The service plugin that starts the data channel: it reads the sqdatachannel.config file named
''' by the setting sqDataChannel/ConfigFile (relative to the plugin's folder), opens the hosts' web
''' services and starts the configured extensions.
''' </summary>
Public Class DataChannelPlugin
    Inherits BasePlugin

    Public Sub New()
        MyBase.New()
        m_name = "sqDataChannel"
        m_description = "Datenkanal: Webservices der Hosts, Add-Ons und Erweiterungen."
        m_state = ServiceState.Stopped
    End Sub

    Public Overrides Sub Init(host As IServiceHost)
        MyBase.Init(host)
        AddConfigEntry(ConstConfigCategory.SqDataChannel, New ConfigEntry With {
                       .Name = ConstConfigName.ConfigFile,
                       .Description = "Konfigurationsdatei des Datenkanals",
                       .DefaultValue = "sqdatachannel.config",
                       .Hint = ConfigHint.Filename})
    End Sub

    Public Overrides Sub Start()
        m_state = ServiceState.Starting
        Process.ThePlugin = Me
        Try
            Dim p As Process = Process.TheProcess
            Dim sFile As String = Settings.String(ConstConfigCategory.SqDataChannel, ConstConfigName.ConfigFile, "sqdatachannel.config")
            sFile = Path.Combine(p.GetApplicationPath(), sFile)
            Log.InfoFormat("Starting data channel ({0})...", sFile)
            If p.SetConfiguration(File.ReadAllText(sFile)) <> 1 Then
                m_state = ServiceState.Stopped
                Return
            End If
            p.InitLoggingDetails()
            Dim bStarted As Boolean = p.StartService()
            p.StartExtenstions()
            ' A restart that a host requested during the start (no add-on) stays requested.
            If m_state = ServiceState.Starting Then m_state = If(bStarted, ServiceState.Running, ServiceState.Stopped)
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            m_state = ServiceState.Stopped
        End Try
    End Sub

    Public Overrides Sub [Stop]()
        Log.Info("Stopping data channel...")
        Process.TheProcess.StopExtensions()
        Process.TheProcess.Dispose()
        MyBase.Stop()
    End Sub
End Class
