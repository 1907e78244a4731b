' Stand-in for the Vertex unit, the network box the program configures over UDP (not the device). It
' listens on UDP 3520 and 6699, keeps the unit's settings in the table below and answers each command
' to the broadcast address of the sender's network at the port the command came in on (see Broadcast).
' The ^^VxX dump is built from the table, laid out as Mod1.populateSLData says.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module VertexUnit
    Class Field
        Public Name As String, Offset As Integer, Value As Byte()
        Sub New(name As String, offset As Integer, value As Byte())
            Me.Name = name : Me.Offset = offset : Me.Value = value
        End Sub
    End Class

    Class Peer
        Public Client As UdpClient, EndPoint As IPEndPoint
        Sub New(client As UdpClient, endPoint As IPEndPoint)
            Me.Client = client : Me.EndPoint = endPoint
        End Sub
        Sub Send(ParamArray parts As Byte()())
            Dim data = parts.SelectMany(Function(p) p).ToArray()
            Client.Send(data, data.Length, EndPoint)
        End Sub
    End Class

    Function A(text As String, Optional length As Integer = 0) As Byte()
        Return Encoding.ASCII.GetBytes(text.PadRight(length))
    End Function

    Function B(ParamArray values As Integer()) As Byte()
        Return values.Select(Function(v) CByte(v)).ToArray()
    End Function

    ' Write name (^^VxW<name><value>), byte position in the ^^VxX reply, value (its length is the field's).
    ReadOnly Fields As Field() = {
        New Field("UNIT", 28, A("000001")), New Field("DHCP", 41, A("Y")), New Field("PRTD", 42, B(&HD, &HC0)),
        New Field("MODE", 44, A("I")), New Field("BAUD", 45, A("9")), New Field("FORM", 46, A("C")),
        New Field("OPUT", 47, A("B")), New Field("UNIP", 48, B(192, 168, 50, 2)), New Field("GTIP", 52, B(192, 168, 50, 1)),
        New Field("GMAC", 56, B(0, &HC, &H29, &H4F, &H1A, 1)), New Field("SIPG", 62, B(0, 4, &H13, &H2A, &H3B, &H4C)),
        New Field("DNSS", 68, B(8, 8, 8, 8)), New Field("OUT1", 72, B(255, 255, 255, 255)), New Field("OUT2", 76, B(0, 0, 0, 0)),
        New Field("DOLR", 80, A("N")), New Field("OUTB", 81, A("Y")), New Field("DETL", 82, A("N")), New Field("OPT1", 83, B(0)),
        New Field("TIME", 84, B(128 + 20)), New Field("EXTD", 85, B(1)), New Field("INCR", 86, B(1)), New Field("OFST", 87, B(1)),
        New Field("SNDD", 88, A("N")), New Field("STOP", 89, A("N")), New Field("DLST", 90, B(3, 1, 2, 11, 1, 1)),
        New Field("TDS1", 101, A("pool.ntp.org", 20)), New Field("TDS2", 121, A("time.nist.gov", 20)), New Field("TDS4", 141, A("", 20))}
    ReadOnly Serial As Byte() = B(0, &H1A, &H2B, &H3C, &H4D, &H5E)
    Const FirmwareDigits As String = "33", StationsAt As Integer = 202
    Dim VoiceChannels As Byte = 4
    ' Station routing: count, then 35 bytes each (name 10, PC IP 4, phone MAC 6, phone ID 15).
    Dim Stations As Byte() = B(2).Concat(Station("Front Desk", "1001", &H33)).Concat(Station("Lobby", "1002", &H44)).ToArray()
    ' Log files for ^^VxD / ^^VxU: name (13 chars), month, text.
    ReadOnly Logs As String()() = {
        New String() {"vertexg_1.log", "Jan", "01/15 08:00 Vertex v-133 started" & vbLf & "01/15 08:01 NTP time set" & vbLf},
        New String() {"vertexg_2.log", "Feb", "02/03 09:12 Vertex v-133 started" & vbLf & "02/03 09:20 call 1001 -> 1002" & vbLf}}
    ' One SIP call from phone 1001 out through the SIP gateway (MAC ending 55) to 1-800-444-4444, as the
    ' capture sees it: sent by 1001?, first line, CSeq; before it, 1001's keep-alive OPTIONS (a call of its
    ' own, Call-ID 0000).
    ReadOnly CallFlow As Object()() = {New Object() {True, "OPTIONS sip:1002@192.168.50.22 SIP/2.0", "1 OPTIONS"},
        New Object() {True, "INVITE sip:18004444444@192.168.50.22 SIP/2.0", "1 INVITE"},
        New Object() {False, "SIP/2.0 100 Trying", "1 INVITE"}, New Object() {False, "SIP/2.0 180 Ringing", "1 INVITE"},
        New Object() {False, "SIP/2.0 200 OK", "1 INVITE"}, New Object() {True, "ACK sip:18004444444@192.168.50.22 SIP/2.0", "1 ACK"},
        New Object() {True, "BYE sip:18004444444@192.168.50.22 SIP/2.0", "2 BYE"}, New Object() {False, "SIP/2.0 200 OK", "2 BYE"}}
    Dim capturing As Boolean, silentUntil As DateTime
    ' The unit's IPv4 addresses with their networks' masks.
    ReadOnly Own As NetworkInformation.UnicastIPAddressInformation() = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().SelectMany(Function(n) n.GetIPProperties().UnicastAddresses) _
        .Where(Function(u) u.Address.AddressFamily = AddressFamily.InterNetwork AndAlso u.IPv4Mask IsNot Nothing).ToArray()

    Function Station(name As String, id As String, macEnd As Integer) As Byte()
        Return A(name).Concat(New Byte(9 - name.Length) {}).Take(10).Concat(B(192, 168, 50, 10, 0, 4, &H13, &H11, &H22, macEnd)) _
            .Concat(A(id)).Concat(New Byte(14 - id.Length) {}).ToArray()
    End Function

    Function Setting(name As String) As Field
        Return Fields.FirstOrDefault(Function(f) f.Name = name)
    End Function

    Function Header(kind As String, letter As String) As Byte()
        Return A(kind & "<U>").Concat(Setting("UNIT").Value).Concat(A("<S>")).Concat(Serial).Concat(A(letter)).ToArray()
    End Function

    ' The unit's clock: UTC moved by the time offset (quarter hours, +128 = negative) and by what the last
    ' DATE write (the PC's time) set.
    Dim ClockSet As TimeSpan
    Function Clock() As DateTime
        Dim q As Integer = Setting("TIME").Value(0)
        Return DateTime.UtcNow.AddMinutes((q And 127) * 15 * If(q > 128, -1, 1)) + ClockSet
    End Function

    Function Dump() As Byte()
        Dim d(StationsAt + Stations.Length - 1) As Byte
        Header("~V", "X").CopyTo(d, 0)
        Serial.CopyTo(d, 21)
        d(27) = VoiceChannels
        A(FirmwareDigits).CopyTo(d, 34)
        Dim t = Clock()
        B(t.Year - 2000, t.Month, t.Day, t.Hour, t.Minute).Select(Function(v) CByte((v \ 10) * 16 + v Mod 10)).ToArray().CopyTo(d, 36)
        For Each f In Fields
            f.Value.CopyTo(d, f.Offset)
        Next
        d(166) = 14 ' booted OK
        d(167) = Asc("N") ' hardware letter
        Stations.CopyTo(d, StationsAt)
        Return d
    End Function

    Sub Main()
        For Each port In {3520, 6699}
            Dim client As New UdpClient(New IPEndPoint(IPAddress.Any, port)) With {.EnableBroadcast = True}
            Call New Thread(Sub() Listen(client, port)).Start()
        Next
        Console.WriteLine("Vertex unit stand-in on UDP 3520 and 6699")
    End Sub

    Sub Listen(client As UdpClient, port As Integer)
        Do
            Dim remote As New IPEndPoint(IPAddress.Any, 0)
            Dim msg = client.Receive(remote)
            If Own.Any(Function(u) u.Address.Equals(remote.Address)) Then Continue Do ' its own broadcast replies
            SyncLock Fields
                Try
                    Handle(msg, New Peer(client, New IPEndPoint(Broadcast(remote.Address), port)))
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End SyncLock
        Loop
    End Sub

    ' The program listens on the unit's port with more than one socket (LogWindow's receivers, and
    ' Tools > Update firmware's), each with address reuse and broadcast on. A datagram sent to the
    ' program's own address reaches only one of them; one sent to its network's broadcast address
    ' reaches every one. A sender on no network of the unit's is answered at its own address.
    Function Broadcast(sender As IPAddress) As IPAddress
        For Each u In Own
            Dim a = u.Address.GetAddressBytes(), m = u.IPv4Mask.GetAddressBytes(), s = sender.GetAddressBytes()
            If Enumerable.Range(0, 4).All(Function(i) (a(i) And m(i)) = (s(i) And m(i))) Then
                Return New IPAddress(Enumerable.Range(0, 4).Select(Function(i) CByte(a(i) Or (255 - m(i)))).ToArray())
            End If
        Next
        Return sender
    End Function

    Sub Handle(msg As Byte(), peer As Peer)
        Dim text = Encoding.ASCII.GetString(msg)
        If DateTime.Now < silentUntil Then Return
        Console.WriteLine(peer.EndPoint.ToString & " " & New String(text.Take(9).ToArray()))
        If text.StartsWith("^^VxX") Then
            peer.Send(Dump())
        ElseIf text.StartsWith("^^VxNRD") Then
            peer.Send(Header("~V", "D"), B(0, &H7F)) ' hex switches 0; DIPs down, the three lamps lit
        ElseIf text.StartsWith("^^VxW") AndAlso msg.Length >= 9 Then
            Write(text.Substring(5, 4), msg.Skip(9).ToArray(), peer)
        ElseIf text.StartsWith("^^VxT") Then
            For Each size In {322, 351, 385}
                Dim d = Enumerable.Repeat(CByte(&H55), size).ToArray()
                Header("~T", "T").CopyTo(d, 0)
                peer.Send(d)
            Next
        ElseIf text.StartsWith("^^VxD") Then
            peer.Send(Header("~V", "L"), A(String.Join(",", Logs.Select(Function(l) l(0).PadRight(14) & l(1) & " " & l(2).Length.ToString().PadLeft(8)))))
        ElseIf text.StartsWith("^^VxU") Then
            Dim log = Logs.FirstOrDefault(Function(l) """/home/vertex/vertexg/logs/" & l(0) & """" = text.Substring(5))
            If log Is Nothing Then peer.Send(Header("~V", "U"), A("File not found")) : Return
            ' Chunks: total length (8), chunk length (4), chunks left counting down to 1 (4), "$$", data.
            Dim data = A(log(2)), parts = Math.Max(1, (data.Length + 511) \ 512)
            For i = 0 To parts - 1
                Dim chunk = data.Skip(i * 512).Take(512).ToArray()
                peer.Send(Header("~V", "U"), A(data.Length.ToString("00000000") & " " & chunk.Length.ToString("0000") & " " & (parts - i).ToString("0000") & "$$"), chunk)
            Next
        ElseIf text.StartsWith("^^VxF") AndAlso msg.Length >= 8 Then
            ' Firmware packet: number, last number, checksum (sum of the data mod 256), data.
            Dim ok = msg.Skip(8).Sum(Function(x) CInt(x)) Mod 256 = msg(7)
            ' A unit writes the packet to its flash before it answers; answered at once, a whole file
            ' could go between two of the 100 ms updates of the program's progress bar.
            Thread.Sleep(10)
            peer.Send(Header("~V", "F"), B(msg(5)), A(If(ok, "OK", "RS")))
            If ok AndAlso msg(5) = msg(6) Then Reboot(peer)
        ElseIf text.StartsWith("^^<U>") AndAlso text.Length > 14 AndAlso text(14) = "!"c Then
            ' The program's "send sample call": the unit puts out a call record to its destination port.
            Dim port = Setting("PRTD").Value(0) * 256 + Setting("PRTD").Value(1)
            Call New Peer(peer.Client, New IPEndPoint(peer.EndPoint.Address, port)).Send(Header("^^", "$"),
                A("01 I S 0000 G A0 " & Clock().ToString("MM/dd hh:mm tt", Globalization.CultureInfo.InvariantCulture) & " 777-000-0000   Sample Call    "))
        End If
    End Sub

    Sub Write(name As String, value As Byte(), peer As Peer)
        Select Case name
            Case "DMPG"
                Return
            Case "BOOT"
                Reboot(peer)
                Return
            Case "DATE" ' the name LogWindow.serveTime gives its write of the PC's date and time: year-2000, month, day, hours, minutes, two digits a byte
                Dim d = value.Select(Function(v) (v \ 16) * 10 + v Mod 16).ToArray(), now = Clock()
                If d.Length = 5 Then ClockSet += New DateTime(2000 + d(0), d(1), d(2), d(3), d(4), 0) - now.AddSeconds(-now.Second).AddMilliseconds(-now.Millisecond)
            Case "DMCP" ' the unit's MAC, for the voice channel change
                peer.Send(Header("~V", "W"), Serial)
                Return
            Case "VCHN" ' 0, voice channel count
                If value.Length = 2 Then VoiceChannels = value(1)
            Case "NOTE"
                If value.Length > 0 Then Stations = value
            Case "SIPD"
                If value.Length > 0 AndAlso value(0) <> 0 AndAlso Not capturing Then
                    capturing = True
                    Call New Thread(Sub() Stream(peer)) With {.IsBackground = True}.Start()
                ElseIf value.Length > 0 AndAlso value(0) = 0 Then
                    capturing = False
                End If
            Case Else ' a name with no value asks for the setting
                Dim f = Setting(name)
                If f IsNot Nothing AndAlso value.Length = 0 Then value = f.Value
                If f IsNot Nothing Then f.Value = value.Concat(New Byte(f.Value.Length - 1) {}).Take(f.Value.Length).ToArray()
        End Select
        peer.Send(Header("~V", "W"), value)
    End Sub

    ' A capture running as the unit reboots goes on through the boot (a boot capture): the boot's frame is
    ' the unit's ARP announcement of its address, after the boot text.
    Sub Reboot(peer As Peer)
        ' With DHCP on, booting learns the gateway's MAC again.
        If Setting("DHCP").Value(0) = AscW("Y"c) Then Setting("GMAC").Value = B(0, &HC, &H29, &H4F, &H1A, 1)
        silentUntil = DateTime.Now.AddSeconds(4)
        Call New Thread(Sub()
                            Thread.Sleep(4500)
                            peer.Send(Header("^^", "$"), A("Vertex v-1" & FirmwareDigits & " (N) booted " & Clock().ToString("MM/dd HH:mm", Globalization.CultureInfo.InvariantCulture)))
                            Dim ip = Setting("UNIP").Value
                            If capturing Then peer.Send(Header("~V", "S"), B(255, 255, 255, 255, 255, 255), Serial, B(8, 6, 0, 1, 8, 0, 6, 4, 0, 1), Serial, ip, New Byte(5) {}, ip)
                        End Sub) With {.IsBackground = True}.Start()
    End Sub

    ' While a capture runs: the call above, again and again, each message as a raw Ethernet frame.
    Sub Stream(peer As Peer)
        Dim callNo = 0
        Do
            callNo += 1
            For Each m In CallFlow
                Thread.Sleep(400)
                SyncLock Fields
                    If Not capturing Then Return
                    If DateTime.Now < silentUntil Then Continue For ' rebooting
                    peer.Send(Header("~V", "S"), Frame(m(0), m(1), m(2), If(m(2) = "1 OPTIONS", 0, callNo)))
                End SyncLock
            Next
            Thread.Sleep(2000)
        Loop
    End Sub

    Function Frame(from1001 As Boolean, firstLine As String, cseq As String, callNo As Integer) As Byte()
        ' The keep-alive OPTIONS goes to phone 1002 (MAC ending 44), the call to the SIP gateway (MAC ending 55).
        Dim toPhone = firstLine.StartsWith("OPTIONS"), other = If(toPhone, &H44, &H55)
        ' The gateway's 200 OK to the INVITE carries its session description (SDP).
        Dim body = If(firstLine.StartsWith("SIP/2.0 200") And cseq = "1 INVITE", "v=0" & vbCrLf & "c=IN IP4 192.168.50.22" & vbCrLf & "m=audio 4000 RTP/AVP 0" & vbCrLf, "")
        Dim sip = A(firstLine & vbCrLf & "Via: SIP/2.0/UDP 192.168.50.21:5060;branch=z9hG4bK" & callNo & vbCrLf &
            "From: ""Desk 1001"" <sip:1001@192.168.50.21>;tag=1001" & vbCrLf &
            "To: <sip:" & If(toPhone, "1002", "18004444444") & "@192.168.50.22>" & If(firstLine.StartsWith("SIP/2.0") Or cseq.EndsWith("BYE") Or cseq.EndsWith("ACK"), ";tag=1002", "") & vbCrLf &
            "Call-ID: " & callNo.ToString("x4") & "@192.168.50.21" & vbCrLf & "CSeq: " & cseq & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf & body)
        Dim ends = If(from1001, {&H33, 21, other, 22}, {other, 22, &H33, 21})
        Dim ip = B(&H45, 0, (28 + sip.Length) \ 256, (28 + sip.Length) Mod 256, 0, 0, &H40, 0, 64, 17, 0, 0, 192, 168, 50, ends(1), 192, 168, 50, ends(3))
        Dim sum = Enumerable.Range(0, 10).Sum(Function(i) ip(2 * i) * 256 + ip(2 * i + 1))
        sum = (sum And &HFFFF) + (sum >> 16)
        sum = (sum And &HFFFF) + (sum >> 16)
        ip(10) = (Not sum And &HFFFF) >> 8 : ip(11) = Not sum And &HFF
        Return B(0, 4, &H13, &H11, &H22, ends(2), 0, 4, &H13, &H11, &H22, ends(0), 8, 0).Concat(ip) _
            .Concat(B(&H13, &HC4, &H13, &HC4, (8 + sip.Length) \ 256, (8 + sip.Length) Mod 256, 0, 0)).Concat(sip).ToArray()
    End Function
End Module
