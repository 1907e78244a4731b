' Handles the main form's signal and option controls for the unit. The main ones are a
' password-gated switch into a fixed-address mode and the packing of several settings into one
' option byte, which is sent with the OPT1 write command. Entering the mode backs up the
' configuration, then rewrites the addresses and the option value. Leaving it restores the backup
' and pushes it back with save-all. Option controls rebuild the whole byte through
' CreateOptionByte and compare it, as text, with slData(19).old to light a set button, while
' SetOptionByte and SetSigFormat sync, connect, send, disconnect and wait on isSaved through
' shared state such as overallConnected, mySafeMode and settingThis.
Imports DraviVia.Mod1
Imports System.Text.RegularExpressions
Imports System.Net.Sockets
Imports System.Threading
Imports System.Collections.Generic
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation


Namespace DraviVia
Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Toggles the fixed-address mode. Turning it on saves a location entry, backs up settings,
    ''' fixes the addresses, asks for the data gateway MAC and writes option value 64. Turning it
    ''' off removes the entry, writes 0, reloads the backup and pushes it to the unit with save-all.
    ''' </summary>
    Public Sub ckbPJFormat_Click(sender As Object, e As EventArgs) Handles ckbPJFormat.Click


        'PJ Format On flowchart
        Dim pswd As String = ""
        Dim authorized As Boolean = False
        ' When pjUnlocked is set no prompt is shown; otherwise an empty answer and a wrong one are
        ' both refused, each with its own message.
        If pjUnlocked Then
            authorized = True
        Else
            pswd = InputBox("Password: ", "Locked")
            If pswd <> "" Then
                If pswd = globalPassword Then
                    authorized = True
                Else
                    MsgBox("Incorrect password.")
                    authorized = False
                End If
            Else
                MsgBox("No password entered.")
                authorized = False
            End If
        End If
        If Not authorized Then Exit Sub

        ' The checked state is flipped here, only after authorization has passed.
        ckbPJFormat.Checked = Not ckbPJFormat.Checked
        If ckbPJFormat.Checked Then
            ckbPJFormat.ForeColor = Color.Red
        Else
            ckbPJFormat.ForeColor = Color.Black
        End If
        If ckbPJFormat.Checked Then
            'save location name if not already
            If lmEntries < 50 Then
                ' The entry is added only if it is absent and fewer than 50 entries exist, so
                ' switching the mode on repeatedly does not duplicate it.
                If Not LocationManagerContains("TalbeTor's Unicast") Then
                    lmData(lmEntries).name = "TalbeTor's Unicast"
                    lmData(lmEntries).ip = "172.16.16.2"
                    lmData(lmEntries).port = "3520"
                    lmEntries += 1
                    locationManagerSave()
                End If
            End If


            'backup settings
            configSettingsLastKnown(True)
            ' The backup has to be taken before any address changes, because the off path reloads
            ' it with configSettingsLoad(True).
            tMsgBox("Backing up settings...", False, 0, False, False)
            waitFor(1000)
            If timerMsgbox.Visible Then timerMsgbox.Close()
            ' False puts the controls into fixed mode: address fields hidden, btnCheckPJIps shown,
            ' output options locked and static addressing forced.
            EnableOutputFormats(False)

            'change ipaddress & gateway to pj format
            ipUnitIPAddress.Text = "172.16.16.2"
            ipGatewayAddress.Text = "172.16.16.1"
            Dim dataGateWayMac As Match
            Do
                ' The pattern accepts exactly six two-digit hex groups separated by dashes, so
                ' colon-separated or short input fails. Cancelling the InputBox yields an empty
                ' string, which also fails and leads to the retry prompt.
                dataGateWayMac = Regex.Match(InputBox("Please enter Data Gateway MAC address including dashes like below:", "Data Gateway", "xx-xx-xx-xx-xx-xx"), "^([a-fA-F0-9]{2})-([a-fA-F0-9]{2})-([a-fA-F0-9]{2})-([a-fA-F0-9]{2})-([a-fA-F0-9]{2})-([a-fA-F0-9]{2})$")
                If dataGateWayMac.Success Then
                    ' Group 0 is the whole match, uppercased, so "0a-1b-2c-3d-4e-5f" is stored as
                    ' "0A-1B-2C-3D-4E-5F".
                    miGatewayMACAddress.Text = dataGateWayMac.Groups.Item(0).Value.ToString().ToUpper
                    dataGatewayPjFormat = miGatewayMACAddress.Text
                    Exit Do
                End If
            Loop While MessageBox.Show("Input did not match valid MAC address. If this step is skipped, Vertex may not function properly. Retry?", "Invalid MAC", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
            ' Reached with a failed match only when the user answered No to retrying, so
            ' placeholder text is recorded instead of a MAC.
            If Not dataGateWayMac.Success Then dataGatewayPjFormat = "Not set at this time."


            '***write stuff***
            tMsgBox("Saving...please wait...", False, 0, False, False)
            ' mySafeMode is raised around the writes. In this file SetOptionByte and SetSigFormat
            ' treat it as permission to write without a live sync or a pending change, and
            ' btnSetDups_Click skips its password.
            mySafeMode = True
            btSetIPSettings_Click(New Object, New EventArgs())
            'wait for response 
            showRefreshingResponse()
            settingThis = "OPT1"
            ' In the bit layout CreateOptionByte builds, 64 sets only bit 6, the same bit the
            ' "Slow Start SDP & Frag. TCP" format sets.
            slData(19).sent = "64"
            overallConnected = False
            ' Each write in this file follows the same order: connect, send OPT1 with the byte,
            ' disconnect, then isSaved.
            udpConnect("", "")
            'SEND MESSAGE
            udpSendMessageWByte("^^VxWOPT1", 64)
            udpDisconnect()
            isSaved()
            mySafeMode = False
            If timerMsgbox.Visible Then timerMsgbox.Close()
            ' This box closes itself after 2000 ms; the loop at the end of the handler waits for
            ' that before returning.
            tMsgBox("Settings Saved.", True, 2000, True, False)

        Else
            'set ip settings back to default
            Dim pjLocIndex As Integer = LocationManagerIndexOf("TalbeTor's Unicast")
            If pjLocIndex <> -1 Then
                For i = pjLocIndex To lmEntries
                    lmData(i) = lmData(i + 1)
                Next
                lmData(lmEntries).name = ""
                lmData(lmEntries).ip = ""
                lmData(lmEntries).port = 0
                If lmEntries > 0 Then lmEntries -= 1
                locationManagerSave()
            End If
            ' Outgoing messages go back to the broadcast address on port 3520, since the fixed
            ' unit address is being abandoned.
            boxIP = "255.255.255.255"
            boxPort = "3520"
            EnableOutputFormats(True)
            tMsgBox("Resetting format...", False, 0, False, False)
            'send disable msg
            showRefreshingResponse()
            settingThis = "OPT1"
            ' Zero clears every option bit, the counterpart of the 64 sent when enabling.
            slData(19).sent = "0"
            overallConnected = False
            udpConnect("", "")
            'SEND MESSAGE
            udpSendMessageWByte("^^VxWOPT1", 0)
            udpDisconnect()
            isSaved()
            'return ip settings
            waitFor(500)
            If timerMsgbox.Visible Then timerMsgbox.Close()
            tMsgBox("Restoring backup.", False, 0, False, False)
            ' Reloads the settings that configSettingsLastKnown(True) saved on the enable path.
            configSettingsLoad(True)
            waitFor(1000)

            ' Both flags stay raised for the whole save-all and are cleared only after savingAll
            ' drops.
            pjFormatting = True
            savingPjBackup = True
            'select save all
            If timerMsgbox.Visible Then timerMsgbox.Close()
            tMsgBox("Restoring previous settings to Vertex...", False, 0, False, False)
            btSaveAllToUnit_Click(New Object, New EventArgs())
            ' Polls every 100 ms until the save-all started above reports it is finished.
            Do Until Not savingAll
                waitFor(100)
            Loop
            pjFormatting = False
            savingPjBackup = False
            If timerMsgbox.Visible Then timerMsgbox.Close()
            ' rbDHCP now reflects the restored backup, and a DHCP unit has to reboot to leave the
            ' fixed addresses.
            If rbDHCP.Checked Then
                MessageBox.Show("Since your previous setting was DHCP, Vertex needs to reboot. Please connect the Management port to the original, non TalbeTor's network and then select OK.", "New Connection Needed", MessageBoxButtons.OK)
                RebootUnitToolStripMenuItem_Click(New Object, New EventArgs())
            End If
            MessageBox.Show("Your Vertex has been restored to previous settings.", "Success", MessageBoxButtons.OK)
            ' Reads every setting back from the unit so the form matches what was restored.
            downloadAll()

        End If

        ' Keeps the handler from returning while a timed message box is still showing.
        Do While timerMsgbox.Visible
            waitFor(100)
        Loop

    End Sub

    ''' <summary>
    ''' Switches the form between normal mode (True) and fixed-address mode (False) by showing,
    ''' hiding, enabling or disabling the address and output controls, and recolours the mode
    ''' checkbox.
    ''' </summary>
    Sub EnableOutputFormats(setToThis As Boolean)
        'Used to show/hide controls for Pj formatting
        btnCheckPJIps.Visible = Not setToThis
        ipUnitIPAddress.Visible = setToThis
        lbUnitIPAddress.Visible = setToThis
        ipGatewayAddress.Visible = setToThis
        lbGatewatIpAddress.Visible = setToThis
        ipDestination.Visible = setToThis
        rbBroadcast.Enabled = setToThis
        rbSR.Enabled = setToThis
        rbSerial.Enabled = setToThis
        rb1200.Enabled = setToThis
        rb9600.Enabled = setToThis
        rb38400.Enabled = setToThis
        ckbCallAccounting.Enabled = setToThis
        ckbLimitedFormat.Enabled = setToThis
        rbDLBoth.Enabled = setToThis
        rbDLStart.Enabled = setToThis
        rbDLEnd.Enabled = setToThis
        ckbOutbound.Enabled = setToThis
        ckbDetailed.Enabled = setToThis
        ckbDollar.Enabled = setToThis
        ckbExtraSipFields.Enabled = setToThis
        ipDestination.Enabled = setToThis
        'disable switching to dhcp
        rbStatic.Checked = Not setToThis
        rbDHCP.Enabled = setToThis
        btnSetSigFormat.Enabled = setToThis
        cbSigFormat.Enabled = setToThis

        'not essential settings get set to default
        If setToThis Then
            ' Checking then clearing rbSerial raises its change events twice and leaves it
            ' unchecked.
            rbSerial.Checked = True
            rbSerial.Checked = False
        End If
        If setToThis Then
            ' Black in normal mode, red in fixed mode, matching the colour ckbPJFormat_Click sets.
            ckbPJFormat.ForeColor = Color.Black
        Else
            ckbPJFormat.ForeColor = Color.Red
        End If

    End Sub

    Private Sub btnCheckPJIps_Click(sender As Object, e As EventArgs) Handles btnCheckPJIps.Click
        ' The address fields are hidden in fixed mode, so this button is how the current values
        ' can still be seen.
        MessageBox.Show("Unit IP:   " & ipUnitIPAddress.Text & vbNewLine & vbNewLine & "Gateway IP:   " & ipGatewayAddress.Text, "IP's", MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' Writes option value 64 or 0. It makes up to four back-to-back sync attempts with no delay,
    ''' then writes only if connected or in safe mode, and only if the value changed or safe mode is
    ''' on. Otherwise it shows the local or remote connection error.
    ''' </summary>
    Private Sub SetSigFormat(pjFormat As Boolean)
        Dim data As Byte = 0
        If pjFormat Then
            data = 64
        Else
            data = 0
        End If
        Dim timeOut As Integer = 0
        'Wait for sync
        Do
            sync(True)
            If overallConnected Then Exit Do
            If timeOut < 3 Then
                timeOut += 1
            Else
                Exit Do
            End If
        Loop

        timeOut = 0
        If overallConnected Or mySafeMode Then
            ' now and old differ only when an option control has changed the byte since it was
            ' last read.
            If (slData(19).now <> slData(19).old) Or mySafeMode Then
                'save it
                'wait for response 
                showRefreshingResponse()
                settingThis = "OPT1"
                slData(19).sent = data
                overallConnected = False
                udpConnect("", "")
                'SEND MESSAGE
                udpSendMessageWByte("^^VxWOPT1", data)
                udpDisconnect()
                'Wait until saved
                isSaved()
            End If
        Else
            ' The location text decides which connection error message is shown.
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds or removes the suffix, so the title blinks while VctNeedsUpdating is set;
    ''' once it clears, whatever title the last tick left stays.
    ''' </summary>
    Private Sub timerUpdatingScroll_Tick(sender As Object, e As EventArgs) Handles timerUpdatingScroll.Tick
        If VctNeedsUpdating Then
            If Me.Text.Contains(" [VCT needs updating - goto Help/Check...]") Then
                Me.Text = "Vertex Configuration Tool V-" & My.Application.Info.Version.ToString
            Else
                Me.Text = "Vertex Configuration Tool V-" & My.Application.Info.Version.ToString & " [VCT needs updating - goto Help/Check...]"
            End If

        End If
    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles lbBadBoot.Click
        frmBadBootError.Show()
        frmBadBootError.WindowState = FormWindowState.Normal
        frmBadBootError.Focus()
    End Sub

    ''' <summary>
    ''' True only when static addressing is on and both address fields hold the fixed mode's values;
    ''' And evaluates all three conditions.
    ''' </summary>
    Public Function PJMode() As Boolean
        Return rbStatic.Checked And ipUnitIPAddress.Text = "172.16.16.2" And ipGatewayAddress.Text = "172.16.16.1"
    End Function

    Private Sub timerBlinkBadBoot_Tick(sender As Object, e As EventArgs) Handles timerBlinkBadBoot.Tick

        ' The mode label is refreshed on every blink tick, so it follows address edits without
        ' another handler.
        lbPJ.Visible = PJMode()

        Const txtOne As String = "  Vertex Has Issues  "
        Const txtTwo = "Click Here To Resolve"
        ' Alternates between the two texts; any other text, such as the label's initial one,
        ' resets to txtOne.
        Select Case lbBadBoot.Text
            Case txtTwo
                lbBadBoot.Text = txtOne
            Case txtOne
                lbBadBoot.Text = txtTwo
            Case Else
                lbBadBoot.Text = txtOne
        End Select
    End Sub

    Private Sub InstallationGuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallationGuideToolStripMenuItem.Click
        frmInstallationDiagram.Show()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        frmManual.Show()

    End Sub

    ''' <summary>
    ''' Mirrors the checkbox into the shared debugging flag.
    ''' </summary>
    Private Sub ckbDebug_CheckedChanged(sender As Object, e As EventArgs) Handles ckbDebug.CheckedChanged
        If ckbDebug.Checked Then
            debugging = True
        Else
            debugging = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes a folder tree depth-first. Attributes are reset to Normal so read-only files can be
    ''' deleted, and the final non-recursive Delete succeeds because the contents are already gone.
    ''' A missing target makes Directory.GetFiles throw.
    ''' </summary>
    Sub DeleteDirectory(ByVal target_dir As String)
        Dim files As String() = Directory.GetFiles(target_dir)
        Dim dirs As String() = Directory.GetDirectories(target_dir)

        For Each filePath As String In files
            File.SetAttributes(filePath, FileAttributes.Normal)
            File.Delete(filePath)
        Next

        For Each subDir As String In dirs
            DeleteDirectory(subDir)
        Next

        Directory.Delete(target_dir, False)
    End Sub

    '"Set Delivery Method to Multiple Duplicate Messages"
    Private Sub btnSetDups_Click(sender As Object, e As EventArgs) Handles btnSetDups.Click

        Dim pswd As String = ""
        Dim authorized As Boolean = False
        ' advancedMode or mySafeMode skip the prompt. An empty entry is refused silently, and a
        ' wrong one shows a message.
        If advancedMode Or mySafeMode Then
            authorized = True
        Else
            pswd = InputBox("Password: ", "Locked")
            If pswd <> "" Then
                If pswd = globalPassword Then
                    authorized = True
                Else
                    MsgBox("Incorrect password.")
                    authorized = False
                End If
            Else
                authorized = False
            End If
        End If
        If Not authorized Then Exit Sub

        'global change
        SetOptionByte()

    End Sub

    ''' <summary>
    ''' Builds the option byte and writes it under the same connection and change checks as
    ''' SetSigFormat. Sync is tried up to four times with 100 ms waits between attempts. silent
    ''' suppresses the save confirmation and the error messages, and the call parking checkbox is
    ''' disabled during the whole call.
    ''' </summary>
    Private Sub SetOptionByte(Optional silent As Boolean = False)

        ckbCallParking.Enabled = False
        ' The byte is built before syncing, so it reflects the controls as they were when the
        ' write began.
        Dim bytes As Byte() = CreateOptionByte()
        Dim timeOut As Integer = 0
        'Wait for sync
        Do
            sync(True)
            If overallConnected Then Exit Do
            If timeOut < 3 Then
                timeOut += 1
                waitFor(100)
            Else
                Exit Do
            End If
        Loop
        timeOut = 0
        If overallConnected Or mySafeMode Then
            If (slData(19).now <> slData(19).old) Or mySafeMode Then
                'wait for response 
                showRefreshingResponse()
                settingThis = "OPT1"
                overallConnected = False
                udpConnect("", "")

                'SEND MESSAGE
                Dim arr As New BitArray(8)
                ' bytes(j) holds bit 7-j, and i counts down from 7, so arr(k) receives bit k.
                ' BitArray.CopyTo then puts bit 0 in the lowest bit of buf(0); only buf(0) is
                ' used.
                Dim i As Integer = 7
                For Each bit As Byte In bytes
                    If bit = 0 Then
                        arr.Set(i, False)
                    Else
                        arr.Set(i, True)
                    End If
                    i -= 1
                Next
                Dim buf(1) As Byte
                arr.CopyTo(buf, 0)
                ' Stored as decimal text, for example "18", the same form the change handlers
                ' compare against old.
                slData(19).sent = Convert.ToInt32(buf(0)).ToString
                udpSendMessageWByte("^^VxWOPT1", buf(0))
                udpDisconnect()
                If Not silent Then
                    sync(True)
                    waitFor(250)
                    isSaved()
                End If
            End If
        Else
            If silent = False Then
                If tsLocation.Text.Contains("Local") Then
                    tMsgBox(connectionError, False, 0, True, False)
                Else
                    tMsgBox(lmConnectionError, False, 0, True, False)
                End If
            End If

        End If
        ' Re-enabled on every path, including when no write happened.
        ckbCallParking.Enabled = True
    End Sub

    ''' <summary>
    ''' Packs the controls into eight bits where result(k) is bit k: bits 0-2 packet count, bits 3-4
    ''' omitted leading digits, bit 5 call parking, bits 6-7 signature format. The array is returned
    ''' reversed, so optByte(0) is bit 7. Values no case matches leave their bits zero.
    ''' </summary>
    Private Function CreateOptionByte() As Byte()

        Dim result(7) As Integer


        Select Case cbSigFormat.SelectedItem
            Case "Standard"
                result(5) = 0
                result(6) = 0
                result(7) = 0
            Case "Allworks"
                result(5) = 0
                result(6) = 0
                result(7) = 1
            Case "Slow Start SDP & Frag. TCP"
                result(5) = 0
                result(6) = 1
                result(7) = 0
        End Select


        'Call Parking
        If ckbCallParking.Checked Then
            ' Call parking always decides bit 5, after the format cases have run.
            result(5) = 1
        Else
            result(5) = 0
        End If


        ' The digit count 0-3 is stored as a two-bit binary number, for example 3 sets both bits 3
        ' and 4.
        Select Case ndOmitLeadingDigits.Value
            Case 0
                result(3) = 0
                result(4) = 0
            Case 1
                result(3) = 1
                result(4) = 0
            Case 2
                result(3) = 0
                result(4) = 1
            Case 3
                result(3) = 1
                result(4) = 1
        End Select

        ' For the even counts the three bits hold the count divided by two (2 gives 1, 14 gives
        ' 7), and a count of 1 gives 0.
        Select Case ndMultiPackets.Value
            Case 1
                result(0) = 0
                result(1) = 0
                result(2) = 0
            Case 2
                result(0) = 1
                result(1) = 0
                result(2) = 0
            Case 4
                result(0) = 0
                result(1) = 1
                result(2) = 0
            Case 6
                result(0) = 1
                result(1) = 1
                result(2) = 0
            Case 8
                result(0) = 0
                result(1) = 0
                result(2) = 1
            Case 10
                result(0) = 1
                result(1) = 0
                result(2) = 1
            Case 12
                result(0) = 0
                result(1) = 1
                result(2) = 1
            Case 14
                result(0) = 1
                result(1) = 1
                result(2) = 1
        End Select


        ' Worked example: 4 packets, 2 omitted digits, Standard and no parking give result
        ' {0,1,0,0,1,0,0,0}, returned as {0,0,0,1,0,0,1,0}, which packs to 2 + 16 = 18.
        Dim optByte(7) As Byte

        Dim index As Integer = result.Length - 1
        For i = 0 To result.Length - 1
            optByte(index) = CByte(result(i))
            index -= 1
        Next

        Return optByte
    End Function

    ''' <summary>
    ''' Decrementing Value raises this event again. The changingMulti flag makes that nested call
    ''' return at once, and the outer call finishes the work.
    ''' </summary>
    Sub ndMultiPackets_ValueChanged(sender As Object, e As EventArgs) Handles ndMultiPackets.ValueChanged
        If changingMulti Then
            Exit Sub
        Else
            changingMulti = True
        End If
        ' Odd counts above 1 step down to the even value below, for example 3 becomes 2, because
        ' only 1 and even counts have a bit pattern.
        If ndMultiPackets.Value > 1 And ndMultiPackets.Value Mod 2 <> 0 Then
            ndMultiPackets.Value -= 1
        End If
        changingMulti = False
        ' The byte is rebuilt from all the controls and packed the same way as in SetOptionByte,
        ' with i starting at 7.
        Dim bytes As Byte() = CreateOptionByte()

        'SEND MESSAGE
        Dim arr As New BitArray(8)
        Dim i As Integer = bytes.Length - 1
        For Each bit As Byte In bytes
            If bit = 0 Then
                arr.Set(i, False)
            Else
                arr.Set(i, True)
            End If
            i -= 1
        Next

        Dim buf(1) As Byte
        arr.CopyTo(buf, 0)
        ' A match with old means nothing is pending, so btnSetDups is disabled and cleared.
        slData(19).now = Convert.ToInt32(buf(0)).ToString
        If slData(19).now = slData(19).old Then
            btnSetDups.BackColor = Color.Transparent
            btnSetDups.Enabled = False
        Else
            btnSetDups.BackColor = Color.FromArgb(&HFF, &HFF, &HC0)
            btnSetDups.Enabled = True
        End If


    End Sub


    ''' <summary>
    ''' Checking call parking forces extension digits and outbound on and locks them. Unchecking
    ''' unlocks them but leaves them checked, and ndExtDigits follows its own checkbox.
    ''' </summary>
    Sub ckbCallParking_CheckedChanged(sender As Object, e As EventArgs) Handles ckbCallParking.CheckedChanged
        If ckbCallParking.Checked Then
            ckbExtDigits.Checked = True
            ckbExtDigits.Enabled = False
            ndExtDigits.Enabled = False
            ckbOutbound.Enabled = False
            ckbOutbound.Checked = True
        Else
            ckbExtDigits.Enabled = True
            ndExtDigits.Enabled = ckbExtDigits.Checked
            ckbOutbound.Enabled = True
        End If

        Dim bytes As Byte() = CreateOptionByte()

        'SEND MESSAGE
        Dim arr As New BitArray(8)
        Dim i As Integer = bytes.Length - 1
        For Each bit As Byte In bytes
            If bit = 0 Then
                arr.Set(i, False)
            Else
                arr.Set(i, True)
            End If
            i -= 1
        Next

        Dim buf(1) As Byte
        arr.CopyTo(buf, 0)
        ' Same comparison against old, but this handler lights btSetDataFormatting.
        slData(19).now = Convert.ToInt32(buf(0)).ToString
        If slData(19).now = slData(19).old Then
            btSetDataFormatting.BackColor = Color.Transparent
            btSetDataFormatting.Enabled = False
        Else
            btSetDataFormatting.BackColor = Color.FromArgb(&HFF, &HFF, &HC0)
            btSetDataFormatting.Enabled = True
        End If

    End Sub

    Private Sub picCallParkingHelp_Click(sender As Object, e As EventArgs) Handles picCallParkingHelp.Click
        Dim x As String = "Used to capture call records when retrieving parked calls. Applicable only if your VoIP providers delivers Caller ID information using PAI or RPID Headers within a server UPDATE response to an outgoing INVITE sent to a Parking extension.  Contact FenmeMex for more information."

        ' The firmware note is added only when the unit reports a version below 106.
        If ThisUnitsFirmwareVersion < 106 Then
            x = x & " Firmware version of Vertex must be 106 or above."
        End If

        MessageBox.Show(x, "Call Parking Help")
    End Sub

    Private Sub ndOmitLeadingDigits_ValueChanged(sender As Object, e As EventArgs) Handles ndOmitLeadingDigits.ValueChanged
        Dim bytes As Byte() = CreateOptionByte()

        'SEND MESSAGE
        Dim arr As New BitArray(8)
        Dim i As Integer = bytes.Length - 1
        For Each bit As Byte In bytes
            If bit = 0 Then
                arr.Set(i, False)
            Else
                arr.Set(i, True)
            End If
            i -= 1
        Next

        Dim buf(1) As Byte
        arr.CopyTo(buf, 0)
        ' A byte that differs from old enables btSetDataFormatting; a match disables it.
        slData(19).now = Convert.ToInt32(buf(0)).ToString
        If slData(19).now <> slData(19).old Then
            btSetDataFormatting.Enabled = True
            btSetDataFormatting.BackColor = Color.FromArgb(&HFF, &HFF, &HC0)
        Else
            btSetDataFormatting.Enabled = False
            btSetDataFormatting.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub btnCopySIPGateway_Click(sender As Object, e As EventArgs) Handles btnCopySIPGateway.Click
        Clipboard.SetText(miSIPHostMAC.Text)
    End Sub

    Private Sub btnPasteSIPGateway_Click(sender As Object, e As EventArgs) Handles btnPasteSIPGateway.Click
        Dim clipText As String = Clipboard.GetText

        ' Colons become dashes so pasted MACs match the dash-separated form used elsewhere.
        If clipText.Contains(":") Then
            clipText = clipText.Replace(":", "-")
        End If

        miSIPHostMAC.Text = clipText

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("The Vertex reads 15 characters from the Caller ID Name field, normally starting at the first character. If your VoIP provider sends additional text before the actual Caller ID name, use this option to ignore leading text." & Environment.NewLine & Environment.NewLine & "Available on Firmware Versions 119 and above", "Leading Characters", MessageBoxButtons.OK)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MessageBox.Show("Some VoIP providers send leading digits before the actual Caller ID number, such as '9' or '91'.  If your application software requires a 10 digit Caller ID number to perform popups, use this option to ignore leading digits." & Environment.NewLine & Environment.NewLine & "Available on Firmware Versions 112 and above", "Leading Digits", MessageBoxButtons.OK)
    End Sub

    Private Sub ndOmitLeadingChars_ValueChanged(sender As Object, e As EventArgs) Handles ndOmitLeadingChars.ValueChanged

        ' Leading characters use slot 34, separate from the option byte, compared with old as
        ' text.
        slData(34).now = ndOmitLeadingChars.Value.ToString
        If slData(34).now <> slData(34).old Then
            btSetDataFormatting.Enabled = True
            btSetDataFormatting.BackColor = Color.FromArgb(&HFF, &HFF, &HC0)
        Else
            btSetDataFormatting.Enabled = False
            btSetDataFormatting.BackColor = Color.Transparent
        End If

    End Sub

    Private Sub Label21_Click_1(sender As Object, e As EventArgs) Handles Label21.Click

        ' Passing Me makes the form the owner of the message box.
        MessageBox.Show(Me, PrintRTPs(), "RTP Lengths")

    End Sub

    Private Sub btSuggestGatewayMACs_Click(sender As Object, e As EventArgs) Handles btSuggestGatewayMACs.MouseDown

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        xLoadReady = "all"
    End Sub

    Private Sub lbPJ_Click(sender As Object, e As EventArgs) Handles lbPJ.Click
        MessageBox.Show("TalbeTor's Mode is active. To disable this mode, flip all DIP switches on Unit to the down position.")
    End Sub

    ''' <summary>
    ''' Runs once per enable, since the timer stops itself first. When not connected, it tries each
    ''' non-loopback IPv4 adapter: puts its address in the combo text, connects on port 3520, sends
    ''' the sync probe and waits a second, stopping when overallConnected becomes set during that
    ''' wait.
    ''' </summary>
    Private Sub timerNicCheck_Tick(sender As Object, e As EventArgs) Handles timerNicCheck.Tick

        timerNicCheck.Enabled = False
        timerNicCheck.Stop()
        Dim nics() As NetworkInterface

        'Search all NICs for establishing a successful connection
        If Not overallConnected Then
            tsLocation.Text = "Location: SEARCHING ALL NIC CARDS"
            tMsgBox("Searching alternative NIC cards present on PC.", False, 0, True, False)
            waitFor(800)
            nics = NetworkInterface.GetAllNetworkInterfaces
            For Each singleNic In nics
                Try
                    ' Takes the adapter's first IPv4 address. An adapter without one throws, and the
                    ' Catch skips it.
                    Dim gatewayAddress = singleNic.GetIPProperties.UnicastAddresses.Select(Function(u) u.Address).FirstOrDefault(Function(a) a.AddressFamily = Net.Sockets.AddressFamily.InterNetwork)
                    ' Loopback addresses are skipped because they cannot reach the unit.
                    If gatewayAddress.ToString = "127.0.0.1" Or gatewayAddress.AddressFamily <> Net.Sockets.AddressFamily.InterNetwork Then Continue For
                    cbNetworkAdapters.Text = gatewayAddress.ToString
                    udpConnect("3520", "")
                    settingThis = "sync"
                    udpSendMessage("^^VxX")
                    waitFor(1000)
                    If overallConnected Then Exit For
                Catch ex As Exception
                    'Fail Silent
                End Try
            Next
            ' If no adapter connected, the first listed adapter is selected and the location
            ' handler is run instead.
            If Not overallConnected Then
                'Did not find a NIC that allows a successful connection
                'Connect to first instance of itemslist if any
                If cbNetworkAdapters.Items.Count > 0 Then
                    cbNetworkAdapters.SelectedIndex = 0
                End If
                lbLocation_Click(New Object, New EventArgs)

            Else
                'Connected to Vertex with this NIC
                udpConnect("", "")
                downloadAll()
                udpDisconnect()

            End If
            If timerMsgbox.Visible Then timerMsgbox.Close()
        End If

    End Sub

    ''' <summary>
    ''' Choosing another adapter re-syncs immediately.
    ''' </summary>
    Private Sub cbNetworkAdapters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbNetworkAdapters.SelectedIndexChanged
        sync(True)
    End Sub

    Private Sub StationRoutingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StationRoutingToolStripMenuItem.Click
        FrmDebugStationRouting.Show()
    End Sub

    Private Sub rbAmber_Click(sender As Object, e As EventArgs) Handles rbAmber1.Click, rbAmber2.Click, rbAmber3.Click

    End Sub

    Private Sub Label30_Click(sender As Object, e As EventArgs) Handles Label30.Click

    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        'send dip light command
        SendDIPLightsCommand()
    End Sub

    Private Sub ckbSIPDUnicast_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnPasteDataMac_Click(sender As Object, e As EventArgs) Handles btnPasteDataMac.Click
        ' Copies the data gateway MAC into the SIP host field.
        miSIPHostMAC.Text = miGatewayMACAddress.Text
    End Sub

    Private Sub btnViewWiresharkFiles_Click(sender As Object, e As EventArgs) Handles btnViewWiresharkFiles.Click
        Dim capturePath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyRAWCapture"
        ' The path is wrapped in quotes so spaces in it reach explorer as one argument.
        Process.Start("explorer.exe", """" & capturePath & """")
    End Sub

End Class
End Namespace
