Namespace DraviVia
''' <summary>
''' Setup wizard: picks one of the gateways found in the ARP table. The choice goes to
''' wizStaticGateway, or "cancel" when the form closes without one.
''' </summary>
Public Class frmWizStaticGateway
    Private chosen As Boolean

    Public Sub loadGateways(gateways As List(Of String))
        lbGateways.Items.Clear()
        lbGateways.Items.AddRange(gateways.ToArray())
        If lbGateways.Items.Count > 0 Then lbGateways.SelectedIndex = 0
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        If lbGateways.SelectedItem Is Nothing Then Exit Sub
        wizStaticGateway = lbGateways.SelectedItem.ToString
        chosen = True
        Me.Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub frmWizStaticGateway_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not chosen Then wizStaticGateway = "cancel"
    End Sub

End Class
End Namespace
