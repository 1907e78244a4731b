' Decodes packets from three UDP receivers and turns them into main-window state.
' DataReceivedEventHandler is the shared entry point and sorts each packet by its two-character
' prefix. Depending on the prefix, it records raw captures, call records, found ports or
' test-packet flags, then shows a printable copy in the grid. loadAllSR unpacks a fixed-layout
' block of station entries into grData and grDataOld. RecDCommand and ResetUnitNumber may be
' called from worker threads and re-invoke themselves on the UI thread before touching frmMain
' controls. The rawALL, rawAllTime and rawTimeStamps lists are always appended together, so one
' index refers to the same packet in all three.
Imports System.IO.Ports
Imports System.Deployment.Application
Imports System.Threading

Namespace DraviVia
Partial Public Class LogWindow
    Inherits Form

    ''' <summary>
    ''' Load the SR program EMP structures with the correct data, when programing SR
    ''' </summary>
    Private Sub loadAllSR(ByVal receivedBytes() As Byte)
        ' slData(60).address is the index of the entry-count byte. If the packet is null or that
        ' index is outside it, the method returns before grEntries or any grData slot is changed.
        Dim grsAddress As Integer = slData(60).address
        If receivedBytes Is Nothing OrElse grsAddress < 0 OrElse grsAddress >= receivedBytes.Length Then
            Exit Sub
        End If
        Dim grs As Byte = receivedBytes(grsAddress)

        Dim bPtr As Integer = grsAddress + 1
        'each entry spans 35 bytes: name(10), ip(4), mac(6 + 1 shared), phone id(15)
        Dim entriesInPacket As Integer = (receivedBytes.Length - bPtr) \ 35
        If entriesInPacket < 0 Then
            entriesInPacket = 0
        End If
        ' Clamps the announced count to the whole 35-byte entries actually present, so no read
        ' runs past the array. For example, with length 100 and the count byte at 20, bPtr is 21
        ' and (100-21)\35 = 2, so a count byte of 5 becomes 2.
        If grs > entriesInPacket Then
            grs = CByte(entriesInPacket)
        End If
        ' grEntries gets the clamped count, so it matches the number of grData slots filled below.
        grEntries = grs

        For ts = 0 To grs - 1
            Dim tstring As String = ""
            ' The name is 10 bytes taken as one character each. The check below cuts it at the
            ' first NUL, and a name with no NUL keeps all 10 characters.
            For l = bPtr To bPtr + 9
                tstring += Chr(receivedBytes(l))
            Next
            bPtr = bPtr + 10
            Dim hasNull As Boolean = False
            Dim nullPos As Integer = 0
            For c = 0 To 9
                If tstring.Chars(c) = Chr(0) Then
                    hasNull = True
                    nullPos = c
                    Exit For
                End If
            Next
            If hasNull Then
                tstring = tstring.Substring(0, nullPos)
            End If
            Dim tstring2 As String = ""
            For l = bPtr To bPtr + 3
                tstring2 += receivedBytes(l).ToString() + "."
            Next
            bPtr = bPtr + 4

            tstring2 = tstring2.Substring(0, tstring2.Length - 1) 'cut off extra "."

            Dim tstring3 As String = ""
            ' Seven bytes are read here, but bPtr only advances six, so the seventh is the first
            ' phone-ID byte. Cutting 4 characters below removes that byte's "XX-" and the dash
            ' after the sixth byte. That leaves 17 of the 21 characters: "XX-XX-XX-XX-XX-XX".
            For l = bPtr To bPtr + 6
                Dim q As String = Hex(receivedBytes(l))
                If q.Length = 1 Then
                    q = "0" + q
                End If
                tstring3 += q + "-"
            Next
            bPtr = bPtr + 6


            tstring3 = tstring3.Substring(0, tstring3.Length - 4) 'cut off extra "-"

            Dim tstring4 As String = ""
            ' The phone ID is 15 bytes, cut at the first NUL like the name. Afterwards bPtr sits
            ' exactly 35 bytes past the start of this entry.
            For l = bPtr To bPtr + 14
                tstring4 += Chr(receivedBytes(l))
            Next
            bPtr = bPtr + 15
            Dim hasNull4 As Boolean = False
            Dim nullPos4 As Integer = 0
            For c = 0 To 14
                If tstring4.Chars(c) = Chr(0) Then
                    hasNull4 = True
                    nullPos4 = c
                    Exit For
                End If
            Next
            If hasNull4 Then
                tstring4 = tstring4.Substring(0, nullPos4)
            End If


            ' Both grData and grDataOld receive the same four strings, so the two arrays are equal
            ' for every loaded entry right after a load.
            grData(ts).stationName = tstring
            grData(ts).comIP = tstring2
            grData(ts).phoneMAC = tstring3
            grData(ts).phoneID = tstring4

            grDataOld(ts).stationName = tstring
            grDataOld(ts).comIP = tstring2
            grDataOld(ts).phoneMAC = tstring3
            grDataOld(ts).phoneID = tstring4
        Next
    End Sub

    ''' <summary>
    ''' Invoke this from a different thread, to call back to the main thred
    ''' </summary>
    Public Sub ResetUnitNumber()
        ' Invoke runs the delegate on the UI thread and blocks the caller until it finishes. The
        ' re-entered call sees InvokeRequired as False and takes the Else branch.
        If InvokeRequired Then
            Dim d As New ResetUnitNumberCallback(AddressOf ResetUnitNumber)
            Invoke(d, New Object() {})
        Else
            ' The textbox is set first. The unit-number message is then sent over a UDP connection
            ' opened and closed just around it. waitFor(1000) runs before btLoadFromUnit_Click, so
            ' the reload never starts until that pause has passed.
            frmMain.tbUnitNumber.Text = "000001"
            udpConnect("", "")
            udpSendMessage("^^VxWUNIT000001")
            udpDisconnect()
            waitFor(1000)

            frmMain.btLoadFromUnit_Click(New Object(), New EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' Invoke this from a different thread, to call back to the main thred
    ''' </summary>
    Public Sub RecDCommand(ByVal highByte As Byte, ByVal lowByte As Byte)
        If InvokeRequired Then
            Dim d As New RecDCommandCallback(AddressOf RecDCommand)
            Invoke(d, New Object() {highByte, lowByte})
        Else
            ' While either flag is set, the packet is dropped before any panel, label or status
            ' flag is updated.
            If skipAmber Or gettingSipGateway Then
                Exit Sub
            End If
            frmMain.panDCommand.Visible = True
            frmMain.Label12.Text = "Updated: " + DateTime.Now.ToShortTimeString()
            AmberDipsFirmware = True

            ' blocks(2) declares three bytes and the third stays zero. With lowByte first, bit 0
            ' is the least significant bit of lowByte and bits 8 to 12 come from highByte.
            Dim blocks(2) As Byte
            blocks(0) = lowByte
            blocks(1) = highByte
            Dim barr1 As BitArray = New BitArray(blocks)
            ' In VB, CInt(True) is -1, so multiplying by -1 gives 1 for a set bit and 0 for a
            ' clear one.
            Dim DIP4 As Integer = CInt(barr1.Get(0)) * -1
            Dim DIP3 As Integer = CInt(barr1.Get(1)) * -1
            Dim DIP2 As Integer = CInt(barr1.Get(2)) * -1
            Dim DIP1 As Integer = CInt(barr1.Get(3)) * -1
            Dim AMLED10K As Integer = CInt(barr1.Get(4)) * -1
            Dim AMLED9K As Integer = CInt(barr1.Get(5)) * -1
            Dim AMLED8K As Integer = CInt(barr1.Get(6)) * -1
            Dim FXO_MODE As Integer = CInt(barr1.Get(7)) * -1
            Dim SWx2 As Integer = CInt(barr1.Get(8)) * -1
            Dim SWx1 As Integer = CInt(barr1.Get(9)) * -1
            Dim SW100 As Integer = CInt(barr1.Get(10)) * -1
            Dim SW10 As Integer = CInt(barr1.Get(11)) * -1
            Dim SW1 As Integer = CInt(barr1.Get(12)) * -1

            'AMLED9K amber LED near J5
            'LED8K green LED
            'LED10K amber LED near top
            'DIP row is row of switches pointing up
            'the next 3 are the hex wheel switches for unit number
            'mode is SW22

            frmMain.rbAmber1.Checked = AMLED10K = 1
            frmMain.rbAmber2.Checked = AMLED9K = 1
            frmMain.rbAmber3.Checked = AMLED8K = 1
            ' AmbersLit is True only when bits 4, 5 and 6 are all set.
            If frmMain.rbAmber1.Checked And frmMain.rbAmber2.Checked And frmMain.rbAmber3.Checked Then
                frmMain.lbGoodLights.ForeColor = Color.Green
                AmbersLit = True
            Else
                AmbersLit = False
                frmMain.lbGoodLights.ForeColor = Color.Red
            End If

            ' Each switch letter is prepended, so the final order is DIP4 DIP3 DIP2 DIP1, with D
            ' for a set bit and U for a clear one. For example, lowByte &H05 gives "D  U  D  U".
            Dim tstr As String = ""
            Dim temps As String = "  "
            If DIP1 = 1 Then
                temps = "D"
            Else
                temps = "U"
            End If
            tstr += temps
            temps = "  "
            If DIP2 = 1 Then
                temps = "D"
            Else
                temps = "U"
            End If
            tstr = temps + "  " + tstr
            temps = "  "
            If DIP3 = 1 Then
                temps = "D"
            Else
                temps = "U"
            End If
            tstr = temps + "  " + tstr
            temps = "  "
            If DIP4 = 1 Then
                temps = "D"
            Else
                temps = "U"
            End If
            tstr = temps + "  " + tstr
            frmMain.lbDips.Text = tstr

            ' DipsDown is True only when all four switches read D.
            If tstr.Contains("U") Then
                frmMain.lbGoodDips.ForeColor = Color.Red
                DipsDown = False
            Else
                frmMain.lbGoodDips.ForeColor = Color.Green
                DipsDown = True
            End If

            ' The wizard copy is refreshed only while the wizard is on screen.
            If frmSetupWizard.Visible Then
                frmSetupWizard.UpdateAmberDips()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handles all new received broadcasts from an AppPort
    ''' </summary>
    Private Sub DataReceivedEventHandler(sender As Object) Handles UdpReceiver.DataReceived, AppPort1Receiver.DataReceived, AppPort2Receiver.DataReceived

        ' sender is accessed late-bound, so these member names must match the receiver object
        ' exactly as spelled.
        Dim ipadd As String = sender.recIP
        Dim Message As String = sender.receivedMessage
        Dim bpAsAsciiTest As String = sender.receivedMessageAscii
        Dim bpAsByte() As Byte = sender.receviedMessageBytes
        Dim bpAsByteOnly() As Byte = sender.receviedMessageBytesOnly
        Dim cmd As String
        Dim origSta As String

        ' In debugging mode every packet is stored raw under captureLock, together with stopwatch
        ' milliseconds and epoch seconds. The method then returns before any parsing, grid update
        ' or time-label refresh.
        If debugging Then
            SyncLock captureLock
                rawALL.Add(bpAsByteOnly)
                rawAllTime.Add(CType(msStopWatch.ElapsedMilliseconds, Int32))
                rawTimeStamps.Add(getEpocSeconds())
                SetCounts()
            End SyncLock
            Exit Sub
        End If

        ' These "n/a" defaults survive into the grid update for any branch that does not overwrite
        ' them.
        Dim station As String = "n/a"
        Dim mac As String = "n/a"
        Dim extraID As String = "n/a"
        Dim chn As String = "n/a"
        Dim callingInfo As String = "n/a"
        Dim sendIt As Boolean = False

        ' The first two characters pick the handler. This assumes Message has at least two
        ' characters.
        If Message.Substring(0, 2) = "~V" Then
            DataReceivedVertexHandler(sender, Message, bpAsAsciiTest, bpAsByte, bpAsByteOnly, cmd, origSta, station, mac, extraID, chn, callingInfo)
        ElseIf Message.Substring(0, 2) = "^^" Then

            '^^RTN_SLT_DMP?,NN,000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
            If bpAsAsciiTest.Contains("[SR]") Then
                UpdateSRDebugLog(bpAsAsciiTest)
            End If

            If bpAsAsciiTest.Contains("RTN_") AndAlso bpAsAsciiTest.Contains("DMP") Then
                If bpAsAsciiTest.Chars(bpAsAsciiTest.Length - 1) = "B" Then
                    'see if our number
                End If

            End If

            Try
                ' "^^Vx" and "^^Id" packets are left out. Only packets longer than 21 characters
                ' are split into a 21-character header and the calling info.
                If message.Substring(0, 4) <> "^^Vx" And message.Substring(0, 4) <> "^^Id" Then
                    If bpAsAsciiTest.Length > 21 Then
                        'capture raw data parser (ALL)
                        If rawSIPCapturing Then
                            ' In capture mode a packet is stored unless it repeats the previous
                            ' stored packet byte for byte. A repeat separated by any other packet
                            ' is still stored.
                            If rawALL.Count > 0 Then
                                Dim startCount As Integer = 0
                                Dim matchedAll As Boolean = False
                                Dim lastOneShort As Boolean = False

                                ' Only packets of the same length as the last one are compared
                                ' byte by byte. A different length counts as new straight away.
                                If rawALL(rawALL.Count - 1).Length = bpAsByteOnly.Length Then
                                    startCount = bpAsByteOnly.Length - 1
                                Else
                                    lastOneShort = True
                                End If

                                If Not lastOneShort Then
                                    Dim aList As Byte() = rawALL(rawALL.Count - 1).ToArray

                                    ' matchedAll ends True only if every byte matches, because the
                                    ' first mismatch sets it False and leaves the loop.
                                    For r = 0 To startCount
                                        If aList(r) <> bpAsByteOnly(r) Then
                                            matchedAll = False
                                            Exit For
                                        Else
                                            matchedAll = True
                                        End If
                                    Next
                                Else
                                    matchedAll = False
                                End If

                                If Not matchedAll Then
                                    Try
                                        rawALL.Add(bpAsByteOnly)
                                        rawAllTime.Add(CType(msStopWatch.ElapsedMilliseconds, Int32))
                                        rawTimeStamps.Add(getEpocSeconds())
                                    Catch ex As Exception
                                        MsgBox("Adding to CAPTURE error: " + ex.ToString)
                                    End Try
                                End If
                            Else
                                Try
                                    rawALL.Add(bpAsByteOnly)
                                    rawAllTime.Add(CType(msStopWatch.ElapsedMilliseconds, Int32))
                                    rawTimeStamps.Add(getEpocSeconds())
                                Catch ex As Exception
                                    MsgBox("Adding to CAPTURE error: " + ex.ToString)
                                End Try
                            End If
                        End If


                        cmd = bpAsAsciiTest.Substring(0, 21)
                        callingInfo = bpAsAsciiTest.Substring(21, bpAsAsciiTest.Length - 21)
                        mac = ""

                        Dim s As String = ""

                        ' The MAC text comes from bytes 14 to 19, grouped one, three, one and one.
                        ' For example, 00 1A 2B 3C 4D 5E gives "00-1A2B3C-4D-5E".
                        s += Hex(bpAsByte(14))
                        If s.Length = 1 Then
                            s = "0" + s
                        End If
                        mac += s
                        mac += "-"

                        For r = 15 To 17
                            s = Hex(bpAsByte(r))
                            If s.Length = 1 Then
                                s = "0" + s
                            End If
                            mac += s
                        Next
                        mac += "-"

                        For r = 18 To 19
                            s = Hex(bpAsByte(r))
                            If s.Length = 1 Then
                                s = "0" + s
                            End If
                            mac += s
                            If r = 18 Then
                                mac += "-"
                            End If
                        Next


                        If rawSIPCapturing Then
                            Try
                                rawCallRecords.Add(mac + " : " + callingInfo)
                            Catch ex As Exception
                                MsgBox("rawcall adding failed")
                            End Try

                        End If


                        ' Packets without "Vertex" or "[SR]" in them go to the call records.
                        If Not callingInfo.Contains("Vertex") And Not bpAsAsciiTest.Contains("[SR]") Then

                            If callingInfo.Contains(">") Then
                                ' fullBytes has one more element than the bytes copied from index
                                ' 21 on, so it ends with a zero byte. Without ">" a single zero
                                ' byte is passed instead.
                                Dim fullBytes(bpAsByte.Length - 21) As Byte
                                For z As Integer = 21 To bpAsByte.Length - 1
                                    fullBytes(z - 21) = bpAsByte(z)
                                Next

                                SetCallRecords(mac, callingInfo, fullBytes)
                            Else
                                Dim fullBytes(0) As Byte
                                SetCallRecords(mac, callingInfo, fullBytes)
                            End If
                        ElseIf (callingInfo.Contains("Vertex") And callingInfo.Contains("01/01 00:")) Then
                            If Not servingTime Then
                                servingTime = True
                                serveTime()
                            End If
                        End If

                        ' Each "Vertex" packet moves bootCaptureListening on by at most one step,
                        ' 1 to 2 or 2 to 3. Any other value is left unchanged.
                        If callingInfo.Contains("Vertex") Then
                            bootUpFinished = True
                            If bootCaptureListening = 1 Then
                                bootCaptureListening = 2
                            ElseIf bootCaptureListening = 2 Then
                                bootCaptureListening = 3
                            End If
                        End If

                    End If

                End If
            Catch ex As Exception
                ' This catches failures from parsing short packets, such as indexing bytes 14 to
                ' 19 or comparing against the last capture.
                MsgBox("Error in adding captured packets: " + ex.ToString)
            End Try

            'SI PAGE 22 offset 15L index 7
            'PB LCL
            'DIS 1
        ElseIf Message.Substring(0, 2) = "~P" Then
            ' The port number is read from the two bytes at slData(7).address, only when both fall
            ' inside the packet.
            If bpAsByte IsNot Nothing AndAlso slData(7).address >= 0 AndAlso bpAsByte.Length > slData(7).address + 1 Then
                Dim highByte As Byte = bpAsByte(slData(7).address)
                Dim lowByte As Byte = bpAsByte(slData(7).address + 1)

                ' The low byte is padded to two hex digits before joining. For example, 1F 90
                ' gives "1F90", which is 8080, and 01 05 gives "105", which is 261.
                Dim endString As String = Convert.ToInt32(Hex(highByte).ToString + Hex(lowByte).ToString.PadLeft(2, "0"c), 16).ToString

                ' foundPorts keeps each decimal port string only once.
                If Not foundPorts.Contains(endString) Then
                    foundPorts.Add(endString)
                End If
            End If
        ElseIf Message.Substring(0, 2) = "~T" Then
            'test packet (either test 1, 2, or 3 see SerialIn lines)
            If bpAsByteOnly.Length = 322 Then
                ' The test type is identified only by the exact byte length. Any other length sets
                ' no flag.
                portTest.p364 = True
            ElseIf bpAsByteOnly.Length = 351 Then
                portTest.p393 = True
            ElseIf bpAsByteOnly.Length = 385 Then
                portTest.p427 = True
            End If
        Else
            ' An unrecognised prefix sets sendIt, which stops the grid update below.
            sendIt = True
        End If

        Try
            'convert the pacet (ascii version) to all printable chars
            Dim reString As String = ""
            Dim test As Integer = 0
            ' Character codes 33 to 126 are kept, and spaces and every other code become ".". For
            ' example, "A B" followed by a carriage return becomes "A.B.".
            For i As Integer = 0 To callingInfo.Length - 1
                test = Asc(callingInfo.Chars(i))
                If test < 127 And test > 32 Then
                    reString += callingInfo.Chars(i)
                Else
                    reString += "."
                End If
            Next
            If Not sendIt Then
                ' For "~P" and "~T" packets, and "^^" packets that were not split, mac and the
                ' text still hold "n/a".
                SetGridViewText(mac, reString, ipadd)
            End If
        Catch ex As Exception

            MsgBox("Error with RAW window.")
        End Try

        ' The time label is refreshed for every packet except those taken by the debugging early
        ' return.
        setTimeAndDateLabel()
    End Sub
End Class
End Namespace
