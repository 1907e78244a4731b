' Status dialog for the bad-boot search; OK simply closes it.
Namespace DraviVia
Public Class timerMsgbox

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Close()
    End Sub
End Class
End Namespace
