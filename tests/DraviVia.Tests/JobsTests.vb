Imports System.Reflection

''' <summary>
''' The jobs that cross several forms, run from frmMain as a user runs them, against the unit
''' stand-in (stubs/run.sh). Message boxes on the way are answered from a timer.
''' </summary>
Public Class JobsTests
    Private ReadOnly F As My.MyProject.MyForms = My.MyProject.Forms
    Private Shared ReadOnly vct As String = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT"
    Private Shared ReadOnly shown As New List(Of String)
    Private Shared answerer As Timer

    ''' <summary>From a timer, answers each message box with the first of these buttons it has, keeping what it said.</summary>
    Private Shared Sub AnswerMessages(ParamArray buttons As String())
        If answerer IsNot Nothing Then answerer.Stop()
        shown.Clear()
        answerer = New Timer With {.Interval = 200}
        AddHandler answerer.Tick, Sub()
                                      For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal And x.GetType().Name.Contains("MessageBox")).ToArray()
                                          shown.Add(box.Text & ": " & String.Join(" ", box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(box))))
                                          Dim b = box.Controls.OfType(Of Button).Where(Function(x) buttons.Contains(x.Text)).OrderBy(Function(x) Array.IndexOf(buttons, x.Text)).FirstOrDefault()
                                          If b Is Nothing Then box.Close() Else b.PerformClick()
                                      Next
                                  End Sub
        answerer.Start()
    End Sub

    <SetUp>
    Public Sub StartProgram()
        TestProgram.Main()
        boxIP = "255.255.255.255"
        AnswerMessages("OK", "Yes")
    End Sub

    <TearDown>
    Public Sub BackToTheLocalUnit()
        answerer.Stop()
        waitFor(300)
        mySafeMode = False
        usingLocationManager = False
        boxIP = "255.255.255.255"
        boxPort = "3520"
        F.LogWindow.restartUDPThread(3520)
        For Each form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot F.frmMain And x IsNot F.LogWindow And x.Visible).ToArray()
            form.Close()
        Next
    End Sub

    <Test>
    Public Sub GatewayDiscoveryFindsTheSipGatewayAndSetsItAsTheSipHost()
        Dim m = F.frmMain
        m.tcMainControl.SelectedTab = m.tpAdvancedOptions
        m.tbSIPDumpPassword.Text = globalPassword
        Click(m.btSuggestGatewayMACs)
        Dim gw = F.FrmSIPGatewayType
        gw.tbDialNumber.Text = "1-800-444-4444"
        gw.btnStart.PerformClick()
        Assert.AreEqual("SIP MAC set to: 00-04-13-11-22-55", gw.lbSIPGateway.Text)
        Assert.AreEqual("Gateway Type: Different than Data Gateway", gw.lbType.Text)
        Dim found = F.frmFoundGateway
        Assert.IsTrue(found.Visible)
        Assert.AreEqual("00-04-13-11-22-55", found.lbMAC.Text)
        found.btSetGateway.PerformClick()
        Assert.AreEqual("00-04-13-11-22-55", slData(31).old, "the unit confirmed the SIP host MAC")

        m.miSIPHostMAC.Text = "00-04-13-2A-3B-4C"
        Click(m.btSetIPSettings)
    End Sub

    <Test>
    Public Sub LocationManagerKeepsLocationsAndConnectsToOne()
        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        Dim lm = F.LocationManager
        For Each name In {"Bench", "Spare"}
            lm.btCreate.PerformClick()
            F.lmCreateNewLocation.tbName.Text = name
            F.lmCreateNewLocation.ipAddress.Text = If(name = "Bench", "192.168.50.2", "10.1.1.1")
            F.lmCreateNewLocation.tbPort.Text = "6699"
            F.lmCreateNewLocation.btCreate.PerformClick()
        Next
        ' A location without a port is refused.
        lm.btCreate.PerformClick()
        F.lmCreateNewLocation.tbName.Text = "No port"
        F.lmCreateNewLocation.tbPort.Text = ""
        F.lmCreateNewLocation.btCreate.PerformClick()
        StringAssert.Contains("You must enter a port number", shown.Last())
        F.lmCreateNewLocation.Close()
        lm.dgvLocations.CurrentCell = lm.dgvLocations.Rows(lmEntries - 2).Cells(0)
        lm.btEdit.PerformClick()
        F.lmChangeLocation.tbName.Text = "Bench 2"
        F.lmChangeLocation.btChange.PerformClick()
        lm.dgvLocations.CurrentCell = lm.dgvLocations.Rows(lmEntries - 1).Cells(0)
        lm.btRemove.PerformClick()
        Dim saved = File.ReadAllText(vct & "\LocationManager.dat")
        StringAssert.Contains("<n>Bench 2</n>" & vbCr & "<i>192.168.50.2</i>" & vbCr & "<p>6699</p>", saved)
        StringAssert.DoesNotContain("Spare", saved)

        F.frmMain.tbUnitNumber.Text = "999999"
        lm.dgvLocations.CurrentCell = lm.dgvLocations.Rows(lmEntries - 1).Cells(0)
        lm.btChoose.PerformClick()
        Assert.AreEqual(6699, F.LogWindow.UdpReceiver.boundPort)
        Assert.AreEqual("Location: Bench 2", F.frmMain.tsLocation.Text)
        Assert.AreEqual("000001", F.frmMain.tbUnitNumber.Text)
        Assert.AreEqual("Would you like to run the Vertex Setup Wizard?", F.frmWizardCheck.lbMessage.Text, "the unit's firmware asks for the setup wizard")
        F.frmWizardCheck.Button1.PerformClick()
        Assert.IsTrue(F.frmSetupWizard.Visible)
        F.frmSetupWizard.btCancel.PerformClick()
        Assert.IsTrue(F.frmMain.Visible)

        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        F.frmMain.tbUnitNumber.Text = "999999"
        F.LocationManager.btLocalUnit.PerformClick()
        Assert.IsTrue(usingLocalUnit)
        StringAssert.StartsWith("Location: Local Unit:255.255.255.255", F.frmMain.tsLocation.Text)
        Assert.AreEqual("000001", F.frmMain.tbUnitNumber.Text)

        ' A list of 19 loads whole: the load used to cut one more character off the file's end for each entry.
        Dim kept = CType(lmData.Clone(), locationMangerData()), keptEntries = lmEntries
        For i = 0 To 18
            lmData(i) = New locationMangerData With {.name = "Site " & i, .ip = "10.0.0." & i, .port = 3520 + i}
        Next
        lmEntries = 19
        locationManagerSave()
        lmData(18) = Nothing
        locationManagerLoad()
        Assert.AreEqual({19, "Site 18", "10.0.0.18", 3538}, {lmEntries, lmData(18).name, lmData(18).ip, lmData(18).port})
        ' With 50 stored, a location can still be edited.
        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        lm = F.LocationManager
        lmEntries = 50
        lm.updateDGV()
        lm.dgvLocations.CurrentCell = lm.dgvLocations.Rows(0).Cells(0)
        lm.btEdit.PerformClick()
        F.lmChangeLocation.tbName.Text = "Site 0 edited"
        F.lmChangeLocation.btChange.PerformClick()
        Assert.AreEqual("Site 0 edited", lmData(0).name)
        ' A 2-port unit is offered the setup wizard too.
        Dim firmware = F.frmMain.lbFirmwareVersion.Text
        F.frmMain.lbFirmwareVersion.Text = "81 (2 Port)"
        Assert.IsTrue(firmwareAbove(73))
        F.frmMain.lbFirmwareVersion.Text = firmware
        lmData = kept
        lmEntries = keptEntries
        locationManagerSave()
    End Sub

    <Test>
    Public Sub StationRoutingThatNoUnitTakesIsNotReportedSaved()
        Click(F.frmMain.btLoadFromUnit)
        boxIP = "192.168.50.77"
        advancedMode = True
        F.frmMain.btSendGRData_Click(F.frmMain, EventArgs.Empty)
        advancedMode = False
        Assert.That(shown, Has.Some.Contains("Station Routing not saved correctly."))
    End Sub

    <Test>
    Public Sub LocationThatDoesNotAnswerOffersRetry()
        AnswerMessages("Cancel")
        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        Dim lm = F.LocationManager
        lm.btCreate.PerformClick()
        F.lmCreateNewLocation.tbName.Text = "Nowhere"
        F.lmCreateNewLocation.ipAddress.Text = "192.168.50.77"
        F.lmCreateNewLocation.tbPort.Text = "3520"
        F.lmCreateNewLocation.btCreate.PerformClick()
        lm.dgvLocations.CurrentCell = lm.dgvLocations.Rows(lmEntries - 1).Cells(0)
        lm.btChoose.PerformClick()
        Assert.That(shown, Has.Some.StartsWith("Connection Failed: Could not connect."))
        AnswerMessages("OK")
        lm.btRemove.PerformClick()
    End Sub

    ''' <summary>Sets a value on each tab that Save all writes; the station Patio is added to or removed from the routing table.</summary>
    Private Sub SetEveryTab(unitNumber As String, sipMac As String, hours As String, dstDay As Integer, outbound As Boolean, patio As Boolean)
        Dim m = F.frmMain
        m.tbUnitNumber.Text = unitNumber
        m.miSIPHostMAC.Text = sipMac
        m.rbTOEnter.Checked = True
        m.cbTOHours.SelectedItem = hours
        m.cbDSTS1.SelectedIndex = dstDay
        m.ckbOutbound.Checked = outbound
        Click(m.btEditRoutingTable)
        Dim ed = F.editGroupRouting
        If patio Then
            ed.btAddCustom.PerformClick()
            F.addToRoutingTableCustom.tbStationName.Text = "Patio"
            F.addToRoutingTableCustom.ipComIP.Text = "192.168.50.30"
            F.addToRoutingTableCustom.miPhoneMAC.Text = "00-04-13-11-22-55"
            F.addToRoutingTableCustom.tbPhoneID.Text = ""
            F.addToRoutingTableCustom.btAdd.PerformClick()
            Assert.That(shown, Has.Some.Contains("Empty Phone ID's are not permitted."))
            shown.Clear()
            F.addToRoutingTableCustom.tbPhoneID.Text = "1003"
            F.addToRoutingTableCustom.btAdd.PerformClick()
        ElseIf grEntries = 3 Then
            ed.dgvRoutingTable.CurrentCell = ed.dgvRoutingTable.Rows(2).Cells(0)
            ed.btRemove.PerformClick()
        End If
        ed.CloseToolStripMenuItem.PerformClick()
    End Sub

    <Test>
    Public Sub SaveAllWritesEveryTabAndLoadAllBringsItBack()
        Dim m = F.frmMain
        Click(m.btLoadFromUnit)
        Dim logStart = transfersLog.Length
        SetEveryTab("000077", "00-04-13-2A-3B-4D", "-6", 2, False, True)
        Click(m.btSaveAllToUnit)
        CollectionAssert.IsEmpty(shown, "no section failed")
        Dim log = transfersLog.Substring(logStart)

        SetEveryTab("000000", "00-00-00-00-00-00", "3", 4, True, False)
        Click(m.btLoadFromUnit)
        Assert.AreEqual("000077", m.tbUnitNumber.Text)
        Assert.AreEqual("00-04-13-2A-3B-4D", m.miSIPHostMAC.Text)
        Assert.AreEqual(-6, myTimeZones(m.cbTimeOffset.SelectedIndex).offsetHrs)
        Assert.AreEqual(2, m.cbDSTS1.SelectedIndex)
        Assert.IsFalse(m.ckbOutbound.Checked)
        Assert.IsTrue(m.dgvMainRoutingTable.Rows.Cast(Of DataGridViewRow).Any(Function(r) "Patio".Equals(r.Cells(0).Value)))

        m.ViewTodaysLogToolStripMenuItem.PerformClick()
        StringAssert.Contains(log, F.TransfersLogView.rtbTransfersLog.Text)
        StringAssert.DoesNotContain("Failed", log)
        For Each section In {"Unit Number", "SIP Host MAC Address", "Time offset", "Daylight Savings Time", "Outbound Calls"}
            StringAssert.Contains("------Success------", log.Substring(0, log.IndexOf("Changed:  " & section)))
        Next
        StringAssert.Contains("PASSED-----------------Old Station Routing Data", log)

        boxIP = "192.168.50.77" ' no unit answers: this save fails
        Click(m.btSaveAllToUnit)
        boxIP = "255.255.255.255"
        Click(m.btLoadFromUnit)
        SetEveryTab("000001", "00-04-13-2A-3B-4C", "-5", 1, True, False)
        ' Closing with "Save these changes? Yes" saves, and the window closes whatever the failed save did.
        Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
        GetType(frmMain).GetMethod("frmMain_FormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {m, closing})
        Assert.That(shown, Has.Some.StartsWith("Warning."))
        Assert.IsFalse(closing.Cancel)
    End Sub

    <Test>
    Public Sub SaveAllTakesNewDataOutputIpsAndLeadingCharacters()
        Dim m = F.frmMain
        Click(m.btLoadFromUnit)
        m.ipDestination.Text = "192.168.50.201"
        m.ckbCallAccounting.Checked = True
        m.ipCallAccounting.Text = "192.168.50.202"
        m.ndOmitLeadingChars.Value = 2
        Click(m.btSaveAllToUnit)
        CollectionAssert.IsEmpty(shown, "no section failed")
        Assert.IsFalse(m.btSetDataFormatting.Enabled)
        Click(m.btLoadFromUnit)
        Assert.AreEqual({"192.168.50.201", "192.168.50.202", 2D}, {m.ipDestination.Text, m.ipCallAccounting.Text, m.ndOmitLeadingChars.Value})

        m.ipDestination.Text = "255.255.255.255"
        m.ckbCallAccounting.Checked = False
        m.ndOmitLeadingChars.Value = 0
        Click(m.btSetDataFormatting)
    End Sub

    ''' <summary>Runs a Phones capture until the unit's list shows a device whose text contains this.</summary>
    Private Function PhonesFound(wanted As String) As String()
        Dim sf = F.simFilter
        sf.ClearListToolStripMenuItem.PerformClick()
        sf.btStartSIP.PerformClick()
        Dim found = Function() sf.tvSIMFilter.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text).ToArray()
        WaitUntil(Function() found().Any(Function(t) t.Contains(wanted)), 20000)
        sf.btStopSIP.PerformClick()
        waitFor(300)
        Return found()
    End Function

    <Test>
    Public Sub PhonesShowsTheGatewayThenThePhonesOnceItIsTheSipHost()
        Dim m = F.frmMain
        m.tcMainControl.SelectedTab = m.tpAdvancedOptions
        m.tbSIPDumpPassword.Text = globalPassword
        Click(m.btVoipPhonesDevices)
        CollectionAssert.Contains(PhonesFound("18004444444"), "00-04-13-11-22-55  18004444444")
        Dim sf = F.simFilter
        sf.tvSIMFilter.SelectedNode = sf.tvSIMFilter.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("18004444444"))
        Dim setAsSipHost As New ToolStripMenuItem("Set MAC as SIP Host") With {.Tag = "sendToHost"}
        GetType(simFilter).GetMethod("copySIMSelection", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sf, {setAsSipHost, EventArgs.Empty})
        Assert.AreEqual("00-04-13-11-22-55", m.miSIPHostMAC.Text)
        Click(m.btSetIPSettings)
        Assert.AreEqual("00-04-13-11-22-55", slData(31).old, "the unit confirmed the SIP host MAC")

        Dim afterClear = PhonesFound("Desk 1001")
        CollectionAssert.Contains(afterClear, "00-04-13-11-22-33  Desk 1001")
        Assert.IsFalse(afterClear.Any(Function(t) t.Contains("18004444444")), "Clear list emptied the gateway found before")
        m.miSIPHostMAC.Text = "00-04-13-2A-3B-4C"
        Click(m.btSetIPSettings)
    End Sub

    <Test>
    Public Sub OverwriteInSafeModeWritesEverySectionAndReportsIt()
        Click(F.frmMain.btLoadFromUnit)
        mySafeMode = True
        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        Dim lm = F.LocationManager
        Assert.IsTrue(lm.btOverwrite.Visible)
        lm.btLocalUnit.PerformClick()
        Assert.AreEqual("Unit to overwrite: Local Unit(s)", lm.lbOverwrite.Text)
        lm.btOverwrite.PerformClick()
        Dim report = shown.Last()
        Dim passed = report.Substring(0, report.IndexOf("Saves Failed")), failed = report.Substring(report.IndexOf("Saves Failed"))
        For Each section In {"Unit Number", "IP Settings", "UDP Port", "DNS IP Address", "Time offset", "Daylight Savings Time", "Time Server 1", "Time Server 2",
                             "Mode I/G/S", "Broadcast IP Address", "Call accounting", "Stream w/o", "Format C/L", "Stream S/E/B", "Outbound", "Detailed", "Station Routing"}
            StringAssert.Contains(section, passed)
        Next
        ' Firmware 119 and above keeps two time servers; the baud rate is written only for serial output.
        For Each section In {"Time Server 3", "Time Server 4"}
            StringAssert.Contains(section, failed)
        Next
        StringAssert.Contains("Baud Rate", If(F.frmMain.rbSerial.Checked, passed, failed))
        Assert.AreEqual("Last Command: Overwrite failed", F.frmMain.tsLastCommand.Text)
        Assert.AreEqual(Drawing.Color.LightCoral, F.frmMain.ssMain.BackColor)
    End Sub

    <Test>
    Public Sub ResetHardwareToDefaultsSavesEverySection()
        Dim m = F.frmMain
        Click(m.btLoadFromUnit)
        Dim stations = grData.Take(grEntries).ToArray()
        m.ResetToDefaultsToolStripMenuItem.PerformClick()
        Assert.That(shown.Last(), Does.Not.StartWith("Errors While Saving."))
        Assert.IsFalse(m.btSetIPSettings.Enabled Or m.btSetDataFormatting.Enabled)
        Assert.AreEqual("00-00-00-00-00-00", slData(31).old, "the unit took the defaults' SIP host MAC")

        ' The stand-in's stations and SIP host MAC back, as later tests expect them.
        stations.CopyTo(grData, 0)
        grEntries = stations.Length
        m.btSendGRData_Click(m, EventArgs.Empty)
        m.miSIPHostMAC.Text = "00-04-13-2A-3B-4C"
        Click(m.btSetIPSettings)
    End Sub

    ''' <summary>Answers the wizard's own dialogs as a user does, from a timer, while a step waits for them.</summary>
    Private Function WizardDialogsAnswered() As Timer
        Dim busy As Boolean, called As Boolean
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               If busy Then Return
                               busy = True
                               If F.frmWizTimeSelect2.Visible Then
                                   If F.frmWizTimeSelect2.btnYesFirst.Visible Then F.frmWizTimeSelect2.btnYesFirst.PerformClick() Else F.frmWizTimeSelect2.btnOkay.PerformClick()
                               ElseIf F.frmWizTimeSelect.Visible Then
                                   Dim ts = F.frmWizTimeSelect
                                   If ts.btnNoFirst.Visible Then ts.btnNoFirst.PerformClick() Else If ts.btnOkay.Visible Then ts.btnOkay.PerformClick() Else ts.btnYes.PerformClick()
                               ElseIf F.frmWizTestCalls.Visible Then
                                   If F.frmWizTestCalls.btCorrect.Enabled Then
                                       F.frmWizTestCalls.btCorrect.PerformClick()
                                   ElseIf Not called Then
                                       called = True
                                       F.frmMain.SendSampleCallToolStripMenuItem.PerformClick()
                                   End If
                               ElseIf F.dataFormatDatabase.Visible Then
                                   F.dataFormatDatabase.lbFormats.SelectedIndex = 2
                                   F.dataFormatDatabase.btnSet.PerformClick()
                               End If
                               busy = False
                           End Sub
        t.Start()
        Return t
    End Function

    <Test>
    Public Sub SetupWizardRunsEveryStepToDone()
        Dim m = F.frmMain
        Click(m.btLoadFromUnit)
        Dim dialogs = WizardDialogsAnswered()
        m.SetupWizardToolStripMenuItem.PerformClick()
        Dim wiz = F.frmSetupWizard
        Assert.IsTrue(wiz.Visible)
        wiz.ckbWorkingPhones.Checked = True
        wiz.ckbRePowered.Checked = True
        WaitUntil(Function() wiz.ckb4Dip.Checked, 10000)
        Assert.IsTrue(wiz.ckb3Amber.Checked And Not wiz.ckb3Amber.Enabled, "the unit's three amber lamps are lit")
        Assert.IsFalse(wiz.ckb4Dip.Enabled, "the unit's DIP switches are down")
        wiz.tbDialNumber.Text = "1-800-444-4444"
        For Each expected In {"Vertex detected both data and VoIP-SIP traffic.", "Gateway MACs set correctly in Vertex.", "Time set correctly.",
                              "Data output format was set correctly.", "Vertex Found on /dev/ttyS0", "Setup complete."}
            wiz.btNext.PerformClick()
            StringAssert.Contains(expected, wiz.rtbMessage.Text)
        Next
        Assert.AreEqual("00-04-13-11-22-55", m.miSIPHostMAC.Text)
        Assert.IsTrue(My.MySettings.Default.wizDone)
        waitFor(1100)
        For Each result In {"SIP and Data traffic seen correctly", "DHCP negotiated correctly", "SIP Gateway Found: 00-04-13-11-22-55", "Time set correctly",
                            "Inbound Caller ID reported correctly", "/dev/ttyS0 : Vertex Found"}
            StringAssert.Contains(result, wiz.rtbLog.Text)
        Next
        wiz.btNext.PerformClick()
        dialogs.Stop()
        Assert.IsFalse(wiz.Visible)
        Assert.IsTrue(m.Visible)

        m.rbBroadcast.Checked = True
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m.rbBroadcast, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Click(m.btSetDataFormatting)
        m.miSIPHostMAC.Text = "00-04-13-2A-3B-4C"
        Click(m.btSetIPSettings)
        Assert.AreEqual("I", slData(15).old)
        Assert.AreEqual("00-04-13-2A-3B-4C", slData(31).old)
    End Sub
End Class
