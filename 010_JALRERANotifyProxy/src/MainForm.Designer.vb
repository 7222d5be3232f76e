<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.m_tbOutput = New System.Windows.Forms.TextBox()
        Me.m_tbPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.m_btRestart = New System.Windows.Forms.Button()
        Me.m_btClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'm_tbOutput
        '
        Me.m_tbOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_tbOutput.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m_tbOutput.Location = New System.Drawing.Point(12, 41)
        Me.m_tbOutput.Multiline = True
        Me.m_tbOutput.Name = "m_tbOutput"
        Me.m_tbOutput.Size = New System.Drawing.Size(619, 400)
        Me.m_tbOutput.TabIndex = 1
        '
        'm_tbPort
        '
        Me.m_tbPort.Location = New System.Drawing.Point(58, 19)
        Me.m_tbPort.Name = "m_tbPort"
        Me.m_tbPort.Size = New System.Drawing.Size(100, 20)
        Me.m_tbPort.TabIndex = 2
        Me.m_tbPort.Text = "88"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Port:"
        '
        'm_btRestart
        '
        Me.m_btRestart.Location = New System.Drawing.Point(164, 17)
        Me.m_btRestart.Name = "m_btRestart"
        Me.m_btRestart.Size = New System.Drawing.Size(75, 23)
        Me.m_btRestart.TabIndex = 4
        Me.m_btRestart.Text = "Restart"
        Me.m_btRestart.UseVisualStyleBackColor = True
        '
        'm_btClear
        '
        Me.m_btClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_btClear.Location = New System.Drawing.Point(556, 17)
        Me.m_btClear.Name = "m_btClear"
        Me.m_btClear.Size = New System.Drawing.Size(75, 23)
        Me.m_btClear.TabIndex = 5
        Me.m_btClear.Text = "Clear"
        Me.m_btClear.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 453)
        Me.Controls.Add(Me.m_btClear)
        Me.Controls.Add(Me.m_btRestart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.m_tbPort)
        Me.Controls.Add(Me.m_tbOutput)
        Me.Name = "Form1"
        Me.Text = "JALRERA.MsgTester"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents m_tbOutput As System.Windows.Forms.TextBox
    Friend WithEvents m_tbPort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents m_btRestart As System.Windows.Forms.Button
    Friend WithEvents m_btClear As System.Windows.Forms.Button

End Class
