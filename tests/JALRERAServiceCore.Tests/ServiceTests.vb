Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces


<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A plugin of the tests' own, loaded by the PluginManager from settings.xml.
''' </summary>
Public Class EchoPlugin
    Inherits BasePlugin

    ''' <summary>
    ''' GetByName finds the plugin by this name, and it stays Stopped until the manager runs it.
    ''' </summary>
    Public Sub New()
        m_name = "EchoPlugin"
        m_state = ServiceState.Stopped
    End Sub

    Public Overrides Sub Init(host As IServiceHost)
        MyBase.Init(host)
        ' The first test reads this entry's default "hello" back through Settings.
        AddConfigEntry("Echo", New ConfigEntry With {.Name = "Word", .DefaultValue = "hello"})
    End Sub
End Class

''' <summary>
''' A second plugin class in the same file as EchoPlugin.
''' </summary>
Public Class OtherEchoPlugin
    Inherits BasePlugin

    Public Sub New()
        m_name = "OtherEchoPlugin"
        m_state = ServiceState.Stopped
    End Sub
End Class

Public Class ServiceTests
    ''' <summary>
    ''' Takes alternating names and values, so Cat("A", "X", "1", "Y", "2") sets X=1 and Y=2. An odd
    ''' count throws at entries(i + 1).
    ''' </summary>
    Private Shared Function Cat(name As String, ParamArray entries As String()) As Category
        Dim c As New Category(name)
        For i = 0 To entries.Length - 1 Step 2
            c.Entry(entries(i)) = entries(i + 1)
        Next
        Return c
    End Function

    Private Shared Sub WriteSettings(ParamArray categories As Category())
        Dim s As New SqSettings()
        s.Categories.AddRange(categories)
        ' Written to the test binaries' folder, where these tests have PluginManager and Settings
        ' look.
        SqSettings.SaveToFile(s, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml"))
    End Sub

    <Fact>
    Public Sub PluginManagerLoadsRunsAndStopsThePluginsOfSettingsXml()
        ' CodeBase is a file URI, and LocalPath turns it into this test assembly's path, given as
        ' the plugin file.
        Dim dll = New Uri(GetType(EchoPlugin).Assembly.CodeBase).LocalPath
        ' One plugin file with one class, under the keys PluginCount, Plugin1, Plugin1ClassCount
        ' and Plugin1:Class1.
        WriteSettings(Cat("Plugins", "PluginCount", "1", "Plugin1", dll, "Plugin1ClassCount", "1", "Plugin1:Class1", GetType(EchoPlugin).FullName))
        Dim pm As New PluginManager()
        pm.Init()
        pm.LoadPlugins()
        pm.InitPlugins()
        ' Follows InitPlugins, so the Word entry registered in EchoPlugin.Init exists when
        ' settings are scanned.
        pm.ScanPluginSettings()
        pm.Run()
        Try
            ' Looked up in lower case, so the name must match regardless of case.
            Dim rsp = pm.GetByName("echoplugin")
            Assert.Equal(1, pm.Plugins.Count)
            Assert.Equal(ServiceState.Running, rsp.Plugin.State)
            ' The plugin runs in an AppDomain of its own, not in the test's.
            Assert.NotEqual(AppDomain.CurrentDomain.FriendlyName, rsp.AppDomain.FriendlyName)
            Assert.Equal("hello", Settings.String("Echo", "Word", "missing"))
            pm.Stop()
            Assert.Equal(ServiceState.Stopped, rsp.Plugin.State)
        Finally
            ' Unloading in Finally removes the plugin domains even when an assertion fails.
            ' Plugins must be empty afterwards.
            pm.UnloadPlugins()
        End Try
        Assert.Empty(pm.Plugins)
    End Sub

    <Fact>
    Public Sub EachClassOfAPluginFileIsLoadedByItsName()
        Dim dll = New Uri(GetType(EchoPlugin).Assembly.CodeBase).LocalPath
        ' Two classes of one file, each named by its own ClassN key, so two plugins result.
        WriteSettings(Cat("Plugins", "PluginCount", "1", "Plugin1", dll, "Plugin1ClassCount", "2", "Plugin1:Class1", GetType(EchoPlugin).FullName, "Plugin1:Class2", GetType(OtherEchoPlugin).FullName))
        Dim pm As New PluginManager()
        pm.Init()
        pm.LoadPlugins()
        Try
            Assert.Equal(2, pm.Plugins.Count)
            Assert.NotNull(pm.GetByName("EchoPlugin"))
            Assert.NotNull(pm.GetByName("OtherEchoPlugin"))
        Finally
            pm.UnloadPlugins()
        End Try
    End Sub

    ''' <summary>
    ''' Runs in a plugin's domain: loads an assembly that lies only in ZENTENOR/.
    ''' </summary>
    Private Shared Sub LoadFromZentenor()
        ' Runs inside the plugin's domain and leaves the loaded path in that domain's data slot,
        ' which the test reads with GetData.
        AppDomain.CurrentDomain.SetData("loaded", Reflection.Assembly.Load("Sybase.PowerBuilder").Location)
    End Sub

    <Fact>
    Public Sub PluginDomainsProbeTheFoldersOfTheHostsConfigurationFile()
        ' As under mono-service, this domain's configuration file (App.config: probing ZENTENOR) is not the process's exe's.
        Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZENTENOR")
        Directory.CreateDirectory(folder)
        ' The library lies only in a ZENTENOR folder below the test binaries, and True overwrites
        ' a copy left from an earlier run.
        File.Copy(Path.Combine(ServiceRun.OutFolder, "ZENTENOR", "Sybase.PowerBuilder.dll"), Path.Combine(folder, "Sybase.PowerBuilder.dll"), True)
        Dim dll = New Uri(GetType(EchoPlugin).Assembly.CodeBase).LocalPath
        WriteSettings(Cat("Plugins", "PluginCount", "1", "Plugin1", dll, "Plugin1ClassCount", "1", "Plugin1:Class1", GetType(EchoPlugin).FullName))
        Dim pm As New PluginManager()
        pm.Init()
        pm.LoadPlugins()
        Try
            Dim ad = pm.GetByName("echoplugin").AppDomain
            ' DoCallBack runs the shared method inside the plugin's domain.
            ad.DoCallBack(AddressOf LoadFromZentenor)
            Assert.Equal(Path.Combine(folder, "Sybase.PowerBuilder.dll"), CStr(ad.GetData("loaded")))
        Finally
            pm.UnloadPlugins()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceTestProgramAnswersItsApiAndServesItsLogFile()
        Using run As New ServiceRun("sqServiceTest.exe", "sqServiceTest.exe.config")
            ' Starts without plugins. The KeepDayCount value of 7 is looked for in the service's
            ' own log below.
            run.WriteSettings(Cat("Plugins", "PluginCount", "0"), Cat("FileLogging", "KeepDayCount", "7"))
            run.Start("mono", "sqServiceTest.exe")
            Assert.Contains("Test erfolgreich!", run.Get("test"))
            Assert.Contains("ArrayOfSqsPlugin", run.Get("plugins"))
            Assert.Contains("Status", run.Get("status"))
            Assert.Contains("OK", run.Get("stop"))
            Assert.Contains("OK", run.Get("start"))
            Assert.Contains("OK", run.Post("InstallPlugin", "{""Name"":""x""}"))
            Dim names = run.Get("logfiles")
            ' The logfiles answer holds one element per file. The index of the first name
            ' containing "sqServiceTest-" is the number in logfile/N, so the third element is read
            ' as logfile/2.
            Dim nr = XElement.Parse(names).Elements().ToList().FindIndex(Function(e) e.Value.Contains("sqServiceTest-"))
            Assert.True(nr >= 0, names)
            Assert.Contains("FileLogging.KeepDayCount=7", run.Get("logfile/" & nr))
        End Using
    End Sub

    <Fact>
    Public Sub MonoServiceRunsTheServiceAndStopsItsPlugins()
        Using run As New ServiceRun("sqService.exe", "sqService.exe.config")
            run.WriteSettings(Cat("Plugins", "PluginCount", "0"))
            Dim lockFile = Path.Combine(run.Folder, "svc.lock")
            ' --no-daemon keeps mono-service in the foreground, and -l: writes the lock file whose
            ' process id is read below.
            run.Start("mono-service", "--no-daemon -l:" & lockFile & " sqService.exe sqTestService")
            Assert.Contains("Test erfolgreich!", run.Get("test"))
            ' SIGTERM ends the service the way a normal service stop would.
            Process.Start("kill", "-TERM " & File.ReadAllText(lockFile).Trim()).WaitForExit()
            ' Today's file is picked by its yyyy-MM-dd.log ending.
            Dim logFile = XElement.Parse(run.Get("logfiles")).Elements().First(Function(e) e.Value.EndsWith(Now.ToString("yyyy-MM-dd") & ".log")).Value
            Dim log As String = ""
            For i = 1 To 60
                Threading.Thread.Sleep(500)
                log = File.ReadAllText(logFile)
                ' Only text after the last start line counts, so earlier runs in the same daily
                ' file cannot satisfy the checks. The loop polls for up to 30 s until the stop
                ' line appears.
                log = log.Substring(log.LastIndexOf("sqTestService starting..."))
                If log.Contains("sqTestService stopped.") Then Exit For
            Next
            Assert.Contains("sqTestService is running.", log)
            ' The unload message must come after the stopping line.
            Assert.Contains("Plugins unloaded", log.Substring(log.IndexOf("sqTestService stopping...")))
        End Using
    End Sub

    <Fact>
    Public Sub OldLogFilesPastKeepDayCountAreDeleted()
        FileLogging.Init("retention", True)
        Log.Info("retention test")
        ' A listener built only to ask for its FullLogFileName gives the folder the log files lie
        ' in.
        Dim folder = Path.GetDirectoryName(New Microsoft.VisualBasic.Logging.FileLogTraceListener("probe").FullLogFileName)
        Dim old = Path.Combine(folder, "retention-2000-01-01.log")
        File.WriteAllText(old, "old")
        ' Last written eight days ago, one day past the KeepDayCount of 7 set next.
        File.SetLastWriteTime(old, Now.AddDays(-8))
        FileLogging.KeepDayCount = 7
        FileLogging.DeleteOldLogFiles()
        Assert.False(File.Exists(old))
        ' Today's retention log written above must survive the cleanup.
        Assert.NotEmpty(Directory.GetFiles(folder, "retention-*.log"))
    End Sub

    <Fact>
    Public Sub ErrorEntriesOfEveryThreadLandInTheDailyLog()
        FileLogging.Init("errors", True)
        Dim id = Guid.NewGuid().ToString()
        Log.Error("test thread " & id)
        ' An entry from another thread must reach the same daily files.
        Dim t As New Threading.Thread(Sub() Log.Error("other thread " & id))
        t.Start()
        t.Join()
        Dim folder = Path.GetDirectoryName(New Microsoft.VisualBasic.Logging.FileLogTraceListener("probe").FullLogFileName)
        Dim text = ""
        ' Every file of today is read, whatever its prefix, since the pattern only fixes the date
        ' ending.
        For Each f In Directory.GetFiles(folder, "*-" & Now.ToString("yyyy-MM-dd") & ".log")
            ' FileShare.ReadWrite allows reading files the logger still holds open for writing.
            Using reader As New StreamReader(New FileStream(f, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                text &= reader.ReadToEnd()
            End Using
        Next
        Assert.Contains("test thread " & id, text)
        Assert.Contains("other thread " & id, text)
    End Sub

    <Fact>
    Public Sub IniWriteChangesTheOneKeyAndKeepsEveryOtherLine()
        Dim file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "w.ini")
        ' UTF8Encoding(False) writes no byte order mark, so the raw bytes can be compared as ASCII
        ' text.
        IO.File.WriteAllText(file, "; note" & vbCrLf & "[Header]" & vbCrLf & "SystemID=1" & vbCrLf & "; x" & vbCrLf & "[B]" & vbCrLf & "K=v" & vbCrLf, New Text.UTF8Encoding(False))
        Dim ini As New IniFile(file)
        ' The section name "header" in lower case still finds "[Header]", whose spelling stays in
        ' the file.
        ini.WriteString("header", "SystemID", "2")
        ' A missing key is added at the end of its section. Since B is the last section, it lands
        ' after K=v.
        ini.WriteString("B", "New", "n")
        ' Comparing the raw bytes also shows that no byte order mark was added and the comment
        ' lines stayed.
        Assert.Equal("; note" & vbCrLf & "[Header]" & vbCrLf & "SystemID=2" & vbCrLf & "; x" & vbCrLf & "[B]" & vbCrLf & "K=v" & vbCrLf & "New=n" & vbCrLf, Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(file)))
        Assert.Equal("2", New IniFile(file).GetString("Header", "SystemID", ""))
    End Sub

    <Fact>
    Public Sub SettingsGiveDefaultsForMissingOrUnreadableValues()
        WriteSettings(Cat("A", "Number", "x12", "Flag", "1", "Text", "t"))
        Settings.ReadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml"))
        ' "x12" is no integer, so the default 5 comes back. Category B is missing, so 9 does.
        Assert.Equal(5, Settings.Integer("A", "Number", 5))
        Assert.Equal(9, Settings.Integer("B", "Number", 9))
        ' The value "1" reads as True.
        Assert.True(Settings.Boolean("A", "Flag", False))
        Assert.Equal("d", Settings.String("A", "Missing", "d"))
        Assert.Equal("t", Settings.String("A", "Text", "d"))
        Dim ex As Exception = Nothing
        ' For a missing file, ReadFromFile returns False and hands back the exception through its
        ' ByRef argument.
        Assert.False(Settings.ReadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "none.xml"), ex))
        Assert.NotNull(ex)
    End Sub

    <Fact>
    Public Sub PasswordEntriesAreSavedEncryptedAndReadBackPlain()
        Dim file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pwd.xml")
        ' Writing no categories gives an empty settings file, so the read starts without a Db
        ' category.
        WriteSettings()
        Settings.ReadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml"))
        Settings.String("Db", "Pwd") = "geheim-42"
        ' The Password hint makes SaveToFile write the value encrypted, while the value in memory
        ' stays plain.
        Settings.SetConfigParams("Db", "Pwd", New ConfigEntry With {.Name = "Pwd", .Hint = ConfigHint.Password})
        Assert.True(Settings.SaveToFile(file))
        Assert.DoesNotContain("geheim-42", IO.File.ReadAllText(file))
        Assert.Equal("geheim-42", Settings.String("Db", "Pwd"))
        ' Reading the saved file back yields the plain value again.
        Assert.True(Settings.ReadFromFile(file))
        Assert.Equal("geheim-42", Settings.String("Db", "Pwd"))
    End Sub

    <Fact>
    Public Sub AddOnsInCommentsOfTheDataChannelConfigDoNotCount()
        Dim config = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dc.config")
        WriteSettings(Cat("sqDataChannel", "ConfigFile", config))
        Settings.ReadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml"))
        ' The X add-on appears only inside an XML comment, while the Y add-on is a real element.
        File.WriteAllText(config, "<Hosts><!-- <AddOn>X.BRIRIRA.dll</AddOn> -->" & vbLf & "<AddOn>Y.MUSE.dll</AddOn></Hosts>")
        Assert.False(PluginManager.IsZENTENOR3ServiceActive())
        Assert.True(PluginManager.IsMUSEServiceActive())
    End Sub
End Class
