Namespace DraviVia
''' <summary>
''' Opened from the blinking "Vertex Has Issues" label; Reboot Unit restarts the unit.
''' </summary>
Public Class frmBadBootError

    Private Sub btReboot_Click(sender As Object, e As EventArgs) Handles btReboot.Click
        Me.Close()
        frmMain.RebootUnitToolStripMenuItem_Click(sender, e)
    End Sub

End Class
End Namespace
