Namespace DraviVia
''' <summary>
''' Call flow: the SIP messages of each call (callEvents) that a capture collects, one node per
''' call ID.
''' </summary>
Public Class callFilter

    Public Sub updateList()
        tvCallFilter.Nodes.Clear()
        For i As Integer = 0 To callEventCount - 1
            Dim ev As callEventData = callEvents(i)
            Dim callNode As TreeNode = Nothing
            For Each node As TreeNode In tvCallFilter.Nodes
                If node.Text = ev.callID Then callNode = node
            Next
            If callNode Is Nothing Then callNode = tvCallFilter.Nodes.Add(ev.callID)
            callNode.Nodes.Add(ev.myTime & "  " & ev.myEvent & "  " & ev.fromWho & "  " & ev.toWho)
        Next
        tvCallFilter.ExpandAll()
    End Sub

    Private Sub btStart_Click(sender As Object, e As EventArgs) Handles btStart.Click
        callFilterActive = True
        frmMain.lbDumpStatus.Text = "Off"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    Private Sub btStop_Click(sender As Object, e As EventArgs) Handles btStop.Click
        frmMain.lbDumpStatus.Text = "Running"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        updateList()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem.Click
        callEventCount = 0
        callIDs.Clear()
        tvCallFilter.Nodes.Clear()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub callFilter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
End Namespace
