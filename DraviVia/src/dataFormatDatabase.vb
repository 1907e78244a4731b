Namespace DraviVia
''' <summary>
''' Software format selector: the data output formats of frmMain's data output tab. The chosen
''' one is set on frmMain and written to the unit; wizSoftware and wizFormatSet tell the wizard.
''' </summary>
Public Class dataFormatDatabase

    Private Sub dataFormatDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        wizFormatSet = False
        lbFormats.Items.Clear()
        lbFormats.Items.AddRange(New Object() {frmMain.rbBroadcast.Text, frmMain.rbSR.Text, frmMain.rbSerial.Text})
    End Sub

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        Select Case lbFormats.SelectedIndex
            Case 0
                frmMain.rbBroadcast.Checked = True
                slData(15).now = "I"
            Case 1
                frmMain.rbSR.Checked = True
                slData(15).now = "G"
            Case 2
                frmMain.rbSerial.Checked = True
                slData(15).now = "S"
            Case Else
                Exit Sub
        End Select
        frmMain.btSetDataFormatting_Click(sender, e)
        wizSoftware = lbFormats.SelectedItem.ToString
        wizFormatSet = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
