''' <summary>
''' Modal dialog that collects a database user name, password and schema: the caller may prefill the
''' properties, shows the dialog, checks DialogResult, then reads the properties back.
''' </summary>
Public Class DbParamDlg

    Private Sub OK_Button_Click( ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult lets the caller of ShowDialog tell OK from Cancel after Close
        ' returns.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click( ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' These properties read and write their text boxes directly, so they return whatever the user
    ''' has typed.
    ''' </summary>
    Public Property DbUsername() As String
        Get
            Return m_tbDbUser.Text
        End Get
        Set
            m_tbDbUser.Text = Value
        End Set
    End Property

    Public Property DbPassword() As String
        Get
            Return m_tbDbPwd.Text
        End Get
        Set
            m_tbDbPwd.Text = Value
        End Set
    End Property

    Public Property DbSchema() As String
        Get
            Return m_tbDbSchema.Text
        End Get
        Set
            m_tbDbSchema.Text = Value
        End Set
    End Property

End Class
