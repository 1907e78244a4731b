Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' LogWindow's jobs, fed the way a receiver feeds them: LogWindow.UdpReceiver's DataReceived with a
''' UdpReceiverClass sender holding the datagram, or a real datagram to a receiver's port on 127.0.0.1.
''' </summary>
Public Class LogWindowTests
    Private Const Serial As String = "00-1A2B3C-4D-5E"
    Private Const Sample As String = "01 I S 0000 G A0 01/01 00:00 PM 777-000-0000   Sample Call    "

    Private ReadOnly Property Log As LogWindow
        Get
            Return My.MyProject.Forms.LogWindow
        End Get
    End Property

    Private ReadOnly Property Calls As CallRecords
        Get
            Return My.MyProject.Forms.CallRecords
        End Get
    End Property

    <SetUp>
    Public Sub StartReceivers()
        boxPort = "3520"
        boxIP = "255.255.255.255"
        settingThis = "none"
        TestProgram.Main()
        Log.Show()
        Log.Hide()
        Log.dgvMon.Rows.Clear()
        ' frmMain_Load puts "All" in the serial filter.
        If Calls.cbSerialFilter.Items.Count = 0 Then Calls.cbSerialFilter.Items.Add("All")
        Calls.cbSerialFilter.SelectedIndex = 0
        Calls.ClearToolStripMenuItem.PerformClick()
        Log.DupsTimedOut = True
    End Sub

    ''' <summary>Lets the receivers deliver what they still hold, or their Invoke would wait forever.</summary>
    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    ''' <summary>A unit datagram: prefix, header with unit 000001 and serial 00 1A 2B 3C 4D 5E, letter, payload.</summary>
    Private Function Packet(prefix As String, letter As String, payload As String, Optional tail As Byte() = Nothing) As Byte()
        Dim bytes As New List(Of Byte)(Encoding.ASCII.GetBytes(prefix & "<U>000001<S>"))
        bytes.AddRange({&H0, &H1A, &H2B, &H3C, &H4D, &H5E})
        bytes.AddRange(Encoding.ASCII.GetBytes(letter & payload))
        If tail IsNot Nothing Then bytes.AddRange(tail)
        Return bytes.ToArray
    End Function

    Private Sub Receive(datagram As Byte())
        Dim r As New UdpReceiverClass With {.boundPort = 3520, .recIP = "192.168.50.2"}
        r.receivedMessage = Encoding.UTF8.GetString(datagram)
        r.receivedMessageAscii = Encoding.ASCII.GetString(datagram)
        r.receviedMessageBytes = New Byte(8100) {}
        datagram.CopyTo(r.receviedMessageBytes, 0)
        r.receviedMessageBytesOnly = datagram
        Dim raise = CType(GetType(UdpReceiverClass).GetField("DataReceivedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Log.UdpReceiver), [Delegate])
        raise.DynamicInvoke(r)
    End Sub

    Private Sub SendTo(port As Integer, datagram As Byte(), Optional host As String = "127.0.0.1")
        Using c As New UdpClient() With {.EnableBroadcast = True}
            c.Send(datagram, datagram.Length, host, port)
        End Using
    End Sub

    Private Function Cells(row As Integer) As String()
        Return Calls.dgvCalls.Rows(row).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray
    End Function

    <Test>
    Public Sub RawDataShowsIpSerialAndDataAndClears()
        Receive(Packet("^^", "$", Sample))
        Dim row = Log.dgvMon.Rows(Log.dgvMon.Rows.Count - 1)
        Assert.AreEqual({"192.168.50.2", Serial}, {row.Cells(0).Value, row.Cells(1).Value})
        StringAssert.StartsWith("01.I.S.0000.G.A0.01/01.00:00.PM.777-000-0000...Sample.Call", row.Cells(2).Value)
        Log.ClearToolStripMenuItem.PerformClick()
        Assert.AreEqual(0, Log.dgvMon.Rows.Count)
    End Sub

    <Test>
    Public Sub UnitRecordFillsTheCallRecordColumns()
        Receive(Packet("^^", "$", Sample))
        Assert.AreEqual({Serial, "01", "I", "S", "0000", "G", "A0", "01/01", "00:00 PM", "777-000-0000", "Sample Call", "", "", "", "", "", "", ""}, Cells(0))
        Assert.AreEqual({0}, Calls.incomingRecords)
        Assert.Contains(Serial, Calls.cbSerialFilter.Items)
    End Sub

    <Test>
    Public Sub RecordsAreSortedIntoTheFilterLists()
        Receive(Packet("^^", "$", "$02 O E 0012 G A0 01/01 00:05 PM 555-123-4567   Outgoing       "))
        Receive(Packet("^^", "$", "$02 I R 0000 G A0 01/01 00:06 PM 555-123-4567   Ringing        "))
        Receive(Packet("^^", "$", "$03 I E 0030 G A0 01/01 00:07 PM 555-123-0000   Accounted       0005 0002 200 Normal clearing"))
        Assert.AreEqual({0}, Calls.outgoingRecords)
        Assert.AreEqual({1}, Calls.detailedRecords)
        Assert.AreEqual({2}, Calls.accountingRecords)
        Assert.AreEqual({"0005", "0002", "200", "Normal clearing"}, Cells(2).Skip(14))
        Calls.CallAccountingToolStripMenuItem.Checked = False
        Calls.hideShowCallRecords()
        Assert.IsFalse(Calls.dgvCalls.Rows(2).Visible)
        Calls.CallAccountingToolStripMenuItem.PerformClick()
        Assert.IsTrue(Calls.dgvCalls.Rows(2).Visible)
        Calls.CallAccountingToolStripMenuItem.PerformClick()
    End Sub

    <Test>
    Public Sub SipFieldsComeFromTheBytesAfterTheMark()
        Dim tail As New List(Of Byte)({192, 168, 50, 20, &H0, &H4, &HF2, &H1, &H2, &H3})
        tail.AddRange(Encoding.ASCII.GetBytes("1001" & New String(Chr(0), 11)))
        Receive(Packet("^^", "$", Sample & ">", tail.ToArray))
        Assert.AreEqual({"192.168.50.20", "00-04-F2-01-02-03", "1001"}, Cells(0).Skip(11).Take(3))
        Assert.AreEqual("Sample Call", Cells(0)(10))
    End Sub

    <Test>
    Public Sub SameRecordTwiceIsShownOnceUntilTheTimerTicks()
        Receive(Packet("^^", "$", Sample))
        Receive(Packet("^^", "$", Sample))
        Assert.AreEqual(1, Calls.dgvCalls.Rows.Count)
        Log.DupsTimedOut = True
        Receive(Packet("^^", "$", Sample))
        Assert.AreEqual(2, Calls.dgvCalls.Rows.Count)
    End Sub

    <Test>
    Public Sub UnreadableRecordGoesToTheErrorsWindow()
        Dim before = My.MyProject.Forms.CallRecordsParseError.dgvErrors.Rows.Count
        Receive(Packet("^^", "$", "garbage that is no record"))
        Assert.AreEqual(0, Calls.dgvCalls.Rows.Count)
        Assert.AreEqual(Serial & " : garbage that is no record", My.MyProject.Forms.CallRecordsParseError.dgvErrors.Rows(before).Cells(0).Value)
        My.MyProject.Forms.CallRecordsParseError.Hide()
    End Sub

    <Test>
    Public Sub CaptureToFileKeepsTheChosenRecordKinds()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "logwin-capture.txt")
        Calls.tbFilename.Text = path
        Calls.callRecordCapture = ""
        Calls.ckbCapture.Checked = True
        Calls.CaptureStartRecordsToolStripMenuItem.Checked = False
        Receive(Packet("^^", "$", Sample))
        Receive(Packet("^^", "$", Sample.Replace(" I S ", " I E ")))
        Calls.ckbCapture.Checked = False
        Calls.CaptureStartRecordsToolStripMenuItem.Checked = True
        Assert.AreEqual(Serial & "    " & Sample.Replace(" I S ", " I E ").Trim & Environment.NewLine, IO.File.ReadAllText(path))
    End Sub

    <Test>
    Public Sub InsertBreakerComesBackAsARow()
        Calls.InsertBreakerToolStripMenuItem.PerformClick()
        Assert.IsTrue(WaitUntil(Function() Calls.dgvCalls.Rows.Count > 0))
        Assert.AreEqual({"--", "-", "-", "----", "-", "--", "--/--", "--:---M", "----------", "--------------"}, Cells(0).Skip(1).Take(10))
    End Sub

    <Test>
    Public Sub UnitLogListFillsTheLogsWindow()
        My.MyProject.Forms.FrmVertexPCLogs.Show()
        Assert.IsTrue(GetLogs)
        Receive(Packet("~V", "X", "vertexg1.log  Jan     1234,vertexg2.log  Feb      567"))
        Assert.IsFalse(GetLogs)
        Assert.AreEqual(2, My.MyProject.Forms.FrmVertexPCLogs.dgvFiles.Rows.Count)
        Assert.AreEqual({"Feb", "vertexg2.log", "567"}, My.MyProject.Forms.FrmVertexPCLogs.dgvFiles.Rows(1).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
        My.MyProject.Forms.FrmVertexPCLogs.SendGetFile("/tmp/a.txt")
        Receive(Packet("~V", "X", "00000005 0005 0001$x$hello"))
        Assert.IsFalse(GetLog)
        StringAssert.StartsWith("hello", My.MyProject.Forms.FrmVertexPCLogs.rtbLog.Text)
        ' Download saves the file as the unit sent it, bytes of 0x80 and more too.
        My.MyProject.Forms.FrmVertexPCLogs.SendGetFile("/tmp/b.bin")
        Receive(Packet("~V", "X", "00000003 0003 0001$x$", {&H68, &H69, &HE9}))
        Dim saved = IO.Path.Combine(IO.Path.GetTempPath(), "download.txt")
        IO.File.Delete(saved)
        WhenDialogOpens("Save As", Sub(d)
                                       d.ActiveControl.Text = saved
                                       CType(d.AcceptButton, Button).PerformClick()
                                   End Sub)
        My.MyProject.Forms.FrmVertexPCLogs.bntDownload.PerformClick()
        Assert.AreEqual({&H68, &H69, &HE9}, IO.File.ReadAllBytes(saved))
        waitFor(300)
        My.MyProject.Forms.FrmVertexPCLogs.Close()
    End Sub

    <Test>
    Public Sub PortSearchTakesThePortOfTheReceiverThatHeardTheUnit()
        searchingForPort = "searching"
        SendTo(6699, Packet("~V", "W", "Y"))
        Assert.IsTrue(WaitUntil(Function() searchingForPort <> "searching"))
        Assert.AreEqual("6699", searchingForPort)
    End Sub

    ''' <summary>The unit answers the port test with a datagram of 322, 351 and 385 bytes for its ports 1, 2 and 3.</summary>
    <TestCase(351, "Port 2 failed.")>
    <TestCase(385, "Port 3 failed.")>
    Public Sub PortTestNamesThePortThatDidNotAnswer(missing As Integer, message As String)
        boxPort = "3531" ' no unit listens there, so the answers are the ones given below
        Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler answer.Tick, Sub()
                                    answer.Stop()
                                    For Each size In {322, 351, 385}.Where(Function(s) s <> missing)
                                        Receive(Packet("~T", "T", New String("U"c, size - 21)))
                                    Next
                                End Sub
        answer.Start()
        My.MyProject.Forms.frmPortTest.Show()
        My.MyProject.Forms.frmPortTest.btnTest.PerformClick()
        Assert.AreEqual(message, My.MyProject.Forms.timerMsgbox.lbMessage.Text)
        My.MyProject.Forms.timerMsgbox.Close()
        My.MyProject.Forms.frmPortTest.Close()
    End Sub

    ''' <summary>The unit answers to its network's broadcast address, which every socket on the port hears.</summary>
    <Test>
    Public Sub ABroadcastToTheUnitsPortIsHandledOnce()
        SendTo(3520, Packet("^^", "$", Sample), "192.168.50.255")
        waitFor(500)
        Assert.AreEqual(1, Log.dgvMon.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "192.168.50.10"))
    End Sub

    <Test>
    Public Sub RestartMovesTheListenerToTheNewPort()
        boxPort = "3530"
        Log.restartUDPThread(3530)
        Assert.IsTrue(WaitUntil(Function() Log.UdpReceiver.boundPort = 3530))
        SendTo(3530, Packet("^^", "$", Sample))
        Assert.IsTrue(WaitUntil(Function() Log.dgvMon.Rows.Cast(Of DataGridViewRow).Any(Function(r) r.Cells(0).Value = "127.0.0.1")))
        boxPort = "3520"
        Log.restartUDPThread(3520)
        Assert.IsTrue(WaitUntil(Function() Log.UdpReceiver.boundPort = 3520))
    End Sub
End Class
