<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RequestPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.m_cbUrls = New System.Windows.Forms.ComboBox()
        Me.m_btSend = New System.Windows.Forms.Button()
        Me.btAddRequestPage = New System.Windows.Forms.Button()
        Me.m_tbRespenseStatus = New System.Windows.Forms.TextBox()
        Me.btClearResult = New System.Windows.Forms.Button()
        Me.btClearRequest = New System.Windows.Forms.Button()
        Me.m_cbMethod = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.m_cbTemplates = New System.Windows.Forms.ComboBox()
        Me.RequestControl1 = New JALRERA.MsgSender.RequestControl()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "&WebService:"
        '
        'm_cbUrls
        '
        Me.m_cbUrls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_cbUrls.FormattingEnabled = True
        Me.m_cbUrls.Location = New System.Drawing.Point(78, 5)
        Me.m_cbUrls.Name = "m_cbUrls"
        Me.m_cbUrls.Size = New System.Drawing.Size(632, 21)
        Me.m_cbUrls.TabIndex = 6
        '
        'm_btSend
        '
        Me.m_btSend.Image = My.Resources.Resources.flash
        Me.m_btSend.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.m_btSend.Location = New System.Drawing.Point(78, 58)
        Me.m_btSend.Name = "m_btSend"
        Me.m_btSend.Size = New System.Drawing.Size(129, 23)
        Me.m_btSend.TabIndex = 7
        Me.m_btSend.Text = "&Send Request!"
        Me.m_btSend.UseVisualStyleBackColor = True
        '
        'btAddRequestPage
        '
        Me.btAddRequestPage.Image = My.Resources.Resources.navigate_plus
        Me.btAddRequestPage.Location = New System.Drawing.Point(2, 58)
        Me.btAddRequestPage.Name = "btAddRequestPage"
        Me.btAddRequestPage.Size = New System.Drawing.Size(27, 23)
        Me.btAddRequestPage.TabIndex = 7
        Me.btAddRequestPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btAddRequestPage.UseVisualStyleBackColor = True
        '
        'm_tbRespenseStatus
        '
        Me.m_tbRespenseStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbRespenseStatus.Location = New System.Drawing.Point(2, 554)
        Me.m_tbRespenseStatus.Name = "m_tbRespenseStatus"
        Me.m_tbRespenseStatus.ReadOnly = True
        Me.m_tbRespenseStatus.Size = New System.Drawing.Size(708, 20)
        Me.m_tbRespenseStatus.TabIndex = 8
        '
        'btClearResult
        '
        Me.btClearResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClearResult.Image = My.Resources.Resources.delete2
        Me.btClearResult.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btClearResult.Location = New System.Drawing.Point(582, 58)
        Me.btClearResult.Name = "btClearResult"
        Me.btClearResult.Size = New System.Drawing.Size(128, 23)
        Me.btClearResult.TabIndex = 9
        Me.btClearResult.Text = "Clear Result"
        Me.btClearResult.UseVisualStyleBackColor = True
        '
        'btClearRequest
        '
        Me.btClearRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClearRequest.Image = My.Resources.Resources.delete2
        Me.btClearRequest.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btClearRequest.Location = New System.Drawing.Point(462, 58)
        Me.btClearRequest.Name = "btClearRequest"
        Me.btClearRequest.Size = New System.Drawing.Size(114, 23)
        Me.btClearRequest.TabIndex = 9
        Me.btClearRequest.Text = "Clear Request"
        Me.btClearRequest.UseVisualStyleBackColor = True
        '
        'm_cbMethod
        '
        Me.m_cbMethod.FormattingEnabled = True
        Me.m_cbMethod.Items.AddRange(New Object() {"POST", "GET"})
        Me.m_cbMethod.Location = New System.Drawing.Point(213, 60)
        Me.m_cbMethod.Name = "m_cbMethod"
        Me.m_cbMethod.Size = New System.Drawing.Size(66, 21)
        Me.m_cbMethod.TabIndex = 10
        Me.m_cbMethod.Text = "POST"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "&Templates:"
        '
        'm_cbTemplates
        '
        Me.m_cbTemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_cbTemplates.FormattingEnabled = True
        Me.m_cbTemplates.Location = New System.Drawing.Point(78, 32)
        Me.m_cbTemplates.Name = "m_cbTemplates"
        Me.m_cbTemplates.Size = New System.Drawing.Size(632, 21)
        Me.m_cbTemplates.TabIndex = 12
        '
        'RequestControl1
        '
        Me.RequestControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RequestControl1.Location = New System.Drawing.Point(2, 85)
        Me.RequestControl1.Name = "RequestControl1"
        Me.RequestControl1.Request = ""
        Me.RequestControl1.Response = ""
        Me.RequestControl1.Size = New System.Drawing.Size(710, 468)
        Me.RequestControl1.TabIndex = 0
        '
        'RequestPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.m_cbTemplates)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.m_cbMethod)
        Me.Controls.Add(Me.btClearRequest)
        Me.Controls.Add(Me.btClearResult)
        Me.Controls.Add(Me.m_tbRespenseStatus)
        Me.Controls.Add(Me.btAddRequestPage)
        Me.Controls.Add(Me.m_btSend)
        Me.Controls.Add(Me.m_cbUrls)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RequestControl1)
        Me.Name = "RequestPage"
        Me.Size = New System.Drawing.Size(713, 577)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RequestControl1 As RequestControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents m_cbUrls As System.Windows.Forms.ComboBox
    Friend WithEvents m_btSend As System.Windows.Forms.Button
    Friend WithEvents btAddRequestPage As System.Windows.Forms.Button
    Friend WithEvents m_tbRespenseStatus As System.Windows.Forms.TextBox
    Friend WithEvents btClearResult As System.Windows.Forms.Button
    Friend WithEvents btClearRequest As System.Windows.Forms.Button
    Friend WithEvents m_cbMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents m_cbTemplates As System.Windows.Forms.ComboBox

End Class
