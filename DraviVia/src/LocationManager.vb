' Keeps a list of saved remote locations in the shared lmData array, each with a name, IP and port
' and counted by lmEntries, and shows that list in a grid. From this form the user can connect to
' a saved location, to a local unit found by broadcast, or to multicast. Loading reads
' LocationManager.dat, and every grid refresh through updateDGV writes the list back, so changes
' persist as soon as the grid is redrawn. Choosing a location sets the shared boxIP and boxPort,
' restarts the UDP listener on that port and, outside safe mode, calls sync until the main form's
' last-command label stops reading No Response. In safe mode a choice only arms btOverwrite, which
' replays each frmMain setter in turn and tallies passed and failed saves in shared strings.
Namespace DraviVia
Public Class LocationManager
    ''' <summary>
    ''' Safe mode shows the overwrite controls. The edit, remove and choose buttons are enabled here
    ''' only when the file exists and at least one entry was loaded from it.
    ''' </summary>
    Private Sub LocationManager_Load(sender As Object, e As EventArgs) Handles Me.Load
        If mySafeMode = True Then
            btOverwrite.Visible = True
            lbOverwrite.Visible = True
        Else
            lbOverwrite.Visible = False
            btOverwrite.Visible = False
        End If
        ' Assigning Checked raises ckbMulticast_CheckedChanged when the value differs from the
        ' current one, so opening with multicast already on runs sync and hides this form during
        ' load.
        ckbMulticast.Checked = multicast_enabled
        ' Places the form 10 pixels right of and 122 pixels below frmMain's top-left corner, so a
        ' main form at (100,50) puts this one at (110,172).
        Me.Location = New Point(frmMain.Location.X + 10, frmMain.Location.Y + 122)
        ' The working directory is changed for the whole process so that the relative
        ' LocationManager.dat name below resolves inside this documents subfolder.
        System.IO.Directory.SetCurrentDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT")


        If System.IO.File.Exists("LocationManager.dat") Then
            locationManagerLoad()
            updateDGV()
            If lmEntries > 0 Then
                btEdit.Enabled = True
                btRemove.Enabled = True
                btChoose.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row i of the grid always mirrors lmData(i) for i from 0 to lmEntries-1; the edit, choose and
    ''' remove handlers depend on this when they map CurrentCell.RowIndex back to an array index.
    ''' </summary>
    Sub updateDGV()

        dgvLocations.Rows.Clear()
        If lmEntries > 0 Then
            For i As Integer = 0 To lmEntries - 1
                dgvLocations.Rows.Add()
                dgvLocations.Rows(i).Cells(0).Value = lmData(i).name
                dgvLocations.Rows(i).Cells(1).Value = lmData(i).ip
                dgvLocations.Rows(i).Cells(2).Value = lmData(i).port
            Next
        End If
        ' Saving here means any caller that changes lmData persists the change just by refreshing
        ' the grid; it also rewrites the file straight after loading.
        locationManagerSave()

    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        ' Show opens the create form modelessly, so this handler returns without waiting for a new
        ' entry.
        lmCreateNewLocation.Show()
        lmCreateNewLocation.Focus()
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        If dgvLocations.CurrentCell Is Nothing = False Then
            Dim targetRow As Integer = dgvLocations.CurrentCell.RowIndex
            ' The reserved unicast entry is recognised only by its displayed name, so any row with
            ' that exact name is also protected from editing.
            If dgvLocations.Rows(targetRow).Cells(0).Value.ToString = "TalbeTor's Unicast" Then
                tMsgBox("This cannot be edited.", True, 2000, True, False)

            Else
                ' lmCurrentEntry tells the change form which lmData slot to overwrite; the fields
                ' are then prefilled from that slot, and the name is selected so typing replaces
                ' it.
                lmCurrentEntry = targetRow
                lmChangeLocation.Show()
                lmChangeLocation.Focus()
                lmChangeLocation.tbPort.Text = lmData(targetRow).port.ToString
                lmChangeLocation.ipAddress.Text = lmData(targetRow).ip
                lmChangeLocation.tbName.Text = lmData(targetRow).name
                lmChangeLocation.tbName.Focus()
                lmChangeLocation.tbName.SelectAll()
            End If
        End If

    End Sub

    Private Sub btChoose_Click(sender As Object, e As EventArgs) Handles btChoose.Click
        Dim targetRow As Integer = dgvLocations.CurrentCell.RowIndex
        If lmData(targetRow).name = "TalbeTor's Unicast" Then
            If frmMain.lbUnitMAC.Text = "n/a" OrElse Not System.Text.RegularExpressions.Regex.IsMatch(frmMain.lbUnitMAC.Text, "^[0-9A-Fa-f:-]+$") Then
                MessageBox.Show("VCT does not know Vertex MAC address. Please load all from Vertex and retry.", "Error", MessageBoxButtons.OK)
                Exit Sub
            Else
                tMsgBox("Configuring ARP table.", False, 0, False, False)
                RunCommandCom("arp -s 172.16.16.2 " & frmMain.lbUnitMAC.Text, "", False)
                ' Each command gets one second before its status popup is closed and the next step
                ' starts.
                waitFor(1000)
                If timerMsgbox.Visible = True Then
                    timerMsgbox.Close()
                End If
                tMsgBox("Configuring routing table.", False, 0, False, False)
                RunCommandCom("route add 172.16.16.2 mask 255.255.255.255 172.16.16.2", "", False)
                waitFor(1000)
                If timerMsgbox.Visible = True Then
                    timerMsgbox.Close()
                End If
            End If

        End If
        If dgvLocations.CurrentCell Is Nothing = False Then
            boxIP = lmData(targetRow).ip
            boxPort = lmData(targetRow).port.ToString
            ' From here the choice applies to every location: the connection globals point at the
            ' entry and the listener moves to its port. The status bar stays red with No Response
            ' until a reply changes it.
            locationManagerIP = boxIP
            usingLocationManager = True
            LogWindow.restartUDPThread(Integer.Parse(boxPort))
            usingLocalUnit = False
            frmMain.tsLocation.Text = "Location: " & lmData(targetRow).name
            frmMain.tsLastCommand.Text = "Last Command: No Response"
            frmMain.ssMain.BackColor = Color.Red
            ' In safe mode no connection is attempted; the choice only arms the overwrite button
            ' and names the target.
            If mySafeMode = True Then
                btOverwrite.Enabled = True
                lbOverwrite.Text = "Unit to overwrite: " & lmData(targetRow).name
            Else
                ' Each pass calls sync and waits 400 ms. Success is judged only by whether the
                ' last-command label, set to No Response above, has been changed. Cancel exits
                ' with the listener already moved and this form still open.
                Do
                    sync(True)
                    waitFor(400)
                    If frmMain.tsLastCommand.Text.Contains("No Response") = True Then
                        If MsgBox("Could not connect.", MsgBoxStyle.RetryCancel, "Connection Failed") <> MsgBoxResult.Retry Then
                            Exit Sub
                        End If
                    Else
                        Exit Do
                    End If
                Loop
                tMsgBox("Connected.", True, 1000, True, False)
                boxIP = lmData(targetRow).ip
                boxPort = lmData(targetRow).port.ToString
                ' Removing the port before adding it keeps it in the combo box exactly once, at
                ' the end of the list.
                If frmMain.cbDestPort.Items.Contains(lmData(targetRow).port) Then
                    frmMain.cbDestPort.Items.Remove(lmData(targetRow).port)
                End If
                frmMain.cbDestPort.Items.Add(lmData(targetRow).port)
                frmMain.cbDestPort.Text = boxPort
                frmMain.tsPort.Text = "Port: " & boxPort
                downloadAll()
                ' When firmwareAbove reports firmware above the given threshold, the setup wizard
                ' runs after the full download.
                If firmwareAbove(73) Then
                    runSetupWizard(True)
                End If
                Me.Close()
            End If
        Else
            MsgBox("No location selected.")
        End If
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        Dim targetRow As Integer
        Dim i As Integer
        If dgvLocations.CurrentCell Is Nothing = False Then
            targetRow = dgvLocations.CurrentCell.RowIndex
            If dgvLocations.Rows(targetRow).Cells(0).Value.ToString = "TalbeTor's Unicast" Then
                tMsgBox("This cannot be deleted.", True, 2000, True, False)
            Else
                If MsgBox("Remove: " & dgvLocations.Rows(targetRow).Cells(0).Value.ToString, MsgBoxStyle.OkCancel, "Remove?") = MsgBoxResult.Ok Then
                    ' Entries after the removed one move down one slot. With lmEntries = 3 and
                    ' targetRow = 1, slot 2 goes to 1, slot 3 to 2 and slot 4 to 3. Slot 3 is then
                    ' blanked and the count drops to 2, leaving slots 0 and 1 visible.
                    For i = targetRow To lmEntries
                        lmData(i) = lmData(i + 1)
                    Next
                    lmData(lmEntries).name = ""
                    lmData(lmEntries).ip = ""
                    lmData(lmEntries).port = 0
                    ' The guard keeps the count from going below zero.
                    If lmEntries > 0 Then
                        lmEntries = lmEntries - 1
                    End If
                    ' With the list empty, the buttons that need a selected row are disabled;
                    ' updateDGV then redraws the grid and saves the shortened list.
                    If lmEntries = 0 Then
                        btEdit.Enabled = False
                        btRemove.Enabled = False
                        btChoose.Enabled = False
                    End If
                    updateDGV()
                End If
            End If
        End If
    End Sub

    Private Sub btLocalUnit_Click(sender As Object, e As EventArgs) Handles btLocalUnit.Click
        If mySafeMode = False Then
            Do
                ' Turning multicast off through the checkbox raises its CheckedChanged handler,
                ' which re-enables choose and local unit. The location text that handler writes is
                ' replaced below.
                multicast_enabled = False
                ckbMulticast.Checked = multicast_enabled
                localUnitFound = False
                usingLocationManager = False
                ' The listener moves to the configured port before broadcastFind, and
                ' localUnitFound and boxIP are read after a two-second wait for replies.
                LogWindow.restartUDPThread(My.Settings.vertexPort)
                broadcastFind()
                waitFor(2000)
                If localUnitFound = True Then
                    usingLocalUnit = True
                    frmMain.tsLocation.Text = "Location: Local Unit:" & boxIP
                    frmMain.tsLastCommand.Text = "Last Command: No Response"
                    frmMain.ssMain.BackColor = Color.Red
                    downloadAll()
                    Me.Close()
                    Exit Sub
                Else
                    ' On failure the status bar still shows whatever address boxIP last held.
                    usingLocalUnit = False
                    frmMain.tsLocation.Text = "Location: Local Unit:" & boxIP
                    frmMain.tsLastCommand.Text = "Last Command: No Response"
                    frmMain.ssMain.BackColor = Color.Red
                End If
            Loop While MsgBox("Could not connect.", MsgBoxStyle.RetryCancel, "Connection Failed") = MsgBoxResult.Retry
        Else
            If MsgBox("This will overwrite data on all local units. Please disconnect units which do not need the overwrite." & vbCr & vbCr & "Choose broadcast overwrite?", MsgBoxStyle.OkCancel, "Warning!") = MsgBoxResult.Ok Then
                boxIP = "255.255.255.255"
                btOverwrite.Enabled = True
                lbOverwrite.Text = "Unit to overwrite: Local Unit(s)"
            End If

        End If
    End Sub

    Private Sub btOverwrite_Click(sender As Object, e As EventArgs) Handles btOverwrite.Click
        If MsgBox("Are you sure you wish to overwrite all data?", MsgBoxStyle.OkCancel, "Warning!") = MsgBoxResult.Ok Then
            ' Each step below enables a frmMain setter button only around a direct call to its
            ' click handler, then waits. The step passes only if safeModeSavePassedString then
            ' contains the expected label; otherwise the label is appended to the failed string.
            showRefreshingResponse()
            tMsgBox("Overwriting...please wait.", False, 0, False, False)
            ' overallConnected is set before each setter and restored to True after each wait,
            ' whatever the step left in it.
            overallConnected = True
            frmMain.btSetUnitNumber.Enabled = True
            frmMain.btSetUnitNumber_Click(sender, e)
            frmMain.btSetUnitNumber.Enabled = False
            waitFor(400)
            If overallConnected = False Then overallConnected = True
            If safeModeSavePassedString.Contains("Unit Number") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Unit Number" & vbCr
            End If

            'IP SETTINGS
            frmMain.btSetIPSettings.Enabled = True
            frmMain.btSetIPSettings_Click(sender, e)
            overallConnected = False
            frmMain.btSetIPSettings.Enabled = False
            waitFor(400)
            If overallConnected = False Then overallConnected = True
            If safeModeSavePassedString.Contains("IP Settings") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "IP Settings" & vbCr
            End If

            'PORTS
            frmMain.btSetPorts.Enabled = True
            frmMain.btSetPorts_Click(sender, e)
            overallConnected = False
            frmMain.btSetPorts.Enabled = False
            waitFor(400)
            If safeModeSavePassedString.Contains("UDP Port") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "UDP Port" & vbCr
            End If
            If overallConnected = False Then overallConnected = True

            'DNS
            frmMain.btSetDNSAddress.Enabled = True
            frmMain.btSetDNSAddress_Click(sender, e)
            overallConnected = False
            frmMain.btSetDNSAddress.Enabled = False
            waitFor(400)
            If safeModeSavePassedString.Contains("DNS IP Address") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "DNS IP Address" & vbCr
            End If
            If overallConnected = False Then overallConnected = True

            'TIME OFFSET
            frmMain.btSetTimeOffset.Enabled = True
            frmMain.btSetTimeOffset_Click(sender, e)
            overallConnected = False
            frmMain.btSetTimeOffset.Enabled = False
            waitFor(400)
            If safeModeSavePassedString.Contains("Time offset") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Time offset" & vbCr
            End If
            If overallConnected = False Then overallConnected = True

            'DAYLIGHT SAVINGS TIME
            frmMain.btSetDST.Enabled = True
            frmMain.btSetDST_Click(sender, e)
            overallConnected = False
            frmMain.btSetDST.Enabled = False
            waitFor(400)
            If safeModeSavePassedString.Contains("Daylight Savings Time") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Daylight Savings Time" & vbCr
            End If
            If overallConnected = False Then overallConnected = True

            'TIME SERVER
            frmMain.btSetTimeServers.Enabled = True
            frmMain.btSetTimeServers_Click(sender, e)
            overallConnected = False
            frmMain.btSetTimeServers.Enabled = False
            ' The time-server step gets two seconds and is checked for four separate server
            ' labels.
            waitFor(2000)
            If overallConnected = False Then overallConnected = True
            If safeModeSavePassedString.Contains("Time Server 1") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Time Server 1" & vbCr
            End If
            If safeModeSavePassedString.Contains("Time Server 2") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Time Server 2" & vbCr
            End If
            If safeModeSavePassedString.Contains("Time Server 3") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Time Server 3" & vbCr
            End If
            If safeModeSavePassedString.Contains("Time Server 4") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Time Server 4" & vbCr
            End If

            'DATA FORMAT
            frmMain.btSetDataFormatting.Enabled = True
            frmMain.btSetDataFormatting_Click(sender, e)
            overallConnected = False
            frmMain.btSetDataFormatting.Enabled = False
            ' Data formatting gets the longest wait, three seconds, because nine labels are
            ' checked after it.
            waitFor(3000)
            If overallConnected = False Then overallConnected = True
            If safeModeSavePassedString.Contains("Mode I/G/S") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Mode I/G/S" & vbCr
            End If
            If safeModeSavePassedString.Contains("Broadcast IP Address") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Broadcast IP Address" & vbCr
            End If
            If safeModeSavePassedString.Contains("Baud Rate") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Baud Rate" & vbCr
            End If
            ' The search text here is shorter than the label recorded on failure, so the passed
            ' string only needs to contain the shorter text.
            If safeModeSavePassedString.Contains("Call accounting") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Call Accounting IP Address" & vbCr
            End If
            If safeModeSavePassedString.Contains("Stream w/o") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Stream w/o dashes and dollar sign" & vbCr
            End If
            If safeModeSavePassedString.Contains("Format C/L") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Format C/L" & vbCr
            End If
            If safeModeSavePassedString.Contains("Stream S/E/B") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Stream S/E/B" & vbCr
            End If
            If safeModeSavePassedString.Contains("Outbound") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Outbound" & vbCr
            End If
            If safeModeSavePassedString.Contains("Detailed") = False Then
                safeModeSaveFailedString = safeModeSaveFailedString & "Detailed" & vbCr
            End If

            ' Sending this data has no pass or fail check and adds nothing to either string.
            frmMain.btSendGRData.Enabled = True
            frmMain.btSendGRData_Click(sender, e)
            frmMain.btSendGRData.Enabled = False
            waitFor(400)
            If overallConnected = False Then overallConnected = True
            If timerMsgbox.Visible = True Then
                timerMsgbox.Close()
            End If


            MsgBox("Saves Passed: " & vbCr & safeModeSavePassedString & vbCr & vbCr & "Saves Failed: " & vbCr & safeModeSaveFailedString)

            ' Any failed label selects the error indicator; the counters and both strings are then
            ' cleared so the next overwrite starts from empty.
            If safeModeSaveFailedString.Length > 0 Then
                showErrorResponse()
            Else
                showOverwritten()
            End If
            totalSaves = 0
            safeModeSavePassedString = ""
            safeModeSaveFailedString = ""
        End If
    End Sub

    Private Sub ckbMulticast_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMulticast.CheckedChanged
        ' Switching multicast either way ends use of a saved location and sets the location text
        ' to multicast. While multicast is on, choosing a location or finding a local unit is
        ' blocked.
        usingLocationManager = False
        multicast_enabled = ckbMulticast.Checked
        btChoose.Enabled = Not multicast_enabled
        btLocalUnit.Enabled = Not multicast_enabled
        frmMain.tsLocation.Text = "Location: Multi-casting"
        ' Enabling multicast syncs at once and hides this form instead of closing it.
        If multicast_enabled = True Then
            sync(True)
            Me.Hide()
        End If
    End Sub
End Class
End Namespace
