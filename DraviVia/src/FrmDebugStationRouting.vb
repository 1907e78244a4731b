Namespace DraviVia
''' <summary>
''' Debug > Station routing: the unit's [SR] report, which LogWindow writes into rtbSTLog.
''' </summary>
Public Class FrmDebugStationRouting

    Private Sub FrmDebugStationRouting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
End Namespace
