' Dialog confirming a gateway address: Yes copies the combo box text into the main form's gateway
' field and closes, No just closes.
Namespace DraviVia
Public Class gatewayIPSearch
    Private Sub btNo_Click(sender As Object, e As EventArgs) Handles btNo.Click
        Me.Close()
    End Sub
    Private Sub btYes_Click(sender As Object, e As EventArgs) Handles btYes.Click
        frmMain.ipGatewayAddress.Text = cbAddresses.Text
        Me.Close()
    End Sub
    Private Sub cbAddresses_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbAddresses.KeyPress
        Dim regex As String = ""
        ' Keys absent from the allowed string are swallowed, except backspace.
        If Not regex.Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If

    End Sub
End Class
End Namespace
