Namespace DraviVia
''' <summary>
''' Opened by Start with "Bootup" chosen: starts the dump as Start does, as a boot capture (60 s, ended by
''' mySipTimer with "Boot capture completed!"), reboots the unit so the capture holds its boot, and closes.
''' </summary>
Public Class FrmBootCapture

    Private Sub FrmBootCapture_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        bootCapture = True
        bootCaptureListening = 1
        dumpingAllTraffic = False
        frmMain.btRCStart_Click(sender, e)
        frmMain.RebootUnitToolStripMenuItem_Click(sender, e)
        Me.Close()
    End Sub

End Class
End Namespace
