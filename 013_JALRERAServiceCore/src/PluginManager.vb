' Hosts service plugins, each in an AppDomain of its own, for a service process. Init extends
' PATH, loads the settings file and creates a two-minute check timer. LoadPlugins then reads the
' plugin list from the settings and, for each configured class, creates a domain, loads
' RemoteLoader into it from SQ.Service.Core.dll and has it instantiate the plugin there. The
' resulting entries in m_plugins are driven through InitPlugins, Run and then Stop or Kill, and
' UnloadPlugins releases their domains. While running, each timer tick checks plugin states and
' reloads failed plugins on pool threads.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Imports System.Xml
Imports System.ServiceModel
Imports System.ServiceModel.Web

Imports JALRERA.Common
Imports System.Timers
Imports System.Security
Imports System.Security.Permissions
Imports JALRERA.Service.Core.Interfaces

''' <summary>
''' Derives from MarshalByRefObject so that plugins in other domains reach this manager, which they
''' get as their IServiceHost, through a remoting proxy rather than a copy.
''' </summary>
Public Class PluginManager
    Inherits MarshalByRefObject
    Implements JALRERA.Service.Core.Interfaces.IServiceHost
#Region " Definitions "
    ''' <summary>
    ''' Binds one plugin instance to the domain it lives in, together with the file and class name
    ''' that ReloadAndStartPlugin uses to rebuild both; the entry itself also serves as the lock
    ''' object during repair and reload.
    ''' </summary>
    Public Class RemoteServicePlugin
        Inherits MarshalByRefObject
        Public AppDomain As AppDomain
        Public Plugin As Interfaces.IServicePlugin
        Public Filename As String
        Public Classname As String

        ''' <summary>
        ''' A Nothing lease never expires, so references to this entry held across domains are not
        ''' disconnected after the default remoting lease time.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function
    End Class
#End Region


    ''' <summary>
    ''' Only resets the repair guard; the timer and settings are set up in Init, which must run
    ''' before Run because Run starts m_checkTimer.
    ''' </summary>
    Public Sub New()
        m_bRunningRepairCrashedPlugins = False
    End Sub
    ''' <summary>
    ''' Infinite lease, so the proxy handed to plugins through Init(Me) stays valid for as long as
    ''' the process runs.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Sub Init()
        Dim exLoadSettings As Exception = Nothing

        ' Any failure while extending PATH is swallowed and the old PATH stays in effect.
        Try
            ' Logs the machine and process values of PROCESSOR_ARCHITECTURE side by side, so the
            ' log shows when the process runs with a different bitness than Windows.
            Log.Info("Initialisiere PluginManager. " & String.Format("[Windows-Type:{0}, .NET-Type:{1}]", System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE", EnvironmentVariableTarget.Machine), System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE", EnvironmentVariableTarget.Process)))

            Dim systemPath As String = System.Environment.GetEnvironmentVariable("path", EnvironmentVariableTarget.Process)
            Dim dllPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            ' Putting the service folder and its ZENTENOR subfolder ahead of the old PATH lets native
            ' libraries resolve from there first. PATH is per process, so every plugin domain sees
            ' it. For a DLL in <dir>, PATH becomes "<dir>;<dir>\ZENTENOR;<old PATH>".
            systemPath = dllPath + ";" + dllPath + "\ZENTENOR;" + systemPath
            System.Environment.SetEnvironmentVariable("path", systemPath, EnvironmentVariableTarget.Process)

        Catch ex As Exception
        End Try

        ' settings.xml is preferred; if it is missing, Settings.dat is used without checking that
        ' it exists, and a failed read is only logged, so Init continues with whatever Settings
        ' holds.
        Dim sLegacySettingsFile As String
        ' Einstellungen aus der settings.xml auslesen
        sLegacySettingsFile = Path.Combine(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase, "Settings.dat")
        m_SettingsFile = Path.Combine(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase, "settings.xml")
        If Not File.Exists(m_SettingsFile) Then
            m_SettingsFile = sLegacySettingsFile
        End If
        If Not Settings.ReadFromFile(m_SettingsFile, exLoadSettings) Then
            Log.ErrorFormat("Cant read Settings file:{0}", SettingsFile)
            If exLoadSettings IsNot Nothing Then
                Log.Error(exLoadSettings)
            End If
        End If

        ' 120000 ms, i.e. two minutes. The timer is created but not started here; because the
        ' field is WithEvents, assigning it attaches OnCheckPlugins through its Handles clause.
        m_checkTimer = New System.Timers.Timer(m_checkInterval)
    End Sub

#Region "Plugin handling"

#Region "Helper"
    ''' <summary>
    ''' Example: PluginCount=2, Plugin1ClassCount=2 with keys "Plugin1:Class1" and "Plugin1:Class2",
    ''' and Plugin2ClassCount=1 give three LoadPlugin calls, each in a newly named domain, two of
    ''' them from the same DLL. Missing counts default to 0, so nothing loads. LoadPlugin catches
    ''' its own errors, so only an exception from Settings ends the loop early.
    ''' </summary>
    Public Sub LoadPlugins()
        Dim nCount As Integer
        Try
            nCount = Settings.Integer("Plugins", "PluginCount", 0)

            For i = 1 To nCount
                Dim plugin As String = Settings.String("Plugins", "Plugin" & i, "")
                Dim nClasses As Integer = Settings.Integer("Plugins", "Plugin" & i & "ClassCount", 0)
                For j As Integer = 1 To nClasses
                    Dim pluginClass = Settings.String("Plugins", "Plugin" & i & ":Class" & j, "")
                    Dim appDomainName = "AD" & Guid.NewGuid().ToString()

                    Log.InfoFormat("Plugin({0}):{1}:{2}", i, pluginClass, plugin)
                    LoadPlugin(plugin, appDomainName, pluginClass)
                Next
            Next

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Entries in load order, which is also the order of the Init, Start, Stop and Kill calls; the
    ''' Plugins property returns this live list, not a copy.
    ''' </summary>
    Private m_plugins As New List(Of RemoteServicePlugin)
    Public ReadOnly Property Plugins As IList(Of RemoteServicePlugin)
        Get
            Return m_plugins
        End Get
    End Property

    ''' <summary>
    ''' For each category entry, the default is written only when no value exists, so stored values
    ''' survive, while SetConfigParams registers the entry's parameters every time. An exception
    ''' skips only the remaining entries of that category; errors from Init or ConfigCategories are
    ''' not caught here.
    ''' </summary>
    Public Sub ScanPluginSettings()
        For Each rsp In m_plugins
            rsp.Plugin.Init(Nothing) ' Keine Initialisierung. Nur die Liste der Config-Namens wird abgefragt..)
            For Each Category In rsp.Plugin.ConfigCategories
                Try
                    For Each c As ConfigEntry In rsp.Plugin.Item(Category)
                        If Not Settings.Exists(Category, c.Name) Then
                            Settings.m_sqSettings.Value(Category, c.Name) = c.DefaultValue
                        End If

                        Settings.SetConfigParams(Category, c.Name, c)
                    Next
                Catch ex As Exception
                    ' Fehler bei der Initialisierung...
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds a pipe-delimited list of add-on names from the data-channel config file, rereading
    ''' the file on every call. Example: uncommented &lt;AddOn&gt;A&lt;/AddOn&gt; and
    ''' &lt;AddOn&gt;B&lt;/AddOn&gt; on separate lines give "|A|B|"; with no category, no file or no
    ''' matches the result is "|".
    ''' </summary>
    Private Shared Function GetConfigAddOns() As String
        Dim FilePath As String = ""
        Dim ConfigContent As String
        Dim KeyRegEx As Regex
        Dim Matches As IEnumerator
        Dim strAddOns As String = "|"

        Try
            'Find AppFolder
            If (Not Settings.m_sqSettings.Category("sqDataChannel") Is Nothing) Then
                FilePath = Settings.m_sqSettings.Category("sqDataChannel").Entry("ConfigFile")
            End If

            If File.Exists(FilePath) Then

                'Read config
                ConfigContent = File.ReadAllText(FilePath)
                ' Since "." does not cross line breaks, each capture stays within one line and,
                ' being greedy, runs to the last </AddOn> on that line.
                KeyRegEx = New Regex("<AddOn>(.+)</AddOn>", RegexOptions.IgnoreCase)

                'Find Matches
                Matches = KeyRegEx.Matches(ConfigContent).GetEnumerator

                ' Current is typed Object, so index, groups and value are resolved by late binding
                ' at run time.
                While Matches.MoveNext()
                    If Not IsCommentedOutXML(ConfigContent, Matches.Current.index) Then
                        strAddOns += Matches.Current.groups(1).value & "|"
                    End If
                End While


            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

        Return strAddOns
    End Function

    ''' <summary>
    ''' Looks only at the text before nPos: if the last "&lt;!--" there has no "--&gt;" after it,
    ''' the position is inside a comment. Example: for "&lt;!-- &lt;AddOn&gt;X&lt;/AddOn&gt; --&gt;"
    ''' the match starts at 5, the prefix "&lt;!-- " holds an opener at 0 and no closer, so True. A
    ''' match at position 0 has an empty prefix and gives False.
    ''' </summary>
    Private Shared Function IsCommentedOutXML(ByVal sText As String, ByVal nPos As Integer) As Boolean
        Dim sLeft As String = Left(sText, nPos)
        Dim pos As Integer = sLeft.LastIndexOf("<!--")
        If pos > -1 Then
            If sLeft.IndexOf("-->", pos + 4) = -1 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' A substring test on the joined list, so any add-on whose name contains "MUSE" counts as
    ''' active.
    ''' </summary>
    Public Shared Function IsMUSEServiceActive() As Boolean
        Return GetConfigAddOns().Contains("MUSE")
    End Function

    Public Shared Function IsZENTENOR3ServiceActive() As Boolean
        Return GetConfigAddOns().Contains("BRIRIRA")
    End Function

    ''' <summary>
    ''' Returns the fixed German text "nicht installiert" when the add-on is not listed.
    ''' </summary>
    Public Shared Function GetVersionMUSEService() As String
        If IsMUSEServiceActive() Then
            Return VersionInfo.MUSEService()
        Else
            Return "nicht installiert"
        End If
    End Function

    Public Shared Function GetVersionZENTENOR3Service() As String
        If IsZENTENOR3ServiceActive() Then
            Return VersionInfo.ZENTENOR3Service()
        Else
            Return "nicht installiert"
        End If
    End Function
#End Region


    ''' <summary>
    ''' Filename is compared by exact string equality with the path used at load time; every
    ''' matching entry's categories are removed, so when several classes share one DLL, all of their
    ''' categories go.
    ''' </summary>
    Public Sub DestroySettings(ByVal pluginDll As String)
        For Each rsp In m_plugins
            If rsp.Filename = pluginDll Then
                For Each Category In rsp.Plugin.ConfigCategories
                    Settings.RemoveCategory(Category)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unloads each domain without calling Stop or Kill on its plugin. Errors are logged per plugin
    ''' and the loop continues, and the list is cleared afterwards in any case, so a domain that
    ''' failed to unload is no longer tracked.
    ''' </summary>
    Public Sub UnloadPlugins()
        Try
            For Each rsp In m_plugins
                Try
                    If Not (rsp.AppDomain Is Nothing) Then
                        AppDomain.Unload(rsp.AppDomain)
                        rsp.AppDomain = Nothing
                    End If
                Catch ex As Exception
                    Log.Error(ex)
                End Try
            Next
            m_plugins.Clear()
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Log.Info("Plugins unloaded")
    End Sub
    ''' <summary>
    ''' Passes Me as the host, so every plugin receives a proxy to this manager. One Try wraps the
    ''' whole loop: a plugin whose Init throws is logged as Fatal, and the plugins after it stay
    ''' uninitialized.
    ''' </summary>
    Public Sub InitPlugins()
        Log.Info("InitPlugins:")
        Try
            For Each rsp As RemoteServicePlugin In m_plugins
                Log.InfoFormat("  Init Plugin:{0}", rsp.Classname)
                rsp.Plugin.Init(Me)
            Next
        Catch ex As Exception
            Log.Fatal(ex)
        End Try
        Log.Info("InitPlugins done.")
    End Sub
    ''' <summary>
    ''' The timer is started first; if Init has not run, m_checkTimer is Nothing, the exception is
    ''' logged as Fatal and no plugin is started. Each Start has its own Try, so one failing plugin
    ''' does not keep the others from starting.
    ''' </summary>
    Public Sub Run()
        Try
            m_checkTimer.Start()

            For Each rsp In m_plugins
                Try
                    rsp.Plugin.Start()
                Catch ex As Exception
                    Log.Error(ex)
                End Try
            Next
        Catch ex As Exception
            Log.Fatal(ex)
        End Try

        Log.Info("PluginManager running")
    End Sub
    ''' <summary>
    ''' Plugins are stopped in list order without a per-plugin Try, so the first Stop that throws
    ''' skips the remaining plugins, the timer stop and the 2000 ms wait. Otherwise the caller is
    ''' blocked for two seconds before the method returns.
    ''' </summary>
    Public Sub [Stop]()
        Try
            For Each rsp In m_plugins
                rsp.Plugin.Stop()
            Next
            m_checkTimer.Stop()
            Thread.Sleep(2000)
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Log.Info("PluginManager stopped")
    End Sub
    ''' <summary>
    ''' Like Stop, one Try covers the whole loop; the check timer is left running here.
    ''' </summary>
    Public Sub Kill()
        Try
            For Each rsp In m_plugins
                rsp.Plugin.Kill()
            Next
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Log.Info("PluginManager stopped")
    End Sub

    Private WithEvents m_checkTimer As System.Timers.Timer
    Const m_checkInterval As Long = 120000

    ''' <summary>
    ''' Elapsed fires every 120 s on a pool thread; the Static flag makes a tick return at once
    ''' while an earlier one is still running. After the repair check, a forced full collection, the
    ''' wait for finalizers and a second collection also reclaim objects that were released only by
    ''' finalizers.
    ''' </summary>
    Private Sub OnCheckPlugins(sender As Object, e As ElapsedEventArgs) Handles m_checkTimer.Elapsed
        Static OnCheckLock As Boolean
        If OnCheckLock Then Exit Sub
        OnCheckLock = True
        Try
            RepairCrashedPlugins()

            GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced)
            GC.WaitForPendingFinalizers()
            ' Round 2 clean up
            GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced)
        Catch ex As Exception
            Log.Error(ex)
        Finally
            OnCheckLock = False
        End Try
    End Sub


#Region "Plugin Management"
    ''' <summary>
    ''' If no domain can be created, Nothing is returned and nothing is added. If CreatePlugin
    ''' fails, the entry is still added with Plugin Nothing, and RepairCrashedPlugins later treats
    ''' it as crashed.
    ''' </summary>
    Protected Function LoadPlugin(ByVal pluginPath As String, appDomainFriendlyName As String, fullPluginClassName As String) As Interfaces.IServicePlugin
        Dim res As Object = Nothing
        Dim rsp As RemoteServicePlugin
        Dim ad As AppDomain

        Try
            ' App Domain erzeugen
            ad = CreateAppDomain(pluginPath, appDomainFriendlyName)
            If ad IsNot Nothing Then
                res = CreatePlugin(ad, pluginPath, fullPluginClassName)

                ' Der Container für das PlugIn (incl. der App-Domain) erzeugen
                rsp = New RemoteServicePlugin
                rsp.AppDomain = ad
                rsp.Plugin = res
                rsp.Filename = pluginPath
                rsp.Classname = fullPluginClassName
                m_plugins.Add(rsp)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Forwards every call to the shared Log of the host domain. Being a MarshalByRefObject with an
    ''' infinite lease, it lets plugins in other domains write to the host's log through a proxy;
    ''' LogExecute is only stored.
    ''' </summary>
    Public Class LogImpl
        Inherits MarshalByRefObject
        Implements JALRERA.Common.Interfaces.ILog

#Region "Access to Settings"
        Private m_logExecute As Boolean
        Property LogExecute() As Boolean Implements Common.Interfaces.ILog.LogExecute
            Get
                Return m_logExecute
            End Get
            Set(ByVal value As Boolean)
                m_logExecute = value
            End Set
        End Property
#End Region

        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function
        Public Sub Debug(obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Debug
            Log.Debug(obj, context1, context2)
        End Sub
        Public Sub [Error](obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Error
            Log.[Error](obj, context1, context2)
        End Sub
        Public Sub Fatal(obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Fatal
            Log.Fatal(obj, context1, context2)
        End Sub
        Public Sub Info(obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Info
            Log.Info(obj, context1, context2)
        End Sub
        Public Sub Message(obj As String, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Message
            Log.Message(obj, context1, context2)
        End Sub
        Public Sub Sql(obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Sql
            Log.Sql(obj, context1, context2)
        End Sub
        Public Sub Start(obj As String) Implements Common.Interfaces.ILog.Start
            Log.Start(obj)
        End Sub
        Public Sub Warn(obj As Object, Optional context1 As String = "", Optional context2 As String = "") Implements Common.Interfaces.ILog.Warn
            Log.Warn(obj, context1, context2)
        End Sub
    End Class
    ''' <summary>
    ''' One instance, shared by all plugins through ILogImpl.
    ''' </summary>
    Private m_LogImpl As New LogImpl
    ''' <summary>
    ''' The new domain gets the current domain's evidence, an unrestricted permission set and an
    ''' empty full-trust list. ApplicationBase always ends in exactly one separator: "&lt;dir&gt;"
    ''' and "&lt;dir&gt;\" both become "&lt;dir&gt;\".
    ''' </summary>
    Protected Function CreateAppDomain(ByVal pluginPath As String, appDomainFriendlyName As String) As AppDomain
        Dim ad As AppDomain

        Dim permset = New PermissionSet(PermissionState.Unrestricted)
        permset.AddPermission(New SecurityPermission(SecurityPermissionFlag.Execution))

        ad = Nothing
        Try
            Dim ads As AppDomainSetup = New AppDomainSetup
            ads.ApplicationName = appDomainFriendlyName
            ' Under mono-service the host's domain has its own configuration file (probing ZENTENOR) and a base
            ' folder without the closing separator; the plugin's domain gets both as under sqServiceTest.
            ads.ApplicationBase = System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            ads.ConfigurationFile = System.AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
            ' The plugin's own folder is added to probing so that its dependencies resolve inside
            ' the new domain. An exception here is logged and yields Nothing.
            ads.PrivateBinPath = System.AppDomain.CurrentDomain.BaseDirectory + ";" + System.IO.Path.GetDirectoryName(pluginPath)
            ads.DisallowApplicationBaseProbing = False
            ads.DisallowBindingRedirects = False
            ads.DisallowCodeDownload = False
            ad = AppDomain.CreateDomain(appDomainFriendlyName, AppDomain.CurrentDomain.Evidence, ads, permset, New System.Security.Policy.StrongName() {})
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return ad
    End Function
    ''' <summary>
    ''' The loader assembly is taken from the host's base directory. RemoteLoader is a
    ''' MarshalByRefObject, so the unwrapped object is a proxy and its LoadPlugin runs inside the
    ''' plugin domain, which is where the plugin assembly is loaded. Errors are logged and Nothing
    ''' is returned.
    ''' </summary>
    Protected Function CreatePlugin(ad As AppDomain, ByVal pluginPath As String, fullPluginClassName As String) As Interfaces.IServicePlugin
        Dim res As Object = Nothing
        Dim remoteLoaderName As String

        Try
            remoteLoaderName = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "SQ.Service.Core.dll")
            Dim remoteLoader = TryCast(ad.CreateInstanceFromAndUnwrap(remoteLoaderName, "JALRERA.Service.Core.RemoteLoader"), RemoteLoader)
            res = remoteLoader.LoadPlugin(pluginPath, fullPluginClassName)
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Runs on a pool thread, and SyncLock rsp waits until RepairCrashedPlugins releases its lock
    ''' on the same entry. Stop and Kill share one Try, so a failing Stop skips Kill, but the unload
    ''' is still attempted. If recreation fails, Init on Nothing throws and is logged, leaving
    ''' Plugin Nothing, so the next tick queues another attempt.
    ''' </summary>
    Protected Sub ReloadAndStartPlugin(ByVal rsp As RemoteServicePlugin)
        SyncLock rsp
            Try
                ' Schließe die App-Domain
                Log.DebugFormat("Unloading Appdomain of plugin:{0}...", rsp.Classname)
                Try
                    If rsp.Plugin IsNot Nothing Then
                        rsp.Plugin.Stop()
                        rsp.Plugin.Kill()
                        rsp.Plugin = Nothing
                    End If
                Catch ex As Exception
                End Try

                Try
                    If rsp.AppDomain IsNot Nothing Then
                        AppDomain.Unload(rsp.AppDomain)
                        rsp.AppDomain = Nothing
                    End If
                Catch ex As Exception
                End Try
                'Re-Create and Init new App-Domain!
                Log.DebugFormat("Restarting Plugin:{0}...", rsp.Classname)
                rsp.AppDomain = CreateAppDomain(rsp.Filename, "AD-" & Guid.NewGuid.ToString)
                rsp.Plugin = CreatePlugin(rsp.AppDomain, rsp.Filename, rsp.Classname)
                rsp.Plugin.Init(Me)
                rsp.Plugin.Start()
            Catch ex As Exception
                Log.Error(ex)
            End Try
        End SyncLock
    End Sub

    Private m_bRunningRepairCrashedPlugins As Boolean = False
    ''' <summary>
    ''' The flag keeps overlapping calls out. A plugin is marked for restart when its State is
    ''' Crashed or Restart_requested, or when reading State throws, for example when Plugin is
    ''' Nothing or its domain is gone. Reloads are queued to the thread pool, so the tick releases
    ''' its locks without waiting for a plugin to restart.
    ''' </summary>
    Sub RepairCrashedPlugins()
        If m_bRunningRepairCrashedPlugins = False Then
            Try
                m_bRunningRepairCrashedPlugins = True

                SyncLock m_plugins
                    For Each rsp In m_plugins
                        SyncLock rsp
                            Dim bRestart As Boolean = False
                            Try
                                If rsp.Plugin.State = ServiceState.Crashed OrElse rsp.Plugin.State = ServiceState.Restart_requested Then
                                    Log.Info("Restarting crashed plugins...")
                                    bRestart = True
                                End If
                            Catch ex As Exception
                                bRestart = True
                            End Try
                            If bRestart Then
                                ' Laden des Plugins nicht im CheckTimer, sondern in einem eigenen Thread!
                                ThreadPool.QueueUserWorkItem(Sub(x) ReloadAndStartPlugin(x), rsp)
                            End If
                        End SyncLock
                    Next
                End SyncLock

            Catch ex As Exception

            Finally
                m_bRunningRepairCrashedPlugins = False
            End Try
        Else
            Log.DebugFormat("Prevented multiple execution von RepairCrashedPlugins!")
        End If
    End Sub
#End Region
#End Region

    '##############################################################################################
    '                         SERVICE PLUGINS
#Region "Service Plugins"
    ''' <summary>
    ''' Loads the DLL into the current domain, where it stays for the life of the domain, and
    ''' instantiates nothing. Interfaces are matched by simple Name only, unlike RemoteLoader's
    ''' FullName test, and a class implementing both interfaces is listed once per match. Load and
    ''' GetTypes errors reach the caller.
    ''' </summary>
    Public Shared Function FindPlugins(dllFileName As String) As List(Of String)
        Dim asm As Assembly = Assembly.LoadFrom(dllFileName)

        Dim retList As New List(Of String)

        Dim types() As Type = asm.GetTypes()

        For Each type As Type In types

            If (type.IsClass) Then

                ' Interface für Klassen überprüfen
                Dim interfaces() As Type = type.GetInterfaces()

                For Each [interface] As Type In interfaces

                    ' Wenn es das korrekte Interface ist Klasse hinzufügen
                    If [interface].Name = GetType(IServicePlugin).Name OrElse [interface].Name = GetType(IPbServicePlugin).Name Then
                        If Not type.FullName.Contains("c__") Then ' Skip lambda closures
                            retList.Add(type.FullName)
                        End If
                    End If
                Next
            End If
        Next

        Return retList
    End Function

#End Region

    ''' <summary>
    ''' Compares each plugin's Name ignoring case and returns the first match, or Nothing when none
    ''' matches.
    ''' </summary>
    Public Function GetByName(name As String) As RemoteServicePlugin
        For Each rsp As RemoteServicePlugin In m_plugins
            If rsp.Plugin.Name.Equals(name, StringComparison.OrdinalIgnoreCase) Then
                Return rsp
            End If
        Next
        Return Nothing
    End Function

#Region "IServiceHost"
    ''' <summary>
    ''' Holds the path chosen in Init: settings.xml, or Settings.dat as the fallback.
    ''' </summary>
    Public ReadOnly Property SettingsFile As String Implements IServiceHost.SettingsFile
        Get
            Return m_SettingsFile
        End Get
    End Property

    Private m_SettingsFile As String
    Private m_PauseServiceRequested As Boolean
    Private m_StopServiceRequested As Boolean

    ''' <summary>
    ''' PauseServiceRequested and StopServiceRequested are only stored here; no code in
    ''' PluginManager reads either flag.
    ''' </summary>
    Public Property PauseServiceRequested As Boolean Implements IServiceHost.PauseServiceRequested
        Get
            Return m_PauseServiceRequested
        End Get
        Set(value As Boolean)
            m_PauseServiceRequested = value
        End Set
    End Property

    Public Property StopServiceRequested As Boolean Implements IServiceHost.StopServiceRequested
        Get
            Return m_StopServiceRequested
        End Get
        Set(value As Boolean)
            m_StopServiceRequested = value
        End Set
    End Property

    Public ReadOnly Property ILogImpl As Common.Interfaces.ILog Implements IServiceHost.ILogImpl
        Get
            Return m_LogImpl
        End Get
    End Property

#End Region
End Class

''' <summary>
''' Created inside each plugin domain by CreatePlugin, so its assembly loading and instance creation
''' happen in that domain.
''' </summary>
Public Class RemoteLoader
    Inherits MarshalByRefObject
    ''' <summary>
    ''' With an empty className, the first class in GetTypes order that implements either interface
    ''' is used. Interfaces are checked in GetInterfaces order. An IServicePlugin is returned
    ''' directly, and an IPbServicePlugin is wrapped in PbPluginShim, so the caller always gets an
    ''' IServicePlugin. Activator needs a public parameterless constructor. Nothing is returned when
    ''' no class matches.
    ''' </summary>
    Public Function LoadPlugin(dllFileName As String, Optional className As String = Nothing) As JALRERA.Service.Core.Interfaces.IServicePlugin

        Dim asm As Assembly = Assembly.LoadFrom(dllFileName)

        Dim types() As Type = asm.GetTypes()

        For Each type As Type In types

            If (type.IsClass) AndAlso (String.IsNullOrEmpty(className) OrElse type.FullName = className) Then

                ' Interface für Klassen überprüfen
                Dim interfaces() As Type = type.GetInterfaces()

                For Each [interface] As Type In interfaces

                    ' Wenn es das korrekte Interface ist Klasse hinzufügen
                    If [interface].FullName = GetType(Interfaces.IServicePlugin).FullName Then

                        Return CType(Activator.CreateInstance(type), Interfaces.IServicePlugin)

                    End If
                    If [interface].FullName = GetType(Interfaces.IPbServicePlugin).FullName Then

                        Return New PbPluginShim(CType(Activator.CreateInstance(type), Interfaces.IPbServicePlugin))
                    End If
                Next
            End If
        Next

        Return Nothing


    End Function

    ''' <summary>
    ''' Instantiates every matching class without a name filter; a class implementing both
    ''' interfaces yields two separate instances, the second wrapped in PbPluginShim.
    ''' </summary>
    Public Function FindAllPlugins(dllFileName As String) As IList(Of Interfaces.IServicePlugin)
        Dim asm As Assembly = Assembly.LoadFrom(dllFileName)

        Dim retList As New List(Of Interfaces.IServicePlugin)

        Dim types() As Type = asm.GetTypes()

        For Each type As Type In types

            If (type.IsClass) Then

                ' Interface für Klassen überprüfen
                Dim interfaces() As Type = type.GetInterfaces()

                For Each [interface] As Type In interfaces

                    ' Wenn es das korrekte Interface ist Klasse hinzufügen
                    If [interface].FullName = GetType(Interfaces.IServicePlugin).FullName Then

                        Dim sp = Activator.CreateInstance(type)
                        retList.Add(CType(sp, Interfaces.IServicePlugin))
                    End If
                    If [interface].FullName = GetType(Interfaces.IPbServicePlugin).FullName Then

                        Dim sp = Activator.CreateInstance(type)
                        retList.Add(New PbPluginShim(CType(sp, Interfaces.IPbServicePlugin)))
                    End If
                Next
            End If
        Next

        Return retList
    End Function

End Class
