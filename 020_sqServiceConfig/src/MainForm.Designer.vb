<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.m_gbParameter = New System.Windows.Forms.GroupBox()
        Me.m_btAdvanced = New System.Windows.Forms.Button()
        Me.m_cmbMuseDatabaseType = New System.Windows.Forms.ComboBox()
        Me.m_DataBaseTypeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.m_lblDSN = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.m_lblPort = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.m_tbDSN = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.m_tbMuseDbName = New System.Windows.Forms.TextBox()
        Me.m_tbMuseDbDescription = New System.Windows.Forms.TextBox()
        Me.m_tbPort = New System.Windows.Forms.TextBox()
        Me.m_tbMuseDbServername = New System.Windows.Forms.TextBox()
        Me.m_tbWebInterfacePort = New System.Windows.Forms.TextBox()
        Me.Dienst = New System.Windows.Forms.GroupBox()
        Me.m_btUninstallService = New System.Windows.Forms.Button()
        Me.m_btInstallService = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.m_tbServicePassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.m_tbServiceUser = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.m_tbDescription = New System.Windows.Forms.TextBox()
        Me.m_tbServiceName = New System.Windows.Forms.TextBox()
        Me.m_lblServiceStatus = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.m_btStopService = New System.Windows.Forms.Button()
        Me.m_btStartService = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.m_DataGridView = New System.Windows.Forms.DataGridView()
        Me.FileNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.m_PluginListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.m_btRemoveDll = New System.Windows.Forms.Button()
        Me.m_btAddDll = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.m_tpUpdatePage = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.m_tbUpdateStatus = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.m_tbVersionInfo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.m_tbUpdateZipFile = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.m_btStartUpdate = New System.Windows.Forms.Button()
        Me.m_btBrowse = New System.Windows.Forms.Button()
        Me.m_tbFile = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.m_btSave = New System.Windows.Forms.Button()
        Me.m_btCancel = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.m_btNewSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.m_exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.m_btAboutBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.m_gbParameter.SuspendLayout()
        CType(Me.m_DataBaseTypeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Dienst.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.m_DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PluginListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.m_tpUpdatePage.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.m_tpUpdatePage)
        Me.TabControl1.Location = New System.Drawing.Point(4, 62)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(575, 357)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.m_gbParameter)
        Me.TabPage1.Controls.Add(Me.m_tbWebInterfacePort)
        Me.TabPage1.Controls.Add(Me.Dienst)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(567, 331)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Konfiguration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'm_gbParameter
        '
        Me.m_gbParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_gbParameter.Controls.Add(Me.m_btAdvanced)
        Me.m_gbParameter.Controls.Add(Me.m_cmbMuseDatabaseType)
        Me.m_gbParameter.Controls.Add(Me.m_lblDSN)
        Me.m_gbParameter.Controls.Add(Me.Label10)
        Me.m_gbParameter.Controls.Add(Me.Label11)
        Me.m_gbParameter.Controls.Add(Me.m_lblPort)
        Me.m_gbParameter.Controls.Add(Me.Label9)
        Me.m_gbParameter.Controls.Add(Me.m_tbDSN)
        Me.m_gbParameter.Controls.Add(Me.Label8)
        Me.m_gbParameter.Controls.Add(Me.m_tbMuseDbName)
        Me.m_gbParameter.Controls.Add(Me.m_tbMuseDbDescription)
        Me.m_gbParameter.Controls.Add(Me.m_tbPort)
        Me.m_gbParameter.Controls.Add(Me.m_tbMuseDbServername)
        Me.m_gbParameter.Location = New System.Drawing.Point(6, 151)
        Me.m_gbParameter.Name = "m_gbParameter"
        Me.m_gbParameter.Size = New System.Drawing.Size(555, 148)
        Me.m_gbParameter.TabIndex = 0
        Me.m_gbParameter.TabStop = False
        Me.m_gbParameter.Text = "MUSE Datenbank"
        '
        'm_btAdvanced
        '
        Me.m_btAdvanced.Location = New System.Drawing.Point(354, 95)
        Me.m_btAdvanced.Name = "m_btAdvanced"
        Me.m_btAdvanced.Size = New System.Drawing.Size(192, 23)
        Me.m_btAdvanced.TabIndex = 11
        Me.m_btAdvanced.Text = "Weitere Einstellungen..."
        Me.m_btAdvanced.UseVisualStyleBackColor = True
        '
        'm_cmbMuseDatabaseType
        '
        Me.m_cmbMuseDatabaseType.DataSource = Me.m_DataBaseTypeBindingSource
        Me.m_cmbMuseDatabaseType.DisplayMember = "Name"
        Me.m_cmbMuseDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_cmbMuseDatabaseType.FormattingEnabled = True
        Me.m_cmbMuseDatabaseType.Location = New System.Drawing.Point(138, 25)
        Me.m_cmbMuseDatabaseType.Name = "m_cmbMuseDatabaseType"
        Me.m_cmbMuseDatabaseType.Size = New System.Drawing.Size(210, 21)
        Me.m_cmbMuseDatabaseType.TabIndex = 1
        Me.m_cmbMuseDatabaseType.ValueMember = "Type"
        '
        'm_DataBaseTypeBindingSource
        '
        Me.m_DataBaseTypeBindingSource.DataSource = GetType(DataBaseType)
        '
        'm_lblDSN
        '
        Me.m_lblDSN.Location = New System.Drawing.Point(9, 125)
        Me.m_lblDSN.Name = "m_lblDSN"
        Me.m_lblDSN.Size = New System.Drawing.Size(123, 17)
        Me.m_lblDSN.TabIndex = 9
        Me.m_lblDSN.Text = "DSN:"
        Me.m_lblDSN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(9, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(123, 17)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Datenbankname:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(9, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(123, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Bezeichnung:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_lblPort
        '
        Me.m_lblPort.Location = New System.Drawing.Point(354, 76)
        Me.m_lblPort.Name = "m_lblPort"
        Me.m_lblPort.Size = New System.Drawing.Size(37, 17)
        Me.m_lblPort.TabIndex = 5
        Me.m_lblPort.Text = "Port:"
        Me.m_lblPort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Server:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_tbDSN
        '
        Me.m_tbDSN.Location = New System.Drawing.Point(138, 122)
        Me.m_tbDSN.Name = "m_tbDSN"
        Me.m_tbDSN.Size = New System.Drawing.Size(210, 20)
        Me.m_tbDSN.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Datenbanktyp:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_tbMuseDbName
        '
        Me.m_tbMuseDbName.Location = New System.Drawing.Point(138, 97)
        Me.m_tbMuseDbName.Name = "m_tbMuseDbName"
        Me.m_tbMuseDbName.Size = New System.Drawing.Size(210, 20)
        Me.m_tbMuseDbName.TabIndex = 8
        Me.m_tbMuseDbName.Text = "sqService"
        '
        'm_tbMuseDbDescription
        '
        Me.m_tbMuseDbDescription.Location = New System.Drawing.Point(138, 49)
        Me.m_tbMuseDbDescription.Name = "m_tbMuseDbDescription"
        Me.m_tbMuseDbDescription.Size = New System.Drawing.Size(210, 20)
        Me.m_tbMuseDbDescription.TabIndex = 3
        Me.m_tbMuseDbDescription.Text = "sqService"
        '
        'm_tbPort
        '
        Me.m_tbPort.Location = New System.Drawing.Point(397, 73)
        Me.m_tbPort.Name = "m_tbPort"
        Me.m_tbPort.Size = New System.Drawing.Size(68, 20)
        Me.m_tbPort.TabIndex = 6
        Me.m_tbPort.Text = "1521"
        '
        'm_tbMuseDbServername
        '
        Me.m_tbMuseDbServername.Location = New System.Drawing.Point(138, 73)
        Me.m_tbMuseDbServername.Name = "m_tbMuseDbServername"
        Me.m_tbMuseDbServername.Size = New System.Drawing.Size(210, 20)
        Me.m_tbMuseDbServername.TabIndex = 4
        Me.m_tbMuseDbServername.Text = "sqService"
        '
        'm_tbWebInterfacePort
        '
        Me.m_tbWebInterfacePort.Location = New System.Drawing.Point(144, 305)
        Me.m_tbWebInterfacePort.Name = "m_tbWebInterfacePort"
        Me.m_tbWebInterfacePort.Size = New System.Drawing.Size(210, 20)
        Me.m_tbWebInterfacePort.TabIndex = 7
        Me.m_tbWebInterfacePort.Visible = False
        '
        'Dienst
        '
        Me.Dienst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dienst.Controls.Add(Me.m_btUninstallService)
        Me.Dienst.Controls.Add(Me.m_btInstallService)
        Me.Dienst.Controls.Add(Me.Label5)
        Me.Dienst.Controls.Add(Me.m_tbServicePassword)
        Me.Dienst.Controls.Add(Me.Label4)
        Me.Dienst.Controls.Add(Me.m_tbServiceUser)
        Me.Dienst.Controls.Add(Me.Label7)
        Me.Dienst.Controls.Add(Me.m_tbDescription)
        Me.Dienst.Controls.Add(Me.m_tbServiceName)
        Me.Dienst.Controls.Add(Me.m_lblServiceStatus)
        Me.Dienst.Controls.Add(Me.Label3)
        Me.Dienst.Controls.Add(Me.Label2)
        Me.Dienst.Controls.Add(Me.m_btStopService)
        Me.Dienst.Controls.Add(Me.m_btStartService)
        Me.Dienst.Location = New System.Drawing.Point(6, 6)
        Me.Dienst.Name = "Dienst"
        Me.Dienst.Size = New System.Drawing.Size(555, 139)
        Me.Dienst.TabIndex = 2
        Me.Dienst.TabStop = False
        Me.Dienst.Text = "Dienst"
        '
        'm_btUninstallService
        '
        Me.m_btUninstallService.Location = New System.Drawing.Point(453, 11)
        Me.m_btUninstallService.Name = "m_btUninstallService"
        Me.m_btUninstallService.Size = New System.Drawing.Size(93, 23)
        Me.m_btUninstallService.TabIndex = 3
        Me.m_btUninstallService.Text = "Deinstallieren..."
        Me.m_btUninstallService.UseVisualStyleBackColor = True
        '
        'm_btInstallService
        '
        Me.m_btInstallService.Location = New System.Drawing.Point(354, 11)
        Me.m_btInstallService.Name = "m_btInstallService"
        Me.m_btInstallService.Size = New System.Drawing.Size(93, 23)
        Me.m_btInstallService.TabIndex = 2
        Me.m_btInstallService.Text = "Installieren..."
        Me.m_btInstallService.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Passwort:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_tbServicePassword
        '
        Me.m_tbServicePassword.Location = New System.Drawing.Point(138, 87)
        Me.m_tbServicePassword.Name = "m_tbServicePassword"
        Me.m_tbServicePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.m_tbServicePassword.Size = New System.Drawing.Size(210, 20)
        Me.m_tbServicePassword.TabIndex = 9
        Me.m_tbServicePassword.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Benutzer:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_tbServiceUser
        '
        Me.m_tbServiceUser.Location = New System.Drawing.Point(138, 62)
        Me.m_tbServiceUser.Name = "m_tbServiceUser"
        Me.m_tbServiceUser.Size = New System.Drawing.Size(210, 20)
        Me.m_tbServiceUser.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 17)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Beschreibung:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_tbDescription
        '
        Me.m_tbDescription.Location = New System.Drawing.Point(138, 38)
        Me.m_tbDescription.Name = "m_tbDescription"
        Me.m_tbDescription.Size = New System.Drawing.Size(210, 20)
        Me.m_tbDescription.TabIndex = 5
        Me.m_tbDescription.Text = "sqService"
        '
        'm_tbServiceName
        '
        Me.m_tbServiceName.Location = New System.Drawing.Point(138, 12)
        Me.m_tbServiceName.Name = "m_tbServiceName"
        Me.m_tbServiceName.Size = New System.Drawing.Size(210, 20)
        Me.m_tbServiceName.TabIndex = 1
        Me.m_tbServiceName.Text = "sqService"
        '
        'm_lblServiceStatus
        '
        Me.m_lblServiceStatus.AutoSize = True
        Me.m_lblServiceStatus.Location = New System.Drawing.Point(138, 112)
        Me.m_lblServiceStatus.Name = "m_lblServiceStatus"
        Me.m_lblServiceStatus.Size = New System.Drawing.Size(175, 13)
        Me.m_lblServiceStatus.TabIndex = 1
        Me.m_lblServiceStatus.Text = "******************************************"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(39, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Dienststatus:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'm_btStopService
        '
        Me.m_btStopService.Location = New System.Drawing.Point(453, 84)
        Me.m_btStopService.Name = "m_btStopService"
        Me.m_btStopService.Size = New System.Drawing.Size(93, 23)
        Me.m_btStopService.TabIndex = 11
        Me.m_btStopService.Text = "Beenden"
        Me.m_btStopService.UseVisualStyleBackColor = True
        '
        'm_btStartService
        '
        Me.m_btStartService.Location = New System.Drawing.Point(354, 85)
        Me.m_btStartService.Name = "m_btStartService"
        Me.m_btStartService.Size = New System.Drawing.Size(93, 23)
        Me.m_btStartService.TabIndex = 10
        Me.m_btStartService.Text = "Starten"
        Me.m_btStartService.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 308)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Web-Interface Port:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(567, 335)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Plugins"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.m_DataGridView)
        Me.GroupBox1.Controls.Add(Me.m_btRemoveDll)
        Me.GroupBox1.Controls.Add(Me.m_btAddDll)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 307)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plugin DLLs"
        '
        'm_DataGridView
        '
        Me.m_DataGridView.AllowUserToAddRows = False
        Me.m_DataGridView.AllowUserToDeleteRows = False
        Me.m_DataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_DataGridView.AutoGenerateColumns = False
        Me.m_DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.m_DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FileNameDataGridViewTextBoxColumn})
        Me.m_DataGridView.DataSource = Me.m_PluginListBindingSource
        Me.m_DataGridView.Location = New System.Drawing.Point(3, 19)
        Me.m_DataGridView.Name = "m_DataGridView"
        Me.m_DataGridView.ReadOnly = True
        Me.m_DataGridView.RowHeadersWidth = 20
        Me.m_DataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.m_DataGridView.ShowEditingIcon = False
        Me.m_DataGridView.ShowRowErrors = False
        Me.m_DataGridView.Size = New System.Drawing.Size(545, 253)
        Me.m_DataGridView.TabIndex = 2
        '
        'FileNameDataGridViewTextBoxColumn
        '
        Me.FileNameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FileNameDataGridViewTextBoxColumn.DataPropertyName = "FileName"
        Me.FileNameDataGridViewTextBoxColumn.HeaderText = "Plugin-DLL"
        Me.FileNameDataGridViewTextBoxColumn.Name = "FileNameDataGridViewTextBoxColumn"
        Me.FileNameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'm_PluginListBindingSource
        '
        Me.m_PluginListBindingSource.AllowNew = True
        Me.m_PluginListBindingSource.DataSource = GetType(PluginList)
        '
        'm_btRemoveDll
        '
        Me.m_btRemoveDll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.m_btRemoveDll.Location = New System.Drawing.Point(101, 278)
        Me.m_btRemoveDll.Name = "m_btRemoveDll"
        Me.m_btRemoveDll.Size = New System.Drawing.Size(85, 23)
        Me.m_btRemoveDll.TabIndex = 1
        Me.m_btRemoveDll.Text = "Entfernen"
        Me.m_btRemoveDll.UseVisualStyleBackColor = True
        '
        'm_btAddDll
        '
        Me.m_btAddDll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.m_btAddDll.Location = New System.Drawing.Point(3, 278)
        Me.m_btAddDll.Name = "m_btAddDll"
        Me.m_btAddDll.Size = New System.Drawing.Size(92, 23)
        Me.m_btAddDll.TabIndex = 1
        Me.m_btAddDll.Text = "Hinzufügen..."
        Me.m_btAddDll.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PropertyGrid1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(567, 335)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Einstellungen"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(561, 329)
        Me.PropertyGrid1.TabIndex = 1
        '
        'm_tpUpdatePage
        '
        Me.m_tpUpdatePage.Controls.Add(Me.GroupBox3)
        Me.m_tpUpdatePage.Controls.Add(Me.GroupBox2)
        Me.m_tpUpdatePage.Location = New System.Drawing.Point(4, 22)
        Me.m_tpUpdatePage.Name = "m_tpUpdatePage"
        Me.m_tpUpdatePage.Padding = New System.Windows.Forms.Padding(3)
        Me.m_tpUpdatePage.Size = New System.Drawing.Size(567, 331)
        Me.m_tpUpdatePage.TabIndex = 3
        Me.m_tpUpdatePage.Text = "Update"
        Me.m_tpUpdatePage.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.m_tbUpdateStatus)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 119)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(554, 206)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Update Status"
        '
        'm_tbUpdateStatus
        '
        Me.m_tbUpdateStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbUpdateStatus.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m_tbUpdateStatus.Location = New System.Drawing.Point(9, 19)
        Me.m_tbUpdateStatus.Multiline = True
        Me.m_tbUpdateStatus.Name = "m_tbUpdateStatus"
        Me.m_tbUpdateStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.m_tbUpdateStatus.Size = New System.Drawing.Size(539, 181)
        Me.m_tbUpdateStatus.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.m_tbVersionInfo)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.m_tbUpdateZipFile)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.m_btStartUpdate)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(554, 110)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Verfügbares  Update"
        '
        'm_tbVersionInfo
        '
        Me.m_tbVersionInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbVersionInfo.Location = New System.Drawing.Point(80, 45)
        Me.m_tbVersionInfo.Name = "m_tbVersionInfo"
        Me.m_tbVersionInfo.ReadOnly = True
        Me.m_tbVersionInfo.Size = New System.Drawing.Size(468, 20)
        Me.m_tbVersionInfo.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Information:"
        '
        'm_tbUpdateZipFile
        '
        Me.m_tbUpdateZipFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbUpdateZipFile.Location = New System.Drawing.Point(80, 19)
        Me.m_tbUpdateZipFile.Name = "m_tbUpdateZipFile"
        Me.m_tbUpdateZipFile.ReadOnly = True
        Me.m_tbUpdateZipFile.Size = New System.Drawing.Size(468, 20)
        Me.m_tbUpdateZipFile.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Updatedatei:"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(9, 78)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(142, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Nach Updates suchen..."
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'm_btStartUpdate
        '
        Me.m_btStartUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_btStartUpdate.Location = New System.Drawing.Point(406, 78)
        Me.m_btStartUpdate.Name = "m_btStartUpdate"
        Me.m_btStartUpdate.Size = New System.Drawing.Size(142, 23)
        Me.m_btStartUpdate.TabIndex = 0
        Me.m_btStartUpdate.Text = "Update starten..."
        Me.m_btStartUpdate.UseVisualStyleBackColor = True
        '
        'm_btBrowse
        '
        Me.m_btBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_btBrowse.Location = New System.Drawing.Point(544, 34)
        Me.m_btBrowse.Name = "m_btBrowse"
        Me.m_btBrowse.Size = New System.Drawing.Size(32, 23)
        Me.m_btBrowse.TabIndex = 2
        Me.m_btBrowse.Text = "..."
        Me.m_btBrowse.UseVisualStyleBackColor = True
        '
        'm_tbFile
        '
        Me.m_tbFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbFile.Location = New System.Drawing.Point(44, 36)
        Me.m_tbFile.Name = "m_tbFile"
        Me.m_tbFile.Size = New System.Drawing.Size(494, 20)
        Me.m_tbFile.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datei:"
        '
        'm_btSave
        '
        Me.m_btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_btSave.Location = New System.Drawing.Point(501, 421)
        Me.m_btSave.Name = "m_btSave"
        Me.m_btSave.Size = New System.Drawing.Size(75, 23)
        Me.m_btSave.TabIndex = 4
        Me.m_btSave.Text = "Speichern"
        Me.m_btSave.UseVisualStyleBackColor = True
        '
        'm_btCancel
        '
        Me.m_btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_btCancel.Location = New System.Drawing.Point(420, 421)
        Me.m_btCancel.Name = "m_btCancel"
        Me.m_btCancel.Size = New System.Drawing.Size(75, 23)
        Me.m_btCancel.TabIndex = 3
        Me.m_btCancel.Text = "Beenden"
        Me.m_btCancel.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(582, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_btNewSetting, Me.m_exitToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'm_btNewSetting
        '
        Me.m_btNewSetting.Name = "m_btNewSetting"
        Me.m_btNewSetting.Size = New System.Drawing.Size(120, 22)
        Me.m_btNewSetting.Text = "Neu"
        '
        'm_exitToolStripMenuItem
        '
        Me.m_exitToolStripMenuItem.Name = "m_exitToolStripMenuItem"
        Me.m_exitToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.m_exitToolStripMenuItem.Text = "Beenden"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_btAboutBox})
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(24, 20)
        Me.InfoToolStripMenuItem.Text = "?"
        '
        'm_btAboutBox
        '
        Me.m_btAboutBox.Name = "m_btAboutBox"
        Me.m_btAboutBox.Size = New System.Drawing.Size(152, 22)
        Me.m_btAboutBox.Text = "Info"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 452)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.m_btCancel)
        Me.Controls.Add(Me.m_btSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.m_tbFile)
        Me.Controls.Add(Me.m_btBrowse)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Obbetor Service Konfiguration"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.m_gbParameter.ResumeLayout(False)
        Me.m_gbParameter.PerformLayout()
        CType(Me.m_DataBaseTypeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Dienst.ResumeLayout(False)
        Me.Dienst.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.m_DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PluginListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.m_tpUpdatePage.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents m_btBrowse As System.Windows.Forms.Button
    Friend WithEvents m_tbFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents m_btSave As System.Windows.Forms.Button
    Friend WithEvents m_btCancel As System.Windows.Forms.Button
    Friend WithEvents Dienst As System.Windows.Forms.GroupBox
    Friend WithEvents m_lblServiceStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents m_btStopService As System.Windows.Forms.Button
    Friend WithEvents m_btStartService As System.Windows.Forms.Button
    Friend WithEvents m_PluginListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_tbServicePassword As System.Windows.Forms.TextBox
    Friend WithEvents m_tbServiceUser As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents m_tbServiceName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents m_btInstallService As System.Windows.Forms.Button
    Friend WithEvents m_tbWebInterfacePort As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents m_DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents FileNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents m_btRemoveDll As System.Windows.Forms.Button
    Friend WithEvents m_btAddDll As System.Windows.Forms.Button
    Friend WithEvents m_btUninstallService As System.Windows.Forms.Button
    Friend WithEvents m_gbParameter As System.Windows.Forms.GroupBox
    Friend WithEvents m_btNewSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents m_tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents m_cmbMuseDatabaseType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents m_tbMuseDbServername As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents m_tbMuseDbName As System.Windows.Forms.TextBox
    Friend WithEvents m_DataBaseTypeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents m_tbMuseDbDescription As System.Windows.Forms.TextBox
    Friend WithEvents m_lblDSN As System.Windows.Forms.Label
    Friend WithEvents m_tbDSN As System.Windows.Forms.TextBox
    Friend WithEvents m_lblPort As System.Windows.Forms.Label
    Friend WithEvents m_tbPort As System.Windows.Forms.TextBox
    Friend WithEvents m_btAdvanced As System.Windows.Forms.Button
    Friend WithEvents m_tpUpdatePage As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents m_btStartUpdate As System.Windows.Forms.Button
    Friend WithEvents m_tbUpdateStatus As System.Windows.Forms.TextBox
    Friend WithEvents m_tbVersionInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents m_tbUpdateZipFile As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_btAboutBox As System.Windows.Forms.ToolStripMenuItem
End Class
