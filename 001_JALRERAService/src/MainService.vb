' Hosts a Windows service whose start and stop work runs on thread-pool threads, so the service
' control callbacks return quickly. Main sets up logging and the service name, then hands control
' to ServiceBase.Run. OnStart queues DoStartService, which builds and runs the plugin manager,
' opens the host and publishes the manager to SqServiceApi. OnStop and OnShutdown queue
' DoStopService and then wait a fixed time; the plugin manager field is the state both paths
' share.
Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Threading

Imports JALRERA.Common
Imports JALRERA.Service.Core

Public Class MainService
    Inherits ServiceBase

    ''' <summary>
    ''' DoStartService creates this and DoStopService clears it, so it is Nothing before start and
    ''' after stop; DoStopService checks for that before using it.
    ''' </summary>
    Private m_pluginManager As PluginManager

#Region " Component Designer generated code "

    ''' <summary> Required designer variable. </summary>
    Private components As IContainer

    ''' <summary> Clean up any resources being used. </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        ' Errors from disposing components are logged and swallowed, and Finally still runs the
        ' base Dispose.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Catch e As Exception
            Log.Error(e, LogHelpers.CurrentMethodInfo(1), "")
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New Container()
        Me.ServiceName = m_serviceName
    End Sub

#End Region

    ''' <summary>
    ''' InitializeComponent first assigns the shared default name, and the argument then overwrites
    ''' it.
    ''' </summary>
    Public Sub New(serviceName As String)
        InitializeComponent()
        ' Only shutdown notifications are requested, so the service controller does not call
        ' OnPause, OnContinue or OnSessionChange.
        Me.CanShutdown = True
        Me.CanHandlePowerEvent = False
        Me.CanPauseAndContinue = False
        Me.CanHandleSessionChangeEvent = False
        Me.ServiceName = serviceName
    End Sub

    ''' <summary>
    ''' Main replaces this default with the first command-line argument when one is given.
    ''' </summary>
    Private Shared m_serviceName As String = "sqService"

    <System.MTAThread()>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Shared Sub Main(args As String())

        Options.ProgramTitle = "sqService"

        Tools.SetCurrentDirectoryToProgramPath()

        FileLogging.Init("sqService", True)

        Log.InfoFormat("sqService-Start-Main...")

        If (args.Count > 0) Then
            m_serviceName = args(0)
        End If

        ' Run blocks until the service ends.
        ServiceBase.Run(
            New ServiceBase() {New MainService(m_serviceName)}
        )
    End Sub

    Protected Sub DoStartService()
        Try
            ' The order is Init, LoadPlugins, InitPlugins, Run; the host and API properties are
            ' set only after the plugins are running.
            m_pluginManager = New PluginManager()
            m_pluginManager.Init()
            m_pluginManager.LoadPlugins()
            m_pluginManager.InitPlugins()

            m_pluginManager.Run()

            Log.InfoFormat("{0} is running.", Me.ServiceName)

            FileLogging.Init("sqService", True)

            SqServiceHost.Open()

            ' These are assigned after the host opens, so a call that arrives in between sees
            ' whatever the properties held before.
            SqServiceApi.PluginManager = m_pluginManager
            SqServiceApi.ServiceInfo = New ServiceInfo(m_pluginManager)

            ' 7 is the fallback passed to Settings.Integer, and old files are deleted as soon as
            ' the value is applied.
            FileLogging.KeepDayCount = Settings.Integer("FileLogging", "KeepDayCount", 7)
            Log.InfoFormat("FileLogging.KeepDayCount={0}", FileLogging.KeepDayCount)
            FileLogging.DeleteOldLogFiles()

        Catch excp As Exception
            Log.[Error]("DoStartService Exception")
            Log.[Error](excp)
            ' Stop makes ServiceBase run OnStop, which queues DoStopService.
            Me.Stop()
        End Try

    End Sub

    Protected Sub DoStopService()
        Try
            If (m_pluginManager IsNot Nothing) Then
                ' Stop comes first, then Kill after two seconds, then UnloadPlugins after two
                ' more, so plugins get time before each harder step.
                m_pluginManager.Stop()

                Thread.Sleep(2000)

                m_pluginManager.Kill()

                Thread.Sleep(2000)
                m_pluginManager.UnloadPlugins()
            End If
            ' Cleared even when nothing was running, so a second stop skips the plugin steps.
            m_pluginManager = Nothing

            Log.Info("sqService: Plugins stopped.")
        Catch excp As Exception
            Log.[Error]("DoStartService Exception")
        End Try
    End Sub

    Protected Overrides Sub OnStart(args As String())
        ' Niemals Main während Start, Stop etc. laufen lassen!
        ' Daher ThreadPool.

        Try
            Log.InfoFormat("{0} starting... ({1})", Me.ServiceName, BuildVersion.FullVersion())

            ' OnStart returns at once, so "started" is logged before the plugins load.
            ThreadPool.QueueUserWorkItem(Sub() Me.DoStartService())

            Log.InfoFormat("{0} started.", Me.ServiceName)

        Catch excp As Exception
            Log.[Error](excp)
        End Try
    End Sub

    Protected Overrides Sub OnStop()
        Log.InfoFormat("{0} stopping...", Me.ServiceName)

        ThreadPool.QueueUserWorkItem(Sub() Me.DoStopService())

        ' This wait outlasts the 4 seconds of pauses in DoStopService, but OnStop returns after it
        ' whether or not the stop work has finished.
        Thread.Sleep(15000)

        Log.InfoFormat("{0} stopped.", Me.ServiceName)

    End Sub

    Protected Overrides Sub OnPause()
        MyBase.OnPause()
        Log.InfoFormat("{0}: OnPause", Me.ServiceName)
    End Sub

    Protected Overrides Sub OnContinue()
        MyBase.OnContinue()
        Log.InfoFormat("{0}: OnContinue", Me.ServiceName)
    End Sub

    Protected Overrides Sub OnShutdown()
        MyBase.OnShutdown()
        ' Same stop sequence and wait as OnStop.
        ThreadPool.QueueUserWorkItem(Sub() Me.DoStopService())
        Thread.Sleep(15000)
    End Sub

    Protected Overrides Sub OnSessionChange(changeDescription As System.ServiceProcess.SessionChangeDescription)
        MyBase.OnSessionChange(changeDescription)
        Log.InfoFormat("{0}: OnSessionChange", Me.ServiceName)
    End Sub

    Protected Overrides Sub OnCustomCommand(command As Integer)
        MyBase.OnCustomCommand(command)
        ' Command codes are only logged and change nothing.
        Log.InfoFormat("{0}:OnCustomCommand:{1}", Me.ServiceName, command)

    End Sub
End Class
