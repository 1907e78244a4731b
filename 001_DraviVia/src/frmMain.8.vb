Namespace DraviVia
Partial Public Class frmMain
    Public Sub btRCStart_Click(sender As Object, e As EventArgs)
    End Sub

    Public Sub btRCStop_Click(sender As Object, e As EventArgs)
    End Sub

    Public Sub btSetPorts_Click(sender As Object, e As EventArgs)
    End Sub

    Public Sub RebootUnitToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub
End Class
End Namespace
