Imports System.Net.Sockets
Imports System.Text

Public Class FormsTests
    Private ReadOnly F As My.MyProject.MyForms = My.MyProject.Forms

    ''' <summary>The unit as the program finds it at start (broadcastFind), which is left so.</summary>
    <SetUp>
    Public Sub StartProgram()
        TestProgram.Main()
        boxIP = "255.255.255.255"
    End Sub

    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    ''' <summary>To the network's broadcast address, as the unit answers: every socket on the port hears it.</summary>
    Private Shared Sub SendAsUnit(data As Byte())
        Using c As New UdpClient() With {.EnableBroadcast = True}
            c.Send(data, data.Length, "192.168.50.255", CInt(boxPort))
        End Using
    End Sub

    <Test>
    Public Sub StationRoutingEditorBuildsATableFromAFoundPhoneAndSavesItToTheUnit()
        F.frmMain.tcMainControl.SelectedTab = F.frmMain.tpGroupRouting
        F.frmMain.btEditRoutingTable.PerformClick()
        Dim ed = F.editGroupRouting
        ed.StartOverClearAllToolStripMenuItem.PerformClick()
        ed.btDetectPhones.PerformClick()
        F.frmMain.btEditRoutingTable.PerformClick() ' each sync (capture start and stop) closes the editor
        WaitUntil(Function() ed.tvFoundPhones.Nodes.Count > 0, 5000)
        ed.btStop.PerformClick()
        Assert.AreEqual("Off", F.frmMain.lbDumpStatus.Text)
        F.frmMain.btEditRoutingTable.PerformClick()
        Assert.AreEqual("00-04-13-11-22-44  1002", ed.tvFoundPhones.Nodes(0).Text)

        ed.tvFoundPhones.SelectedNode = ed.tvFoundPhones.Nodes(0)
        ed.btAdd.PerformClick()
        F.addToRoutingTableCustom.tbStationName.Text = "Desk1"
        F.addToRoutingTableCustom.ipComIP.Text = "192.168.50.10"
        F.addToRoutingTableCustom.btAdd.PerformClick()
        Assert.AreEqual(1, grEntries)
        Assert.AreEqual("00-04-13-11-22-44", grData(0).phoneMAC)
        Assert.IsFalse(ed.tvFoundPhones.Nodes.Cast(Of TreeNode).Any(Function(n) n.Text.StartsWith("00-04-13-11-22-44")), "the added phone leaves the found list")
        Assert.AreEqual("Desk1", F.frmMain.dgvMainRoutingTable.Rows(0).Cells(0).Value)

        savedSRData = False
        ed.btSaveToVertex.PerformClick()
        Assert.IsTrue(savedSRData)
    End Sub

    <Test>
    Public Sub CallFlowListsACallsSIPMessagesDuringACapture()
        Dim cf = F.callFilter
        cf.Show()
        cf.ClearToolStripMenuItem.PerformClick()
        cf.btStart.PerformClick()
        Assert.AreEqual("Active", cf.lbCallFilterActive.Text)
        Dim theCall = Function() cf.tvCallFilter.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = "0001")
        WaitUntil(Function() theCall() IsNot Nothing AndAlso theCall().Nodes.Count = 7, 5000)
        cf.btStop.PerformClick()
        Assert.AreEqual("Off", F.frmMain.lbDumpStatus.Text)
        Assert.AreEqual(7, theCall().Nodes.Count, "INVITE, Trying, Ringing, OK, ACK, BYE, OK")
        Dim events = theCall().Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Substring(n.Text.IndexOf("  ") + 2)).ToArray()
        Assert.AreEqual("OK-SessionDes  Desk 1001  18004444444", events(3), "the INVITE's OK carries the session description")
        Assert.AreEqual("OK             Desk 1001  18004444444", events(6))
    End Sub

    <Test>
    Public Sub VoiceChannelsChangeOnTheUnit()
        F.changeVoiceChannels.Show()
        F.changeVoiceChannels.ndVoiceChannels.Value = 6
        F.changeVoiceChannels.btSet.PerformClick()
        Assert.AreEqual("6", F.frmMain.lbVoiceChannels.Text)
        F.changeVoiceChannels.Close()
    End Sub

    <Test>
    Public Sub WizardStaticGatewayGivesTheChosenGatewayOrCancel()
        F.frmWizStaticGateway.Show()
        F.frmWizStaticGateway.loadGateways(New List(Of String) From {"192.168.50.1", "192.168.50.2"})
        F.frmWizStaticGateway.lbGateways.SelectedIndex = 1
        F.frmWizStaticGateway.btOK.PerformClick()
        Assert.AreEqual("192.168.50.2", wizStaticGateway)
        F.frmWizStaticGateway.Show()
        F.frmWizStaticGateway.btCancel.PerformClick()
        Assert.AreEqual("cancel", wizStaticGateway)
        Assert.IsFalse(F.frmWizStaticGateway.Visible)
    End Sub

    <Test>
    Public Sub WizardTestCallTakesTheInboundCallersNumber()
        wizInboundCallSeen = False
        wizInboundCallCorrect = False
        F.frmWizTestCalls.Show()
        F.CallRecords.dgvCalls.Rows.Add("00-1A2B3C-4D-5E", "01", "O", "S", "0000", "G", "A0", "01/01", "00:00 PM", "555-000-0000", "Out")
        F.CallRecords.dgvCalls.Rows.Add("00-1A2B3C-4D-5E", "01", "I", "S", "0000", "G", "A0", "01/01", "00:00 PM", "777-000-0000 ", "In")
        WaitUntil(Function() wizInboundCallSeen, 5000)
        Assert.AreEqual("777-000-0000", wizCallFrom)
        F.frmWizTestCalls.btCorrect.PerformClick()
        Assert.IsTrue(wizInboundCallCorrect)
        Assert.IsFalse(F.frmWizTestCalls.Visible)
    End Sub

    <Test>
    Public Sub SoftwareFormatSelectorSetsTheSerialOutput()
        F.dataFormatDatabase.Show()
        F.dataFormatDatabase.lbFormats.SelectedIndex = 2
        F.dataFormatDatabase.btnSet.PerformClick()
        Assert.IsTrue(F.frmMain.rbSerial.Checked)
        Assert.AreEqual("Serial Port", wizSoftware)
        Assert.IsTrue(wizFormatSet)
        F.dataFormatDatabase.Show()
        F.dataFormatDatabase.lbFormats.SelectedIndex = 0
        F.dataFormatDatabase.btnSet.PerformClick()
        Assert.IsTrue(F.frmMain.rbBroadcast.Checked)
    End Sub

    <Test>
    Public Sub DebugStationRoutingShowsTheUnitsStationReport()
        F.FrmDebugStationRouting.Show()
        SendAsUnit(Encoding.ASCII.GetBytes("^^<U>000001<S>" & "ABCDEF$" & "[SR][StationStart]Desk1 1001[StationEnd]"))
        WaitUntil(Function() F.FrmDebugStationRouting.rtbSTLog.Text <> "", 5000)
        Assert.That(F.FrmDebugStationRouting.rtbSTLog.Text, Does.StartWith("Desk1 1001"))
    End Sub
End Class
