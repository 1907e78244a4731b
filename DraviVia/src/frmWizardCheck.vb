' Dialog with three exits: open the setup wizard, just close, or close after clearing and saving
' the wizCheck setting.
Namespace DraviVia
Public Class frmWizardCheck
    Private Sub btnDoNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDoNot.Click
        My.Settings.wizCheck = False
        ' Saving writes the cleared flag to settings storage so it still holds after the
        ' application restarts.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmSetupWizard.Show()
        frmSetupWizard.Focus()
        Me.Close()
    End Sub
End Class
End Namespace
