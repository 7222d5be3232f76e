''' <summary>
''' What the service reports about itself: its start time and its plugins.
''' </summary>
Public Class ServiceInfo
    Private ReadOnly m_pluginManager As PluginManager

    Public Property StartTime As Date

    Public Sub New(pluginManager As PluginManager)
        m_pluginManager = pluginManager
    End Sub

    Public Sub Init()
        StartTime = Now
        For Each rsp In m_pluginManager.Plugins
            JALRERA.Common.Log.InfoFormat("Plugin {0} {1}: {2}", rsp.Classname, rsp.Filename, If(rsp.Plugin Is Nothing, "not loaded", rsp.Plugin.State.ToString()))
        Next
    End Sub
End Class
