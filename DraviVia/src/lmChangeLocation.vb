Namespace DraviVia
''' <summary>
''' Dialog that edits the name, IP address and port of the location entry at lmCurrentEntry, with
''' the LocationManager form's buttons locked while it is open.
''' </summary>
Public Class lmChangeLocation
    ''' <summary>
    ''' Both Change and Cancel end in Me.Close, so this runs on either path and undoes what Load
    ''' disabled.
    ''' </summary>
    Private Sub lmChangeLocation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        LocationManager.btCreate.Enabled = True
        LocationManager.btCancel.Enabled = True
        ' Edit, Remove and Choose need an existing entry, so they stay disabled when lmEntries is
        ' zero.
        If lmEntries > 0 Then
            LocationManager.btEdit.Enabled = True
            LocationManager.btRemove.Enabled = True
            LocationManager.btChoose.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Locks the location manager's buttons while this dialog is open; FormClosing unlocks them.
    ''' </summary>
    Private Sub lmChangeLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocationManager.btCreate.Enabled = False
        LocationManager.btEdit.Enabled = False
        LocationManager.btRemove.Enabled = False
        LocationManager.btChoose.Enabled = False
        LocationManager.btCancel.Enabled = False

    End Sub

    Private Sub tbPort_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbPort.KeyPress
        Dim regex As String = "1234567890"
        ' Only digits and Backspace get through. Digits are unchanged by Char.ToUpper, and any
        ' other key is swallowed by setting Handled.
        If Not regex.Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' MaxLength 5 keeps the parse within Integer; anything above 65534 becomes 65535, e.g. 99999
    ''' gives 65535.
    ''' </summary>
    Private Sub tbPort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPort.Leave
        If Not tbPort.Text = "" Then
            Dim port As Integer
            ' Text that cannot be parsed is cleared rather than rejected, leaving the box empty
            ' for btChange_Click to catch.
            If Not Integer.TryParse(tbPort.Text, port) Then
                tbPort.Text = ""
            ElseIf port > 65534 Then
                tbPort.Text = "65535"
            End If
        End If
    End Sub

    Private Sub btChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btChange.Click
        ' The "Local" test is case-sensitive, so a name such as "local pc" is accepted.
        If Not tbName.Text = "" And Not tbName.Text.Contains("Local") Then
            Dim portNumber As Integer
            ' An empty port box fails TryParse, so the dialog stays open and lmData is not
            ' changed.
            If Integer.TryParse(tbPort.Text, portNumber) = False Then
                MsgBox("You must enter a port number for this location.")
                Exit Sub
            End If
            ' lmCurrentEntry must already index the entry being edited. The three fields are only
            ' written after both checks pass.
            lmData(lmCurrentEntry).name = tbName.Text
            lmData(lmCurrentEntry).ip = ipAddress.Text
            lmData(lmCurrentEntry).port = portNumber
            ' The row index is taken before updateDGV so the same row can be reselected after
            ' the refresh.
            Dim selectedID As Integer = LocationManager.dgvLocations.CurrentCell.RowIndex
            LocationManager.updateDGV()
            ' Reselecting by the old index assumes the refreshed grid still has a row at that
            ' position.
            LocationManager.dgvLocations.CurrentCell = LocationManager.dgvLocations.Rows(selectedID).Cells(0)
            Me.Close()

        Else
            MsgBox("You must enter a name for this location that does not contain the word `Local` in it.")
        End If

    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting all lets typing replace the existing name.
    ''' </summary>
    Private Sub tbName_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tbName.Enter
        tbName.SelectAll()
    End Sub

    Private Sub tbName_TabStopChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbName.TabStopChanged
        tbName.SelectAll()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim possibleIP As String = Clipboard.GetText()
        If possibleIP.Contains(".") Then
            If possibleIP.Split(".").Length = 4 Then
                ipAddress.Text = possibleIP
            End If
        End If
    End Sub

End Class
End Namespace
