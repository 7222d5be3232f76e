<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents lblProgramname As System.Windows.Forms.Label
    Friend WithEvents lblVersionObbetorService As System.Windows.Forms.Label
    Friend WithEvents lblVersionMUSEService As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblVersionZENTENOR3Service As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutBox))
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox
        Me.lblProgramname = New System.Windows.Forms.Label
        Me.lblVersionObbetorService = New System.Windows.Forms.Label
        Me.lblVersionZENTENOR3Service = New System.Windows.Forms.Label
        Me.lblVersionMUSEService = New System.Windows.Forms.Label
        Me.OKButton = New System.Windows.Forms.Button
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.TableLayoutPanel.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.ColumnCount = 2
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel.Controls.Add(Me.LogoPictureBox, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.lblProgramname, 1, 0)
        Me.TableLayoutPanel.Controls.Add(Me.lblVersionObbetorService, 1, 1)
        Me.TableLayoutPanel.Controls.Add(Me.lblVersionZENTENOR3Service, 1, 2)
        Me.TableLayoutPanel.Controls.Add(Me.lblVersionMUSEService, 1, 3)
        Me.TableLayoutPanel.Controls.Add(Me.OKButton, 1, 6)
        Me.TableLayoutPanel.Controls.Add(Me.lblCopyright, 1, 4)
        Me.TableLayoutPanel.Controls.Add(Me.lblCompanyName, 1, 5)
        Me.TableLayoutPanel.Location = New System.Drawing.Point(9, 9)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 7
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel.Size = New System.Drawing.Size(400, 207)
        Me.TableLayoutPanel.TabIndex = 0
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogoPictureBox.Image = CType(resources.GetObject("LogoPictureBox.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(3, 3)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.TableLayoutPanel.SetRowSpan(Me.LogoPictureBox, 7)
        Me.LogoPictureBox.Size = New System.Drawing.Size(134, 201)
        Me.LogoPictureBox.TabIndex = 0
        Me.LogoPictureBox.TabStop = False
        '
        'lblProgramname
        '
        Me.lblProgramname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgramname.Location = New System.Drawing.Point(146, 0)
        Me.lblProgramname.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblProgramname.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblProgramname.Name = "lblProgramname"
        Me.lblProgramname.Size = New System.Drawing.Size(251, 17)
        Me.lblProgramname.TabIndex = 0
        Me.lblProgramname.Text = "Obbetor Service Konfiguration"
        Me.lblProgramname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersionObbetorService
        '
        Me.lblVersionObbetorService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVersionObbetorService.Location = New System.Drawing.Point(146, 29)
        Me.lblVersionObbetorService.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblVersionObbetorService.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblVersionObbetorService.Name = "lblVersionObbetorService"
        Me.lblVersionObbetorService.Size = New System.Drawing.Size(251, 17)
        Me.lblVersionObbetorService.TabIndex = 0
        Me.lblVersionObbetorService.Text = "Version Obbetor Service: {0}"
        Me.lblVersionObbetorService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersionZENTENOR3Service
        '
        Me.lblVersionZENTENOR3Service.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVersionZENTENOR3Service.Location = New System.Drawing.Point(146, 58)
        Me.lblVersionZENTENOR3Service.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblVersionZENTENOR3Service.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblVersionZENTENOR3Service.Name = "lblVersionZENTENOR3Service"
        Me.lblVersionZENTENOR3Service.Size = New System.Drawing.Size(251, 17)
        Me.lblVersionZENTENOR3Service.TabIndex = 0
        Me.lblVersionZENTENOR3Service.Text = "Version BRIRIRA Service: {0}"
        Me.lblVersionZENTENOR3Service.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersionMUSEService
        '
        Me.lblVersionMUSEService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVersionMUSEService.Location = New System.Drawing.Point(146, 87)
        Me.lblVersionMUSEService.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblVersionMUSEService.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblVersionMUSEService.Name = "lblVersionMUSEService"
        Me.lblVersionMUSEService.Size = New System.Drawing.Size(251, 17)
        Me.lblVersionMUSEService.TabIndex = 0
        Me.lblVersionMUSEService.Text = "Version MUSE Service: {0}"
        Me.lblVersionMUSEService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(322, 181)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "&OK"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCopyright.Location = New System.Drawing.Point(146, 116)
        Me.lblCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblCopyright.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(251, 17)
        Me.lblCopyright.TabIndex = 0
        Me.lblCopyright.Text = "Copyright © 1997-{0} www.obbetor.de"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyName.Location = New System.Drawing.Point(146, 145)
        Me.lblCompanyName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblCompanyName.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(251, 17)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Obbetor Gesellschaft für Datenverarbeitung mbH "
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(419, 225)
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Über Obbetor Service Konfiguration"
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label

End Class
