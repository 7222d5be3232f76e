''' <summary>
''' Tests the configuration tool against real files in the program folder. Settings are seeded in
''' settings.xml, edited through the grid's property descriptor and saved by calling the save
''' button's handler. Update packages are built as zip files in the Update folder, then detected,
''' read and unpacked by the Updater, whose events are recorded in local lists and flags. Service
''' install and removal are driven through ServiceInstaller. The tests share the program folder and
''' Update/Archiv, so each one removes its own files in a Finally block.
''' </summary>
Public Class ConfigToolTests

    ''' <summary>
    ''' The Einstellungen page edits an entry through the grid's property descriptor and Speichern
    ''' writes the file, with the Plugins keys and the Global entries the tool adds.
    ''' </summary>
    <Fact>
    Public Sub SpeichernWritesTheSettingChangedOnTheSettingsPage()
        ' On Unix, WinForms needs an X display before MainForm is constructed.
        TestDisplay.Ensure()
        Dim file = Path.Combine(System.Windows.Forms.Application.StartupPath, "settings.xml")
        Dim s As New SqSettings()
        ' PluginCount is seeded so that the assertion after saving can show the Plugins keys
        ' survive unchanged.
        s.Categories.Add("Plugins").AddEntry("PluginCount", "0")
        s.Categories.Add("FileLogging").AddEntry("KeepDayCount", "7")
        SqSettings.SaveToFile(s, file)

        Using form As New sqServiceConfig.MainForm()
            ' The grid's adapter over the loaded settings, as UpdateControls hands it to the grid.
            Dim adapter As ICustomTypeDescriptor = New sqServiceConfig.SettingsPropertyAdapter(Settings.m_sqSettings)
            ' Find with False matches the name case-sensitively and returns Nothing on a miss, so
            ' a renamed entry fails at GetValue with a NullReferenceException.
            Dim keepDays = adapter.GetProperties(New Attribute() {}).Find("KeepDayCount", False)
            Assert.Equal("7", keepDays.GetValue(adapter))
            ' The edit only reaches the file through the save handler call below.
            keepDays.SetValue(adapter, "21")

            ' The form as sender plus EventArgs.Empty matches an event handler's arguments;
            ' CallPrivate invokes the handler by reflection.
            CallPrivate(form, "m_btSave_Click", form, EventArgs.Empty)
        End Using

        ' The file is read after the form is disposed, so these checks see what was written, not
        ' in-memory state.
        Dim saved = SqSettings.ReadFromFile(file)
        Assert.Equal("21", saved.Value("FileLogging", "KeepDayCount"))
        Assert.Equal("0", saved.Value("Plugins", "PluginCount"))
        ' The seeded file has no Global category, so this entry can only come from the tool when
        ' it saves.
        Assert.NotNull(saved.Category("Global").Entries.Find("WebInterfacePort"))
    End Sub

    ''' <summary>
    ''' Creates Update/sqServiceUpdate*.zip beside the program; returns its path.
    ''' </summary>
    Private Shared Function WriteUpdateZip(name As String, ParamArray entries As String()) As String
        Dim updateDir = Path.Combine(Tools.GetApplicationPath, "Update")
        Directory.CreateDirectory(updateDir)
        Dim zipFile = Path.Combine(updateDir, name)
        Using zip As New ZipOutputStream(File.Create(zipFile))
            ' Entries are name/content pairs, hence Step 2. An odd count throws
            ' IndexOutOfRangeException: for ("a.txt", "x", "b.txt"), i = 2 reads entries(3).
            For i = 0 To entries.Length - 1 Step 2
                zip.PutNextEntry(New ZipEntry(entries(i)))
                Dim data = Text.Encoding.UTF8.GetBytes(entries(i + 1))
                zip.Write(data, 0, data.Length)
            Next
        End Using
        Return zipFile
    End Function

    <Fact>
    Public Sub UpdateUnzipsThePackageOverTheProgramFolderAndArchivesIt()
        ' The nested entry forces extraction to create the UpdaterTest/sub folders.
        Dim zipFile = WriteUpdateZip("sqServiceUpdate_test1.zip", "VersionInfo.txt", "Version 2.0", "UpdaterTest/sub/new.txt", "neu")
        Dim target = Path.Combine(Tools.GetApplicationPath, "UpdaterTest")
        Dim archived = Path.Combine(Tools.GetApplicationPath, "Update", "Archiv", "sqServiceUpdate_test1.zip")
        Try
            Dim updater As New sqServiceConfig.Updater()
            Dim steps As New List(Of String)
            Dim stopAsked = False
            AddHandler updater.UpdateStep, Sub(t) steps.Add(t)
            ' The handler only records the request and leaves wasRunning as it was passed.
            AddHandler updater.StopService, Sub(ByRef wasRunning As Boolean) stopAsked = True

            Assert.Equal(zipFile, updater.DetectUpdateZip())
            Assert.Equal("Version 2.0", updater.GetUpdateVersionInfo(zipFile))
            ' The checks that follow run straight after this call, so the stop request,
            ' extraction, step reports and archiving must already be done when it returns.
            updater.BeginUpdate()

            Assert.True(stopAsked)
            Assert.Equal("neu", File.ReadAllText(Path.Combine(target, "sub", "new.txt")))
            ' Steps report the entry name with forward slashes, not the path on disk.
            Assert.Contains("UpdaterTest/sub/new.txt", steps)
            Assert.False(File.Exists(zipFile))
            Assert.True(File.Exists(archived))
        Finally
            If Directory.Exists(target) Then Directory.Delete(target, True)
            File.Delete(archived)
            ' VersionInfo.txt came from the package and was extracted into the program folder.
            File.Delete(Path.Combine(Tools.GetApplicationPath, "VersionInfo.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub UpdateSkipsAnEntryThatLeavesTheProgramFolder()
        ' The ../ entry resolves to the parent of app, which is a unique temp folder, so any
        ' escaped write lands where the Finally block deletes it.
        Dim zipFile = WriteUpdateZip("sqServiceUpdate_test2.zip", "../escaped.txt", "x", "inside.txt", "y")
        Dim outFolder = Path.Combine(Path.GetTempPath(), "upd-" & Guid.NewGuid().ToString("N"), "app")
        Directory.CreateDirectory(outFolder)
        Try
            Dim updater As New sqServiceConfig.Updater()
            Dim problems As New List(Of String)
            AddHandler updater.ProblemOccured, Sub(t) problems.Add(t)

            updater.ExtractZipFile(zipFile, Nothing, outFolder)

            Assert.False(File.Exists(Path.Combine(outFolder, "..", "escaped.txt")))
            Assert.Equal("y", File.ReadAllText(Path.Combine(outFolder, "inside.txt")))
            ' Exactly one problem is raised, for the escaping entry, while inside.txt is still
            ' extracted.
            Assert.Single(problems)
        Finally
            Directory.Delete(Path.GetDirectoryName(outFolder), True)
            File.Delete(Path.Combine(Tools.GetApplicationPath, "Update", "Archiv", "sqServiceUpdate_test2.zip"))
        End Try
    End Sub

    <Fact>
    Public Sub AFailedUpdateStartsTheServiceThatWasRunningAgain()
        Dim zipFile = Path.Combine(Tools.GetApplicationPath, "Update", "sqServiceUpdate_test3.zip")
        Directory.CreateDirectory(Path.GetDirectoryName(zipFile))
        ' A password-protected package, extracted without its password.
        Using zip As New ZipOutputStream(File.Create(zipFile))
            ' Setting a password encrypts the entry, so extracting with Nothing as the password
            ' fails.
            zip.Password = "geheim"
            zip.PutNextEntry(New ZipEntry("inside.txt"))
            zip.Write({1, 2, 3}, 0, 3)
        End Using
        Dim outFolder = Path.Combine(Path.GetTempPath(), "upd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(outFolder)
        Try
            Dim updater As New sqServiceConfig.Updater()
            Dim restarted = False
            ' Reporting wasRunning = True is what makes the updater start the service again after
            ' the failure.
            AddHandler updater.StopService, Sub(ByRef wasRunning As Boolean) wasRunning = True
            AddHandler updater.StartService, Sub() restarted = True

            updater.ExtractZipFile(zipFile, Nothing, outFolder)

            Assert.True(restarted)
            Assert.False(File.Exists(Path.Combine(outFolder, "inside.txt")))
        Finally
            Directory.Delete(outFolder, True)
            File.Delete(zipFile)
        End Try
    End Sub

    ''' <summary>
    ''' Installieren and Deinstallieren through the service control manager (here its stand-in).
    ''' </summary>
    <Fact>
    Public Sub ServiceInstallerInstallsAndRemovesTheService()
        Dim scmDir = Path.Combine(Path.GetTempPath(), "scm-" & Guid.NewGuid().ToString("N"))
        ' The variable names a unique temp folder, which the Finally block deletes.
        Environment.SetEnvironmentVariable("SCM_STANDIN_DIR", scmDir)
        Dim name = "sqServiceTest"
        Dim binary = Path.Combine(Tools.GetApplicationPath, "sqService.exe")
        Try
            ServiceInstaller.InstallService(name, name, "Testdienst", binary, Nothing, Nothing)
            Assert.True(ServiceInstaller.ServiceIsInstalled(name))
            ServiceInstaller.StopService(name)
            ServiceInstaller.Uninstall(name)

            Assert.False(ServiceInstaller.ServiceIsInstalled(name))
            ' Uninstalling a service that is no longer installed throws ApplicationException.
            Assert.Throws(Of ApplicationException)(Sub() ServiceInstaller.Uninstall(name))
        Finally
            If Directory.Exists(scmDir) Then Directory.Delete(scmDir, True)
        End Try
    End Sub
End Class
