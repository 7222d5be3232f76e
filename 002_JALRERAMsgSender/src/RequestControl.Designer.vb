<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RequestControl
    Inherits System.Windows.Forms.UserControl

    'RequestControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.m_tabRequest = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.m_tbRequest = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.m_tbResponse = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.m_webBrowser = New System.Windows.Forms.WebBrowser
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.m_tabRequest.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.m_tabRequest)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(435, 425)
        Me.SplitContainer1.SplitterDistance = 192
        Me.SplitContainer1.TabIndex = 6
        '
        'm_tabRequest
        '
        Me.m_tabRequest.Controls.Add(Me.TabPage3)
        Me.m_tabRequest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_tabRequest.Location = New System.Drawing.Point(0, 0)
        Me.m_tabRequest.Name = "m_tabRequest"
        Me.m_tabRequest.SelectedIndex = 0
        Me.m_tabRequest.Size = New System.Drawing.Size(435, 192)
        Me.m_tabRequest.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.m_tbRequest)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(427, 166)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Request"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'm_tbRequest
        '
        Me.m_tbRequest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_tbRequest.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m_tbRequest.Location = New System.Drawing.Point(3, 3)
        Me.m_tbRequest.Multiline = True
        Me.m_tbRequest.Name = "m_tbRequest"
        Me.m_tbRequest.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.m_tbRequest.Size = New System.Drawing.Size(421, 160)
        Me.m_tbRequest.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(435, 229)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.m_tbResponse)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(427, 203)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "XML-Result"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'm_tbResponse
        '
        Me.m_tbResponse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_tbResponse.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.m_tbResponse.Location = New System.Drawing.Point(3, 3)
        Me.m_tbResponse.Multiline = True
        Me.m_tbResponse.Name = "m_tbResponse"
        Me.m_tbResponse.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.m_tbResponse.Size = New System.Drawing.Size(421, 197)
        Me.m_tbResponse.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.m_webBrowser)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(427, 203)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "XML-Result Tree"
        Me.TabPage2.ToolTipText = "TODO..."
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'm_webBrowser
        '
        Me.m_webBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_webBrowser.Location = New System.Drawing.Point(3, 3)
        Me.m_webBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.m_webBrowser.Name = "m_webBrowser"
        Me.m_webBrowser.Size = New System.Drawing.Size(421, 197)
        Me.m_webBrowser.TabIndex = 0
        '
        'RequestControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "RequestControl"
        Me.Size = New System.Drawing.Size(435, 425)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.m_tabRequest.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents m_tbRequest As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents m_tbResponse As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents m_webBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents m_tabRequest As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage

End Class
