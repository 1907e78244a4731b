''' <summary>
''' frmMain's handlers, against the unit stand-in where they talk to the unit.
''' </summary>
Public Class FrmMainTests
    Private Shared ReadOnly Property Main As frmMain
        Get
            Return TestProgram.Main()
        End Get
    End Property

    ''' <summary>The unit as the program finds it at start (broadcastFind); left so, as Broadcast connection leaves it.</summary>
    <SetUp>
    Public Sub UseTheLocalUnit()
        boxIP = "255.255.255.255"
    End Sub

    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Captures() As FileInfo()
        Dim folder As New DirectoryInfo(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyRAWCapture")
        If Not folder.Exists Then Return {}
        Return folder.GetFiles("*.cap").OrderBy(Function(f) f.LastWriteTime).ToArray()
    End Function

    ''' <summary>The frames of a pcap file (a 24-byte file header, then each frame after its 16-byte header).</summary>
    Private Shared Function Frames(cap As FileInfo) As List(Of Byte())
        Dim bytes = File.ReadAllBytes(cap.FullName), pos = 24, found As New List(Of Byte())
        While pos < bytes.Length
            found.Add(bytes.Skip(pos + 16).Take(BitConverter.ToInt32(bytes, pos + 8)).ToArray())
            pos += 16 + found.Last().Length
        End While
        Return found
    End Function

    <Test>
    Public Sub SetPortsWritesTheNetworkPortAsTwoBytes()
        ' The box takes only digits; more than an Integer holds become the highest port on leaving it.
        Dim raise = Sub(name As String) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.cbDestPort, {EventArgs.Empty})
        Main.cbDestPort.Text = "99999999999"
        raise("OnLeave")
        Assert.AreEqual("65535", Main.cbDestPort.Text)
        Main.cbDestPort.Text = "3520"
        raise("OnTextChanged") ' Mono raises none when the text names a list item
        Assert.AreEqual("3520", slData(7).now)
        Main.btSetPorts_Click(Nothing, EventArgs.Empty)
        waitFor(500)
        Assert.AreEqual("DC0", slData(7).sent)
        Assert.IsTrue(overallConnected, "the unit answered PRTD")
        ' Read back whole: port 4100 is the bytes 10 04.
        Main.cbDestPort.Text = "4100"
        Main.btSetPorts_Click(Nothing, EventArgs.Empty)
        downloadAll()
        Assert.AreEqual("4100", Main.cbDestPort.Text)
        Main.cbDestPort.Text = "3520"
        Main.btSetPorts_Click(Nothing, EventArgs.Empty)
    End Sub

    <Test>
    Public Sub EditingDnsOrGatewayMacLightsItsSetButton()
        Dim dns As String = Main.ipDNSAddress.Text, gatewayMac As String = Main.miGatewayMACAddress.Text
        Main.ipDNSAddress.Text = "10.9.8.7"
        Main.miGatewayMACAddress.Text = "00-11-22-33-44-55"
        Assert.IsTrue(Main.btSetDNSAddress.Enabled)
        Assert.IsTrue(Main.btSetIPSettings.Enabled)
        Assert.AreEqual("00-11-22-33-44-55", slData(10).now)
        Main.ipDNSAddress.Text = dns
        Main.miGatewayMACAddress.Text = gatewayMac
        ' A changed SIP host MAC keeps it lit through Static and back to the unit's DHCP.
        downloadAll()
        Dim sipMac As String = Main.miSIPHostMAC.Text
        Main.miSIPHostMAC.Text = "00-04-13-2A-3B-4D"
        Click(Main.rbStatic)
        Click(Main.rbDHCP)
        Assert.IsTrue(Main.btSetIPSettings.Enabled)
        Main.miSIPHostMAC.Text = sipMac
    End Sub

    <Test>
    Public Sub StopAndSaveWritesAPcapFileAndZipThatCopyRecentFinds()
        Main.ckbDebug.Checked = True
        Main.btRCStart_Click(Nothing, EventArgs.Empty)
        waitFor(1000)
        Main.btRCStop_Click(Nothing, EventArgs.Empty)
        Main.ckbDebug.Checked = False

        Dim cap As FileInfo = Captures().Last()
        Dim bytes As String = Text.Encoding.ASCII.GetString(File.ReadAllBytes(cap.FullName))
        StringAssert.StartsWith(Text.Encoding.ASCII.GetString({&HD4, &HC3, &HB2, &HA1}), bytes)
        StringAssert.Contains("sip:1002@192.168.50.22 SIP/2.0", bytes)
        Assert.That(Frames(cap).Select(Function(f) Text.Encoding.ASCII.GetString(f)), Has.All.Contains("SIP/2.0"), "only the unit's captured frames")
        Assert.IsTrue(File.Exists(cap.DirectoryName & "ZIP/" & Path.ChangeExtension(cap.Name, ".zip")))
        Click(Main.btnCopyRecent)
        StringAssert.EndsWith(cap.Name, CType(Clipboard.GetDataObject().GetData(DataFormats.FileDrop), String())(0))
    End Sub

    <Test>
    Public Sub BootupCaptureRecordsTheUnitsBootUntilTheTimerEndsIt()
        Dim before As Integer = Captures().Length, completed As Boolean
        Main.rbCaptureBootup.Checked = True
        Click(Main.btRCStart)
        sipTimerTimeLeft = 1 ' instead of a minute
        WhenDialogOpens("Complete", Sub(d)
                                        completed = True
                                        d.Close()
                                    End Sub)
        WaitUntil(Function() completed, 5000)
        Main.rbCaptureAll.Checked = True
        Assert.IsTrue(completed, "Boot capture completed!")
        Assert.AreEqual(before + 1, Captures().Length)
        Assert.That(Frames(Captures().Last()), Has.Some.Matches(Of Byte())(Function(f) f(12) = 8 And f(13) = 6), "the unit's ARP announcement as it boots")
    End Sub

    <Test>
    Public Sub CancelSavesNothing()
        Dim before As Integer = Captures().Length
        Main.ckbDebug.Checked = True
        mySafeMode = True ' entered on the splash; a capture leaves it on
        Main.btRCStart_Click(Nothing, EventArgs.Empty)
        Main.ckbDebug.Checked = False
        Click(Main.btRCCancel)
        Assert.AreEqual(before, Captures().Length)
        Assert.IsTrue(Main.btRCStart.Enabled)
        Assert.IsTrue(mySafeMode)
        mySafeMode = False
    End Sub

    <Test>
    Public Sub SetFormatSendsTheChosenSignalingFormat()
        Main.cbSigFormat.SelectedIndex = 1
        Click(Main.btnSetSigFormat)
        Assert.AreEqual(64, CInt(slData(19).sent) And 64)
        Main.cbSigFormat.SelectedIndex = 0
        Click(Main.btnSetSigFormat)
        Assert.AreEqual(0, CInt(slData(19).sent) And 64)
    End Sub

    <Test>
    Public Sub ExtraSipFieldsFollowsTheUnitsReply()
        Dim wasChecked As Boolean = Main.ckbExtraSipFields.Checked
        Click(Main.ckbExtraSipFields)
        Assert.AreEqual(Not wasChecked, Main.ckbExtraSipFields.Checked)
        Click(Main.ckbExtraSipFields)
        Assert.AreEqual(wasChecked, Main.ckbExtraSipFields.Checked)
    End Sub

    <Test>
    Public Sub ExtensionDigitsBoxUnlocksTheLengthAndSetsIt()
        If Main.ckbExtDigits.Checked Then Click(Main.ckbExtDigits)
        Click(Main.ckbExtDigits)
        Main.ndExtDigits.Value = 4
        Assert.IsTrue(Main.ndExtDigits.Enabled)
        Assert.AreEqual("4", slData(8).now)
        Click(Main.ckbExtDigits)
        Assert.IsFalse(Main.ndExtDigits.Enabled)
        Assert.AreEqual("0", slData(8).now)
    End Sub

    <Test>
    Public Sub BaudButtonsSetTheBaudWhenCheckedInCode()
        Main.rbSerial.Checked = True
        Main.rb38400.Checked = True
        Assert.AreEqual("3", slData(22).now)
        Main.rb9600.Checked = True
        Assert.AreEqual("9", slData(22).now)
        Main.rbBroadcast.Checked = True
    End Sub

    <Test>
    Public Sub CallProcessingMenuTurnsProcessingOff()
        Main.CallMonitoringToolStripMenuItem.Checked = True
        Main.CallMonitoringToolStripMenuItem.PerformClick()
        Assert.IsFalse(Main.CallMonitoringToolStripMenuItem.Checked)
        Assert.AreEqual("Call Processing Off", Main.lbCallProcessing.Text)
        Main.CallMonitoringToolStripMenuItem.PerformClick()
        Assert.AreEqual("", Main.lbCallProcessing.Text)
    End Sub

    <Test>
    Public Sub MyComputerIPShowsThisComputersAddress()
        Main.MyComputerIPToolStripMenuItem.PerformClick()
        StringAssert.Contains("192.168.50.10", My.MyProject.Forms.timerMsgbox.lbMessage.Text)
        My.MyProject.Forms.timerMsgbox.Close()
    End Sub

    <Test>
    Public Sub RebootWaitsForTheUnitsBootText()
        Main.RebootUnitToolStripMenuItem_Click(Nothing, EventArgs.Empty)
        Assert.IsTrue(bootUpFinished)
    End Sub

    <Test>
    Public Sub StartingLineIsWrittenAndComesBack()
        mySafeMode = True
        Main.ndLineOffset.Value = 25
        Click(Main.btnSaveLnOffset)
        Main.ndLineOffset.Value = 1
        downloadAll()
        Assert.AreEqual(25D, Main.ndLineOffset.Value)
        Click(Main.btnSaveLnOffset)
        mySafeMode = False
    End Sub

    <Test>
    Public Sub BroadcastConnectionFindsTheLocalUnit()
        boxIP = "127.0.0.1"
        Main.BroadcastConnectionToolStripMenuItem.PerformClick()
        Assert.IsTrue(localUnitFound)
        Assert.AreEqual("255.255.255.255", boxIP)
        ' Not connected, the NIC search tries each adapter's IPv4 address and keeps the one the unit answers on.
        overallConnected = False
        GetType(frmMain).GetMethod("timerNicCheck_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Nothing, EventArgs.Empty})
        Assert.AreEqual("192.168.50.10", Main.cbNetworkAdapters.Text)
        Main.cbNetworkAdapters.SelectedIndex = 0
    End Sub

    <Test>
    Public Sub SetVertexToPcTimeShowsThisPcsTimeOnTheTimeTab()
        Dim item = Main.SetVertexToComputerTimeToolStripMenuItem
        udpConnect() : udpSendMessageWByteArray("^^VxWDATE", {1, 1, 1, 0, 0}) : udpDisconnect() ' the unit's clock set wrong first
        item.PerformClick()
        Dim shown = Function(t As DateTime) t.ToString("MMMM d, yyyy    h:mm tt", Globalization.CultureInfo.InvariantCulture)
        Assert.IsTrue(WaitUntil(Function() Main.lbTimeAndDate.Text = "PC" And {shown(Now), shown(Now.AddSeconds(-5))}.Contains(Main.lbTime.Text)), Main.lbTime.Text)
        servedTime = False : Main.lbTimeAndDate.Text = "NTP"
    End Sub

    <Test>
    Public Sub CheckForUpdatesComparesTheUpdateSitesVersion()
        Dim latest As String = Environ("VCT_UPDATE_SITE") & "/version.txt", title As String = Main.Text
        File.WriteAllText(latest, "99.0.0.0")
        Main.CheckForUpdatesToolStripMenuItem.PerformClick()
        StringAssert.Contains("Updates available", My.MyProject.Forms.frmUpdater.lbResults.Text)
        Assert.IsTrue(WaitUntil(Function() Main.Text.Contains("[VCT needs updating")))
        File.WriteAllText(latest, GetType(frmMain).Assembly.GetName().Version.ToString)
        Main.CheckForUpdatesToolStripMenuItem.PerformClick()
        StringAssert.Contains("up to date", My.MyProject.Forms.frmUpdater.lbResults.Text)
        Process.GetProcessById(CInt(Environ("VCT_UPDATE_SITE_PID"))).Kill()
        waitFor(300)
        Main.CheckForUpdatesToolStripMenuItem.PerformClick()
        StringAssert.Contains("not reachable", My.MyProject.Forms.frmUpdater.lbResults.Text)
        My.MyProject.Forms.frmUpdater.Close()
        Main.Text = title
    End Sub

    <TestCase("PINGToolStripMenuItem", "frmPing")>
    <TestCase("PortTestToolStripMenuItem", "frmPortTest")>
    <TestCase("CheckForUpdatesToolStripMenuItem", "frmUpdater")>
    <TestCase("SearchForChangesToolStripMenuItem", "frmTLSearch")>
    <TestCase("FindVertexPortToolStripMenuItem", "frmVertexPortSearch")>
    <TestCase("SerialDataToolStripMenuItem", "frmSerialMonitoring")>
    <TestCase("ARPTableToolStripMenuItem", "arpTable")>
    <TestCase("Button1", "dataFormatDatabase")>
    <TestCase("btVoipPhonesDevices", "simFilter")>
    <TestCase("btSIPCallData", "callFilter")>
    <TestCase("btSuggestGatewayMACs", "FrmSIPGatewayType")>
    Public Sub OpensItsForm(item As String, form As String)
        Dim opener As Object = GetType(frmMain).GetProperty(item, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Main)
        opener.Enabled = True
        If TypeOf opener Is Control Then Click(opener) Else opener.PerformClick()
        Dim opened As Form = CallByName(TestProgram.Forms, form, CallType.Get)
        Assert.IsTrue(opened.Visible)
        opened.Close()
    End Sub
End Class
