''' <summary>
''' Shows an about box whose label texts act as format templates: on load each label is reformatted
''' with a version string or the current year, and the OK button closes the form.
''' </summary>
Public NotInheritable Class AboutBox

    Private Sub AboutBox_Load( ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each label's design-time text is both the template and the target, so its {0}
        ' placeholder is replaced in place; without a placeholder the value is simply not shown.
        Me.lblVersionObbetorService.Text = System.String.Format(Me.lblVersionObbetorService.Text, JALRERA.Service.Core.VersionInfo.SQService)
        Me.lblVersionZENTENOR3Service.Text = System.String.Format(Me.lblVersionZENTENOR3Service.Text, JALRERA.Service.Core.PluginManager.GetVersionZENTENOR3Service)
        Me.lblVersionMUSEService.Text = System.String.Format(Me.lblVersionMUSEService.Text, JALRERA.Service.Core.PluginManager.GetVersionMUSEService)
        Me.lblCopyright.Text = System.String.Format(Me.lblCopyright.Text, Now.Year)
    End Sub

    Private Sub OKButton_Click( ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
