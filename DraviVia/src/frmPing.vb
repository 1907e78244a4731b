' Pings the typed address, prefilled on load, showing a wait message meanwhile and writing the
' reply, unreachability or exception text to the response box.
Namespace DraviVia
Public Class frmPing
    Private Sub btnPing_Click(sender As Object, e As EventArgs) Handles btnPing.Click
        tMsgBox("Please wait. Pinging...", False, 0, False, False)
        Try
            If My.Computer.Network.Ping(ipPingAddress.Text) Then
                rtbPingResponse.Text = "Ping replied."
            Else
                rtbPingResponse.Text = "IP Address Unreachable."
            End If
        Catch ex As Exception
            rtbPingResponse.Text = "Ping failed: " & ex.Message
        End Try

        ' Closes the wait message on every path, including after an exception.
        If My.Forms.timerMsgbox.Visible Then
            My.Forms.timerMsgbox.Close()
        End If
    End Sub

    Private Sub frmPing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ipPingAddress.Text = "192.168.1.90"
    End Sub
End Class
End Namespace
