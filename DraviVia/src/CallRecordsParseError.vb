' Displays call record parse errors in a grid the user can clear, and hides the form rather than
' destroying it when the user dismisses it.
Namespace DraviVia
Public Class CallRecordsParseError

    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem.Click
        dgvErrors.Rows.Clear()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Hide()
    End Sub

    Private Sub CallRecordsParseError_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ' Cancelling a user close and hiding instead keeps the form and its grid rows, so the
            ' errors are still there when it is shown again; other close reasons still close it.
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub CallRecordsParseError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'put the form in the center of the screen
        CenterToScreen()
    End Sub

End Class
End Namespace
