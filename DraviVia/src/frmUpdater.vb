' Update opens the download page in the default browser, waits briefly, then closes the main form.
Namespace DraviVia
Public Class frmUpdater
    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btUpdate.Click
        System.Diagnostics.Process.Start("http://vct.fenmemex")
        Mod1.waitFor(600)
        frmMain.Close()
    End Sub


End Class
End Namespace
