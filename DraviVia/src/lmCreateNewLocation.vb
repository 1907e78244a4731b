' Collects a name, IP address and port for a new location and appends them to the shared lmData
' array, raising lmEntries by one. On Load it disables every LocationManager button, and on
' FormClosing it re-enables them, so the manager cannot act while this dialog is open. On a
' successful create it refreshes the manager's grid and selects its last row before closing.
Option Strict Off
Option Explicit On
Namespace DraviVia
Public Class lmCreateNewLocation
    'VALIDATIONS FOR INPUTS
    Private Sub tbPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbPort.KeyPress
        ' Only digits and backspace get through; setting Handled swallows any other key, though
        ' pasted text can still bring non-digits, which Leave handles.
        If "1234567890".Contains(Char.ToUpper(CChar(e.KeyChar))) = False AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbPort_Leave(sender As Object, e As EventArgs) Handles tbPort.Leave
        If tbPort.Text <> "" Then
            Dim port As Integer
            ' Text that is not numeric or overflows Integer is cleared, and any value above 65534
            ' becomes 65535, e.g. 70000 gives 65535.
            If Not Integer.TryParse(tbPort.Text, port) Then
                tbPort.Text = ""
            ElseIf port > 65534 Then
                tbPort.Text = "65535"
            End If
        End If
    End Sub

    Private Sub lmCreateNewLocation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.LocationManager.btCreate.Enabled = True
        My.Forms.LocationManager.btCancel.Enabled = True

        ' Edit, Remove and Choose come back only when at least one entry exists to act on.
        If lmEntries > 0 Then
            My.Forms.LocationManager.btEdit.Enabled = True
            My.Forms.LocationManager.btRemove.Enabled = True
            My.Forms.LocationManager.btChoose.Enabled = True
        End If
    End Sub

    Private Sub lmCreateNewLocation_Load(sender As Object, e As EventArgs) Handles Me.Load
        My.Forms.LocationManager.btCreate.Enabled = False
        My.Forms.LocationManager.btEdit.Enabled = False
        My.Forms.LocationManager.btRemove.Enabled = False
        My.Forms.LocationManager.btChoose.Enabled = False
        My.Forms.LocationManager.btCancel.Enabled = False
    End Sub

    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        ' The name must be non-empty and must not contain "Local"; the check is case-sensitive, so
        ' "local" passes.
        If tbName.Text <> "" And tbName.Text.Contains("Local") = False Then
            Dim dup As Boolean = False
            For i As Integer = 0 To lmEntries - 1
                ' A clash on either the name or the IP rejects the entry, even when the other
                ' field is new.
                If tbName.Text = lmData(i).name Or ipAddress.Text = lmData(i).ip Then
                    dup = True
                End If
            Next

            If dup = False Then
                ' This caps the list at 50 entries, since the new entry is written at index
                ' lmEntries.
                If lmEntries < 50 Then
                    Dim portNumber As Integer
                    ' An empty port field fails TryParse, so nothing is stored.
                    If Integer.TryParse(tbPort.Text, portNumber) = False Then
                        MsgBox("You must enter a port number for this location.")
                        Exit Sub
                    End If
                    lmData(lmEntries).name = tbName.Text 'name
                    lmData(lmEntries).ip = ipAddress.Text 'ip address
                    lmData(lmEntries).port = portNumber 'port number

                    'add one;
                    lmEntries += 1
                    'update datagridview
                    My.Forms.LocationManager.updateDGV()
                    My.Forms.LocationManager.dgvLocations.ClearSelection()
                    'select the new listing as the current cell (newest cell added)
                    My.Forms.LocationManager.dgvLocations.CurrentCell = My.Forms.LocationManager.dgvLocations.Rows(My.Forms.LocationManager.dgvLocations.RowCount() - 1).Cells(0)
                    'close
                    Me.Close()
                Else
                    MsgBox("You have already reached your max number of locations.")
                End If
            Else
                MsgBox("Name or IP address already used.")
            End If
        Else
            MsgBox("You must enter a name for this location that does not contain the word `Local` in it.")
        End If
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'paste
        Dim data As String = Clipboard.GetText
        If data.Contains(".") = True And data.Split(".").Length = 4 Then
            ipAddress.Text = (data)
        End If
    End Sub
End Class
End Namespace
