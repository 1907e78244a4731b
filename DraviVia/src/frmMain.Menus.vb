Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "RAW CAPTURE"
    ''' <summary>
    ''' Starts the unit's dump (lbDumpStatus_Click) and collects what LogWindow receives into rawALL.
    ''' The boot capture choice starts it in FrmBootCapture, which also reboots the unit.
    ''' </summary>
    Public Sub btRCStart_Click(sender As Object, e As EventArgs) Handles btRCStart.Click
        If overallConnected Or debugging Then
            If rbCaptureBootup.Checked And Not FrmBootCapture.Visible Then
                FrmBootCapture.ShowDialog()
            ElseIf rbCaptureSIP.Checked Or rbCaptureAll.Checked Or rbCaptureBootup.Checked Then
                RTP_Packets = 0
                PopulateRTPLengths()
                rawCallRecords.Clear()
                rawTimeStamps.Clear()
                rawALL.Clear()
                rawAllTime.Clear()
                lbDumpStatus_Click(sender, e)
                msStopWatch.Start()
                rawSIPCapturing = True
                btRCStop.Enabled = True
                btRCStart.Enabled = False
                btRCCancel.Enabled = True
                rbCaptureAll.Enabled = False
                rbCaptureSIP.Enabled = False
                rbCaptureBootup.Enabled = False
            End If
            If rbCaptureSIP.Checked Or (rbCaptureAll.Checked And ckbMonitorSIP.Checked) Then
                callFilterActive = True
                simFilterActive = True
                callFilter.lbCallFilterActive.Text = "Active"
                callFilter.lbCallFilterActive.ForeColor = Color.Green
                simFilter.lbSIMFilterActive.Text = "Active"
                simFilter.lbSIMFilterActive.ForeColor = Color.Green
            End If
        Else
            MsgBox(connectionError)
        End If
    End Sub

    ''' <summary>
    ''' Stops the dump and writes what was captured to MyRAWCapture\Capture_*.cap (pcap, one Ethernet
    ''' frame per packet of the unit's capture stream, "S" at byte 20, the unit's 21-byte header left off)
    ''' and MyRAWCaptureZIP\Capture_*.zip. The other replies and the ^^ texts received meanwhile are left out.
    ''' Callers that pass macSearch get no message.
    ''' </summary>
    Public Sub btRCStop_Click(sender As Object, e As EventArgs) Handles btRCStop.Click
        Dim captured As Boolean = rawSIPCapturing
        rawSIPCapturing = False
        bootCapture = False
        If lbDumpStatus.Text <> "Off" Then lbDumpStatus_Click(sender, e)
        btRCStart.Enabled = True
        btRCStop.Enabled = False
        btRCCancel.Enabled = False
        rbCaptureAll.Enabled = True
        rbCaptureSIP.Enabled = True
        rbCaptureBootup.Enabled = True
        If Not captured Then Exit Sub

        Dim folder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyRAWCapture"
        Dim name As String = "Capture_" & Now.ToString("M-d-yyyy--HH-mm-ss")
        IO.Directory.CreateDirectory(folder)
        IO.Directory.CreateDirectory(folder & "ZIP")
        Dim count As Integer = Math.Min(rawALL.Count, Math.Min(rawAllTime.Count, rawTimeStamps.Count))
        Using w As New IO.BinaryWriter(IO.File.Create(folder & "\" & name & ".cap"))
            w.Write(&HA1B2C3D4UI) : w.Write(2US) : w.Write(4US) : w.Write(0) : w.Write(0) : w.Write(65535) : w.Write(1)
            For i = 0 To count - 1
                Dim frame() As Byte = rawALL(i)
                If frame.Length <= 21 OrElse frame(20) <> Asc("S") Then Continue For
                Dim ms As Integer = rawAllTime(i) - rawAllTime(0)
                w.Write(rawTimeStamps(0) + ms \ 1000) : w.Write((ms Mod 1000) * 1000)
                w.Write(frame.Length - 21) : w.Write(frame.Length - 21)
                w.Write(frame, 21, frame.Length - 21)
            Next
        End Using
        Dim zip As New ICSharpCode.SharpZipLib.Zip.FastZip
        zip.CreateZip(folder & "ZIP\" & name & ".zip", folder, False, System.Text.RegularExpressions.Regex.Escape(name & ".cap"))
        If sender IsNot macSearch Then tMsgBox("Saved: " & name & ".cap", True, 2000, True, False)
    End Sub

    Private Sub btRCCancel_Click(sender As Object, e As EventArgs) Handles btRCCancel.Click
        ' Nothing is saved once capturing is off.
        rawSIPCapturing = False
        btRCStop_Click(sender, e)
    End Sub

    Private Sub rbCaptureAll_CheckedChanged(sender As Object, e As EventArgs) Handles rbCaptureAll.CheckedChanged
        ' SIP monitoring goes with an all-traffic capture only, once unlocked (the password box is
        ' disabled then).
        ckbMonitorSIP.Enabled = rbCaptureAll.Checked And Not tbSIPDumpPassword.Enabled
        If Not rbCaptureAll.Checked Then ckbMonitorSIP.Checked = False
    End Sub

    Private Sub btSIPCallData_Click(sender As Object, e As EventArgs) Handles btSIPCallData.Click
        callFilter.Show()
        callFilter.Focus()
    End Sub

    Private Sub btVoipPhonesDevices_Click(sender As Object, e As EventArgs) Handles btVoipPhonesDevices.Click
        simFilter.Show()
        simFilter.Focus()
    End Sub

    Private Sub btnSetSigFormat_Click(sender As Object, e As EventArgs) Handles btnSetSigFormat.Click
        SetOptionByte()
    End Sub

    Private Sub cbSigFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSigFormat.SelectedIndexChanged
        ' CreateOptionByte holds bit i at index 7 - i.
        Dim bits As Byte() = CreateOptionByte()
        Dim value As Integer = 0
        For i = 0 To 7
            value += CInt(bits(7 - i)) << i
        Next
        slData(19).now = value.ToString
        If slData(19).now = slData(19).old Then
            btnSetSigFormat.BackColor = Color.Transparent
            btnSetSigFormat.Enabled = False
        Else
            btnSetSigFormat.BackColor = Color.FromArgb(255, 255, 192)
            btnSetSigFormat.Enabled = True
        End If
    End Sub

    Private Sub AppendixCHelp_Click(sender As Object, e As EventArgs) Handles AppendixCHelp.Click
        OpenPDF(27)
    End Sub

    Private Sub AppendixCHelp_MouseHover(sender As Object, e As EventArgs) Handles AppendixCHelp.MouseHover
        tt.SetToolTip(AppendixCHelp, "Help - Appendix C")
    End Sub

    ''' <summary>
    ''' Unlocks the diagnostics without the "Unlocked." message and keeps the capture choices open
    ''' after the setup wizard ("L" locks them).
    ''' </summary>
    Private Sub lbAdvancedMode_MouseDown(sender As Object, e As MouseEventArgs) Handles lbAdvancedMode.MouseDown
        If InputBox("Password: ", "Locked") = globalPassword Then
            advancedMode = True
            lbAdvancedMode.Text = "U"
            tbSIPDumpPassword.Text = globalPassword
        End If
    End Sub
#End Region

#Region "MAIN TAB"
    ''' <summary>
    ''' Writes the network port to the unit as two bytes, high first. The reply is read back as the
    ''' unpadded hex of each byte, so sent is built the same way (6699 gives "1A2B").
    ''' </summary>
    Public Sub btSetPorts_Click(sender As Object, e As EventArgs) Handles btSetPorts.Click
        Dim counter As Integer = 0
        Do
            sync(True)
            If overallConnected Then Exit Do
            If counter >= 3 Then counter = 0 : Exit Do
            counter += 1
        Loop

        If overallConnected Or mySafeMode Or advancedMode Then
            Dim port As Integer = Integer.Parse(cbDestPort.Text)
            Dim portBytes() As Byte = {port \ 256, port Mod 256}
            showRefreshingResponse()
            settingThis = "PRTD"
            slData(7).sent = Hex(portBytes(0)) & Hex(portBytes(1))
            overallConnected = False
            udpConnect("", "")
            udpSendMessageWByteArray("^^VxWPRTD", portBytes)
            udpDisconnect()
            isSaved()
        Else
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If
    End Sub

    Private Sub cbDestPort_TextChanged(sender As Object, e As EventArgs) Handles cbDestPort.TextChanged
        slData(7).now = cbDestPort.Text
        If slData(7).now = slData(7).old Then
            btSetPorts.BackColor = Color.Transparent
            btSetPorts.Enabled = False
        Else
            btSetPorts.BackColor = Color.FromArgb(255, 255, 192)
            btSetPorts.Enabled = True
        End If
    End Sub

    Private Sub ipDNSAddress_ipTextChanged() Handles ipDNSAddress.ipTextChanged
        slData(12).now = ipDNSAddress.Text
        If slData(12).now = slData(12).old Then
            btSetDNSAddress.BackColor = Color.Transparent
            btSetDNSAddress.Enabled = False
        Else
            btSetDNSAddress.BackColor = Color.FromArgb(255, 255, 192)
            btSetDNSAddress.Enabled = True
        End If
    End Sub

    Private Sub miGatewayMACAddress_macTextChanged() Handles miGatewayMACAddress.macTextChanged
        slData(10).now = miGatewayMACAddress.Text
        If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
            btSetIPSettings.Enabled = True
            btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetIPSettings.Enabled = False
            btSetIPSettings.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub miSIPHostMAC_macTextChanged() Handles miSIPHostMAC.macTextChanged
        slData(31).now = miSIPHostMAC.Text
        miGatewayMACAddress_macTextChanged()
    End Sub

    Private Sub tbUnitNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbUnitNumber.KeyPress
        If Not "1234567890".Contains(e.KeyChar) AndAlso Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub helpSIPGateway_Click(sender As Object, e As EventArgs) Handles helpSIPGateway.Click
        MessageBox.Show("The Data Gateway MAC is used when the SIP Gateway MAC is 00-00-00-00-00-00.", "SIP Gateway MAC")
    End Sub
#End Region

#Region "DATA OUTPUT TAB"
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        dataFormatDatabase.Show()
        dataFormatDatabase.Focus()
    End Sub

    ''' <summary>
    ''' The box follows the unit: it is set from the value the unit sends back.
    ''' </summary>
    Private Sub ckbExtraSipFields_Click(sender As Object, e As EventArgs) Handles ckbExtraSipFields.Click
        Dim extraSip As String = "Y"
        If ckbExtraSipFields.Checked Then extraSip = "N"
        settingThis = "SNDD"
        slData(30).sent = extraSip
        overallConnected = False
        udpConnect("", "")
        udpSendMessage("^^VxWSNDD" & extraSip)
        udpDisconnect()
        isSaved()
        ckbExtraSipFields.Checked = (slData(30).received = "Y")
    End Sub

    Private Sub ckbExtraSipFields_CheckedChanged(sender As Object, e As EventArgs) Handles ckbExtraSipFields.CheckedChanged
        If ckbExtraSipFields.Checked Then slData(30).now = "Y" Else slData(30).now = "N"
    End Sub

    Private Sub ckbExtDigits_Click(sender As Object, e As EventArgs) Handles ckbExtDigits.Click
        ckbExtDigits.Checked = Not ckbExtDigits.Checked
    End Sub

    ''' <summary>
    ''' slData(8) holds the extension length, 0 when off.
    ''' </summary>
    Private Sub ckbExtDigits_CheckedChanged(sender As Object, e As EventArgs) Handles ckbExtDigits.CheckedChanged
        ndExtDigits.Enabled = ckbExtDigits.Checked
        If ckbExtDigits.Checked Then slData(8).now = ndExtDigits.Value.ToString Else slData(8).now = "0"
        ckDataFormattingForChanges()
    End Sub

    Private Sub ndExtDigits_ValueChanged(sender As Object, e As EventArgs) Handles ndExtDigits.ValueChanged
        If ckbExtDigits.Checked Then ckbExtDigits_CheckedChanged(sender, e)
    End Sub

    Private Sub SIPFieldsHelp_Click(sender As Object, e As EventArgs) Handles SIPFieldsHelp.Click
        OpenPDF(17)
    End Sub
#End Region

#Region "TIME TAB"
    Private Sub lbTimeAndDate_MouseHover(sender As Object, e As EventArgs) Handles lbTimeAndDate.MouseHover
        tt_long.SetToolTip(lbTimeAndDate, "PC: time served from this computer. NTP: time from the time servers.")
    End Sub
#End Region

#Region "MENUS"
    Private Sub SetupWizardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetupWizardToolStripMenuItem.Click
        runSetupWizard(False)
    End Sub

    Private Sub WizardLogsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WizardLogsToolStripMenuItem.Click
        If ofdWizardLogs.ShowDialog() = DialogResult.OK Then Process.Start(ofdWizardLogs.FileName)
    End Sub

    Private Sub LastKnownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastKnownToolStripMenuItem.Click
        frmLastKnown.Show()
        frmLastKnown.Focus()
    End Sub

    Private Sub SearchForChangesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchForChangesToolStripMenuItem.Click
        frmTLSearch.Show()
        frmTLSearch.Focus()
    End Sub

    Private Sub MyComputerIPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MyComputerIPToolStripMenuItem.Click
        Dim ips As String = ""
        For Each nic In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            For Each address In nic.GetIPProperties().UnicastAddresses
                If address.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(address.Address) Then
                    ips &= address.Address.ToString & vbCr
                End If
            Next
        Next
        tMsgBox("My Computer IP:" & vbCr & ips, False, 0, True, False)
    End Sub

    Private Sub PINGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PINGToolStripMenuItem.Click
        frmPing.Show()
        frmPing.Focus()
    End Sub

    ''' <summary>
    ''' Waits up to 30 s for the unit's boot text, like the quick boot in btSetTimeOffset_Click.
    ''' </summary>
    Public Sub RebootUnitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RebootUnitToolStripMenuItem.Click
        bootUpFinished = False
        udpConnect("", "")
        udpSendMessage("^^VxWBOOT")
        udpDisconnect()
        tMsgBox("Rebooting...Please wait.", False, 0, False, False)
        Dim counter As Integer = 0
        While bootUpFinished = False And counter < 60
            waitFor(500)
            counter += 1
        End While
        If timerMsgbox.Visible Then timerMsgbox.Close()
        sync(True)
    End Sub

    ''' <summary>
    ''' Loads DefaultParameters.dat and writes every section to the unit (safe mode sends unchanged
    ''' values too).
    ''' </summary>
    Private Sub ResetToDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToDefaultsToolStripMenuItem.Click
        If MsgBox("Reset Vertex to the default settings?", MsgBoxStyle.YesNo, "Reset Hardware To Defaults") = MsgBoxResult.Yes Then
            configSettingsDefaults()
            ' The defaults load starts the NIC search, which would load the unit's own settings
            ' over the defaults in the middle of the save below.
            timerNicCheck.Stop()
            ' With DHCP on the unit's own addresses are never written: the boxes keep what the unit
            ' reported rather than the defaults' zeros, so Save network is not left lit.
            If rbDHCP.Checked Then
                ipUnitIPAddress.Text = slData(6).old
                ipGatewayAddress.Text = slData(11).old
                miGatewayMACAddress.Text = slData(10).old
            End If
            mySafeMode = True
            btSaveAllToUnit_Click(sender, e)
            mySafeMode = False
        End If
    End Sub

    Private Sub BroadcastConnectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BroadcastConnectionToolStripMenuItem.Click
        multicast_enabled = False
        usingLocationManager = False
        localUnitFound = False
        broadcastFind()
        waitFor(2000)
        usingLocalUnit = localUnitFound
        If localUnitFound Then
            downloadAll()
        Else
            tMsgBox(connectionError, False, 0, True, False)
        End If
    End Sub

    Private Sub CallMonitoringToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CallMonitoringToolStripMenuItem.Click
        CallMonitoringToolStripMenuItem.Checked = Not CallMonitoringToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' In safe mode only the menu and the label change (the dump turns processing off by itself).
    ''' </summary>
    Private Sub CallMonitoringToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles CallMonitoringToolStripMenuItem.CheckedChanged
        If CallMonitoringToolStripMenuItem.Checked Then lbCallProcessing.Text = "" Else lbCallProcessing.Text = "Call Processing Off"
        If Not mySafeMode Then TurnOnCallProcessing(CallMonitoringToolStripMenuItem.Checked)
    End Sub

    Private Sub lbCallProcessing_Click(sender As Object, e As EventArgs) Handles lbCallProcessing.Click
        CallMonitoringToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FindVertexPortToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindVertexPortToolStripMenuItem.Click
        frmVertexPortSearch.Show()
        frmVertexPortSearch.Focus()
    End Sub

    Private Sub ARPTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ARPTableToolStripMenuItem.Click
        Dim arp As New Process()
        arp.StartInfo = New ProcessStartInfo("cmd.exe", " /C arp -a")
        arp.StartInfo.CreateNoWindow = True
        arp.StartInfo.UseShellExecute = False
        arp.StartInfo.RedirectStandardOutput = True
        arp.Start()
        arpTable.Show()
        arpTable.rtbTable.Text = arp.StandardOutput.ReadToEnd()
        arp.WaitForExit()
        arp.Dispose()
        arpTable.findAllMACs()
        arpTable.Focus()
    End Sub

    Private Sub PortTestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortTestToolStripMenuItem.Click
        frmPortTest.Show()
        frmPortTest.Focus()
    End Sub

    Private Sub SetVertexToComputerTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetVertexToComputerTimeToolStripMenuItem.Click
        servingTime = True
        LogWindow.serveTime()
    End Sub

    Private Sub SerialDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerialDataToolStripMenuItem.Click
        frmSerialMonitoring.Show()
        frmSerialMonitoring.Focus()
    End Sub

    Private Sub FrequentlyAskedQuestionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrequentlyAskedQuestionsToolStripMenuItem.Click
        Process.Start("http://support.vendor.example/vertex_website.php?tab=support")
    End Sub

    ' A version loaded from a saved configuration sets the number the decoders compare (startingLine needs 133).
    Private Sub lbFirmwareVersion_TextChanged(sender As Object, e As EventArgs) Handles lbFirmwareVersion.TextChanged
        ThisUnitsFirmwareVersion = CInt(Val(lbFirmwareVersion.Text))
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' The update site publishes its latest version in version.txt.
        Dim latest As String = "http://vct.fenmemex/version.txt"
        If ServerUp(latest) Then
            VctNeedsUpdating = Version_A_Is_Newer_Than_B(New Net.WebClient().DownloadString(latest).Trim, My.Application.Info.Version.ToString)
            frmUpdater.lbResults.Text = If(VctNeedsUpdating, "Updates available on vct.fenmemex", "VCT is up to date")
        Else
            frmUpdater.lbResults.Text = "vct.fenmemex is not reachable"
        End If
        frmUpdater.Show()
        frmUpdater.Focus()
    End Sub
#End Region
End Class
End Namespace
