Namespace DraviVia
''' <summary>
''' Setup wizard test call: waits for the first inbound call record (I/O "I") to reach the call
''' records grid, shows its number and lets the user confirm it.
''' </summary>
Public Class frmWizTestCalls
    Private startRows As Integer

    Private Sub frmWizTestCalls_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        startRows = CallRecords.dgvCalls.Rows.Count
        timerCheckCalls.Start()
    End Sub

    Private Sub timerCheckCalls_Tick(sender As Object, e As EventArgs) Handles timerCheckCalls.Tick
        For i As Integer = startRows To CallRecords.dgvCalls.Rows.Count - 1
            If CStr(CallRecords.dgvCalls.Rows(i).Cells(2).Value) = "I" Then
                timerCheckCalls.Stop()
                wizInboundCall = True
                wizInboundCallSeen = True
                wizCallFrom = CStr(CallRecords.dgvCalls.Rows(i).Cells(9).Value).Trim
                lbCallFrom.Text = wizCallFrom
                btCorrect.Enabled = True
                btIncorrect.Enabled = True
                Exit For
            End If
        Next
    End Sub

    Private Sub btCorrect_Click(sender As Object, e As EventArgs) Handles btCorrect.Click
        wizInboundCallCorrect = True
        Me.Close()
    End Sub

    Private Sub btIncorrect_Click(sender As Object, e As EventArgs) Handles btIncorrect.Click
        Me.Close()
    End Sub

End Class
End Namespace
