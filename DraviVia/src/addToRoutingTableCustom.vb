' A modal-style dialog for adding one custom station to the group routing table shared with the
' editGroupRouting form. Loading it disables the parent's list and buttons, and any close
' re-enables them. Add validates the entered name, IP, phone ID and MAC against the 20 slots of
' grData, then appends the entry at grEntries. It then removes the matching phone from the
' 201-entry foundPhones list and asks the parent to redraw its tree view and grid before closing.
Namespace DraviVia
Public Class addToRoutingTableCustom

    ''' <summary>
    ''' This runs for every close, whether from Cancel or after a successful Add, so the parent form
    ''' never stays locked.
    ''' </summary>
    Private Sub addToRoutingTableCustom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        editGroupRouting.tvFoundPhones.Enabled = True
        editGroupRouting.btAdd.Enabled = True
        editGroupRouting.btRemove.Enabled = True
        editGroupRouting.btStop.Enabled = True
        editGroupRouting.btDetectPhones.Enabled = True
        editGroupRouting.btSaveToVertex.Enabled = True
        editGroupRouting.btAddCustom.Enabled = True
    End Sub

    ''' <summary>
    ''' Locking the parent keeps the user from changing the phone list or the routing table while
    ''' this dialog is writing to them.
    ''' </summary>
    Private Sub addToRoutingTableCustom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        editGroupRouting.tvFoundPhones.Enabled = False
        editGroupRouting.btAdd.Enabled = False
        editGroupRouting.btRemove.Enabled = False
        editGroupRouting.btStop.Enabled = False
        editGroupRouting.btDetectPhones.Enabled = False
        editGroupRouting.btSaveToVertex.Enabled = False
        editGroupRouting.btAddCustom.Enabled = False
        '
        lbPhoneID.Visible = True
        tbPhoneID.Visible = True
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Slots run from 0 to 19, so the table holds 20 stations.
        Dim maxStationCount As Int32 = 19
        Dim isDup As Boolean = False
        Dim errMsg As String = ""

        ' The isDup flag holds any validation failure, not only duplicates, and errMsg carries the
        ' text shown below.
        If tbStationName.Text = "" Then
            isDup = True
            errMsg = "A Station Name must be entered."
        Else
            'We have a Station Name abd need to check for duplicate names and ID's

            For i As Int32 = 0 To maxStationCount Step 1
                'Check for duplicate Station names
                If grData(i).stationName = tbStationName.Text Then
                    isDup = True
                    errMsg = "Duplicate Station Names are not permitted."
                    Exit For
                End If
                'Check for duplicate IP addresses
                If grData(i).comIP = ipComIP.Text Then
                    isDup = True
                    errMsg = "Duplicate IP addresses are not permitted."
                    Exit For
                End If
                'Check fir duplicate Phone IDs
                If tbPhoneID.Text IsNot Nothing And tbPhoneID.Text <> "" Then
                    If grData(i).phoneID = tbPhoneID.Text Then
                        isDup = True
                        errMsg = "Duplicate Phone IDs are not permitted."
                        Exit For
                    End If
                Else
                    isDup = True
                    errMsg = "Empty Phone ID's are not permitted."
                    Exit For
                End If
                'Check for duplicate Phone MACs
                If grData(i).phoneMAC = miPhoneMAC.Text Then
                    isDup = True
                    errMsg = "Duplicate Phone MACs are not permitted."
                    Exit For
                End If
            Next

        End If
        'If not a duplicate, load it into the array
        If isDup Then
            MsgBox(errMsg)
        Else
            ' With grEntries at 20, every slot is used and the limit message is shown instead.
            If grEntries <= maxStationCount Then
                grData(grEntries).stationName = tbStationName.Text
                grData(grEntries).comIP = ipComIP.Text
                grData(grEntries).phoneMAC = miPhoneMAC.Text
                grData(grEntries).phoneID = tbPhoneID.Text
                grEntries = grEntries + 1
                'Remove the phone from the tree view
                Dim foundPhone As Boolean = False
                Dim phoneIndex As Int32 = 0
                ' Contains is a substring test and the loop does not stop early, so the last
                ' matching entry of the 201 is the one removed.
                For i As Int32 = 0 To 200 Step 1
                    If foundPhones(i).Contains(tbPhoneID.Text) Then
                        foundPhone = True
                        phoneIndex = i
                    End If
                Next
                If foundPhone Then
                    'shift the list items up
                    Dim a As Int32 = 0
                    ' For example, with phoneIndex 5, entries 6 through 200 each move up one place
                    ' and slot 200 is cleared, which keeps the list packed.
                    For a = phoneIndex To 200 Step 1
                        If Not a = 200 Then
                            foundPhones(a) = foundPhones(a + 1)
                        Else
                            foundPhones(200) = ""
                        End If
                    Next
                    editGroupRouting.updateTV()
                End If
                ' The grid is refreshed on every add, but the tree only when the phone list
                ' changed.
                editGroupRouting.updateDGV()
                '
                Close()
            Else
                MsgBox("Total station routing limit reached.")
            End If
        End If
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Close()
    End Sub

End Class
End Namespace
