' Handles the main form's Set buttons and editors for the unit's addressing, time-server and
' data-formatting settings, and pushes edits to the unit over UDP. Each setting lives in an slData
' entry. Its old field holds the value read from the unit and its now field holds the edited
' value, and change handlers light or dim the matching Set button by comparing the two. The Set
' handlers first retry sync up to four times. Then, if connected or in safe or advanced mode, they
' write each setting as its own "^^VxW" message and record what went out in sent. Each write
' connects, sends, disconnects and pauses with waitFor before the next.
Imports System.Drawing.Text
Imports System.Net.Mime.MediaTypeNames
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace DraviVia
    Partial Public Class frmMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Requests the group routing table from the unit after up to four sync attempts. Without a
        ''' connection it only shows the connection error.
        ''' </summary>
        Private Sub btGetGRData_Click(sender As Object, e As EventArgs) Handles btGetGRData.Click
            Dim z As Integer = 0

            ' sync runs for z = 0, 1, 2 and 3, so there are at most four attempts, and the loop
            ' stops early as soon as overallConnected turns true.
            Do
                sync(True)
                If overallConnected = True Then Exit Do
                If z = 3 Then Exit Do
                z += 1

            Loop

            z = 0

            If overallConnected = True Then
                ' The routing editor is cleared before the request goes out, so the clearing
                ' happens before any reply can be loaded.
                editGroupRouting.StartOverClearAllToolStripMenuItem.PerformClick()

                udpConnect("", "")
                ' xLoadReady is set before the send, so the tag is already in place when the reply
                ' comes back.
                xLoadReady = "groupRouting"
                udpSendMessage("^^VxX")
                udpDisconnect()


            Else
                tMsgBox(connectionError, False, 0, True, False)

            End If

        End Sub

        ''' <summary>
        ''' Reloads the group routing view by opening the editor form, clicking its Refresh item and
        ''' then its Close item, in that order.
        ''' </summary>
        Public Sub updateMainDGV()

            editGroupRouting.Show()
            editGroupRouting.RefreshToolStripMenuItem.PerformClick()
            editGroupRouting.CloseToolStripMenuItem.PerformClick()

        End Sub

        ''' <summary>
        ''' Writes the DHCP flag first. Only for static addressing does it then write the unit IP,
        ''' gateway IP and gateway MAC. The SIP host MAC is written in both modes. Afterwards it
        ''' recomputes the button highlight from the five settings' now and old values and calls
        ''' isSaved.
        ''' </summary>
        Public Sub btSetIPSettings_Click(sender As Object, e As EventArgs) Handles btSetIPSettings.Click

            Dim z As Integer = 0
            Do
                sync(True)
                If overallConnected = True Then Exit Do
                If z = 3 Then
                    Exit Do
                End If
                z += 1
            Loop

            z = 0
            ' Safe mode or advanced mode lets the writes go ahead even when none of the sync
            ' attempts connected.
            If overallConnected = True Or mySafeMode = True Or advancedMode = True Then

                Dim macParts() As String
                Dim macBytes() As Byte
                Dim macString As String = ""
                Dim macPart As String = ""

                showRefreshingResponse()

                ' Each write follows the same steps: record the setting name in settingThis, clear
                ' overallConnected, connect, send, disconnect, then waitFor(400) before the next
                ' write.
                settingThis = slData(9).name
                overallConnected = False
                udpConnect("", "")
                If rbDHCP.Checked = True Then
                    slData(9).sent = "Y"
                    ' The DHCP choice is a single trailing character, Y for DHCP and N for static,
                    ' and sent records the same letter.
                    udpSendMessage("^^VxWDHCPY")
                Else
                    slData(9).sent = "N"
                    udpSendMessage("^^VxWDHCPN")
                End If
                udpDisconnect()
                waitFor(400)

                If rbStatic.Checked = True Then
                    settingThis = slData(6).name
                    overallConnected = False
                    udpConnect("", "")
                    Dim ipParts() As String = ipUnitIPAddress.Text.Split(".")
                    Dim ipBytes() As Byte = New Byte() {Integer.Parse(ipParts(0)), Integer.Parse(ipParts(1)), Integer.Parse(ipParts(2)), Integer.Parse(ipParts(3))}
                    slData(6).sent = ipUnitIPAddress.Text
                    udpSendMessageWByteArray("^^VxWUNIP", ipBytes)
                    udpDisconnect()
                    waitFor(400)

                    settingThis = slData(11).name
                    overallConnected = False
                    udpConnect("", "")
                    Dim ipGateParts() As String = ipGatewayAddress.Text.Split(".")
                    Dim ipGateBytes() As Byte = New Byte() {Integer.Parse(ipGateParts(0)), Integer.Parse(ipGateParts(1)), Integer.Parse(ipGateParts(2)), Integer.Parse(ipGateParts(3))}
                    slData(11).sent = ipGatewayAddress.Text
                    udpSendMessageWByteArray("^^VxWGTIP", ipGateBytes)
                    udpDisconnect()
                    waitFor(400)

                    settingThis = slData(10).name
                    overallConnected = False
                    udpConnect("", "")
                    macParts = miGatewayMACAddress.Text.Split("-")
                    ' Each dash-separated part is parsed as hexadecimal, so "0-1a-2b-3c-4d-5e"
                    ' gives the six bytes 0, 26, 43, 60, 77, 94. Fewer than six parts or a non-hex
                    ' part raises an exception.
                    macBytes = New Byte() {System.Convert.ToByte(macParts(0).ToString, 16), System.Convert.ToByte(macParts(1).ToString, 16), System.Convert.ToByte(macParts(2).ToString, 16), System.Convert.ToByte(macParts(3).ToString, 16), System.Convert.ToByte(macParts(4).ToString, 16), System.Convert.ToByte(macParts(5).ToString, 16)}
                    macString = ""
                    macPart = ""
                    ' sent is rebuilt from the bytes rather than copied from the text, giving two
                    ' uppercase hex digits per byte joined by dashes. The example above becomes
                    ' "00-1A-2B-3C-4D-5E". Hex returns one digit for values below 16, hence the
                    ' zero padding. z is reused as the loop counter.
                    For z = 0 To 5
                        macPart = Hex(macBytes(z))
                        If macPart.Length = 1 Then macPart = "0" & macPart
                        macString = macString & macPart
                        If z < 5 Then
                            macString = macString & "-"
                        End If
                    Next
                    slData(10).sent = macString
                    udpSendMessageWByteArray("^^VxWGMAC", macBytes)
                    udpDisconnect()

                End If

                ' This pause runs in both modes and separates the previous write from the SIP host
                ' MAC write.
                waitFor(400)

                settingThis = slData(31).name
                overallConnected = False
                udpConnect("", "")
                ' The SIP host MAC is parsed and normalised the same way as the gateway MAC above,
                ' but it is written whether DHCP or static is selected.
                macParts = miSIPHostMAC.Text.Split("-")
                macBytes = New Byte() {System.Convert.ToByte(macParts(0).ToString, 16), System.Convert.ToByte(macParts(1).ToString, 16), System.Convert.ToByte(macParts(2).ToString, 16), System.Convert.ToByte(macParts(3).ToString, 16), System.Convert.ToByte(macParts(4).ToString, 16), System.Convert.ToByte(macParts(5).ToString, 16)}
                macString = ""
                macPart = ""
                For z = 0 To 5
                    macPart = Hex(macBytes(z))
                    If macPart.Length = 1 Then macPart = "0" & macPart
                    macString = macString & macPart
                    If z < 5 Then
                        macString = macString & "-"
                    End If
                Next
                slData(31).sent = macString
                udpSendMessageWByteArray("^^VxWSIPG", macBytes)
                udpDisconnect()

                ' The button stays lit while any of the five addressing settings still differs
                ' between now and old. It is dimmed and disabled once all five match.
                If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
                    btSetIPSettings.Enabled = True
                    btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
                Else
                    btSetIPSettings.Enabled = False
                    btSetIPSettings.BackColor = Color.Transparent
                End If

                isSaved()

            Else
                ' The error text shown depends on whether the status strip location contains
                ' Local.
                If tsLocation.Text.Contains("Local") Then
                    tMsgBox(connectionError, False, 0, True, False)
                Else
                    tMsgBox(lmConnectionError, False, 0, True, False)
                End If
            End If


        End Sub
        Private Sub cbDestPort_Leave(sender As Object, e As EventArgs) Handles cbDestPort.Leave

            If cbDestPort.Text <> "" Then
                ' Any value above 65534 is rewritten as 65535, so 65535 itself maps to itself.
                ' Non-numeric text is cleared, and digits beyond Integer become 65535.
                Dim port As Integer
                ' Zero and negative numbers parse and fall through both branches, so they are left
                ' as typed; "-5" stays "-5".
                If Not Integer.TryParse(cbDestPort.Text, port) Then
                    cbDestPort.Text = If(cbDestPort.Text.All(AddressOf Char.IsDigit), "65535", "")
                ElseIf port > 65534 Then
                    cbDestPort.Text = "65535"
                End If

            End If

        End Sub

        ''' <summary>
        ''' Runs once per timer tick during a SIP dump. While sipTimerTimeLeft is above zero it
        ''' counts down by one and advances the progress bar; at zero it ends the capture.
        ''' </summary>
        Private Sub mySipTimer_Tick(sender As Object, e As EventArgs) Handles mySipTimer.Tick

            If sipTimerTimeLeft > 0 Then
                sipTimerTimeLeft -= 1
                ' The bar stops at its Maximum even if more ticks remain, since a ProgressBar
                ' rejects a Value above Maximum.
                If pbSipDump.Value < pbSipDump.Maximum Then
                    pbSipDump.Value += 1
                    ' The gateway-type dialog's bar mirrors this one only while that dialog is
                    ' visible. Maximum is copied before Value, so the assigned value stays within
                    ' range.
                    If FrmSIPGatewayType.Visible = True Then
                        FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum
                        FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value
                    End If
                End If
            Else
                ' A boot capture stops the dump through the stop handler directly and returns,
                ' skipping the button and status resets below.
                If bootCapture = True Then
                    pbSipDump.Value = 0
                    If FrmSIPGatewayType.Visible = True Then
                        FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum
                        FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value
                    End If

                    mySipTimer.Stop()
                    btRCStop_Click(macSearch, e)
                    MsgBox("Boot capture completed! Click 'Send To FenmeMex'.", , "Complete")
                    Exit Sub
                End If
                'This would be if the capture is something other than at bootup.
                btRCCancel.Enabled = False

                ' Stop is clicked before it is disabled, because PerformClick raises Click only
                ' while the button is enabled.
                btRCStop.PerformClick()

                btRCStop.Enabled = False
                lbDumpStatus.Text = "Off"
                ' Resets the running flag, the status label and both progress bars to idle before
                ' the timer is stopped.
                sipDumpRunning = False
                pbSipDump.Value = 0
                If FrmSIPGatewayType.Visible = True Then
                    FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum
                    FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value
                End If
                mySipTimer.Stop()
            End If


        End Sub

        ''' <summary>
        ''' Toggles the time-server fields between locked and unlocked, based on the button's
        ''' caption. Safe or advanced mode supplies globalPassword automatically. Cancelling the
        ''' prompt returns an empty string and leaves everything locked with no message.
        ''' </summary>
        Private Sub btUnlockTimeServers_Click(sender As Object, e As EventArgs) Handles btUnlockTimeServers.Click
            If btUnlockTimeServers.Text = "Unlock" Then
                Dim z As String = ""
                If mySafeMode = True Or advancedMode = True Then
                    z = globalPassword
                Else
                    z = InputBox("Password: ", "Locked")
                End If
                If z <> "" Then
                    If z = globalPassword Then
                        btUnlockTimeServers.Text = "Lock"
                        btSetTimeServers.Enabled = True
                        tbTimeServer1.Enabled = True
                        tbTimeServer2.Enabled = True
                        ' Firmware below 119 uses all four time-server boxes. From 119 on only two
                        ' are used, so the third and fourth are hidden instead of enabled.
                        If ThisUnitsFirmwareVersion < 119 Then
                            tbTimeServer3.Enabled = True
                            tbTimeServer4.Enabled = True
                        Else
                            tbTimeServer3.Visible = False
                            tbTimeServer4.Visible = False
                        End If

                    Else
                        MsgBox("Incorrect password.")
                    End If
                End If
            Else
                btUnlockTimeServers.Text = "Unlock"
                btSetTimeServers.Enabled = False
                tbTimeServer1.Enabled = False
                tbTimeServer2.Enabled = False
                ' On newer firmware, locking hides boxes 3 and 4 again rather than disabling them,
                ' matching the unlock branch.
                If ThisUnitsFirmwareVersion < 119 Then
                    tbTimeServer3.Enabled = False
                    tbTimeServer4.Enabled = False
                Else
                    tbTimeServer3.Visible = False
                    tbTimeServer4.Visible = False
                End If
            End If
        End Sub
        ''' <summary>
        ''' Writes through changeServer each time server whose now differs from old, or every one in
        ''' safe mode, using the names TDS1 to TDS4 and each server's slData index.
        ''' </summary>
        Public Sub btSetTimeServers_Click(sender As Object, e As EventArgs) Handles btSetTimeServers.Click

            Dim z As Integer = 0
            ' This retry loop pauses with waitFor(500) between attempts; after the fourth failed
            ' attempt it exits before pausing.
            Do
                sync(True)
                If overallConnected = True Then Exit Do
                If z = 3 Then Exit Do
                z += 1
                waitFor(500)
            Loop

            z = 0

            If overallConnected = True Or mySafeMode = True Or advancedMode = True Then
                ' Each name is right-padded with spaces to 20 characters, so "pool.ntp.org" (12
                ' characters) gets 8 spaces. PadRight never shortens, so a longer name is passed
                ' at its full length.
                Dim mtc_ts1 As String = tbTimeServer1.Text.ToString.PadRight(20, " ")
                Dim mtc_ts2 As String = tbTimeServer2.Text.ToString.PadRight(20, " ")
                Dim mtc_ts3 As String = tbTimeServer3.Text.ToString.PadRight(20, " ")
                Dim mtc_ts4 As String = tbTimeServer4.Text.ToString.PadRight(20, " ")

                If slData(24).now <> slData(24).old Or mySafeMode = True Then
                    overallConnected = False
                    changeServer("TDS1", mtc_ts1, 24)
                End If
                If slData(25).now <> slData(25).old Or mySafeMode = True Then
                    overallConnected = False
                    changeServer("TDS2", mtc_ts2, 25)
                End If

                ' Servers 3 and 4 are written only for firmware below 119, even in safe mode.
                If ThisUnitsFirmwareVersion < 119 Then
                    If slData(26).now <> slData(26).old Or mySafeMode = True Then
                        overallConnected = False
                        changeServer("TDS3", mtc_ts3, 26)
                    End If
                    If slData(27).now <> slData(27).old Or mySafeMode = True Then
                        overallConnected = False
                        changeServer("TDS4", mtc_ts4, 27)
                    End If
                End If

                isSaved()
            Else
                If tsLocation.Text.Contains("Local") Then
                    tMsgBox(connectionError, False, 0, True, False)
                Else
                    tMsgBox(lmConnectionError, False, 0, True, False)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Lets through only the ten digits and backspace; any other key is marked handled so it
        ''' never reaches the text box. Upper-casing has no effect on digits.
        ''' </summary>
        Private Sub tbListeningPort_KeyPress(sender As Object, e As KeyPressEventArgs)
            Dim key As Char = Char.ToUpper(e.KeyChar)

            'Add numbers only to this field. Also accepts backspace.
            If Not "1234567890".Contains(key) Then If e.KeyChar <> vbBack Then e.Handled = True
        End Sub

        ''' <summary>
        ''' Writes the changed data-formatting settings: output mode, onward destination IP, serial
        ''' baud (serial mode only), call-accounting IP and a list of single-value settings. It then
        ''' runs the change handlers, re-syncs and calls isSaved.
        ''' </summary>
        Public Sub btSetDataFormatting_Click(sender As Object, e As EventArgs) Handles btSetDataFormatting.Click

            'compare before and after
            'old vs. now

            settingLeadingChars = True
            ' x counts the same four sync attempts as in the other Set handlers.
            Dim x As Integer = 0

            Do
                sync(True)
                If overallConnected = True Then Exit Do
                If x = 3 Then Exit Do
                x += 1

            Loop


            x = 0

            If overallConnected = True Or mySafeMode = True Or advancedMode = True Then
                showRefreshingResponse()
                Dim msgPrefix As String = ""

                If rbBroadcast.Checked = True Then
                    msgPrefix = "I"
                ElseIf rbSR.Checked = True Then
                    msgPrefix = "G"
                ElseIf rbSerial.Checked = True Then
                    msgPrefix = "S"
                End If

                If slData(15).now <> slData(15).old Or mySafeMode = True Then
                    settingThis = slData(15).name
                    slData(15).sent = msgPrefix
                    overallConnected = False
                    udpConnect("", "")
                    udpSendMessage("^^VxW" & slData(15).name & msgPrefix)
                    udpDisconnect()

                    waitFor(400)

                End If

                If slData(13).now <> slData(13).old Or mySafeMode = True Then
                    Dim onwardPartsString() As String
                    settingThis = slData(13).name
                    overallConnected = False
                    onwardPartsString = New String(3) {}
                    ' The IP in now is accepted in two forms: dotted decimal, split on dots, or
                    ' eight hex digits taken two at a time. For example, "C0A80001" gives "192",
                    ' "168", "0", "1".
                    If slData(13).now.Contains(".") = True Then
                        onwardPartsString = slData(13).now.Split(".")
                    Else

                        Dim ipPartHex As String = slData(13).now.Substring(0, 2)
                        onwardPartsString(0) = System.Convert.ToInt64(ipPartHex, 16).ToString
                        ipPartHex = slData(13).now.Substring(2, 2)
                        onwardPartsString(1) = System.Convert.ToInt64(ipPartHex, 16).ToString
                        ipPartHex = slData(13).now.Substring(4, 2)
                        onwardPartsString(2) = System.Convert.ToInt64(ipPartHex, 16).ToString
                        ipPartHex = slData(13).now.Substring(6, 2)
                        onwardPartsString(3) = System.Convert.ToInt64(ipPartHex, 16).ToString

                    End If

                    ' Each decimal part is narrowed to a byte, so a part above 255 raises an
                    ' exception before the write.
                    Dim onwardParts() As Byte = New Byte(3) {}
                    For z As Integer = 0 To 3
                        onwardParts(z) = Integer.Parse(onwardPartsString(z))
                    Next
                    Dim onBytes As String = ""
                    Dim onPart As String = ""
                    For z As Integer = 0 To 3
                        onPart = Hex(Integer.Parse(onwardParts(z)))
                        If onPart.Length = 1 Then onPart = "0" & onPart
                        onBytes = onBytes & onPart
                    Next
                    slData(13).sent = onBytes
                    udpConnect("", "")
                    udpSendMessageWByteArray("^^VxW" & slData(13).name, onwardParts)
                    udpDisconnect()

                    waitFor(400)

                End If
                ' The baud setting is written only for serial output, so it is skipped in the
                ' other two modes even when it changed.
                If msgPrefix = "S" Then
                    If slData(22).now <> slData(22).old Or mySafeMode = True Then
                        settingThis = slData(22).name
                        slData(22).sent = slData(22).now
                        overallConnected = False
                        udpConnect("", "")
                        udpSendMessage("^^VxW" & slData(22).name & slData(22).now)
                        udpDisconnect()
                        waitFor(400)

                    End If
                End If


                If slData(14).now <> slData(14).old Or mySafeMode = True Then
                    Dim accParts() As Byte = New Byte(3) {}
                    Dim accPartsString() As String
                    settingThis = slData(14).name
                    overallConnected = False
                    accPartsString = New String(3) {}
                    If slData(14).now.Contains(".") = True Then
                        accPartsString = slData(14).now.Split(".")
                    Else
                        Dim accPartHex As String = slData(14).now.Substring(0, 2)
                        accPartsString(0) = System.Convert.ToInt64(accPartHex, 16).ToString
                        accPartHex = slData(14).now.Substring(2, 2)
                        accPartsString(1) = System.Convert.ToInt64(accPartHex, 16).ToString
                        accPartHex = slData(14).now.Substring(4, 2)
                        accPartsString(2) = System.Convert.ToInt64(accPartHex, 16).ToString
                        accPartHex = slData(14).now.Substring(6, 2)
                        accPartsString(3) = System.Convert.ToInt64(accPartHex, 16).ToString

                    End If

                    For z As Integer = 0 To 3
                        accParts(z) = Integer.Parse(accPartsString(z))
                    Next


                    Dim accBytes As String = ""
                    Dim accPart As String = ""
                    For z As Integer = 0 To 3
                        accPart = Hex(Integer.Parse(accParts(z)))
                        If accPart.Length = 1 Then accPart = "0" & accPart
                        accBytes = accBytes & accPart
                    Next
                    slData(14).sent = accBytes

                    udpConnect("", "")
                    udpSendMessageWByteArray("^^VxW" & slData(14).name, accParts)
                    udpDisconnect()

                    waitFor(400)

                End If

                ' These indexes are sent as text after the name. Index 8 is written on every run,
                ' changed or not, and 34 takes its own single-byte path.
                Dim guysToCompare() As Integer = {8, 16, 17, 18, 20, 21, 34}
                For Each guy As Integer In guysToCompare
                    If slData(guy).now <> slData(guy).old Or mySafeMode = True Or guy = 8 Then
                        settingThis = slData(guy).name
                        slData(guy).sent = slData(guy).now
                        overallConnected = False
                        Dim tbcSend As String = ""
                        If guy = 8 Then
                            ' With extended digits off, Chr(1) is sent. With it on, the control
                            ' value plus one is sent as a character, so 4 becomes now "5" and the
                            ' byte Chr(5).
                            If ckbExtDigits.Checked = False Then
                                tbcSend = Chr(1)
                                slData(8).sent = Chr(1)
                            Else
                                slData(8).now = ndExtDigits.Value + 1
                                If IsNumeric(slData(8).now) Then
                                    If slData(8).now > 0 Then
                                        tbcSend = Chr(Integer.Parse(slData(8).now))
                                        slData(8).sent = Chr(Integer.Parse(slData(8).now))
                                    Else
                                        tbcSend = Chr(1)
                                        slData(8).sent = Chr(1)
                                    End If

                                Else
                                    ' A non-numeric value skips this setting entirely, so nothing
                                    ' is sent for index 8.
                                    Continue For
                                End If

                            End If

                        ElseIf guy = 34 And runningSetupWizard = False Then

                            ' Omit-leading-chars is sent as a single byte holding the control
                            ' value plus one. For example, 3 sends "4", and any negative value
                            ' sends 1. now keeps the control value, the form the unit's dump is
                            ' read back in (byte minus one).
                            Dim newValue As Decimal = ndOmitLeadingChars.Value
                            slData(guy).now = newValue
                            If Integer.Parse(slData(guy).now) < 0 Then
                                slData(guy).now = 1
                            Else
                                slData(guy).now = (Integer.Parse(slData(guy).now) + 1).ToString

                            End If
                            slData(guy).sent = slData(guy).now
                            slData(guy).now = newValue.ToString
                            tbcSend = slData(guy).sent
                            udpConnect("", "")
                            udpSendMessageWByte("^^VxW" & slData(guy).name, tbcSend)
                            udpDisconnect()
                            waitFor(400)
                            Continue For
                        ElseIf (guy = 34 And runningSetupWizard = True) Then
                            ' While the setup wizard runs, the omit-leading-chars setting is not
                            ' written here at all.
                            Continue For
                        Else
                            ' All other indexes send now as it stands, and sent already holds the
                            ' same text.
                            tbcSend = slData(guy).now
                        End If

                        udpConnect("", "")
                        udpSendMessage("^^VxW" & slData(guy).name & tbcSend)
                        udpDisconnect()
                        waitFor(400)
                    End If
                Next


                ' The confirmed writes leave what was sent in now (EXTD's character, the IPs in hex,
                ' the leading-characters byte); the handlers put back the controls' values, the form
                ' the unit's reply loads.
                ckbExtDigits_CheckedChanged(sender, e)
                ipDestination_ipTextChanged()
                ipCallAccounting_ipTextChanged()
                ndOmitLeadingChars_ValueChanged(sender, e)
                ' These run after the restore calls, so they read the control-form now values
                ' rather than the sent forms.
                SetOptionByte(True)
                ckDataFormattingForChanges()
                sync(True)
                isSaved()
            Else
                If tsLocation.Text.Contains("Local") Then
                    tMsgBox(connectionError, False, 0, True, False)
                Else
                    tMsgBox(lmConnectionError, False, 0, True, False)
                End If
            End If

        End Sub

        Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
            configSettingsSave()
        End Sub

        ''' <summary>
        ''' Selecting serial sets the mode letter to S and enables the baud choices and the
        ''' limited-format box. Both branches then select the baud stored in old ("1" 1200, "3"
        ''' 38400, "9" 9600) and copy it into now. For those three codes, switching modes never
        ''' leaves the baud as a pending change.
        ''' </summary>
        Private Sub rbSerial_CheckedChanged(sender As Object, e As EventArgs) Handles rbSerial.CheckedChanged
            If rbSerial.Checked = True Then
                slData(15).now = "S"
                SerialDataToolStripMenuItem.Enabled = True
                rb1200.Enabled = True
                rb9600.Enabled = True
                rb38400.Enabled = True
                rb9600.Checked = False
                ckbLimitedFormat.Enabled = True

                Select Case slData(22).old
                    Case "1"
                        rb1200.Checked = True
                        slData(22).now = "1"
                    Case "3"
                        rb38400.Checked = True
                        slData(22).now = "3"
                    Case "9"
                        rb9600.Checked = True
                        slData(22).now = "9"
                End Select

            Else
                SerialDataToolStripMenuItem.Enabled = False
                rb1200.Enabled = False
                rb9600.Enabled = False
                rb38400.Enabled = False
                rb1200.Checked = False
                rb9600.Checked = False
                rb38400.Checked = False
                ckbLimitedFormat.Enabled = False
                ckbLimitedFormat.Checked = False

                Select Case slData(22).old
                    Case "1"
                        rb1200.Checked = True
                        slData(22).now = "1"
                    Case "3"
                        rb38400.Checked = True
                        slData(22).now = "3"
                    Case "9"
                        rb9600.Checked = True
                        slData(22).now = "9"
                End Select

            End If
            ckDataFormattingForChanges()

        End Sub

        Private Sub ckbCallAccounting_CheckedChanged(sender As Object, e As EventArgs) Handles ckbCallAccounting.CheckedChanged

            If ckbCallAccounting.Checked = True Then
                ipCallAccounting.Enabled = True
                slData(14).now = ipCallAccounting.Text
            Else
                ipCallAccounting.Enabled = False
                slData(14).now = "0.0.0.0"
            End If
            ckDataFormattingForChanges()

        End Sub

        ''' <summary>
        ''' Limited format is stored as L and full format as C. Turning limited on disables the
        ''' delimiter choices and four option boxes. It clears outbound, detailed and dollar, but
        ''' leaves the extra SIP field box's checked state as it was.
        ''' </summary>
        Private Sub ckbLimitedFormat_CheckedChanged(sender As Object, e As EventArgs) Handles ckbLimitedFormat.CheckedChanged
            If ckbLimitedFormat.Checked = True Then
                slData(17).now = "L"
            Else
                slData(17).now = "C"
            End If
            ckDataFormattingForChanges()
            If ckbLimitedFormat.Checked = False Then
                rbDLEnd.Enabled = True
                rbDLStart.Enabled = True
                rbDLBoth.Enabled = True
                ckbOutbound.Enabled = True
                ckbDetailed.Enabled = True
                ckbDollar.Enabled = True
                ckbExtraSipFields.Enabled = True


            Else

                rbDLStart.Enabled = False
                rbDLEnd.Enabled = False
                rbDLBoth.Enabled = False

                ckbOutbound.Enabled = False
                ckbOutbound.Checked = False

                ckbDetailed.Enabled = False
                ckbDetailed.Checked = False

                ckbDollar.Enabled = False
                ckbDollar.Checked = False

                ckbExtraSipFields.Enabled = False

            End If
        End Sub

        ''' <summary>
        ''' Only selection sets the mode letter. Deselection just disables the destination address,
        ''' and the handler of the newly selected mode sets its own letter, as rbSerial does with S.
        ''' </summary>
        Private Sub rbBroadcast_CheckedChanged(sender As Object, e As EventArgs) Handles rbBroadcast.CheckedChanged
            If rbBroadcast.Checked = True Then
                ipDestination.Enabled = True
                slData(15).now = "I"

            Else
                ipDestination.Enabled = False


            End If


        End Sub

        ''' <summary>
        ''' Copies the unit number text into now on every change. The Set button is highlighted only
        ''' while that text differs from the value read from the unit.
        ''' </summary>
        Private Sub tbUnitNumber_TextChanged(sender As Object, e As EventArgs) Handles tbUnitNumber.TextChanged

            slData(2).now = tbUnitNumber.Text

            If slData(2).now <> slData(2).old Then
                btSetUnitNumber.Enabled = True
                btSetUnitNumber.BackColor = Color.FromArgb(255, 255, 192)
            Else
                btSetUnitNumber.Enabled = False
                btSetUnitNumber.BackColor = Color.Transparent
            End If


        End Sub

        ''' <summary>
        ''' The offset comes from the hour and minute boxes when manual entry is selected, otherwise
        ''' from the myTimeZones row at the selected index. The button state is judged from
        ''' slData(23) after setTimeOffset has run.
        ''' </summary>
        Private Sub cbTimeOffset_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTimeOffset.SelectedIndexChanged

            If rbTOEnter.Checked = True Then
                Dim hrs As Integer = Integer.Parse(cbTOHours.SelectedItem)
                Dim mins As Integer = Integer.Parse(cbTOMins.SelectedItem)
                setTimeOffset(hrs, mins, False)
            Else
                Dim hrs As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetHrs
                Dim mins As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetMins
                setTimeOffset(hrs, mins, False)
            End If
            If slData(23).now <> slData(23).old Then
                btSetTimeOffset.Enabled = True
                btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192)

            Else
                btSetTimeOffset.Enabled = False
                btSetTimeOffset.BackColor = Color.Transparent

            End If


        End Sub
    End Class
End Namespace
