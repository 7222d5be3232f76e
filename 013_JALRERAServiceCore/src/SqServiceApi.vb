Imports System.Collections.Generic
Imports JALRERA.Service.Core.Interfaces
Imports System.IO
Imports System.ServiceModel

''' <summary>
''' PerSession gives each WCF session its own instance, so plugin access goes through the Shared
''' fields below, which all instances see.
''' </summary>
<System.ServiceModel.ServiceBehavior(InstanceContextMode:=InstanceContextMode.PerSession)>
Public Class SqServiceApi
    Implements ISqServiceApi

#Region "ISqApi"
    ''' <summary>
    ''' Shared fields assigned outside this class; every service instance reads the same objects.
    ''' </summary>
    Public Shared ServiceInfo As ServiceInfo
    Public Shared PluginManager As PluginManager

    Public Function Test() As String Implements ISqServiceApi.Test
        Return "Test erfolgreich!"
    End Function

    Public Function GetPlugin(name As String) As SqsPlugin Implements ISqServiceApi.GetPlugin
        ' Returns Nothing when PluginManager is unset; otherwise it wraps whatever GetByName
        ' returns.
        If PluginManager IsNot Nothing Then
            Dim p = PluginManager.GetByName(name)
            Return New SqsPlugin(p)
        End If
        Return Nothing
    End Function

    Public Function GetAllPlugins() As List(Of SqsPlugin) Implements ISqServiceApi.GetAllPlugins
        Dim l As New List(Of SqsPlugin)
        ' Builds one SqsPlugin per element of PluginManager.Plugins, in that order.
        For Each p In PluginManager.Plugins
            l.Add(New SqsPlugin(p))
        Next

        Return l
    End Function

    Public Function InstallPlugin(p As SqsPlugin) As String Implements ISqServiceApi.InstallPlugin
        Return "OK"
    End Function

    Public Function Status() As String Implements ISqServiceApi.Status
        Return "Status"
    End Function
    ''' <summary>
    ''' Starts all plugins(!)
    ''' </summary>
    Public Function StartPlugins() As String Implements ISqServiceApi.StartPlugins
        ' Returns "OK" once Run returns, without reporting any plugin state.
        PluginManager.Run()
        Return "OK"
    End Function
    ''' <summary>
    ''' Stops all plugins(!) without service uninstall
    ''' </summary>
    Public Function StopPlugins() As String Implements ISqServiceApi.StopPlugins
        ' Returns "OK" once Stop returns; the hosting service itself keeps running.
        PluginManager.Stop()
        Return "OK"
    End Function

    Public Function PausePlugins() As String Implements ISqServiceApi.PausePlugins
        Return "Pausing..."
    End Function

    Public Function GetLogFileNames() As String() Implements ISqServiceApi.GetLogFileNames
        ' Takes the first listener whose exact type is FileLogTraceListener, and lists every file
        ' in the folder of its current log file. Returns Nothing when no such listener is
        ' configured.
        For Each o In My.Application.Log.TraceSource.Listeners
            If o.GetType Is GetType(Global.Microsoft.VisualBasic.Logging.FileLogTraceListener) Then
                Return System.IO.Directory.GetFiles( _
                    System.IO.Path.GetDirectoryName( _
                    CType(o, Global.Microsoft.VisualBasic.Logging.FileLogTraceListener).FullLogFileName))
            End If
        Next
        Return Nothing
    End Function

    Public Function GetLogFile(nr As String) As String Implements ISqServiceApi.GetLogFile
        Dim content As String = ""
        Try
            ' Text that is not a number makes CInt throw, and the Catch turns that into an empty
            ' result; so does a Nothing list from GetLogFileNames. For example, "1" selects the
            ' second name, while "-1" or any index at or beyond the count yields "".
            Dim n = CInt(nr)
            Dim l = GetLogFileNames()
            If -1 < n AndAlso n < l.Length Then
                ' FileShare.ReadWrite allows reading while the logger still holds the file open
                ' for writing.
                Using reader As New StreamReader(New FileStream(l(n), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    content = reader.ReadToEnd()
                End Using
            End If
        Catch ex As Exception

        End Try

        Return content
    End Function
#End Region


End Class
