' Shared helpers and global state for a tool that talks to networked units and classifies captured
' SIP and RTP traffic. Lookups read lmData and simFilterData, and the status helpers scan
' eventList in the order populateEventList adds entries. Other helpers encode time-zone and
' daylight-saving settings as hex text, tally packets by exact length in RTP_LENGTHS, and compare
' regex matches group by group. eventList, lmData and RTP_LENGTHS are declared without New, so
' they must be assigned before populateEventList, the lookups or PopulateRTPLengths run.
Option Strict Off
Option Explicit On

Imports System.IO
Imports IPControlsClass
Imports System.Text.RegularExpressions

Namespace DraviVia
Module Mod1
    ''' <summary>
    ''' poleVertex clears this before each sync and returns True once it has become True during the
    ''' one-second wait that follows.
    ''' </summary>
    Public overallConnected As Boolean
    ''' <summary>
    ''' findPhone uses this as the inclusive last row of simFilterData, so it must not exceed the
    ''' array's upper row bound.
    ''' </summary>
    Public serials As Integer
    Public lmData() As locationMangerData
    ''' <summary>
    ''' findPhone searches only columns 1 to 50 of each row, never column 0.
    ''' </summary>
    Public simFilterData(,) As String
    Public eventList As List(Of statusEvents)
    ' A status word counts only in a SIP first line: in a captured frame that starts at 42 ("200 OK" at 50).
    Private unknownPoint As Integer = 60
    ''' <summary>
    ''' Linear scan with exact string equality; returns a boxed Boolean because no return type is
    ''' declared.
    ''' </summary>
    Public Function LocationManagerContains(s As String)
        For Each data As locationMangerData In lmData
            If data.name = s Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the position of the first entry whose name matches, so with duplicate names later
    ''' entries are never found; -1 when absent.
    ''' </summary>
    Public Function LocationManagerIndexOf(s As String)
        Dim i As Integer = 0
        For Each data As locationMangerData In lmData
            If data.name = s Then Return i
            i += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Strips the suffix markers and "n/a" from the displayed version, then compares strictly:
    ''' "105(N)" becomes "105", and 105 &gt; 100 gives True. Any text containing "2 port" is treated
    ''' as 92, and anything still non-numeric gives False.
    ''' </summary>
    Public Function firmwareAbove(ver As Integer)
        Dim fv As String = frmMain.lbFirmwareVersion.Text
        fv = fv.ToLower.Replace("(o)", "")
        fv = fv.ToLower.Replace("(n)", "")
        fv = fv.ToLower.Replace("(z)", "")
        fv = fv.ToLower.Replace("(x)", "")
        fv = fv.ToLower.Replace("(g)", "")
        fv = fv.Replace("n/a", "").Trim
        If fv.Contains("2 port") = True Then fv = "92"
        If IsNumeric(fv) Then
            If Integer.Parse(fv) > ver Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Makes one sync attempt per second for up to seconds tries; zero or a negative count returns
    ''' False without calling sync.
    ''' </summary>
    Function poleVertex(seconds As Integer) As Boolean
        For i = 0 To seconds - 1
            overallConnected = False
            sync(True)
            waitFor(1000)
            If overallConnected = True Then Return True
        Next
        Return False
    End Function

    Public Structure callEventData
        Dim callID As String
        Dim myEvent As String
        Dim fromWho As String
        Dim toWho As String

        Dim fromMac As String
        Dim toMac As String

        Dim type As String
        Dim myTime As String
        Dim raw As String
        Dim header As String

        Dim captureType As String
    End Structure

    Public Structure groupRoutingData
        Dim stationName As String
        Dim comIP As String
        Dim phoneMAC As String
        Dim phoneID As String
    End Structure

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits joined by dashes, e.g. {0, 26, 255} gives
    ''' "00-1A-FF"; an empty array gives "".
    ''' </summary>
    Function macToString(mac() As Byte) As String
        Dim ret As String = ""
        Dim temp As String = ""

        For i = 0 To mac.Length - 1
            temp = Hex(mac(i))
            If temp.Length = 1 Then temp = "0" + temp

            If i = 0 Then
                ret = temp
            Else
                ret = ret + "-" + temp
            End If
        Next
        Return ret
    End Function
    Function getMyIP()
        ' Returns the first address in the resolved list, which with several adapters is whichever
        ' the resolver lists first.
        Return Net.Dns.GetHostByName(Net.Dns.GetHostName).AddressList(0).ToString()
    End Function

    Public Function getEpocSeconds() As Integer
        ' Counts from 1970 using local wall-clock time, so it differs from getEpocSecondsGMT by
        ' the local zone offset.
        Return CInt((DateTime.Now - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds)
    End Function

    Public Function getEpocSecondsGMT() As Integer
        Return CInt((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds)
    End Function

    ''' <summary>
    ''' An enabled Set button is read as a pending unsent change; names are joined with vbCr, and
    ''' "none" is returned when no button is enabled.
    ''' </summary>
    Public Function checkForChanges() As String
        Dim display As String = ""
        If frmMain.btSetUnitNumber.Enabled Then display += "  - Unit Number" & vbCr
        If frmMain.btSetIPSettings.Enabled Then display += "  - IP Settings" & vbCr
        If frmMain.btSetTimeOffset.Enabled Then display += "  - Time Offset" & vbCr
        If frmMain.btSetDST.Enabled Then display += "  - Daylight Savings Time" & vbCr
        If frmMain.btSetTimeServers.Enabled Then display += "  - Time Servers" & vbCr
        If frmMain.btSetDataFormatting.Enabled Then display += "  - Output Formatting" & vbCr
        If frmMain.btSendGRData.Enabled Then display += "  - Station Routing Data" & vbCr
        If display = "" Then Return "none" Else Return display
    End Function

    Public Function rndHexNumber() As String
        ' Rnd gives [0, 1), so the value lies in [1, 255) and Hex rounds it to 1 through 255; e.g.
        ' 0.5 gives 128, "80".
        Dim num As String = Hex(Rnd() * 254 + 1)
        If num.Length = 1 Then Return "0" + num Else Return num
    End Function

    Public Structure timeZones
        Dim offsetHrs As Integer
        Dim offsetMins As Integer
        Dim name As String
    End Structure

    Public Structure saveLoadFields
        Dim name As String
        Dim detailed As String
        Dim address As Integer
        Dim length As Integer

        Dim old As String
        Dim now As String

        Dim sent As String
        Dim received As String
    End Structure

    Public Structure locationMangerData
        Dim name As String
        Dim ip As String
        Dim port As Integer
    End Structure

    Public Structure portTesting
        Dim p364 As Boolean
        Dim p393 As Boolean
        Public p427 As Boolean
    End Structure

    Public Structure statusEvents
        Dim searchFor As String
        Dim display As String
    End Structure

    ''' <summary>
    ''' Appends without clearing, so a second call duplicates every entry. Order matters: INVITE is
    ''' first, so a frame holding both INVITE and 200 OK before unknownPoint reports Invite.
    ''' Matching is case-sensitive and includes the reason phrase, so a 487 with any other phrase
    ''' matches neither 487 entry.
    ''' </summary>
    Public Sub populateEventList()
        Dim se1, se2, se3, se4, se5, se6, se7, se8 As statusEvents
        Dim se9, se10, se11, se12, se13, se14, se15, se16 As statusEvents
        Dim se17, se18, se19, se20, se21 As statusEvents

        se1.searchFor = "INVITE"
        se1.display = "Invite"
        eventList.Add(se1)

        se2.searchFor = "603 Declined"
        se2.display = "Declined"
        eventList.Add(se2)

        se3.searchFor = "ACK"
        se3.display = "Acknowledge"
        eventList.Add(se3)

        se4.searchFor = "480 Temporarily unavailable"
        se4.display = "Unavailable"
        eventList.Add(se4)

        se5.searchFor = "401 Unauthorized"
        se5.display = "Unauthorized"
        eventList.Add(se5)

        se6.searchFor = "407 Proxy Authentication required"
        se6.display = "Authenticate"
        eventList.Add(se6)

        se7.searchFor = "181 Call is being forwarded"
        se7.display = "Forwarded"
        eventList.Add(se7)

        se8.searchFor = "182 Queued"
        se8.display = "Queued"
        eventList.Add(se8)

        se9.searchFor = "183 Session Progress"
        se9.display = "In Progress"
        eventList.Add(se9)

        se10.searchFor = "200 OK"
        se10.display = "OK"
        eventList.Add(se10)

        se11.searchFor = "202 Accepted"
        se11.display = "Accepted"
        eventList.Add(se11)

        se12.searchFor = "487 Request Terminated"
        se12.display = "Terminated"
        eventList.Add(se12)

        se13.searchFor = "487 Request Cancelled"
        se13.display = "Cancelled"
        eventList.Add(se13)

        se14.searchFor = "BYE"
        se14.display = "Bye"
        eventList.Add(se14)

        se15.searchFor = "CANCEL"
        se15.display = "Cancel"
        eventList.Add(se15)

        se16.searchFor = "100 Trying"
        se16.display = "Trying"
        eventList.Add(se16)

        se17.searchFor = "180 Ringing"
        se17.display = "Ringing"
        eventList.Add(se17)

        se18.searchFor = "OPTIONS"
        se18.display = "Options"
        eventList.Add(se18)

        se19.searchFor = "NOTIFY"
        se19.display = "Notify"
        eventList.Add(se19)

        se20.searchFor = "REGISTER"
        se20.display = "Register"
        eventList.Add(se20)

        se21.searchFor = "SUBSCRIBE"
        se21.display = "Subscribe"
        eventList.Add(se21)
    End Sub

    ''' <summary>
    ''' The first list entry found before unknownPoint wins, so populateEventList order decides
    ''' ties, not position in the text. The result is padded to 13 characters so it lines up as a
    ''' column.
    ''' </summary>
    Public Function getRealStatus(ByVal rawStatus As String) As String
        Dim smallestIndex As Integer = 1000
        Dim m As Integer = 0
        Dim real As String = "Unknown"
        For Each se As statusEvents In eventList
            If rawStatus.Contains(se.searchFor) Then
                ' IndexOf gives the first occurrence only, so a later copy of the same word is
                ' never considered.
                m = rawStatus.IndexOf(se.searchFor)
            Else
                m = -1
            End If
            If m >= 0 AndAlso m < unknownPoint Then
                real = se.display
                smallestIndex = m
                Exit For
            End If
        Next
        ' smallestIndex is still 1000 when nothing matched, which resets the result to "Unknown".
        If smallestIndex > unknownPoint Or smallestIndex < 0 Then real = "Unknown"
        ' The longest display names, "Authenticate" and "Unauthorized", have 12 characters, so
        ' every result ends up exactly 13 wide.
        Do While real.Length < 13
            real += " "
        Loop
        Return real
    End Function

    ''' <summary>
    ''' Unlike getRealStatus, this takes the earliest position of any entry, not the first entry in
    ''' list order.
    ''' </summary>
    Function getRawCallData(ByVal myData As String) As String
        Try
            Dim smallestIndex As Integer = 1000
            Dim m As Integer = 0
            For Each se As statusEvents In eventList
                If myData.Contains(se.searchFor) Then
                    m = myData.IndexOf(se.searchFor)
                Else
                    m = -1
                End If
                If m >= 0 Then
                    If m < smallestIndex Then smallestIndex = m
                End If
            Next

            If (smallestIndex = 1000) Or (smallestIndex > unknownPoint) Then
                ' With no usable status, the text is cut from the fixed offset 33 and its last
                ' character dropped; text shorter than 34 characters throws and falls to the
                ' Catch.
                Return myData.Substring(33, myData.Length - 34)
            Else
                ' Keeps from the status word to the end minus the last character: a match at 50 in
                ' 200 characters returns characters 50 through 198.
                Return myData.Substring(smallestIndex, myData.Length - 1 - smallestIndex)
            End If

        Catch ex As Exception
            MsgBox("Getting of raw data exception: " & ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Substring match on each cell in row order, so id "12" also matches a cell holding "123";
    ''' every scanned cell must be non-Nothing.
    ''' </summary>
    Function findPhone(ByVal phoneId) As String
        For i = 0 To serials
            For j = 1 To 50
                If simFilterData(i, j).Contains(phoneId) = True Then Return simFilterData(i, j)
            Next
        Next
        Return "Unknown Phone"
    End Function

    ''' <summary>
    ''' With two copies running, only the later-started one gets True, so the older instance keeps
    ''' running.
    ''' </summary>
    Public Function AlreadyRunning() As Boolean
        Dim myProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
        Dim processes() As Process = Diagnostics.Process.GetProcessesByName(myProcess.ProcessName)
        If processes.Length = 1 Then
            Return False
        Else
            For i = 0 To processes.Length - 1
                If processes(i).StartTime < myProcess.StartTime Then Return True
            Next i
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts quarter hours and sets bit 7 when hrs is negative; minutes are added unsigned, and
    ''' any value other than 0, 15, 30 or 45 adds nothing. Keep hours at 31 or below so the count
    ''' stays under 128. Example: -5:00 gives 20 + 128 = 148, "94"; +5:30 gives 22, "16".
    ''' </summary>
    Public Function getTimeOffset(hrs As Integer, mins As Integer) As String
        Dim lateOrEarly As Boolean
        Dim overallQuarter As Integer = 0

        If hrs < 0 Then
            hrs = hrs * -1
            lateOrEarly = True
        Else
            lateOrEarly = False
        End If

        overallQuarter += hrs * 4

        Select Case mins
            Case 15
                overallQuarter += 1
            Case 30
                overallQuarter += 2
            Case 45
                overallQuarter += 3
            Case 0
        End Select

        If lateOrEarly = True Then overallQuarter += 128

        ' CByte throws on values above 255; the decimal text is converted back to a number by Hex
        ' on the next line.
        Dim hexStr As String = Convert.ToString(CByte(overallQuarter))

        Return Hex(hexStr)
    End Function

    ''' <summary>
    ''' Each value is narrowed to a Byte, so anything outside 0 to 255 throws. Hex output is not
    ''' padded, so (3, 1, 2, 11, 1, 1) gives "312B11" and the field widths vary.
    ''' </summary>
    Public Function getDLST(sMonth As Int16, sDay As Int16, sPos As Int16,
                            eMonth As Int16, eDay As Int16, ePos As Int16) As String

        Dim allCode(5) As Byte
        Dim tmp As String = ""

        allCode(0) = sMonth
        allCode(1) = sDay
        allCode(2) = sPos

        allCode(3) = eMonth
        allCode(4) = eDay
        allCode(5) = ePos

        For i = 0 To 5
            tmp += Hex(allCode(i))
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Keeps only characters IsNumeric accepts one at a time, e.g. "ab12c" gives "12".
    ''' </summary>
    Function stripNonnumeric(inStr As String) As String
        Dim ret As String = ""
        For i = 0 To inStr.Length - 1
            If IsNumeric(inStr(i)) Then ret += inStr(i)
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Keys are whole captured packet lengths; only these seven are ever counted.
    ''' </summary>
    Public RTP_LENGTHS As Dictionary(Of Int16, Int16) 'key = Packet length, value = Count
    Public Sub PopulateRTPLengths()
        ' Clear plus re-adding resets every count to zero; the dictionary must already exist.
        RTP_LENGTHS.Clear()
        RTP_LENGTHS.Add(95, 0)
        RTP_LENGTHS.Add(235, 0)
        RTP_LENGTHS.Add(237, 0)
        RTP_LENGTHS.Add(239, 0)
        RTP_LENGTHS.Add(241, 0)
        RTP_LENGTHS.Add(243, 0)
        RTP_LENGTHS.Add(247, 0)
    End Sub

    Public Sub AddRTPPackets(rtp_len As Int16)
        ' Throws KeyNotFoundException for a length not in the table, so call it only after IsRTP
        ' returns True.
        RTP_LENGTHS(rtp_len) += 1
    End Sub

    Public Function PrintRTPs() As String
        Dim bld As String = ""
        For Each key As Int16 In RTP_LENGTHS.Keys
            ' Reports each length minus 21, e.g. key 95 prints as "Len: 74".
            bld += "Len: " & (key - 21).ToString & " => " & RTP_LENGTHS(key).ToString & Environment.NewLine
        Next
        Return bld
    End Function

    ''' <summary>
    ''' Classifies by exact byte length alone; the packet contents are never examined.
    ''' </summary>
    Public Function IsRTP(this_packet_bytes() As Byte) As Boolean
        For Each rtp_len_key As Int16 In RTP_LENGTHS.Keys
            If this_packet_bytes.Length = rtp_len_key Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Any response within two seconds counts as up. GetResponse raises WebException for timeouts
    ''' and HTTP error statuses, giving False, but a malformed address fails in Create outside the
    ''' Try and propagates.
    ''' </summary>
    Public Function ServerUp(server As String) As Boolean
        Dim myReq As Net.WebRequest = Net.WebRequest.Create(server)
        myReq.Timeout = 2000
        Try
            Using resp As Net.WebResponse = myReq.GetResponse()
            End Using
            Return True
        Catch ex As Net.WebException
            Return False
        End Try
    End Function

    Public Function OnlyDigitsRemain(str As String) As String
        ' Only lowercase "n/a" passes through; "N/A" has no digits and returns "".
        If str = "n/a" Then Return "n/a"
        Dim ret As String = ""
        Dim curr As Integer
        For Each c As Char In str.ToArray
            ' Integer.TryParse accepts a single digit but not a lone sign or dot, so "V1.05" gives
            ' "105".
            If Integer.TryParse(c.ToString, curr) Then ret += curr.ToString
        Next
        Return ret
    End Function

    ''' <summary>
    ''' A failed match has an empty group 1, so it never equals anything, even another failed match.
    ''' Groups 1 to 3 must agree.
    ''' </summary>
    Public Function DetailedCheck(m1 As Match, m2 As Match) As Boolean
        If String.IsNullOrEmpty(m1.Groups(1).Value) Then Return False
        If String.IsNullOrEmpty(m2.Groups(1).Value) Then Return False
        Return (m1.Groups(1).Value = m2.Groups(1).Value) And (m1.Groups(2).Value = m2.Groups(2).Value) And (m1.Groups(3).Value = m2.Groups(3).Value)
    End Function

    ''' <summary>
    ''' Same rule as DetailedCheck, but all of groups 1 to 9 must agree.
    ''' </summary>
    Public Function RegCallMatchCheck(m1 As Match, m2 As Match) As Boolean
        If String.IsNullOrEmpty(m1.Groups(1).Value) Then Return False
        If String.IsNullOrEmpty(m2.Groups(1).Value) Then Return False
        Return (m1.Groups(1).Value = m2.Groups(1).Value) And
               (m1.Groups(2).Value = m2.Groups(2).Value) And
               (m1.Groups(3).Value = m2.Groups(3).Value) And
               (m1.Groups(4).Value = m2.Groups(4).Value) And
               (m1.Groups(5).Value = m2.Groups(5).Value) And
               (m1.Groups(6).Value = m2.Groups(6).Value) And
               (m1.Groups(7).Value = m2.Groups(7).Value) And
               (m1.Groups(8).Value = m2.Groups(8).Value) And
               (m1.Groups(9).Value = m2.Groups(9).Value)
    End Function

    ''' <summary>
    ''' Groups 8, 10, 11 and 12 are not compared, so matches differing only there count as the same
    ''' record.
    ''' </summary>
    Public Function CallAccountingMatchCheck(m1 As Match, m2 As Match) As Boolean
        If String.IsNullOrEmpty(m1.Groups(1).Value) Then Return False
        If String.IsNullOrEmpty(m2.Groups(1).Value) Then Return False
        Return (m1.Groups(1).Value = m2.Groups(1).Value) And
               (m1.Groups(1).Value = m2.Groups(1).Value) And
               (m1.Groups(2).Value = m2.Groups(2).Value) And
               (m1.Groups(3).Value = m2.Groups(3).Value) And
               (m1.Groups(4).Value = m2.Groups(4).Value) And
               (m1.Groups(5).Value = m2.Groups(5).Value) And
               (m1.Groups(6).Value = m2.Groups(6).Value) And
               (m1.Groups(7).Value = m2.Groups(7).Value) And
               (m1.Groups(9).Value = m2.Groups(9).Value) And
               (m1.Groups(13).Value = m2.Groups(13).Value)
    End Function

End Module
End Namespace
