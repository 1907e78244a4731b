Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Jobs that use the host stand-ins of stubs/run.sh: cmd.exe (arp), explorer.exe, ping of the unit's
''' address and the two serial ports (/dev/ttyS0 answers as the unit, /dev/ttyS1 is a loopback plug).
''' </summary>
Public Class HostsTests
    Private Const UnitIP As String = "192.168.50.2"

    Private Shared Sub Click(form As Form, handler As String)
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function UnitMacInArp() As String
        Dim line = File.ReadAllLines("/proc/net/arp").First(Function(l) l.StartsWith(UnitIP & " "))
        Return line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(3).Replace(":", "-")
    End Function

    <Test>
    Public Sub GetGatewayMacTakesTheGatewayEntryOfArp()
        Dim main = TestProgram.Main()
        Dim mac = UnitMacInArp()
        main.ipGatewayAddress.Text = UnitIP
        Click(main, "btGetGatewayMAC_Click")
        Assert.AreEqual(mac.ToUpper, main.miGatewayMACAddress.Text)
        ' A gateway whose text is in the table ("Interface: 192.168.50.10") but in no address/MAC pair is reported.
        Dim reported As Boolean
        WhenDialogOpens("Error", Sub(d)
                                     reported = True
                                     d.Close()
                                 End Sub)
        main.ipGatewayAddress.Text = "192.168.50.1"
        Click(main, "btGetGatewayMAC_Click")
        Assert.IsTrue(WaitUntil(Function() reported))
    End Sub

    <Test>
    Public Sub AGatewayMissingFromArpOpensTheArpTableToChooseFrom()
        Dim main = TestProgram.Main()
        Dim mac = UnitMacInArp()
        main.ipGatewayAddress.Text = "192.168.50.99"
        Click(main, "btGetGatewayMAC_Click")
        Dim table = My.MyProject.Forms.arpTable
        Assert.IsTrue(table.Visible)
        Assert.That(table.cbMACS.Items.Cast(Of String), Has.Some.Match(UnitIP & "\s+" & mac))
        table.Close()
    End Sub

    <Test>
    Public Sub PingOfTheUnitReplies()
        TestProgram.Main()
        Dim ping = My.MyProject.Forms.frmPing
        ping.Show()
        ping.ipPingAddress.Text = UnitIP
        Click(ping, "btnPing_Click")
        Assert.AreEqual("Ping replied.", ping.rtbPingResponse.Text)
        ' An address that cannot be resolved is reported, and the wait notice closes.
        ping.ipPingAddress.Text = "999.1.1.1"
        Click(ping, "btnPing_Click")
        StringAssert.StartsWith("Ping failed", ping.rtbPingResponse.Text)
        Assert.IsFalse(My.MyProject.Forms.timerMsgbox.Visible)
        ping.Close()
    End Sub

    <Test>
    Public Sub SerialScanFindsTheUnitAndTheLoopbackPlug()
        ' Only under stubs/run.sh are /dev/ttyS0 and ttyS1 the stand-ins and not this machine's port.
        Assume.That(Environment.GetEnvironmentVariable("VCT_SERIAL_LINES"), [Is].Not.Null)
        Dim ports = New clsSerialPort().Scan()
        Assert.AreEqual(clsSerialPort.CID_UNIT, ports("/dev/ttyS0"))
        Assert.AreEqual(clsSerialPort.LOOPBACK, ports("/dev/ttyS1"))

        ' A port open at 38400 (Serial Data's connection, which Loopback scans with) is open at that speed after the scan.
        Dim monitoring As New clsSerialPort()
        monitoring.Connect("/dev/ttyS1", 38400)
        ports = monitoring.Scan()
        Assert.AreEqual(clsSerialPort.LOOPBACK, ports("/dev/ttyS1"))
        Assert.AreEqual({True, "/dev/ttyS1", 38400}, {monitoring.IsConnected, monitoring.Name, monitoring.Speed})
        monitoring.Disconnect()
    End Sub

    <DllImport("libc")>
    Private Shared Function dup(fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Shared Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    <Test>
    Public Sub ViewCapturesListsTheCaptureFolder()
        Dim main = TestProgram.Main()
        Directory.CreateDirectory(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyRAWCapture")
        Dim shown = Path.GetTempFileName(), console = dup(1)
        ' The stand-in prints to this process's standard output: sent to a file while it runs.
        Using f As New FileStream(shown, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
            dup2(f.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                Click(main, "btnViewWiresharkFiles_Click")
                WaitUntil(Function() File.ReadAllText(shown).Contains("total "))
            Finally
                dup2(console, 1)
            End Try
        End Using
        StringAssert.Contains("total ", File.ReadAllText(shown), "ls -l of the folder")
    End Sub
End Class
