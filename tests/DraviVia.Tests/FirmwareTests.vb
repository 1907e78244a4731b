Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Tools > Update firmware against a unit answered from this process on 127.0.0.2:boxPort. The
''' window is made while boxPort names another port, and the unit broadcasts its replies there,
''' so only the firmware window hears them (the main window cannot read this unit's X reply).
''' Detection is also tried as the program opens the window, against the unit stand-in.
''' </summary>
Public Class FirmwareTests
    Private form As frmFirmwareMain
    Private unit As FakeUnit
    Private oldBoxIP As String
    Private Shared ReadOnly docs As String = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments
    Private Shared ReadOnly dir As String = docs & "\CalleRio.com\VCT\Firmware"
    Private Shared ReadOnly line As String = ":100000000C945C000C946E000C946E000C946E00CA" & vbCrLf
    Private ReadOnly hex As Byte() = Encoding.ASCII.GetBytes(String.Concat(Enumerable.Repeat(line, 60)))
    Private ReadOnly large As Byte() = Encoding.ASCII.GetBytes(String.Concat(Enumerable.Repeat(line, 4100))) '181 packets

    <OneTimeSetUp>
    Public Sub ShowFirmwareWindow()
        TestProgram.Main()
        IO.Directory.CreateDirectory(dir)
        File.WriteAllBytes(dir & "\Vertex-119n.hex", hex)
        File.WriteAllBytes(dir & "\Vertex-119o.hex", hex)
        File.WriteAllBytes(dir & "\Vertex-118n.hex", large)
        oldBoxIP = boxIP
        unit = New FakeUnit(CInt(boxPort) + 1)
        OpenWindow(CStr(CInt(boxPort) + 1))
        Assert.AreEqual("Unit Detected", form.lbNewUnitDetection.Text, "its MAC holds bytes of 0x80 and more")
    End Sub

    ''' <summary>Tools > Update firmware, the window made while boxPort names port (its receiver's).</summary>
    Private Sub OpenWindow(port As String)
        boxIP = If(port = boxPort, "255.255.255.255", "127.0.0.2")
        Dim mainPort As String = boxPort
        boxPort = port
        form = My.MyProject.Forms.frmFirmwareMain
        boxPort = mainPort
        Main().UpdateFirmwareToolStripMenuItem.PerformClick()
    End Sub

    <OneTimeTearDown>
    Public Sub StopUnit()
        unit.Close()
        form.Hide()
        boxIP = oldBoxIP
    End Sub

    <SetUp>
    Public Sub ResetUnit()
        unit.Reset()
    End Sub

    ''' <summary>Lets the receivers deliver what the unit still sends.</summary>
    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    ''' <summary>As the program opens it, the window listens on boxPort beside LogWindow's receivers.</summary>
    <Test>
    Public Sub DetectFindsTheUnitAndShowsItsFirmware()
        boxIP = "255.255.255.255"
        form.Close()
        OpenWindow(boxPort)
        Dim found = {form.lbNewUnitDetection.Text, form.lblCurrentFirmware.Text, form.ipBoxIP.Text}
        form.Close()
        OpenWindow(CStr(CInt(boxPort) + 1))
        Assert.AreEqual({"Unit Detected", "Firmware: 133 (N)", "192.168.50.2"}, found)
    End Sub

    <Test>
    Public Sub FindCopiesTheChosenHexIntoTheFirmwareFolder()
        IO.Directory.CreateDirectory(docs & "/Download")
        File.WriteAllBytes(docs & "/Download/Vertex-120n.hex", hex)
        ChooseFile(docs & "/Download/Vertex-120n.hex")
        form.btFind.PerformClick()
        Assert.IsTrue(File.Exists(dir & "\Vertex-120n.hex"))
        Assert.AreEqual("Vertex.120n", form.cbFirmwares.SelectedItem)
    End Sub

    <Test>
    Public Sub FindExtractsTheHexFromAZip()
        IO.Directory.CreateDirectory(docs & "/Zip")
        File.WriteAllBytes(docs & "/Zip/Vertex-121n.hex", hex)
        Dim zip As String = docs & "/Vertex-121n.zip"
        Call New FastZip().CreateZip(zip, docs & "/Zip", False, "\.hex$")
        ChooseFile(zip)
        form.btFind.PerformClick()
        Assert.IsTrue(File.Exists(dir & "\Vertex-121n.hex"))
        Assert.AreEqual("Vertex.121n", form.cbFirmwares.SelectedItem)
    End Sub

    <Test>
    Public Sub UploadSendsEveryPacketWithProgressUntilTheUnitReboots()
        unit.Answer = Function(n, times) If(n = 150 And times = 1, Nothing, "OK")
        form.cbFirmwares.SelectedItem = "Vertex.118n"
        form.btUploadFirmware.PerformClick()
        Threading.Thread.Sleep(500) 'the window is busy while the unit acks packets 0-149
        Dim shown As Integer = 0
        Assert.IsTrue(WaitUntil(Function()
                                    shown = Math.Max(shown, form.pbProgress.Value)
                                    Return form.statusMessage = "Complete"
                                End Function, 8000))
        Dim packets = unit.Received.GroupBy(Function(p) p(5)).Select(Function(g) g.First)
        Assert.AreEqual(Enumerable.Range(0, 181), packets.Select(Function(p) CInt(p(5))))
        Assert.IsTrue(packets.All(Function(p) p(6) = 180 And p(7) = p.Skip(8).Sum(Function(b) CInt(b)) Mod 256))
        Assert.AreEqual(large, packets.SelectMany(Function(p) p.Skip(8)).ToArray)
        Assert.Greater(shown, 0)
    End Sub

    <Test>
    Public Sub RefusedPacketIsSentAgain()
        unit.Answer = Function(n, times) If(n = 1 And times = 1, "RS", "OK")
        Assert.IsTrue(Upload("Vertex.119n", Function() form.statusMessage = "Complete"))
        Assert.AreEqual({0, 1, 1, 2}, unit.Received.Select(Function(p) CInt(p(5))).ToArray)
    End Sub

    <Test>
    Public Sub CancelStopsTheUpload()
        unit.Answer = Function(n, times) If(n = 0, "OK", Nothing)
        Assert.IsTrue(Upload("Vertex.119n", Function() unit.Received.Count = 2 And form.btnUploadCancel.Enabled))
        form.btnUploadCancel.PerformClick()
        Assert.IsTrue(WaitUntil(Function() form.firmware Is Nothing, 8000))
        waitFor(1500)
        Assert.AreEqual("Status: Cancelled", form.lbWait.Text)
        Assert.AreEqual(2, unit.Received.Count)
    End Sub

    <Test>
    Public Sub FirmwareForOtherHardwareIsRefused()
        Dim caption As String = Nothing
        WhenDialogOpens("Error", Sub(d)
                                     caption = d.Text
                                     d.Close()
                                 End Sub)
        form.cbFirmwares.SelectedItem = "Vertex.119o"
        form.btUploadFirmware.PerformClick()
        Assert.AreEqual("Error", caption)
        Assert.IsNull(form.firmware)
        Assert.IsEmpty(unit.Received)
    End Sub

    <TestCase("05", "N", "105 (N)", False, False, False, True, False, 20)>
    <TestCase("12", "O", "112 (O)", True, True, False, True, False, 20)>
    <TestCase("19", "N", "119 (N)", True, True, True, False, False, 20)>
    <TestCase("33", "X", "133 (x)", True, True, True, False, True, 60)>
    <TestCase("84", "", "84 (N)", False, False, False, True, False, 20)>
    <TestCase("?", "", "?", False, False, False, True, False, 20)>
    Public Sub FirmwareVersionDecidesTheFeatures(version As String, letter As String, label As String, parking As Boolean, digits As Boolean, chars As Boolean, fourServers As Boolean, startingLine As Boolean, stations As Integer)
        Dim fw As New FirmwareClass(version, If(letter = "", 0, Asc(letter)))
        Assert.AreEqual(label, fw.ToString)
        Assert.AreEqual({parking, digits, chars, fourServers, startingLine}, {fw.Capabilities.HasCallParking, fw.Capabilities.HasStripLeadingDigits, fw.Capabilities.HasStripLeadingCharacters, fw.Capabilities.Has4TimeServerSlots, fw.Capabilities.HasStaringLineCount})
        Assert.AreEqual(stations, fw.Capabilities.TotalStations)
    End Sub

    <Test>
    Public Sub MainWindowEnablesOnlyWhatTheFirmwareHas()
        Dim setFirmwareVersion = GetType(LogWindow).GetMethod("setFirmwareVersion", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim main = My.MyProject.Forms.frmMain
        setFirmwareVersion.Invoke(My.MyProject.Forms.LogWindow, New Object() {"05", Asc("N")})
        Assert.AreEqual("105 (N)", main.lbFirmwareVersion.Text)
        Assert.IsFalse(main.ckbCallParking.Enabled Or main.ndOmitLeadingDigits.Enabled Or main.ndOmitLeadingChars.Enabled)
        setFirmwareVersion.Invoke(My.MyProject.Forms.LogWindow, New Object() {"19", Asc("N")})
        Assert.IsTrue(main.ckbCallParking.Enabled And main.ndOmitLeadingDigits.Enabled And main.ndOmitLeadingChars.Enabled)
        Firmware = Nothing
        ThisUnitsFirmwareVersion = Nothing
    End Sub

    Private Function Upload(item As String, finished As Func(Of Boolean)) As Boolean
        form.cbFirmwares.SelectedItem = item
        form.btUploadFirmware.PerformClick()
        Return WaitUntil(finished, 8000)
    End Function

    Private Shared Sub ChooseFile(path As String)
        WhenDialogOpens("Please select .hex file.", Sub(d)
                                                        d.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                                        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                                    End Sub)
    End Sub

    Private Class FakeUnit
        Public Firmware As String
        Public Answer As Func(Of Integer, Integer, String)
        Private ReadOnly packets As New List(Of Byte())
        Private ReadOnly udp As New UdpClient With {.EnableBroadcast = True}
        Private ReadOnly pc As IPEndPoint

        Public Sub New(replyPort As Integer)
            pc = New IPEndPoint(IPAddress.Parse("127.255.255.255"), replyPort)
            Reset()
            udp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            udp.Client.Bind(New IPEndPoint(IPAddress.Parse("127.0.0.2"), CInt(boxPort)))
            Dim listener As New Threading.Thread(AddressOf Listen) With {.IsBackground = True}
            listener.Start()
        End Sub

        Public Sub Reset()
            Firmware = "19"
            Answer = Function(n, times) "OK"
            SyncLock packets
                packets.Clear()
            End SyncLock
        End Sub

        Public ReadOnly Property Received As List(Of Byte())
            Get
                SyncLock packets
                    Return packets.ToList
                End SyncLock
            End Get
        End Property

        Public Sub Close()
            udp.Close()
        End Sub

        Private Sub Listen()
            Try
                Do
                    Dim from As IPEndPoint = Nothing
                    Dim d As Byte() = udp.Receive(from)
                    If Encoding.ASCII.GetString(d) = "^^VxX" Then udp.Send(XReply, 200, pc)
                    If Encoding.ASCII.GetString(d, 0, 5) <> "^^VxF" Then Continue Do
                    Dim times As Integer
                    SyncLock packets
                        packets.Add(d)
                        times = packets.Where(Function(p) p(5) = d(5)).Count
                    End SyncLock
                    Dim ack As String = Answer(d(5), times)
                    If ack Is Nothing Then Continue Do
                    Dim reply = Encoding.ASCII.GetBytes("~V<" & New String("0"c, 18) & " " & ack)
                    reply(21) = d(5)
                    udp.Send(reply, 24, pc)
                    If ack = "OK" And d(5) = d(6) Then
                        Threading.Thread.Sleep(500)
                        Dim boot = Encoding.ASCII.GetBytes("~V" & New String("0"c, 19) & "Vertex v-1" & Firmware & " booting")
                        udp.Send(boot, boot.Length, pc)
                    End If
                Loop
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        ''' <summary>X reply: serial at 5 and 28, MAC at 14 and 21, firmware 34-35, IP 48-51, hardware 167.</summary>
        Private Function XReply() As Byte()
            Dim b = Encoding.ASCII.GetBytes("~V" & New String("0"c, 198))
            Encoding.ASCII.GetBytes("123456").CopyTo(b, 5)
            Encoding.ASCII.GetBytes("123456").CopyTo(b, 28)
            Dim mac As Byte() = {&H0, &H4, &H13, &HC3, &HA9, &H5E} ' C3 A9 would be one character in UTF-8
            mac.CopyTo(b, 14)
            mac.CopyTo(b, 21)
            Encoding.ASCII.GetBytes(Firmware).CopyTo(b, 34)
            IPAddress.Parse("127.0.0.2").GetAddressBytes().CopyTo(b, 48)
            b(167) = Asc("N")
            Return b
        End Function
    End Class
End Class
