' A Windows Forms editor for the service's settings file and plugin list, which also installs,
' starts, stops and updates the Windows service. The constructor loads settings.xml from the
' startup folder through LoadSettings, which fills the shared Settings store, rebuilds the plugin
' list and registers default entries before UpdateControls copies the values into the form;
' SaveSettings copies them back and writes the file. A timer polls the service state every two
' seconds and marshals UpdateServiceState onto the UI thread, using the service name taken from
' the InstallName setting or from a successful install. An Updater and a FileSystemWatcher on the
' Update folder drive the update tab, and the updater calls back through events to stop and
' restart the service and to append progress text.
Imports System.IO
Imports JALRERA.Service.Core
Imports JALRERA.Common
Imports JALRERA.Service.Core.ServiceTools
Imports System.Timers

Public Class MainForm

    ''' <summary>
    ''' Name passed to every service controller call; it starts as "sqService" and is replaced by
    ''' UpdateControls from the InstallName setting and by a successful install.
    ''' </summary>
    Dim m_serviceName = "sqService"

    ''' <summary>
    ''' A Timers.Timer raises Elapsed on a thread-pool thread, which is why the handler uses Invoke;
    ''' its Interval also serves as the per-wait timeout in StartService.
    ''' </summary>
    Private WithEvents m_serviceStatusTimer As New Timers.Timer()
    ''' <summary>
    ''' Target of every SaveSettings call; set here in the constructor and again when another file
    ''' is chosen with Browse.
    ''' </summary>
    Private m_SettingsFile As String
    ''' <summary>
    ''' Bound to the grid; each entry holds a DLL file name and its class names, stored as PluginN,
    ''' PluginNClassCount and PluginN:ClassM keys.
    ''' </summary>
    Private m_pluginList As New PluginList()
    Private m_pluginManager As New PluginManager()
    Private m_databaseTypes As New DataBaseTypeList

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Initialisierungen nach dem InitializeComponent()-Aufruf hinzufügen.
        Try

            ' Logging is set up first so that the catch at the end of the constructor can log
            ' anything that fails after it.
            JALRERA.Common.FileLogging.Init("sqServiceConfig", True)

            m_SettingsFile = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "settings.xml")
            m_DataBaseTypeBindingSource.DataSource = m_databaseTypes

            ' Zunächst einmal die letzte Konfigurationsdatei laden
            m_tbFile.Text = m_SettingsFile
            ' LoadSettings catches its own exceptions and shows them, so a missing or unreadable
            ' file does not reach the catch below.
            LoadSettings(m_tbFile.Text)

            m_serviceStatusTimer.Interval = 2000
            m_serviceStatusTimer.Start()

            ' Called once at once so the label is correct before the first tick; if it hits an
            ' InvalidOperationException it stops the timer that was just started.
            UpdateServiceState()

            JALRERA.Common.TM.Add("Global.Yes", "Ja")
            JALRERA.Common.TM.Add("Global.No", "Nein")

            ' The field initializer of m_updater runs before this constructor body, so the updater
            ' already exists here.
            m_tbUpdateZipFile.Text = m_updater.DetectUpdateZip()
            m_tbVersionInfo.Text = m_updater.GetUpdateVersionInfo(m_tbUpdateZipFile.Text)

        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try

    End Sub

 
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Testersystem -> Updatefunktion ausblenden
        Dim hostPorts = (New SqDataChannelConfig).GetHostPorts("MUSEService")
        If hostPorts.Count > 0 Then
            TabControl1.TabPages.Remove(m_tpUpdatePage)
        End If

        'Prüfen, ob das Verzeichnis Updates existiert, falls nein, anlegen. 
        If Me.m_fswUpdateZip Is Nothing Then
            Dim sPath As String = Path.Combine(JALRERA.Common.Tools.GetApplicationPath, "Update")

            If Not System.IO.Directory.Exists(sPath) Then
                System.IO.Directory.CreateDirectory(sPath)
            End If

            ' Checked again after CreateDirectory, so the watcher is only built for a folder that
            ' exists.
            If System.IO.Directory.Exists(sPath) Then
                Me.m_fswUpdateZip = New FileSystemWatcher(Path.Combine(JALRERA.Common.Tools.GetApplicationPath, "Update"))
                Me.m_fswUpdateZip.Filter = "*.zip"
                ' LastAccess is included, so merely reading a zip can also raise Changed and
                ' refresh the update controls.
                Me.m_fswUpdateZip.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.LastWrite Or IO.NotifyFilters.LastAccess
            End If
        End If

        ' Events are switched on only after path, filter and notify filter are set.
        Me.m_fswUpdateZip.EnableRaisingEvents = True
        Me.RefreshUpdateControls()

        If Me.m_updater IsNot Nothing Then
            Me.m_updater.Cleanup()
        End If

    End Sub

    Private Sub m_btBrowse_Click(sender As Object, e As EventArgs) Handles m_btBrowse.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_tbFile.Text = dlg.FileName
            m_SettingsFile = dlg.FileName
            LoadSettings(dlg.FileName)
        End If
    End Sub


    ''' <summary>
    ''' Turns a path under the startup folder into a relative one; for example, with startup path
    ''' C:\App, "C:\App\plugins\a.dll" becomes "plugins\a.dll", while a path elsewhere is returned
    ''' unchanged. sValue must not be Nothing.
    ''' </summary>
    Public Shared Function RemovePathIfLocalFile(sValue As String) As String
        If sValue.StartsWith(Application.StartupPath) Then
            sValue = sValue.Replace(Application.StartupPath, "")
            ' Only the one separator left over after cutting the prefix is removed.
            If sValue.StartsWith("\") OrElse sValue.StartsWith(IO.Path.DirectorySeparatorChar) Then
                sValue = sValue.Substring(1)
            End If
        End If
        Return sValue
    End Function


    Private Sub LoadSettings(filename As String)
        Try
            Settings.ReadFromFile(filename)


            ' Every entry of every category is made relative, so the grid and the next save both
            ' see relative paths.
            For Each gr As Category In Settings.m_sqSettings.Categories
                For Each entry As Entry In gr.Entries
                    entry.Value = RemovePathIfLocalFile(entry.Value)
                Next
            Next


            ' Cleared first so loading a second file replaces the list instead of appending to it.
            m_pluginList.Clear()
            Dim nPlugins As Integer = Settings.Integer("Plugins", "PluginCount", 0)
            ' Indices are 1-based; a missing PluginCount defaults to 0 and the loop does not run.
            ' With PluginCount=2 and Plugin1ClassCount=3, Plugin1:Class1 to Plugin1:Class3 are
            ' read for the first DLL.
            For nPluginIndex = 1 To nPlugins
                Dim plg = m_pluginList.AddFile(Settings.String("Plugins", "Plugin" & nPluginIndex.ToString, ""))

                ' The initial 1 is overwritten by the For loop below.
                Dim iClass As Integer = 1
                Dim nClasses As Integer = Settings.Integer("Plugins", "Plugin" & nPluginIndex.ToString & "ClassCount", 0)
                For iClass = 1 To nClasses
                    Dim sClass = Settings.String("Plugins", "Plugin" & nPluginIndex.ToString & ":Class" & iClass.ToString, "")
                    plg.Plugins.Add(sClass)
                Next
            Next
            Me.m_PluginListBindingSource.DataSource = m_pluginList
            Me.m_DataGridView.DataSource = m_PluginListBindingSource

            ' Runs after the list is rebuilt, so the manager works on the plugins of the file just
            ' read.
            m_pluginManager.LoadPlugins()
            m_pluginManager.ScanPluginSettings()

            ' These defaults are registered after the plugin scan and before UpdateControls, so
            ' the property grid built there includes them.
            Settings.CreateCategory("Global", "Basis Service Einstellungen")
            Settings.Create("Global", "InstallName", "Installationsname", "")
            Settings.Create("Global", "WebInterfacePort", "Port der Status-Webseite", "8080")
            Settings.Create("Global", "ServiceAccount", "Benutzeraccount", "")
            Settings.Create("Global", "ServiceAccountPwd", "Passwort", "")
            Settings.Create("Global", "MUSEDBTYPE", "Muse-Datenbanktyp", "")
            Settings.Create("Global", "MUSEDBSERVER", "Muse-Datenbanserver", "")
            Settings.Create("Global", "MUSEDBNAME", "Muse-Datenbankname", "")
            Settings.Create("Global", "MUSEDSN", "Muse-DSN", "")

            Settings.Create("FileLogging", "KeepDayCount", "KeepDayCount", "7")

            ' Reached only if nothing above threw; on an exception the message is shown and the
            ' controls keep their previous values.
            UpdateControls()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub SaveSettings(filename As String)

        ' The version entries are set before SaveToFile, so they reach the file with this save.
        ' Failures here are only logged and never shown to the user.
        Try
            ' Plugin-Version in sqService-Settings setzen
            If Settings.m_sqSettings.Category("MUSE-Service") IsNot Nothing Then
                Settings.m_sqSettings.Category("MUSE-Service").Entry("Version") = PluginManager.GetVersionMUSEService
            End If

            If Settings.m_sqSettings.Category("BRIRIRA-Service") IsNot Nothing Then
                Settings.m_sqSettings.Category("BRIRIRA-Service").Entry("Version") = PluginManager.GetVersionZENTENOR3Service
            End If

            ' Refreshed so the Version values just written appear in the property grid.
            PropertyGrid1.Refresh()
        Catch ex As Exception
            Log.Error(ex)
        End Try

        Try

            ' Plugins in die Einstellgruppe schreiben
            Settings.Integer("Plugins", "PluginCount") = m_pluginList.Count
            ' Numbering restarts at 1 on each save, so the keys are dense after a removal; keys
            ' above the new count stay in the store, but LoadSettings reads only up to
            ' PluginCount.
            Dim nPluginIndex = 1
            For Each plg In m_pluginList
                Settings.String("Plugins", "Plugin" & nPluginIndex.ToString) = plg.FileName

                Settings.Integer("Plugins", "Plugin" & nPluginIndex.ToString & "ClassCount") = plg.Plugins.Count
                Dim nClass = 1
                For Each sClass In plg.Plugins
                    Settings.String("Plugins", "Plugin" & nPluginIndex.ToString & ":Class" & nClass.ToString) = sClass
                    nClass += 1
                Next
                nPluginIndex += 1
            Next

            ' The selected database type is stored as an integer; UpdateControls reads it back
            ' with default 1.
            Settings.Integer("Global", "MUSEDBTYPE") = m_cmbMuseDatabaseType.SelectedValue
            Settings.String("Global", "MUSEDBSERVER") = m_tbMuseDbServername.Text
            Settings.String("Global", "MUSEDBNAME") = m_tbMuseDbName.Text
            Settings.String("Global", "MUSEDBDESCRIPTION") = m_tbMuseDbDescription.Text
            Settings.String("Global", "MUSEDSN") = m_tbDSN.Text

            Settings.String("Global", "MUSEDBPORT") = m_tbPort.Text

            Settings.String("Global", "InstallName") = m_tbServiceName.Text
            Settings.String("Global", "Description") = m_tbDescription.Text
            Settings.String("Global", "ServiceAccount") = m_tbServiceUser.Text
            ' Stored through GetCodedString; UpdateControls reverses it with GetDecodedString, so
            ' the text box always shows the plain value.
            Settings.String("Global", "ServiceAccountPwd") = JALRERA.Common.FuncGlobCoder.GetCodedString(m_tbServicePassword.Text)
            Settings.String("Global", "WebInterfacePort") = m_tbWebInterfacePort.Text

            ' The file is written once, at the end, so one save carries both the plugin keys and
            ' the control values; a failure is shown to the user.
            Settings.SaveToFile(filename)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Copies settings into the controls with defaults such as type 1, port "1521" and name
    ''' "sqService". It also resets m_serviceName, so loading another file changes which service the
    ''' buttons act on.
    ''' </summary>
    Private Sub UpdateControls()
        ' A new adapter on each call lets the grid pick up categories created since the last call.
        PropertyGrid1.SelectedObject = New SettingsPropertyAdapter(Settings.m_sqSettings)


        m_cmbMuseDatabaseType.SelectedValue = Settings.Integer("Global", "MUSEDBTYPE", 1)
        m_tbMuseDbServername.Text = Settings.String("Global", "MUSEDBSERVER", "")
        m_tbMuseDbName.Text = Settings.String("Global", "MUSEDBNAME", "")
        m_tbMuseDbDescription.Text = Settings.String("Global", "MUSEDBDESCRIPTION", "")
        m_tbDSN.Text = Settings.String("Global", "MUSEDSN", "")

        m_tbPort.Text = Settings.String("Global", "MUSEDBPORT", "1521")

        m_serviceName = Settings.String("Global", "InstallName", "sqService")
        m_tbServiceName.Text = m_serviceName
        m_tbDescription.Text = Settings.String("Global", "Description", "")
        m_tbServiceUser.Text = Settings.String("Global", "ServiceAccount", "")
        m_tbServicePassword.Text = JALRERA.Common.FuncGlobCoder.GetDecodedString(Settings.String("Global", "ServiceAccountPwd", ""))
        m_tbWebInterfacePort.Text = Settings.String("Global", "WebInterfacePort", "")
    End Sub

    Private Sub m_btStartService_Click(sender As Object, e As EventArgs) Handles m_btStartService.Click

        Try
            StartService()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Runs even when the start failed, so the label and buttons show the real state.
        UpdateServiceState()
    End Sub

    Private Sub StartService()
        Using sc As New ServiceProcess.ServiceController(m_serviceName)

            ' Passing the controller lets the label show the state before the start begins;
            ' UpdateServiceState does not close a controller it was given.
            UpdateServiceState(sc)

            ' The service is started only from Stopped. In StartPending or any other state nothing
            ' happens. The UI thread is blocked while the service is in StartPending.
            If sc.Status = ServiceProcess.ServiceControllerStatus.Stopped Then

                sc.Start()
                Do
                    Try
                        ' Each wait lasts at most the timer interval, 2000 ms; a timeout is
                        ' swallowed and the status re-read, so the loop ends only when the state
                        ' leaves StartPending, whether it reached Running or not.
                        sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromMilliseconds(m_serviceStatusTimer.Interval))
                    Catch ex As ServiceProcess.TimeoutException
                    End Try
                    sc.Refresh()
                Loop While sc.Status = ServiceProcess.ServiceControllerStatus.StartPending
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Returns False on any exception, including a service that is not installed, so callers cannot
    ''' tell failure from a stopped service.
    ''' </summary>
    Private Function IsServiceRunning() As Boolean

        Try
            Using sc As New ServiceProcess.ServiceController(m_serviceName)

                UpdateServiceState(sc)
                Return sc.Status = ServiceProcess.ServiceControllerStatus.Running
            End Using
        Catch ex As Exception

        End Try

        Return False
    End Function


    Private Sub m_btStopService_Click(sender As Object, e As EventArgs) Handles m_btStopService.Click
        Try
            ' The wait cursor covers the blocking stop call and is reset in Finally on both paths.
            Me.Cursor = Cursors.WaitCursor
            StopService()
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
        UpdateServiceState()
    End Sub

    Private Sub StopService()
        ServiceInstaller.StopService(m_serviceName)
    End Sub


    ''' <summary>
    ''' Uses the caller's controller when given and closes only one it created itself. Buttons
    ''' change only for Running and Stopped; the pending states update just the label, so the
    ''' buttons keep their previous state.
    ''' </summary>
    Private Sub UpdateServiceState(Optional ByVal sc As ServiceProcess.ServiceController = Nothing)

        Try
            If Not ServiceInstaller.ServiceIsInstalled(m_serviceName) Then
                ' This branch sets only the label and leaves the buttons and the timer as they
                ' are.
                m_lblServiceStatus.Text = "Der Dienst ist nicht installiert"
            Else

                Dim bWasNothing = sc Is Nothing
                If bWasNothing Then
                    sc = New ServiceProcess.ServiceController(m_serviceName)
                End If

                Select Case sc.Status

                    Case ServiceProcess.ServiceControllerStatus.Running
                        m_lblServiceStatus.Text = "Gestartet"
                        m_btStartService.Enabled = False
                        m_btStopService.Enabled = True

                    Case ServiceProcess.ServiceControllerStatus.StartPending
                        m_lblServiceStatus.Text = ("Wird gestartet")

                    Case ServiceProcess.ServiceControllerStatus.StopPending
                        m_lblServiceStatus.Text = "Wird beendet"

                    Case ServiceProcess.ServiceControllerStatus.Stopped
                        m_lblServiceStatus.Text = "Beendet"
                        m_btStartService.Enabled = True
                        m_btStopService.Enabled = False
                End Select

                If bWasNothing Then
                    sc.Close()
                End If
            End If
        Catch ex As System.InvalidOperationException
            ' Dienst ist noch nicht installiert!
            m_btStartService.Enabled = False
            m_btStopService.Enabled = False
            m_lblServiceStatus.Text = "Nicht installiert!"
            ' Polling ends here, and nothing in this form starts the timer again.
            m_serviceStatusTimer.Stop()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub m_serviceStatusTimer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles m_serviceStatusTimer.Elapsed
        Try

            ' Skipped while the form is hidden; Invoke blocks the timer thread until the UI thread
            ' has run the update.
            If Me.Visible Then
                Dim updateHandler As New EventHandler(AddressOf DoUpdateServiceState)
                ' Exceptions, such as an Invoke after the window handle is gone during closing,
                ' are swallowed.
                Me.Invoke(updateHandler)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DoUpdateServiceState(Sender As Object, e As EventArgs)
        UpdateServiceState()
    End Sub

    ''' <summary>
    ''' Adds a DLL as a relative path with the class names found by PluginManager.FindPlugins, then
    ''' saves and reloads all plugins.
    ''' </summary>
    Private Sub m_btAddDll_Click(sender As Object, e As EventArgs) Handles m_btAddDll.Click
        Dim dlg As New OpenFileDialog
        dlg.InitialDirectory = Application.StartupPath
        dlg.Filter = "Plugin-Dlls|*plugin*.dll|Alle Dateien (*.*)|*.*"
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim sFileName = RemovePathIfLocalFile(dlg.FileName)

            Dim plugin = m_pluginList.AddFile(sFileName)
            m_PluginListBindingSource.DataSource = m_pluginList
            ' ResetBindings makes the grid show the new row.
            m_PluginListBindingSource.ResetBindings(False)
            m_DataGridView.DataSource = m_PluginListBindingSource
            m_DataGridView.Refresh()

            Dim sPlugins = PluginManager.FindPlugins(sFileName)
            For Each sClassName In sPlugins
                plugin.Plugins.Add(sClassName)
            Next

        End If

        ' This save, reload and rescan runs whether or not the dialog was confirmed, and
        ' UpdateControls rebuilds the property grid with the plugins' settings.
        SaveSettings(m_SettingsFile)
        m_pluginManager.UnloadPlugins()
        m_pluginManager.LoadPlugins()
        m_pluginManager.ScanPluginSettings()
        UpdateControls()


    End Sub

    Private Sub m_btRemoveDll_Click(sender As Object, e As EventArgs) Handles m_btRemoveDll.Click
        ' Current is the selected grid row; with nothing selected nothing is removed.
        Dim plugin = TryCast(m_PluginListBindingSource.Current, PluginDesc)
        If plugin Is Nothing Then Exit Sub
        ' The plugin's settings are destroyed before the list change is saved, so they are not
        ' written to the file.
        m_pluginManager.DestroySettings(plugin.FileName)
        m_pluginList.Remove(plugin)
        SaveSettings(m_SettingsFile)
        m_pluginManager.UnloadPlugins()
        m_pluginManager.LoadPlugins()
        m_pluginManager.ScanPluginSettings()
        m_PluginListBindingSource.ResetBindings(False)
        m_DataGridView.Refresh()
        UpdateControls()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped first so no Invoke reaches the form while it closes.
        m_serviceStatusTimer.Enabled = False
        m_serviceStatusTimer.Stop()

        ' Answering No discards the changes; closing is never cancelled.
        If Settings.HasChanges Then
            If MessageBox.Show("Geänderte Einstellungen speichern?", "Warnung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                SaveSettings(m_SettingsFile)
            End If
        End If

    End Sub


    Private Sub m_saveToolStripButton_Click(sender As Object, e As EventArgs)
        SaveSettings(m_SettingsFile)
    End Sub


    Private Sub m_btSave_Click(sender As Object, e As EventArgs) Handles m_btSave.Click
        SaveSettings(m_SettingsFile)
    End Sub

    Private Sub m_btCancel_Click(sender As Object, e As EventArgs) Handles m_btCancel.Click
        Me.Close()
    End Sub

    Private Sub m_exitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles m_exitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Installs a new service from the text boxes; nothing here saves the settings file.
    ''' </summary>
    Private Sub m_btInstallService_Click(sender As Object, e As EventArgs) Handles m_btInstallService.Click

        Dim sInstallName As String = m_tbServiceName.Text
        Dim sDescription As String = m_tbDescription.Text
        ' A blank or whitespace-only user or password becomes Nothing, so "  " is passed as
        ' Nothing; a non-blank value is passed untrimmed.
        Dim sUser As String = If(Not String.IsNullOrEmpty(m_tbServiceUser.Text.Trim), m_tbServiceUser.Text, Nothing)
        Dim sPassword As String = If(Not String.IsNullOrEmpty(m_tbServicePassword.Text.Trim), m_tbServicePassword.Text, Nothing)

        ' The service binary is looked for in the startup folder; the user is asked for a file
        ' only when it is missing there.
        Dim sServiceBinary As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "sqService.exe")
        ' If the dialog is cancelled, nothing is installed.
        If Not File.Exists(sServiceBinary) Then
            Dim fd As New OpenFileDialog
            If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
                sServiceBinary = fd.FileName
            Else
                Exit Sub
            End If
        End If


        If String.IsNullOrEmpty(sInstallName) Then
            MessageBox.Show("Bitte die Installationsbezeichnung angeben!", "Fehler")
            m_tbServiceName.Focus()
            Exit Sub
        End If

        ' An existing service of that name is never replaced.
        If ServiceInstaller.ServiceIsInstalled(sInstallName) Then
            MessageBox.Show(String.Format("Der Dienst '{0}' existiert bereits!", sInstallName), "Fehler")
            Exit Sub
        End If

        Try
            ' The install name serves as both service name and display name; m_serviceName changes
            ' only when the install succeeds.
            ServiceInstaller.InstallService(sInstallName, sInstallName, sDescription, sServiceBinary, sUser, sPassword)
            m_serviceName = sInstallName
            MessageBox.Show("Service wurde erfolgreich installiert.")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the name in the text box, not m_serviceName; a failed stop is shown, but the uninstall
    ''' is still attempted.
    ''' </summary>
    Private Sub m_btUninstallService_Click(sender As Object, e As EventArgs) Handles m_btUninstallService.Click
        Try
            ServiceInstaller.StopService(m_tbServiceName.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Try
            ServiceInstaller.Uninstall(m_tbServiceName.Text)
            MessageBox.Show("Service wurde erfolgreich deinstalliert.")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub m_btNewSetting_Click(sender As Object, e As EventArgs) Handles m_btNewSetting.Click
        m_tbServiceName.Text = String.Empty
    End Sub

    Private Sub m_btAboutBox_Click(sender As Object, e As EventArgs) Handles m_btAboutBox.Click
        Dim ab As New AboutBox
        ab.ShowDialog()
    End Sub

    Private Sub m_cmbMuseDatabaseType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles m_cmbMuseDatabaseType.SelectedIndexChanged
        ' Index 0 shows the DSN and port fields and any other index hides them; their values are
        ' kept either way.
        If m_cmbMuseDatabaseType.SelectedIndex = 0 Then
            m_tbDSN.Visible = True
            m_lblDSN.Visible = True
            m_lblPort.Visible = True
            m_tbPort.Visible = True
        Else
            m_tbDSN.Visible = False
            m_lblDSN.Visible = False
            m_lblPort.Visible = False
            m_tbPort.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog's values go into the in-memory settings only; they reach the file with the next
    ''' SaveSettings, and Cancel changes nothing.
    ''' </summary>
    Private Sub m_btAdvanced_Click(sender As Object, e As EventArgs) Handles m_btAdvanced.Click
        Dim dlg As New DbParamDlg
        dlg.DbUsername = Settings.String("Global", "MUSEDBUSERNAME", "MUSE")
        dlg.DbPassword = Settings.String("Global", "MUSEDBPASSWORD", "<DB_PASSWORD>")
        dlg.DbSchema = Settings.String("Global", "MUSEDBSCHEMA", "")
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Settings.String("Global", "MUSEDBUSERNAME") = dlg.DbUsername
            Settings.String("Global", "MUSEDBPASSWORD") = dlg.DbPassword
            Settings.String("Global", "MUSEDBSCHEMA") = dlg.DbSchema
        End If
    End Sub


    Private WithEvents m_updater As New Updater

    Private Sub m_btStartUpdate_Click(sender As Object, e As EventArgs) Handles m_btStartUpdate.Click
        If Me.m_updater IsNot Nothing Then
            Me.m_updater.BeginUpdate()
        End If
    End Sub


    Private Sub m_updater_ProblemOccured(sText As String) Handles m_updater.ProblemOccured
    End Sub

    ''' <summary>
    ''' Start stays disabled until EndUpdate re-enables it.
    ''' </summary>
    Private Sub m_updater_StartUpdate(nFileCount As Integer) Handles m_updater.StartUpdate
        Me.m_tbUpdateStatus.Text = ""
        Me.AddUpdateLog("Beginne Aktualisierung")

        m_btStartUpdate.Enabled = False

    End Sub

    Private Sub m_updater_UpdateStep(sText As String) Handles m_updater.UpdateStep
        AddUpdateLog(sText)
    End Sub

    Private Sub m_updater_UpdateSubStep(sText As String) Handles m_updater.UpdateSubStep
        AddUpdateLog("  " & sText)
    End Sub

    ''' <summary>
    ''' Refresh and DoEvents make each line appear at once; DoEvents also lets other queued UI
    ''' events run inside this call.
    ''' </summary>
    Public Sub AddUpdateLog(s As String)
        Me.m_tbUpdateStatus.AppendText(s & vbCrLf)
        Me.Invalidate()
        Me.Refresh()
        Application.DoEvents()
    End Sub

    Public Sub RefreshUpdateLog()
        Me.m_tbUpdateStatus.Invalidate()
        Me.m_tbUpdateStatus.Refresh()
    End Sub

    Private Sub m_updater_EndUpdate() Handles m_updater.EndUpdate
        m_btStartUpdate.Enabled = True
    End Sub

    Private Sub m_updater_StartService() Handles m_updater.StartService
        Try
            Me.AddUpdateLog(String.Format("Starte den Dienst '{0}'...", m_serviceName))
            ' Start failures during an update are logged and shown in the update log.
            StartService()
        Catch ex As Exception
            Log.Error(ex)
            Me.AddUpdateLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' bWasRunning tells the updater whether the service was running before the stop; if an
    ''' exception is swallowed, it keeps the value it came in with.
    ''' </summary>
    Private Sub m_updater_StopService(ByRef bWasRunning As Boolean) Handles m_updater.StopService
        Try
            If IsServiceRunning() Then
                bWasRunning = True
                Me.AddUpdateLog(String.Format("Beende den Dienst '{0}'...", m_serviceName))

                ' The log is repainted before StopService, which may block for a while.
                Me.RefreshUpdateLog()
                StopService()
                Me.Invalidate()
                Me.Refresh()
            Else
                bWasRunning = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private WithEvents m_fswUpdateZip As FileSystemWatcher

    ''' <summary>
    ''' One handler serves four events; Renamed passes RenamedEventArgs, which derives from
    ''' FileSystemEventArgs. Watcher events arrive on a pool thread, so the refresh is marshalled to
    ''' the UI thread.
    ''' </summary>
    Private Sub m_fswUpdateZip_Changed(sender As Object, e As FileSystemEventArgs) Handles m_fswUpdateZip.Changed, m_fswUpdateZip.Created, m_fswUpdateZip.Renamed, m_fswUpdateZip.Deleted
        ' Update-Folder hat sich geändert --> GUI-Elemente aktualisien
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf RefreshUpdateControls))
        End If
    End Sub

    Public Sub RefreshUpdateControls()
        Me.m_tbUpdateZipFile.Text = Me.m_updater.DetectUpdateZip()
        Me.m_tbVersionInfo.Text = Me.m_updater.GetUpdateVersionInfo(Me.m_tbUpdateZipFile.Text)

        ' An empty path means no update zip was found, and Start stays disabled.
        Me.m_btStartUpdate.Enabled = Not String.IsNullOrEmpty(Me.m_tbUpdateZipFile.Text)
    End Sub

End Class
