Namespace DraviVia
''' <summary>
''' Station routing editor: the phones a capture finds (foundPhones) and the table (grData) that
''' frmMain saves to the unit.
''' </summary>
Public Class editGroupRouting

    Public Sub updateList()
        updateTV()
    End Sub

    Public Sub updateTV()
        tvFoundPhones.Nodes.Clear()
        For i As Integer = 0 To 200
            If foundPhones(i) <> "" Then tvFoundPhones.Nodes.Add(foundPhones(i))
        Next
    End Sub

    ''' <summary>
    ''' Shows grData in this grid and in frmMain's, then lights frmMain's save button when the
    ''' table differs from the unit's.
    ''' </summary>
    Public Sub updateDGV()
        dgvRoutingTable.Rows.Clear()
        frmMain.dgvMainRoutingTable.Rows.Clear()
        For i As Integer = 0 To grEntries - 1
            dgvRoutingTable.Rows.Add(grData(i).stationName, grData(i).comIP, grData(i).phoneMAC, grData(i).phoneID)
            frmMain.dgvMainRoutingTable.Rows.Add(grData(i).stationName, grData(i).comIP, grData(i).phoneMAC, grData(i).phoneID)
        Next
        checkSR()
    End Sub

    Private Sub btDetectPhones_Click(sender As Object, e As EventArgs) Handles btDetectPhones.Click
        simFilterActive = True
        frmMain.lbDumpStatus.Text = "Off"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    Private Sub btStop_Click(sender As Object, e As EventArgs) Handles btStop.Click
        frmMain.lbDumpStatus.Text = "Running"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A found phone reads "MAC  phone ID"; the custom dialog opens with both filled in.
    ''' </summary>
    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        If tvFoundPhones.SelectedNode Is Nothing Then Exit Sub
        Dim parts() As String = tvFoundPhones.SelectedNode.Text.Split(New String() {"  "}, 2, StringSplitOptions.None)
        addToRoutingTableCustom.Show()
        addToRoutingTableCustom.miPhoneMAC.Text = parts(0)
        If parts.Length > 1 Then addToRoutingTableCustom.tbPhoneID.Text = parts(1)
    End Sub

    Private Sub btAddCustom_Click(sender As Object, e As EventArgs) Handles btAddCustom.Click
        addToRoutingTableCustom.Show()
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        If dgvRoutingTable.CurrentRow Is Nothing Then Exit Sub
        For i As Integer = dgvRoutingTable.CurrentRow.Index To grEntries - 2
            grData(i) = grData(i + 1)
        Next
        grEntries -= 1
        grData(grEntries) = New groupRoutingData With {.stationName = "", .comIP = "", .phoneMAC = "", .phoneID = ""}
        updateDGV()
    End Sub

    Private Sub btSaveToVertex_Click(sender As Object, e As EventArgs) Handles btSaveToVertex.Click
        frmMain.btSendGRData_Click(sender, e)
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        updateTV()
        updateDGV()
    End Sub

    Private Sub StartOverClearAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartOverClearAllToolStripMenuItem.Click
        For i As Integer = 0 To grData.Length - 1
            grData(i) = New groupRoutingData With {.stationName = "", .comIP = "", .phoneMAC = "", .phoneID = ""}
        Next
        grEntries = 0
        For i As Integer = 0 To 200
            foundPhones(i) = ""
        Next
        phones = 0
        updateTV()
        updateDGV()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub editGroupRouting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
End Namespace
