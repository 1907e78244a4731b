' Windows Forms button, radio and key-filter handlers that push time offset, daylight saving,
' station routing, unit number and packet-capture settings to a device over UDP. Most senders
' first call sync(True), sometimes in a retry loop, and then proceed only if overallConnected,
' mySafeMode or advancedMode is set; otherwise they show connectionError or lmConnectionError
' depending on whether the status location reads "Local". Each send sets settingThis to name the
' operation, clears or sets a shared flag, opens a UDP connection, sends a "^^VxW"-prefixed
' command and disconnects. The handler then polls that flag with waitFor to see whether the device
' answered. Station routing is serialized by saveSR into fixed-width records and logged to
' transfersLog by tlStationRouting or tlShowFailedSR.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text
Imports System.Math

Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the time offset, then for some firmware restarts the device, and finally resyncs
    ''' whether or not the offset was sent.
    ''' </summary>
    Sub btSetTimeOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetTimeOffset.Click
        If overallConnected Or mySafeMode Or advancedMode Then
            ' Manual entry takes hours and minutes straight from the two combo boxes; otherwise
            ' the offset comes from the myTimeZones entry at the same index as the selected time
            ' zone.
            If rbTOEnter.Checked = True Then
                Dim tempHrs As Integer = Integer.Parse(CStr(cbTOHours.SelectedItem))
                Dim tempMins As Integer = Integer.Parse(CStr(cbTOMins.SelectedItem))
                setTimeOffset(tempHrs, tempMins, True)
            Else
                Dim tempHrs As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetHrs
                Dim tempMins As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetMins
                setTimeOffset(tempHrs, tempMins, True)
            End If
        Else
            ' The message depends on the connection type: a location containing "Local" gets
            ' connectionError, any other gets lmConnectionError.
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If

        ' Runs even when the offset was not sent, because it sits outside the connection check.
        If lbFirmwareVersion.Text.Contains("73") Then
            ' Cleared before the boot command so the poll below only ends on a completion
            ' signalled after this send.
            bootUpFinished = False
            udpConnect("", "")
            udpSendMessage("^^VxWBOOT")
            udpDisconnect()
            Dim quickBootWaitCounter As Integer = 0
            ' Polls every 500 ms for at most 60 rounds, so it waits up to about 30 seconds and
            ' stops early once bootUpFinished turns True.
            While bootUpFinished = False And quickBootWaitCounter < 60
                waitFor(500)
                quickBootWaitCounter += 1
            End While
        End If

        sync(True)

    End Sub

    ''' <summary>
    ''' Keystrokes whose uppercase form is not in the allowed character string are marked handled,
    ''' so the combo box ignores typed text and the user picks from the list.
    ''' </summary>
    Private Sub cbTOHours_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbTOHours.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbTOMins_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbTOMins.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbTimeOffset_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbTimeOffset.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Retries sync before sending. Counter runs 0, 1, 2, 3, so sync is called at most four times,
    ''' and the loop stops as soon as overallConnected is set.
    ''' </summary>
    Sub btSetDST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetDST.Click
        Dim counter As Integer = 0
        Do
            sync(True)
            If overallConnected Then Exit Do
            If counter >= 3 Then counter = 0 : Exit Do
            counter += 1
        Loop

        If overallConnected Or mySafeMode Or advancedMode Then
            ' Combo indexes are zero-based and the device values are one-based, so every index
            ' gets 1 added. For example, a third list entry (index 2) is sent as 3.
            If ckbDLST.Checked = True Then
                Dim tempSMo As Integer = CInt(cbDSTS3.SelectedIndex) + 1
                Dim tempSWk As Integer = CInt(cbDSTS2.SelectedIndex) + 1
                Dim tempSDy As Integer = CInt(cbDSTS1.SelectedIndex) + 1
                Dim tempEMo As Integer = CInt(cbDSTE3.SelectedIndex) + 1
                Dim tempEWk As Integer = CInt(cbDSTE2.SelectedIndex) + 1
                Dim tempEDy As Integer = CInt(cbDSTE1.SelectedIndex) + 1
                setDST(tempSMo, tempSWk, tempSDy, tempEMo, tempEWk, tempEDy, True)
            Else
                ' Six zeros are sent when daylight saving is unchecked, so the rule is cleared
                ' rather than left as before.
                setDST(0, 0, 0, 0, 0, 0, True)
            End If
        Else
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The address and gateway fields and their lookup buttons can be edited only while static
    ''' addressing is selected.
    ''' </summary>
    Private Sub rbStatic_CheckedChanged(sender As Object, e As EventArgs) Handles rbStatic.CheckedChanged
        If rbStatic.Checked Then
            ipUnitIPAddress.Enabled = True
            ipGatewayAddress.Enabled = True
            miGatewayMACAddress.Enabled = True
            btGetGatewayIP.Enabled = True
            btGetGatewayMAC.Enabled = True
        Else
            btGetGatewayIP.Enabled = False
            btGetGatewayMAC.Enabled = False
            ipUnitIPAddress.Enabled = False
            ipGatewayAddress.Enabled = False
            miGatewayMACAddress.Enabled = False
        End If
    End Sub

    Private Sub cbDSTS1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTS1.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbDSTS2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTS2.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbDSTS3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTS3.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbDSTE1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTE1.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbDSTE2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTE2.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub cbDSTE3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDSTE3.KeyPress
        If Not "".Contains(Char.ToUpper(e.KeyChar)) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Lets through only digits and backspace; any other key is swallowed. Same rule as the other
    ''' port fields below.
    ''' </summary>
    Private Sub tbBoxPort_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not "1234567890".Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub ReadMeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReadMeToolStripMenuItem.Click
        OpenPDF(1)
    End Sub

    Private Sub btChangeVoiceChannels_Click(sender As Object, e As EventArgs) Handles btChangeVoiceChannels.Click
        If overallConnected Then
            changeVoiceChannels.Show()
            getMACAdrdress()
        Else
            tMsgBox(connectionError, False, 0, True, False)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub tbListPort_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not "1234567890".Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbSourcePortSIP_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not "1234567890".Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbDestPortSIP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbDestPort.KeyPress
        If Not "1234567890".Contains(Char.ToUpper(e.KeyChar)) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Compares only once the typed length equals the password length, so partial input never
    ''' triggers the "Incorrect password" message.
    ''' </summary>
    Private Sub tbSIPDumpPassword_TextChanged(sender As Object, e As EventArgs) Handles tbSIPDumpPassword.TextChanged
        If tbSIPDumpPassword.TextLength = globalPassword.Length Then
            If tbSIPDumpPassword.Text = globalPassword Then
                If advancedMode = False Then tMsgBox("Unlocked.", True, 1000, True, False)
                ' A correct password locks the box and enables the capture controls.
                tbSIPDumpPassword.Enabled = False
                btRCStart.Enabled = True
                btVoipPhonesDevices.Enabled = True
                btSIPCallData.Enabled = True
                rbCaptureAll.Enabled = True
                rbCaptureBootup.Enabled = True
                rbCaptureSIP.Enabled = True
                lbDumpStatus.Enabled = True
                btnSetSigFormat.Enabled = True
                ' rbCaptureAll is checked just above, so the following test takes its first branch
                ' and enables the SIP monitor checkbox.
                rbCaptureAll.Checked = True
                btnSetDups.Enabled = True
                ndMultiPackets.Enabled = True
                ckbMonitorSIP.Checked = True
                If rbCaptureAll.Checked Then
                    ckbMonitorSIP.Enabled = True
                Else
                    ckbMonitorSIP.Checked = False
                End If
            Else
                ' Selecting the text lets the next keystroke replace the wrong entry and start a
                ' fresh comparison.
                tMsgBox("Incorrect password.", True, 1000, True, False)
                tbSIPDumpPassword.Focus()
                tbSIPDumpPassword.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the capture dump, using the status label as state: "Off" means start, any other text
    ''' means stop.
    ''' </summary>
    Sub lbDumpStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDumpStatus.Click

        ' During a boot capture dumpingAllTraffic keeps its current value; otherwise it follows
        ' the capture radio buttons.
        If Not bootCapture Then
            If rbCaptureAll.Checked Or rbCaptureSIP.Checked Then
                dumpingAllTraffic = True
            Else
                dumpingAllTraffic = False
            End If

        End If


        If lbDumpStatus.Text = "Off" Then
            btRCStart.Enabled = True
            callFilter.btStart.Enabled = False
            callFilter.btStop.Enabled = True
            simFilter.btStartSIP.Enabled = False
            simFilter.btStopSIP.Enabled = True
            ' Capture mode cannot change while a dump runs; the stop branch re-enables these
            ' radios.
            rbCaptureAll.Enabled = False
            rbCaptureSIP.Enabled = False
            rbCaptureBootup.Enabled = False
            btRCStop.Enabled = True
            btRCStart.Enabled = False
            btRCCancel.Enabled = True
            pbSipDump.Maximum = 120
            pbSipDump.Value = 0
            ' The gateway-type form has its own progress bar, which mirrors this one only while
            ' that form is shown.
            If FrmSIPGatewayType.Visible Then
                FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum
                FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value
            End If


            If dumpingAllTraffic Then
                pbSipDump.Maximum = 120
                pbSipDump.Value = 0
                If FrmSIPGatewayType.Visible Then
                    FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum
                    FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value
                End If
            End If

            sync(True)
            If overallConnected Or debugging Then
                ' mySafeMode is forced True only while the menu item is unchecked and then
                ' restored to its saved value.
                Dim savedSafeMode As Boolean = mySafeMode
                mySafeMode = True
                CallMonitoringToolStripMenuItem.Checked = False
                mySafeMode = savedSafeMode

                ' Pause before opening the UDP connection for the start command.
                waitFor(800)

                udpConnect("", "")

                skipAmber = True
                settingThis = "startingDump"
                ' Set True before sending; the wait loop below treats the flag going False as the
                ' device confirming that the dump started.
                dumpStopped = True
                ' Keeps a copy of the start bytes in dumpStartArray; the same two bytes follow the
                ' "^^VxWSIPD" command.
                dumpStartArray = {&H4, &H57}
                udpSendMessageWByteArray("^^VxWSIPD", {&H4, &H57})
                udpDisconnect()

                Dim counter As Integer = 0

                If Not mySafeMode And Not runningSetupWizard Then
                    tMsgBox("Starting...Please wait.", False, 0, False, False)
                End If

                ' Waits at most 6 × 500 ms = 3 seconds for confirmation.
                While dumpStopped = True And counter < 6
                    waitFor(500)
                    counter += 1
                End While

                If timerMsgbox.Visible Then timerMsgbox.Close()

                ' The run time is 120 seconds when all traffic is captured and 60 otherwise;
                ' mySipTimer counts sipTimerTimeLeft down.
                If dumpStopped = False Then
                    If dumpingAllTraffic Then
                        sipTimerTimeLeft = 120
                    Else
                        sipTimerTimeLeft = 60
                    End If
                    mySipTimer.Start()

                    sipDumpRunning = True

                    If callFilterActive Then
                        callFilter.lbCallFilterActive.Text = "Active"
                        callFilter.lbCallFilterActive.ForeColor = Color.Green
                    Else
                        callFilter.lbCallFilterActive.Text = "Not Active"
                        callFilter.lbCallFilterActive.ForeColor = Color.DarkRed
                    End If
                    If simFilterActive Then
                        simFilter.lbSIMFilterActive.Text = "Active"
                        simFilter.lbSIMFilterActive.ForeColor = Color.Green
                    Else
                        simFilter.lbSIMFilterActive.Text = "Not Active"
                        simFilter.lbSIMFilterActive.ForeColor = Color.DarkRed
                    End If

                    ' The label text is the toggle state, so it changes to "Running" only after
                    ' the device confirms; a failed start leaves it "Off" and the next click
                    ' retries.
                    lbDumpStatus.Text = "Running"
                Else
                    If Not debugging Then tMsgBox("Dump could not be started. Please try again.", True, 3000, True, False)
                End If
            Else
                If Not debugging Then tMsgBox("Dump could not be started. Please try again.", True, 3000, True, False)
            End If
        Else
            btRCStart.Enabled = True
            btRCCancel.Enabled = False
            btRCStop.Enabled = False
            rbCaptureAll.Enabled = True
            rbCaptureSIP.Enabled = True
            rbCaptureBootup.Enabled = True
            callFilter.btStart.Enabled = True
            callFilter.btStop.Enabled = False
            simFilter.btStartSIP.Enabled = True
            simFilter.btStopSIP.Enabled = False

            ' Zeroes the remaining capture time before the stop command is sent.
            sipTimerTimeLeft = 0

            waitFor(800)

            udpConnect("", "")

            settingThis = "stoppingDump"
            ' Mirror of the start logic: cleared before sending, and the loop below waits for it
            ' to become True.
            dumpStopped = False

            ReDim dumpStartArray(1)
            ' Two zero bytes after "^^VxWSIPD" mean stop, versus &H4 &H57 for start.
            udpSendMessageWByteArray("^^VxWSIPD", {&H0, &H0})
            udpDisconnect()

            Dim counter As Integer = 0

            If Not mySafeMode And Not runningSetupWizard And Not rebootingFromBadBoot Then
                tMsgBox("Stopping...Please wait.", False, 0, False, False)
            End If

            ' Same 3-second limit as the start wait.
            While dumpStopped = False And counter < 6
                waitFor(500)
                counter += 1
            End While

            If timerMsgbox.Visible Then timerMsgbox.Close()

            ' When the device does not confirm, the code shows a 6-second message, waits while
            ' time remains and the message is open, pauses another second and resyncs so the
            ' connection is rebuilt.
            If dumpStopped = False And mySafeMode = False Then
                If Not rebootingFromBadBoot And Not debugging Then tMsgBox("Dump unable to stop. Please wait until VCT has established new connection...", True, 6000, False, False)
                While sipTimerTimeLeft <> 0 And timerMsgbox.Visible
                    waitFor(100)
                End While

                waitFor(1000)
                sync(True)
            End If

            ' Checks the menu item again with mySafeMode set; afterwards mySafeMode is False
            ' whatever its value was before the dump.
            mySafeMode = True
            CallMonitoringToolStripMenuItem.Checked = True
            mySafeMode = False

            lbDumpStatus.Text = "Off"
            ' Both filter flags are cleared, so the labels below always show "Not Active" after a
            ' stop.
            callFilterActive = False
            simFilterActive = False

            If callFilterActive Then
                callFilter.lbCallFilterActive.Text = "Active"
                callFilter.lbCallFilterActive.ForeColor = Color.Green
            Else
                callFilter.lbCallFilterActive.Text = "Not Active"
                callFilter.lbCallFilterActive.ForeColor = Color.DarkRed
            End If
            If simFilterActive Then
                simFilter.lbSIMFilterActive.Text = "Active"
                simFilter.lbSIMFilterActive.ForeColor = Color.Green
            Else
                simFilter.lbSIMFilterActive.Text = "Not Active"
                simFilter.lbSIMFilterActive.ForeColor = Color.DarkRed
            End If

            sync(True)
        End If

    End Sub

    ''' <summary>
    ''' Shows the routing editor in a normal, taskbar-visible window and refreshes its grid.
    ''' Enabling the send button lets any edits be pushed.
    ''' </summary>
    Private Sub btEditRoutingTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditRoutingTable.Click
        editGroupRouting.WindowState = FormWindowState.Normal
        editGroupRouting.ShowInTaskbar = True
        editGroupRouting.Show()
        editGroupRouting.updateDGV()
        editGroupRouting.BringToFront()
        editGroupRouting.Focus()
        btSendGRData.Enabled = True
    End Sub

    ''' <summary>
    ''' Appends the entry count and one fixed-width record per routing entry after the header bytes
    ''' already in the buffer, then sends the filled part. currentSpot is passed ByVal, so only the
    ''' local copy advances.
    ''' </summary>
    Private Sub saveSR(byteArrayToSend() As Byte, currentSpot As Integer)
        ' The count is one byte, so it must fit 0–255.
        byteArrayToSend(currentSpot) = grEntries
        currentSpot += 1

        Dim totalStations As Integer = Firmware.Capabilities.TotalStations

        For i As Integer = 0 To (grEntries - 1)
            ' Despite the variable name, these are the station-name bytes; the phone ID is encoded
            ' separately below.
            Dim phoneIDBytesTemp As Byte() = Encoding.ASCII.GetBytes(grData(i).stationName)
            Dim comIPTemp As String() = grData(i).comIP.Split(".")
            Dim comIPBytesTemp(3) As Byte

            comIPBytesTemp(0) = CByte(Integer.Parse(comIPTemp(0).Trim()))
            comIPBytesTemp(1) = CByte(Integer.Parse(comIPTemp(1).Trim()))
            comIPBytesTemp(2) = CByte(Integer.Parse(comIPTemp(2).Trim()))
            comIPBytesTemp(3) = CByte(Integer.Parse(comIPTemp(3).Trim()))

            ' phoneMAC must have six dash-separated hex pairs, parsed base 16. For example,
            ' "00-1A-2B-3C-4D-5E" gives 0x00, 0x1A, 0x2B, 0x3C, 0x4D, 0x5E.
            Dim phoneMACTemp As String() = grData(i).phoneMAC.Split("-")
            Dim phoneMACBytesTemp(5) As Byte

            phoneMACBytesTemp(0) = Convert.ToInt32(phoneMACTemp(0).Trim(), 16)
            phoneMACBytesTemp(1) = Convert.ToInt32(phoneMACTemp(1).Trim(), 16)
            phoneMACBytesTemp(2) = Convert.ToInt32(phoneMACTemp(2).Trim(), 16)
            phoneMACBytesTemp(3) = Convert.ToInt32(phoneMACTemp(3).Trim(), 16)
            phoneMACBytesTemp(4) = Convert.ToInt32(phoneMACTemp(4).Trim(), 16)
            phoneMACBytesTemp(5) = Convert.ToInt32(phoneMACTemp(5).Trim(), 16)

            Dim phoneIDBytes As Byte() = Encoding.ASCII.GetBytes(grData(i).phoneID)

            ' Layout per record: station name zero-padded to 10 bytes, 4 IP bytes, 6 MAC bytes,
            ' then phone ID zero-padded to 15 bytes, 35 bytes in all. For example, "ST1" is
            ' written as 3 name bytes plus 7 zeros.
            For j As Integer = 0 To (phoneIDBytesTemp.Length - 1)
                byteArrayToSend(currentSpot) = phoneIDBytesTemp(j)
                currentSpot += 1
            Next

            ' The padding loop runs only for names shorter than 10 bytes; a longer name is written
            ' in full with no padding.
            If phoneIDBytesTemp.Length <> 10 Then
                For n As Integer = 0 To (10 - (phoneIDBytesTemp.Length) - 1)
                    byteArrayToSend(currentSpot) = 0
                    currentSpot += 1
                Next
            End If

            For k As Integer = 0 To 3
                byteArrayToSend(currentSpot) = comIPBytesTemp(k)
                currentSpot += 1
            Next

            For G As Integer = 0 To 5
                byteArrayToSend(currentSpot) = phoneMACBytesTemp(G)
                currentSpot += 1
            Next

            For j As Integer = 0 To (phoneIDBytes.Length - 1)
                byteArrayToSend(currentSpot) = phoneIDBytes(j)
                currentSpot += 1
            Next

            If phoneIDBytes.Length <> 15 Then
                For n As Integer = 0 To (15 - (phoneIDBytes.Length) - 1)
                    byteArrayToSend(currentSpot) = 0
                    currentSpot += 1
                Next
            End If
        Next

        'send

        Dim tempByteArray(currentSpot - 1) As Byte
        For j As Integer = 0 To (tempByteArray.Length - 1)
            tempByteArray(j) = byteArrayToSend(j)
        Next

        showRefreshingResponse()

        ' Cleared before sending so the connection state is rebuilt from the device's reply.
        overallConnected = False

        ' Reset here; the caller reads it after a wait to choose between showResponse and
        ' showNoResponse.
        savedSRData = False

        settingThis = "stationRouting"

        ' Copies the bytes after the first eight, which are the "^VxWNOTE" header when
        ' btSendGRData is the caller, into srDataSent.
        Dim newTempByteArray(tempByteArray.Length - 8) As Byte

        For j As Integer = 8 To tempByteArray.Length - 1
            newTempByteArray(j - 8) = tempByteArray(j)
        Next

        srDataSent = newTempByteArray

        udpConnect("", "")

        ' The full buffer, header included, is sent after a leading "^".
        udpSendMessageWByteArray("^", tempByteArray)

        udpDisconnect()

    End Sub
    ''' <summary>
    ''' Logs the previous and new routing tables after a successful save. It then copies the new
    ''' entries into grDataOld, indexes 0 to TotalStations, so the next log compares against what
    ''' was just saved.
    ''' </summary>
    Private Sub tlStationRouting()
        transfersLog &= "--------------PASSED-------------"

        transfersLog &= "----Old Station Routing Data----" & vbCr
        For i As Integer = 0 To (grEntriesOld - 1)
            transfersLog &= "Entry: " & grDataOld(i).stationName & vbCr
            transfersLog &= "ComIP: " & grDataOld(i).comIP & vbCr
            transfersLog &= "Phone Mac: " & grDataOld(i).phoneMAC & vbCr
            transfersLog &= "Phone ID: " & grDataOld(i).phoneID & vbCr
            transfersLog &= "----------------------" & vbCr
        Next

        transfersLog &= "-------------------------------" & vbCr

        transfersLog &= "----New Station Routing Data----" & vbCr
        For i As Integer = 0 To (grEntries - 1)
            transfersLog &= "Entry: " & grData(i).stationName & vbCr
            transfersLog &= "ComIP: " & grData(i).comIP & vbCr
            transfersLog &= "Phone Mac: " & grData(i).phoneMAC & vbCr
            transfersLog &= "Phone ID: " & grData(i).phoneID & vbCr
            transfersLog &= "----------------------" & vbCr
        Next

        grEntriesOld = grEntries
        For i As Integer = 0 To Firmware.Capabilities.TotalStations
            grDataOld(i).stationName = grData(i).stationName
            grDataOld(i).comIP = grData(i).comIP
            grDataOld(i).phoneMAC = grData(i).phoneMAC
            grDataOld(i).phoneID = grData(i).phoneID
        Next
    End Sub
    ''' <summary>
    ''' Logs the same old-versus-new listing for a failed save but leaves grDataOld untouched, so it
    ''' still holds the last saved table.
    ''' </summary>
    Private Sub tlShowFailedSR()
        transfersLog &= "-------------FAILED-------------"
        transfersLog &= "----Old Station Routing Data----" & vbCr
        For i As Integer = 0 To (grEntriesOld - 1)
            transfersLog &= "Entry: " & grDataOld(i).stationName & vbCr
            transfersLog &= "ComIP: " & grDataOld(i).comIP & vbCr
            transfersLog &= "Phone Mac: " & grDataOld(i).phoneMAC & vbCr
            transfersLog &= "Phone ID: " & grDataOld(i).phoneID & vbCr
            transfersLog &= "----------------------" & vbCr
        Next

        transfersLog &= "-------------------------------" & vbCr

        transfersLog &= "----New Station Routing Data----" & vbCr

        For i As Integer = 0 To (grEntries - 1)
            transfersLog &= "Entry: " & grData(i).stationName & vbCr
            transfersLog &= "ComIP: " & grData(i).comIP & vbCr
            transfersLog &= "Phone Mac: " & grData(i).phoneMAC & vbCr
            transfersLog &= "Phone ID: " & grData(i).phoneID & vbCr
            transfersLog &= "----------------------" & vbCr
        Next

    End Sub
    ''' <summary>
    ''' Builds the routing packet and sends it through saveSR, then judges success from the
    ''' status-bar text.
    ''' </summary>
    Sub btSendGRData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSendGRData.Click

        ' Same four-attempt sync retry as the daylight-saving handler.
        Dim counter As Integer = 0
        Do
            sync(True)
            If overallConnected Then Exit Do
            If counter >= 3 Then counter = 0 : Exit Do
            counter += 1
        Loop

        If overallConnected Or mySafeMode Or advancedMode Then

            'populate the byteArray
            Dim byteArrayToSend(2000) As Byte
            Dim updateString As String = "^VxWNOTE"
            ' The 8 ASCII header bytes go at the start of the buffer, and currentSpot ends at 8
            ' for saveSR.
            Dim startBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(updateString)
            Dim currentSpot As Integer = 0
            For i As Integer = 0 To (startBytes.Length - 1)
                byteArrayToSend(i) = startBytes(i)
                currentSpot += 1
            Next

            saveSR(byteArrayToSend, currentSpot)

            If savingPjBackup = False Then tMsgBox("Please wait. Saving...", False, 0, False, False)

            waitFor(1000) 'wait since you just sent the bytes to device

            If timerMsgbox.Visible = True And savingPjBackup = False Then
                timerMsgbox.Close()
            End If

            ' savedSRData was cleared in saveSR, so only a reply during the one-second wait sets
            ' it True.
            If savedSRData = True Then
                showResponse()
            Else
                showNoResponse()
            End If
            ' Success is read from the last-command status text: anything other than "No Response"
            ' or "Refreshing" counts as saved.
            If Not tsLastCommand.Text.Contains("No Response") And Not tsLastCommand.Text.Contains("Refreshing") Then
                If mySafeMode = False And savingAll = False Then tMsgBox("Station routing data saved correctly.", True, 1200, True, False)
                tlStationRouting()
                transfersLogSave()
                ' Disabled after a successful save until the routing editor is opened again.
                btSendGRData.Enabled = False
                btSendGRData.BackColor = Color.Transparent
                LogWindow.disableButtons()
            Else
                ' In safe mode a failure shows nothing and is not logged.
                If mySafeMode = False Then
                    MsgBox("Station Routing not saved correctly.")
                    tlShowFailedSR()
                End If
            End If
        Else
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts only an entry of exactly six characters, then retries sync up to four times like the
    ''' other senders.
    ''' </summary>
    Sub btSetUnitNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetUnitNumber.Click
        If tbUnitNumber.Text.Length = 6 Then
            Dim counter As Integer = 0
            Do
                sync(True)
                If overallConnected Then Exit Do
                If counter >= 3 Then counter = 0 : Exit Do
                counter += 1
            Loop

            If overallConnected Or mySafeMode Then
                ' Sends only when the current value differs from the stored old value, except that
                ' safe mode always sends.
                If slData(2).now <> slData(2).old Or mySafeMode Then
                    showRefreshingResponse()

                    Dim unitNum As String = tbUnitNumber.Text
                    settingThis = "UNIT"
                    ' Records what was sent in slData(2).sent before overallConnected is cleared
                    ' and the "^^VxWUNIT" command goes out, after which isSaved is called.
                    slData(2).sent = unitNum

                    overallConnected = False

                    udpConnect("", "")
                    udpSendMessage("^^VxWUNIT" & unitNum)
                    udpDisconnect()

                    isSaved()
                End If
            Else
                If tsLocation.Text.Contains("Local") Then
                    tMsgBox(connectionError, False, 0, True, False)
                Else
                    tMsgBox(lmConnectionError, False, 0, True, False)
                End If
            End If
        Else
            tMsgBox("Unit number must be six digits long.", False, 0, True, False)
        End If

    End Sub

End Class
End Namespace
