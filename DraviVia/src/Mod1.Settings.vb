Namespace DraviVia
Partial Module Mod1
    Public advancedMode As Boolean
    Public globalPassword As String = "vertex"
    Public connectionError As String = "No response from the Vertex unit. Check the connection and try again."
    Public lmConnectionError As String = "No response from the Location Manager unit. Check the location's IP address and port."
    Public debugging As Boolean
    Public appPort() As Integer = {6699, 3520}
    Public appPortThread(1) As Threading.Thread
    Public udpReceiverThread As Threading.Thread
    Public activeReceiver As UdpReceiverClass

    Public bootCapture As Boolean
    Public bootCaptureListening As Integer
    Public bootUpFinished As Boolean
    Public firstSyncDefaults As Boolean
    Public localUnitFound As Boolean
    Public usingLocalUnit As Boolean
    Public waitingForBadBootFix As Boolean
    Public waitingForSafeMode As Boolean = True
    Public isFixingBadBoot As Boolean
    Public rebootingFromBadBoot As Boolean
    Public servingTime As Boolean
    Public servedTime As Boolean
    Public timeErrorFirstAttempt As Boolean = True
    Public searchingForPort As String = ""
    Public foundPorts As New List(Of String)
    Public portTest As portTesting
    Public VctNeedsUpdating As Boolean

    Public AmberDipsFirmware As Boolean
    Public AmbersLit As Boolean
    Public DipsDown As Boolean
    Public skipAmber As Boolean

    Public sipDumpRunning As Boolean
    Public sipTimerTimeLeft As Integer
    Public dumpingAllTraffic As Boolean
    Public dumpStopped As Boolean
    Public dumpStartArray() As Byte = {&H4, &H57}
    Public dumpSettingsChanged As Boolean
    Public dumpSettingsRecBytes(9) As Byte
    Public rawSIPCapturing As Boolean
    Public rawALL As New List(Of Byte())
    Public rawAllTime As New List(Of Int32)
    Public rawTimeStamps As New List(Of Integer)
    Public rawCallRecords As New List(Of String)
    Public msStopWatch As New Stopwatch
    Public RTP_Packets As Integer
    Public callEvents(900) As callEventData
    Public callEventCount As Integer
    Public callIDs As New List(Of String)
    Public calls As Integer
    Public callFilterActive As Boolean
    Public simFilterActive As Boolean
    Public foundPhones(200) As String
    Public phones As Integer
    Public PossibleDialOutNumber As String = "n/a"
    Public Not800 As Boolean
    Public possibleGatewayMac As String = "00-00-00-00-00-00"
    Public possibleSipGatewayDetermined As Boolean
    Public SIPGatewayDiscovering As Boolean
    Public gettingSipGateway As Boolean
    Public WizSetupPacketsSeen As Boolean

    Public savingAll As Boolean
    Public savingAllError As Boolean
    Public savingPjBackup As Boolean
    Public savedCorrectly(20) As Boolean
    Public totalSaves As Integer
    Public safeModeSavePassedString As String = ""
    Public safeModeSaveFailedString As String = ""
    Public savedSRData As Boolean
    Public srDataSent() As Byte = {}
    Public sixRecievedBytes(5) As Byte
    Public newVoiceChannels As Integer
    Public voiceChannelsChanged As Boolean
    Public sigFormat As String = "Standard"
    Public pjFormatting As Boolean
    Public pjUnlocked As Boolean
    Public dataGatewayPjFormat As String = ""
    Public locationManagerIP As String = ""
    Public lmCurrentEntry As Integer
    Public transfersLog As String = "Date: " & Now.ToShortDateString & vbCr
    Public loadedTransfersLog As String = ""
    Public GetLog As Boolean
    Public GetLogs As Boolean

    Public myTimeZones(30) As timeZones
    Public tdYear As Integer
    Public tdMonth As Integer
    Public tdDay As Integer
    Public tdHours As Integer
    Public tdMins As Integer

    Public wizCurrentStep As Integer
    Public wizSaveConfirmed As Boolean
    Public wizCorrectTime As Boolean
    Public wizInboundCall As Boolean
    Public wizInboundCallSeen As Boolean
    Public wizInboundCallCorrect As Boolean
    Public wizCallFrom As String = ""
    Public wizSoftware As String = ""
    Public wizFormatSet As Boolean
    Public wizStaticGateway As String = ""

    ''' <summary>
    ''' Puts the offset in slData(23).now as getTimeOffset encodes it; with save, writes it to the unit (TIME).
    ''' </summary>
    Public Sub setTimeOffset(hrs As Integer, mins As Integer, save As Boolean)
        slData(23).now = getTimeOffset(hrs, mins)
        If save Then
            settingThis = slData(23).name
            slData(23).sent = slData(23).now
            overallConnected = False
            udpConnect("", "")
            udpSendMessageWByte("^^VxW" & slData(23).name, Convert.ToByte(slData(23).now, 16))
            udpDisconnect()
            isSaved()
        End If
    End Sub

    ''' <summary>
    ''' Months, days and positions are 1-based; all zero is daylight saving off. With save, writes the six bytes (DLST).
    ''' </summary>
    Public Sub setDST(sMonth As Integer, sDay As Integer, sPos As Integer, eMonth As Integer, eDay As Integer, ePos As Integer, save As Boolean)
        slData(28).now = getDLST(sMonth, sDay, sPos, eMonth, eDay, ePos)
        If save Then
            settingThis = slData(28).name
            slData(28).sent = slData(28).now
            overallConnected = False
            udpConnect("", "")
            udpSendMessageWByteArray("^^VxW" & slData(28).name, New Byte() {sMonth, sDay, sPos, eMonth, eDay, ePos})
            udpDisconnect()
            isSaved()
        End If
    End Sub

    ''' <summary>
    ''' Writes one time server (name TDS1-4, text padded by the caller) and gives the unit time to answer.
    ''' </summary>
    Public Sub changeServer(name As String, server As String, index As Integer)
        settingThis = name
        slData(index).sent = server
        udpConnect("", "")
        udpSendMessage("^^VxW" & name & server)
        udpDisconnect()
        waitFor(400)
    End Sub

    ''' <summary>
    ''' Waits for the answer to the last write, then reports whether every write since the last call was confirmed.
    ''' </summary>
    Public Sub isSaved()
        For i = 0 To 19
            If settingThis = "none" Then Exit For
            waitFor(100)
        Next
        Dim saved As Boolean = settingThis = "none" And Not savedCorrectly.Contains(False)
        settingThis = "none"
        For i = 0 To savedCorrectly.Length - 1
            savedCorrectly(i) = True
        Next
        totalSaves = 0
        wizSaveConfirmed = saved
        transfersLogSave()
        If saved Then showResponse() Else showNoResponse()
        If Not (mySafeMode Or savingAll) Then
            If saved Then tMsgBox("Saved correctly.", True, 1000, True) Else tMsgBox("Not saved correctly. See the transfer log.", False, 0, True)
        End If
        LogWindow.disableButtons()
    End Sub

    ''' <summary>
    ''' Lights Write changes while any data output setting differs from the unit's.
    ''' </summary>
    Public Sub ckDataFormattingForChanges()
        If frmMain Is Nothing Then Exit Sub ' frmMain is still being made
        Dim changed As Boolean = False
        For Each i As Integer In {8, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 34}
            If slData(i).now <> slData(i).old Then changed = True
        Next
        frmMain.btSetDataFormatting.Enabled = changed
        frmMain.btSetDataFormatting.BackColor = If(changed, Color.FromArgb(255, 255, 192), Color.Transparent)
    End Sub

    ''' <summary>
    ''' Asks the unit for its MAC address; the six bytes of the reply land in sixRecievedBytes.
    ''' </summary>
    Public Sub getMACAdrdress()
        settingThis = "voiceChannels"
        udpConnect("", "")
        udpSendMessage("^^VxWDMCP")
        udpDisconnect()
        For i = 0 To 19
            If settingThis = "none" Then Exit For
            waitFor(100)
        Next
        settingThis = "none"
    End Sub

    Public Sub configSettingsSave()
        If frmMain.saveFileDialogConfigSettings.ShowDialog() = DialogResult.OK Then
            IO.File.WriteAllText(frmMain.saveFileDialogConfigSettings.FileName, configSettingsText())
            tMsgBox("Settings saved.", True, 1000, True)
        End If
    End Sub

    ''' <summary>
    ''' Loads a settings file the user picks, or with lastKnown this unit's newest backup.
    ''' </summary>
    Public Sub configSettingsLoad(lastKnown As Boolean)
        If lastKnown Then
            Dim backups() As IO.FileInfo = New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\Backups").GetFiles("cs_LastKnown-*--" & frmMain.tbUnitNumber.Text & ".dat")
            Array.Sort(backups, Function(a, b) a.LastWriteTime.CompareTo(b.LastWriteTime))
            If backups.Length > 0 Then configSettingsLoadLastKnown(backups.Last.Name)
        ElseIf frmMain.loadFileDialogConfigSettings.ShowDialog() = DialogResult.OK Then
            configSettingsLoadLastKnown(frmMain.loadFileDialogConfigSettings.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Writes the settings as Backups\cs_LastKnown-date--unit.dat, the date as frmLastKnown rebuilds it (short date, "/" made "-").
    ''' </summary>
    Public Sub configSettingsLastKnown(quiet As Boolean)
        Dim backupFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\Backups\"
        IO.Directory.CreateDirectory(backupFolder)
        IO.File.WriteAllText(backupFolder & "cs_LastKnown-" & Now.ToShortDateString.Replace("/", "-") & "--" & frmMain.tbUnitNumber.Text & ".dat", configSettingsText())
        If Not quiet Then tMsgBox("Settings backed up.", True, 1000, True)
    End Sub

    ''' <summary>
    ''' The form's settings in the format configSettingsLoadLastKnown reads.
    ''' </summary>
    Private Function configSettingsText() As String
        Dim f As frmMain = frmMain
        Dim tags(,) As String = {
            {"serial", f.lbSerialNumber.Text}, {"fVersion", f.lbFirmwareVersion.Text}, {"voiceChannels", f.lbVoiceChannels.Text},
            {"unitNumber", f.tbUnitNumber.Text}, {"dhcpTrue", If(f.rbDHCP.Checked, "Y", "N")}, {"unitMAC", f.lbUnitMAC.Text},
            {"sipHost", f.miSIPHostMAC.Text}, {"unitIP", f.ipUnitIPAddress.Text}, {"gatewayIP", f.ipGatewayAddress.Text},
            {"gatewayMAC", f.miGatewayMACAddress.Text}, {"destPort", f.cbDestPort.Text}, {"listPort", slData(8).now}, {"dns", f.ipDNSAddress.Text},
            {"timeOffset", slData(23).now}, {"rbTOListTrue", f.rbTOList.Checked.ToString},
            {"timeOffsetHours", If(f.rbTOList.Checked, f.cbTimeOffset.SelectedIndex, f.cbTOHours.SelectedIndex).ToString},
            {"timeOffsetMins", f.cbTOMins.SelectedIndex.ToString}, {"hexDLST", slData(28).now}, {"dlst", If(f.ckbDLST.Checked, "Y", "N")},
            {"dlstStartPos", f.cbDSTS1.SelectedIndex.ToString}, {"dlstStartDay", f.cbDSTS2.SelectedIndex.ToString},
            {"dlstStartMonth", f.cbDSTS3.SelectedIndex.ToString}, {"dlstEndPos", f.cbDSTE1.SelectedIndex.ToString},
            {"dlstEndDay", f.cbDSTE2.SelectedIndex.ToString}, {"dlstEndMonth", f.cbDSTE3.SelectedIndex.ToString},
            {"tServer1", f.tbTimeServer1.Text}, {"tServer2", f.tbTimeServer2.Text}, {"tServer3", f.tbTimeServer3.Text}, {"tServer4", f.tbTimeServer4.Text},
            {"mode", slData(15).now}, {"ipBroadcast", slData(13).now}, {"baud", slData(22).now}, {"callAccIP", slData(14).now},
            {"limitedFormat", slData(17).now}, {"oput", slData(18).now}, {"outbound", slData(20).now}, {"detailed", slData(21).now},
            {"leading", slData(16).now}, {"extDigits", f.ckbExtDigits.Checked.ToString}, {"extDigitsNum", CInt(f.ndExtDigits.Value).ToString},
            {"dups", CInt(f.ndMultiPackets.Value).ToString}, {"startingLine", CInt(f.ndLineOffset.Value).ToString},
            {"leadingDigits", CInt(f.ndOmitLeadingDigits.Value).ToString}, {"extraSIP", If(f.ckbExtraSipFields.Checked, "1", "0")},
            {"formatting", f.cbSigFormat.SelectedIndex.ToString}, {"callParking", f.ckbCallParking.Checked.ToString},
            {"leadingChars", CInt(f.ndOmitLeadingChars.Value).ToString}, {"grEntries", grEntries.ToString}}
        Dim text As String = "<config>" & vbCrLf
        For i = 0 To tags.GetLength(0) - 1
            text &= "<" & tags(i, 0) & ">" & tags(i, 1) & "</" & tags(i, 0) & ">" & vbCrLf
        Next
        For i = 0 To grEntries - 1
            text &= "<s>" & grData(i).stationName & "</s><c>" & grData(i).comIP & "</c><p>" & grData(i).phoneMAC & "</p><i>" & grData(i).phoneID & "</i>" & vbCrLf
        Next
        Return text & "</config>"
    End Function

    ''' <summary>
    ''' Today's transfer log is MyLogs\TransferLog_M-D-YYYY.dat.
    ''' </summary>
    Public Sub transfersLogSave()
        Dim logPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs\"
        IO.Directory.CreateDirectory(logPath)
        IO.File.WriteAllText(logPath & "TransferLog_" & Now.Month & "-" & Now.Day & "-" & Now.Year & ".dat", transfersLog)
    End Sub

    Public Sub transfersLogOpen()
        Using ofd As New OpenFileDialog With {.Title = "Open Transfer Log", .Filter = "Transfer logs|TransferLog_*.dat",
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs"}
            If ofd.ShowDialog() = DialogResult.OK Then loadedTransfersLog = IO.File.ReadAllText(ofd.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Continues today's log where the last run left it.
    ''' </summary>
    Public Sub transfersLogOpenLast()
        transfersLog = IO.File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs\TransferLog_" & Now.Month & "-" & Now.Day & "-" & Now.Year & ".dat")
    End Sub
End Module
End Namespace
