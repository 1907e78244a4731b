' Handles each reply datagram from a unit's UDP receiver inside the log window, and fills shared
' state in MOD1, slData and the form from it. It first records port-search, log and capture state.
' It then splits the text into a 21-character header and the data after it, and builds the unit's
' serial from header bytes 14 to 19. When the SIP or call filters are on, SIP text in the data is
' parsed for phone IDs, a MAC pair and a four-character call ID, which feed foundPhones, the
' per-unit table simFilterData and the shared MOD1.callEvents array. A reply whose data repeats
' the header's serial and unit-number fields is an X response: it is checked field by field
' against the slData address table and then loaded according to xLoadReady. Other replies are
' matched against settingThis, which names the pending operation and is reset to "none" once its
' reply is handled.
Imports CustomComboBox
Imports WindowsApplication4
Imports CustomProgressBar
Imports System.Text
Imports System.IO.Ports



Namespace DraviVia
Partial Public Class LogWindow
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per received datagram. The ByRef arguments hand back the header, serial, check
    ''' strings, phone ID and data part it extracts, so the caller sees the values from this packet.
    ''' receivedData and receivedDataAscii are both cut with the same 21-character header offset,
    ''' and receivedBytes is indexed with the same positions, so header byte 14 and header character
    ''' 14 refer to the same field. sender must be a UdpReceiverClass: it is cast below and also
    ''' read late-bound for receviedMessageBytes.
    ''' </summary>
    Private Sub DataReceivedVertexHandler(ByVal sender As Object, ByVal receivedData As String, ByVal receivedDataAscii As String, ByVal receivedBytes As Byte(), ByVal receivedBytesOnly As Byte(), ByRef serialUnitHeader As String, ByRef phoneIDAndMAC As String, ByRef phoneID As String,
                                 ByRef serialOnly As String, ByRef serialOnlyCheck As String, ByRef unitNumberOnlyCheck As String, ByRef dataOnly As String)

        ' A 23-byte datagram has two data bytes after the header. When header byte 20 is the
        ' letter D, bytes 21 and 22 go to RecDCommand. The datagram is not consumed by this, so it
        ' still runs through every step below.
        If receivedBytesOnly.Length = 23 Then 'checking for RECEIVED SERIAL printout reload
            Dim line1 As Byte = receivedBytes(21)
            Dim line2 As Byte = receivedBytes(22)
            If receivedBytes(20) = Asc("D") Then
                RecDCommand(line1, line2)
            End If
        End If

        ' A direct cast, so any other sender type throws here before anything else is recorded.
        ' The receiver is kept in MOD1.activeReceiver for later use; MOD1 and Mod1 in this file
        ' name the same module, since Visual Basic ignores case in identifiers.
        Dim udpRcvr As UdpReceiverClass = CType(sender, UdpReceiverClass)
        MOD1.activeReceiver = udpRcvr 'saving this so it can be used later,  not sure if I should be writing to the UDPRcvr routine or not
        ' While a port search runs, the first reply decides it: searchingForPort changes from
        ' "searching" to the bound port of the receiver that answered, and later replies leave it
        ' alone because this outer test then fails. A receiver on any other port leaves the search
        ' running.
        If MOD1.searchingForPort = "searching" Then
            If udpRcvr.boundPort = "3520" Then
                MOD1.searchingForPort = "3520"
            ElseIf udpRcvr.boundPort = "6699" Then
                MOD1.searchingForPort = "6699"
            End If
        End If
        ' GetLogs is a one-shot request: the next datagram goes to SendToErrorLogs, the flag is
        ' cleared, and nothing else in the handler runs for that datagram.
        If GetLogs Then
            SendToErrorLogs(receivedBytesOnly)
            GetLogs = False
            Exit Sub
        End If
        ' GetLog is not cleared here, so while it stays set every datagram is passed to
        ' SendToErrorLogsText and otherwise ignored. This includes capture, connection state and
        ' setting replies.
        If GetLog Then
            SendToErrorLogsText(receivedBytesOnly)
            Exit Sub
        End If

        ' Raw capture appends to three lists under captureLock so they always grow together. Entry
        ' n of rawALL, rawAllTime and rawTimeStamps describes the same packet: its bytes, the
        ' stopwatch milliseconds, and the value of getEpocSeconds.
        If rawSIPCapturing = True Then
            SyncLock captureLock
                rawALL.Add(receivedBytesOnly)
                rawAllTime.Add(CInt(msStopWatch.ElapsedMilliseconds))
                rawTimeStamps.Add(getEpocSeconds)

                ' Packets that Mod1.IsRTP accepts are also counted in RTP_Packets, and their
                ' length is passed to Mod1.AddRTPPackets. Both happen inside the lock, so the
                ' counter stays in step with the capture lists.
                If Mod1.IsRTP(receivedBytesOnly) Then 'Could be rtp/srtp packet
                    RTP_Packets = RTP_Packets + 1
                    Mod1.AddRTPPackets(receivedBytesOnly.Length)
                End If
            End SyncLock
        End If
        ' Any datagram reaching this point marks the connection as live, even one that the length
        ' test just below then rejects.
        MOD1.overallConnected = True

        ' With fewer than 21 characters there is no complete header, and the Substring calls below
        ' could not run. The datagram is handed to rebootError and dropped before
        ' rebootingFromBadBoot is cleared.
        If receivedData.Length < 21 Then
            rebootError()
            Exit Sub
        End If

        MOD1.rebootingFromBadBoot = False 'going to assume if we got some sort of good response from the Vertex when we ask for D2 Cmd (refresh) after reboot, bad boot mode is done.
        MOD1.rebootingFromBadBoot = False


        Try
            ' Header layout as used here: characters 0 to 20 are the header, with the unit-number
            ' field at 5 to 10 and the serial field at 14 to 19. Everything from 21 on is the data
            ' part. The two check strings are compared later with the start of an X response's
            ' data.
            serialUnitHeader = receivedData.Substring(0, 21)
            dataOnly = receivedData.Substring(21, receivedData.Length - 21)

            ' These two check strings are what the X-response test compares against: an X reply
            ' echoes the serial field in data characters 0 to 5 and the unit number in characters
            ' 7 to 12.
            serialOnlyCheck = serialUnitHeader.Substring(14, 6)
            unitNumberOnlyCheck = serialUnitHeader.Substring(5, 6)

            ' A ÿ character in the unit-number field triggers ResetUnitNumber followed by a
            ' half-second wait. The current datagram is still processed afterwards with the header
            ' it arrived with.
            If unitNumberOnlyCheck.Contains("ÿ") Then
                ResetUnitNumber()
                waitFor(500) 'Give time for response from unit [hopefully we don't get here -- for old boxes that have been screwed with???]
            End If

            ' serialOnly is rebuilt from header bytes 14 to 19 as uppercase hex in groups of one,
            ' three, one and one bytes. For example, bytes 12 34 56 78 9A BC give 12-345678-9A-BC.
            ' Padding keeps each byte two characters wide, so a byte of 5 becomes 05.
            serialOnly = ""
            Dim temp As String = ""
            temp += Hex(receivedBytes(14))
            If temp.Length = 1 Then temp = "0" + temp 'won't happen
            serialOnly += temp
            serialOnly += "-"
            ' Bytes 15 to 17 form the middle group with no separators, so three bytes give six hex
            ' characters.
            For i = 15 To 17
                temp = Hex(receivedBytes(i))
                If temp.Length = 1 Then temp = "0" + temp 'won't happen
                serialOnly += temp
            Next
            serialOnly += "-"
            ' The dash is added only after byte 18, so bytes 18 and 19 end the serial as two
            ' groups of two characters.
            For i = 18 To 19
                temp = Hex(receivedBytes(i))
                If temp.Length = 1 Then temp = "0" + temp 'won't happen
                serialOnly += temp
                If i = 18 Then serialOnly += "-"
            Next

        Catch ex As Exception
            ' A header failure only shows a message. serialOnly and the check strings may then be
            ' partly set, and processing continues into the filter stage with whatever values they
            ' hold.
            MsgBox("Header error: " & ex.ToString)
        End Try

        ' Filter stage. It runs for any non-empty data part, but its SIP work happens only when
        ' simFilterActive or callFilterActive is set. Any exception in this stage is reported by
        ' the catch at its end, and the X-response stage below still runs for the same datagram.
        Try
            ' sipFoundInData ends up holding whichever of the two MAC addresses in the packet is
            ' credited as the phone's. The same variable is reused by the call-ID branches below.
            Dim sipFoundInData As String = ""
            'Sort out and display sip data, if required
            If dataOnly.Length > 0 Then
                ' SIP scan mode. The two MAC addresses come from receviedMessageBytes on the
                ' sender rather than from receivedBytes. Bytes 21 to 26 form the first MAC and 27
                ' to 32 the second, each written as six two-digit hex groups joined by dashes.
                If simFilterActive = True Then
                    ' Read late-bound from the sender, so the property is resolved at run time; a
                    ' receiver that has not filled it makes the indexing below throw into the
                    ' filter-stage catch.
                    Dim temp As Byte() = sender.receviedMessageBytes 'available after asking for RECEIVED command report
                    'going to grab the SIP MAC addresses.

                    Dim simMAC As String = ""
                    Dim echoMAC As String = ""
                    ' The first MAC is built byte by byte, with a dash after every byte except
                    ' byte 26. This gives text such as 00-1A-2B-3C-4D-5E, the same format the
                    ' X-response loader uses for the MAC fields in slData.
                    For myP = 21 To 26 'Sim Address
                        echoMAC = Hex(temp(myP))
                        If echoMAC.Length = 1 Then echoMAC = "0" + echoMAC 'won't happen
                        If myP < 26 Then 'add dash
                            simMAC += echoMAC + "-"
                        Else
                            simMAC += echoMAC 'last one, no dash
                        End If
                    Next

                    ' The second MAC uses the same layout from bytes 27 to 32.
                    Dim realCaller As Integer = 27
                    Dim realCalled As String = ""
                    For myP = realCaller To 32
                        echoMAC = Hex(temp(myP))
                        If echoMAC.Length = 1 Then echoMAC = "0" + echoMAC 'won't happen
                        If myP < 32 Then 'add dash
                            realCalled += echoMAC + "-"
                        Else
                            realCalled += echoMAC 'last one, no dash
                        End If
                    Next

                    ' If the first MAC equals the stored .old value of slData(10) or slData(31),
                    ' which the X-response loading below fills from the unit's own MAC fields, the
                    ' second MAC is credited. Otherwise the first is. Which one is credited
                    ' decides the header the phone ID is read from below.
                    If simMAC = slData(10).old Or simMAC = slData(31).old Then
                        sipFoundInData = realCalled 'if we are the old transfer and we match a box, use this mac
                    Else
                        sipFoundInData = simMAC 'We don't currently own this MAC, so if we find it later, window will update to give us this MAC
                    End If

                    'first phones
                    If dataOnly.Contains("OPTIONS sip") Then

                        'last 17 chars - hopefully phone MAC
                        'now this is a bit complicated because of how many ways the SIP msg can go
                        If simMAC = sipFoundInData Then

                            ' When the first MAC was credited, the phone ID comes from the To
                            ' header. With To: <sip:1001@host> there is no '<sip: ' with a space,
                            ' so index4 is -1 plus 6, that is 5, which starts at sip:1001. The
                            ' text up to '@' is sip:1001, and the Replace leaves 1001.
                            If dataOnly.Contains("To:") Then 'works for a
                                Try
                                    Dim temp3 As String = dataOnly.Substring(dataOnly.IndexOf("To:"), dataOnly.Length - dataOnly.IndexOf("To:"))
                                    Dim index4 As Integer = temp3.IndexOf("<sip: ") + 6
                                    Dim tempIndex As Integer = temp3.IndexOf("@")
                                    ' Without an '@', the first '>' ends the ID instead, which
                                    ' keeps an address-only To header from throwing. With neither
                                    ' character, the ID is n/a.
                                    If tempIndex = -1 Then tempIndex = temp3.IndexOf(">") 'in case phone doesn't list MAC, instead only listing IP Address
                                    If tempIndex <> -1 Then
                                        phoneID = temp3.Substring(index4, tempIndex - index4)
                                        phoneID = phoneID.Replace("sip:", "")
                                    Else
                                        phoneID = "n/a"
                                    End If
                                Catch ex As Exception
                                    ' A parse failure is only noted in the Call ID grid under code
                                    ' 000. phoneID then keeps whatever value it already had, which
                                    ' for this ByRef argument may be the caller's.
                                    SetGridViewText("000", "Error 002: " & dataOnly, "") 'Makes note in Call ID Log that phone ID not found
                                End Try

                            ElseIf dataOnly.Contains("t: <sip:") Then 'works for b

                                ' temp4 starts at 't: <sip:', so the -1 plus 9 fallback of the
                                ' spaced search gives 8, the first character after the colon. The
                                ' ID runs to the first '>', so t: <sip:1001@host> gives 1001@host,
                                ' host part included. If the spaced form is present, the same
                                ' arithmetic skips its space.
                                Try
                                    Dim temp4 As String = dataOnly.Substring(dataOnly.IndexOf("t: <sip:"), dataOnly.Length - dataOnly.IndexOf("t: <sip:")) 'comming back null --- 
                                    Dim index5 As Integer = temp4.IndexOf("t: <sip: ") + 9
                                    Dim index6 As Integer = temp4.IndexOf(">")
                                    phoneID = temp4.Substring(index5, index6 - index5)
                                Catch ex As Exception
                                    SetGridViewText("000", "Error 002: " & dataOnly, "") 'Makes note in Call ID Log that phone ID not found
                                End Try
                            End If
                        ElseIf sipFoundInData = realCalled Then 'NOT SURE I NEED THIS SECTION

                            ' When the second MAC was credited, the phone ID comes from the From
                            ' header in one of two forms.
                            If dataOnly.Contains("From:") Then 'Need to find which works?
                                Try
                                    ' Display-name form: the start is 7 past 'From: "' and the ID
                                    ' ends at the next quote, so From: "Alice" <sip:...> gives
                                    ' Alice.
                                    If dataOnly.Contains("From: """) Then 'works for a
                                        Dim temp8 As String = dataOnly.Substring(dataOnly.IndexOf("From:"), dataOnly.Length - dataOnly.IndexOf("From:"))
                                        Dim index10 As Integer = temp8.IndexOf("From: """) + 7
                                        Dim tempIndex2 As Integer = temp8.IndexOf(""""c)
                                        phoneID = temp8.Substring(index10, temp8.Length - index10)
                                        tempIndex2 = phoneID.IndexOf(""""c)
                                        phoneID = phoneID.Substring(0, tempIndex2)
                                    ElseIf dataOnly.Contains("From: <sip:") Then 'works for b
                                        ' Sip form: the start is 11 past 'From: <sip:', and the ID
                                        ' is cut at the first '@' after that point.
                                        Dim temp9 As String = dataOnly.Substring(dataOnly.IndexOf("From:"), dataOnly.Length - dataOnly.IndexOf("From:"))
                                        Dim index11 As Integer = temp9.IndexOf("From: <sip:") + 11
                                        Dim tempIndex4 As Integer = temp9.IndexOf("@")
                                        ' The ID is cut at the "@", so "From: <sip:1001@host"
                                        ' gives "1001".
                                        phoneID = temp9.Substring(index11, temp9.Length - index11)
                                        tempIndex4 = phoneID.IndexOf("@")
                                        phoneID = phoneID.Substring(0, tempIndex4)
                                    Else
                                        ' A From header in neither form is logged under code 001,
                                        ' and phoneID is left unchanged.
                                        SetGridViewText("001", "Error 001: " & dataOnly, "")
                                    End If
                                Catch ex As Exception
                                    SetGridViewText("001", "Error 001: " & dataOnly, "")
                                End Try
                            End If
                        Else
                            'can leave this out.
                            If dataOnly.Contains("f: ") Then 'works for c
                                ' Compact From header with a space after the tag: the start is 9
                                ' past 'f: <sip: ' and the ID runs to the next '>'. So f: <sip:
                                ' 1001@host> gives 1001@host.
                                Try
                                    ' Only the spaced compact form is parsed; any other 'f: '
                                    ' header is logged under 001.
                                    If dataOnly.Contains("f: <sip: ") Then 'works for c
                                        Dim temp10 As String = dataOnly.Substring(dataOnly.IndexOf("f: <sip: "), dataOnly.Length - dataOnly.IndexOf("f: <sip: "))
                                        Dim index12 As Integer = temp10.IndexOf("f: <sip: ") + 9
                                        Dim tempIndex5 As Integer = temp10.IndexOf(">")
                                        phoneID = temp10.Substring(index12, temp10.Length - index12)
                                        tempIndex5 = phoneID.IndexOf(">")
                                        phoneID = phoneID.Substring(0, tempIndex5)
                                    Else
                                        SetGridViewText("001", "Error 001: " & dataOnly, "")
                                    End If
                                Catch ex As Exception
                                    SetGridViewText("001", "Error 001: " & dataOnly, "")
                                End Try
                            Else
                                ' No From header of either kind: a fixed 002 message goes to the
                                ' Call ID grid, and phoneID stays as it was.
                                SetGridViewText("002", "Error 002: Phone MAC Not found", "")
                            End If
                        End If
                        'Bug - they didn't bother to check if its the localhost sending out unit info, so all units in multicast group will get included in callid list.
                        'potentially needs to be addressed, by checking if sipfound is equal to one of the other mac addresses in the call data gridview
                        phoneIDAndMAC = sipFoundInData & "  " & phoneID 'Pulls MAC Address if found from 

                        'code from the callID handler done here:
                        Dim tempPhone As Boolean = False
                        ' A phone is added to foundPhones only if its MAC appears in none of
                        ' entries 0 to 200 of foundPhones and in none of the 20 grid rows'
                        ' phoneMAC. Contains is called on every one of the 201 entries, so each
                        ' must hold a string. The scan has no early exit, so all 201 are always
                        ' checked.
                        For i = 0 To 200
                            If foundPhones(i).Contains(sipFoundInData) Then
                                tempPhone = True
                            End If
                        Next

                        ' The grid check only runs when foundPhones had no match. A new entry goes
                        ' in at index phones, the counter grows by one, and SetPhonesList redraws
                        ' the list.
                        Dim tempPhone2 As Boolean = False
                        If tempPhone = False Then
                            For i = 0 To 19
                                If grData(i).phoneMAC.Contains(sipFoundInData) And grData(i).phoneMAC <> "" Then
                                    tempPhone2 = True
                                    Exit For
                                End If
                            Next
                            If tempPhone2 = False Then
                                foundPhones(phones) = phoneIDAndMAC
                                phones += 1
                                SetPhonesList()
                            End If
                        End If


                        ' simFilterData has one row per unit, keyed by serialOnly in column 0,
                        ' with phone entries in columns 1 to 50. The first unit seen always takes
                        ' row 0.
                        If serials < 1 Then
                            simFilterData(serials, 0) = serialOnly
                            simFilterData(serials, 1) = phoneIDAndMAC
                            serials += 1
                        Else
                            ' A serial already in rows 0 to serials-1 is found by exact
                            ' comparison; its row index is kept in myS for the phone check below.
                            Dim foundSerial As Boolean = False
                            Dim myS As Integer = 0
                            For i = 0 To serials - 1 'check all boxes found
                                If simFilterData(i, 0) = serialOnly Then
                                    foundSerial = True
                                    myS = i
                                    Exit For
                                End If
                            Next
                            ' A new serial takes the next row while fewer than 4 rows are used. A
                            ' fifth unit is refused with a message, and its phone is not stored.
                            If foundSerial = False Then 'add in new box, if we aren't full
                                If serials < 4 Then
                                    simFilterData(serials, 0) = serialOnly
                                    simFilterData(serials, 1) = phoneIDAndMAC
                                    serials += 1
                                Else
                                    MsgBox("Only 4 Vertex boxes allowed.")
                                End If

                            Else 'go down list of phone idm's, see if ours is already listed.
                                ' For a known unit, the entry is added only if columns 1 to 50 of
                                ' its row do not already hold the exact same MAC-and-ID text.
                                Dim foundPhone As Boolean = False
                                For i = 1 To 50
                                    If simFilterData(myS, i) = phoneIDAndMAC Then
                                        foundPhone = True
                                        Exit For
                                    End If
                                Next
                                Dim blankSpot As Integer = 1
                                If foundPhone = False Then 'add to list in unit's data portion
                                    For i = 1 To 50
                                        If simFilterData(myS, i) = "" Then
                                            blankSpot = i
                                        End If
                                    Next
                                    simFilterData(myS, blankSpot) = phoneIDAndMAC
                                End If
                            End If
                        End If
                        '-----------------------------------------------------------
                    End If


                    ' The SIP list is redrawn once at least one unit is stored, except while the
                    ' setup wizard runs. This happens on every SIP-scan packet, not only when
                    ' something was added.
                    If serials > 0 And runningSetupWizard = False Then
                        SetSimList()
                    End If
                End If


                'print out call data, if required.
                If dataOnly.ToLower.Contains("call-id:") And (callFilterActive Or simFilterActive) Then
                    'the second conditional stmt is to update  the sip boxes seen dataarray, even when we are not running in Sip Scan


                    Dim mySim As String = ""
                    ' Call-ID tracking: it runs when the data has a Call-ID header in any letter
                    ' case and either filter is on. The second condition lets SIP scan keep the
                    ' per-unit table up to date even when only simFilterActive is set.
                    Dim myReal As String = ""
                    Dim myData As String = dataOnly 'original data for saving to port data
                    ' myHeader is the first 33 data characters and is stored with each call event.
                    ' A shorter data part throws here and ends the filter stage through its catch.
                    Dim myHeader As String = dataOnly.Substring(0, 33) 'chops off i: crap, we don't need it.

                    'get phone id
                    Dim indexTo2 As Integer = GetIndexOf("To: ", receivedDataAscii)
                    ' Three searches for the To header in the ASCII text. usedIndex2 takes one of
                    ' them only when the other two report -1; otherwise it stays 0, and the
                    ' phone-ID search starts at the beginning of the text.
                    Dim indexTo3 As Integer = GetIndexOf("To:<", receivedDataAscii)
                    Dim indexTo4 As Integer = GetIndexOf("To:", receivedDataAscii)
                    Dim usedIndex2 As Integer = 0

                    If indexTo2 = -1 And indexTo3 = -1 Then
                        usedIndex2 = indexTo4
                    ElseIf indexTo3 = -1 And indexTo4 = -1 Then
                        usedIndex2 = indexTo2
                    ElseIf indexTo2 = -1 And indexTo4 = -1 Then
                        usedIndex2 = indexTo3
                    End If
                    ' A -1 here would make the Substring below throw, so it is turned into 0.
                    If usedIndex2 = -1 Then
                        usedIndex2 = 0 'none found, may not work, but better than nothing.  allow program not to throw a fit.
                    End If

                    ' tempString4 is the text from the chosen To position to the end. The Invite
                    ' branch below may overwrite phoneID again from dataOnly.
                    Dim tempString4 As String = receivedDataAscii.Substring(usedIndex2, receivedDataAscii.Length - usedIndex2)
                    ' index8 skips '<sip:' plus one more character, such as the space in '<sip:
                    ' 1001@host'. tempIndex3 is measured inside tempString5, which already begins
                    ' at index8, so it serves directly as the length below: that example yields
                    ' 1001.
                    Dim index8 As Integer = tempString4.IndexOf("<sip:") + 6
                    Dim tempString5 As String = tempString4.Substring(index8, tempString4.Length - index8)
                    Dim tempIndex3 As Integer = tempString5.IndexOf("@")
                    If tempIndex3 = -1 Then 'setting so if nothing in string, it will not error out.
                        tempIndex3 = tempString5.IndexOf(">")
                    End If

                    ' If neither '@' nor '>' follows the tag, phoneID becomes n/a instead of
                    ' throwing.
                    If tempIndex3 <> -1 Then
                        phoneID = tempString4.Substring(index8, tempIndex3)
                    Else
                        phoneID = "n/a"
                    End If


                    'checking if call-id has an @ symbol or a cr/lf, after 4 digits
                    Dim myCallID As String = ""

                    Dim tempIndex7 As Integer = receivedDataAscii.ToLower.IndexOf("call-id: ") + 9
                    myCallID = receivedDataAscii.Substring(tempIndex7, receivedDataAscii.Length - 1 - tempIndex7)
                    Dim tempIndex5 As Integer = 99
                    Dim tempIndex6 As Integer = 99
                    ' With no '@', the position of a double quote is used. With no quote either,
                    ' tempIndex5 ends up -1, and the carriage return alone decides.
                    If myCallID.IndexOf("@") <> -1 Then
                        tempIndex5 = myCallID.IndexOf("@")
                    ElseIf myCallID.IndexOf(""""c) <> 0 Then
                        tempIndex5 = myCallID.IndexOf(""""c)
                    Else
                        tempIndex5 = 99
                    End If

                    ' tempIndex6 is the first carriage return, or 99 if there is none.
                    If myCallID.IndexOf(Chr(13)) <> -1 Then 'cr = vbCr = Chr(13)
                        tempIndex6 = myCallID.IndexOf(Chr(13))
                    Else
                        tempIndex6 = 99
                    End If

                    ' Both at 99 means no marker was found, and the ID is n/a. A single -1 falls
                    ' back to the other marker; otherwise the nearer marker wins. A marker fewer
                    ' than four characters in makes Substring throw, which ends the filter stage
                    ' through its catch.
                    If tempIndex5 = 99 And tempIndex6 = 99 Then
                        myCallID = "n/a"
                    ElseIf tempIndex5 = -1 And tempIndex6 = -1 Then
                        myCallID = "err"
                    ElseIf tempIndex5 = -1 Or tempIndex6 = -1 Then
                        If tempIndex5 = -1 Then
                            myCallID = myCallID.Substring(tempIndex6 - 4, 4)
                        Else
                            myCallID = myCallID.Substring(tempIndex5 - 4, 4)
                        End If
                    Else
                        If tempIndex5 < tempIndex6 Then
                            myCallID = myCallID.Substring(tempIndex5 - 4, 4)
                        Else
                            myCallID = myCallID.Substring(tempIndex6 - 4, 4)
                        End If
                    End If


                    ' receviedMessageBytes is read late-bound from the sender. The two address
                    ' bytes examined later sit at index 51 when dumpingAllTraffic is on and at 38
                    ' otherwise, so the flag must match the capture that produced this packet.
                    Dim myByteTemp1 As Byte() = sender.receviedMessageBytes 'available after asking for RECEIVED command report, stores the last packet, in bytes, received
                    'We need to know if our received bytes capture was dumpingAllTraffic or not, as the indexes in this array will change depending on the type of dump process run
                    Dim mDA As Boolean = dumpingAllTraffic
                    ' myIndex points at the two leading bytes of the address used for the S or P
                    ' type below.
                    Dim myIndex As Integer = 0
                    If dumpingAllTraffic = True Then
                        myIndex = 51
                    Else
                        myIndex = 38
                    End If

                    'attempt to sort out  final issue in sip scan --pulling data into invite when data is 'ok' and vice versa
                    Dim myStatus As String = Mod1.getRealStatus(dataOnly)
                    ' Any status containing invite, bye, cancel, trying or ringing in any letter
                    ' case sets WizSetupPacketsSeen. The status text itself comes from
                    ' Mod1.getRealStatus.
                    If myStatus.ToLower.Contains("invite") Or myStatus.ToLower.Contains("bye") Or myStatus.ToLower.Contains("cancel") Or myStatus.ToLower.Contains("trying") Or myStatus.ToLower.Contains("ringing") Then
                        WizSetupPacketsSeen = True
                    End If
                    ' A padded OK status is split in two: it stays plain OK when the message has
                    ' Content-Length: 0, and becomes OK-SessionDes otherwise. Both are 13
                    ' characters, which matters for the duplicate marker in the compact branch,
                    ' where the last five characters are replaced.
                    If myStatus.Equals("OK           ") Then
                        If receivedData.Contains("Content-Length: 0") Then
                            myStatus = "OK           "
                        Else
                            myStatus = "OK-SessionDes"
                        End If
                    End If
                    ' The same property is read again. The byte array used for the MACs and the
                    ' address type below is whatever the sender holds at this moment.
                    myByteTemp1 = sender.receviedMessageBytes

                    Dim myBytetemp As String = ""
                    ' Same MAC layout as in SIP scan: bytes 21 to 26 give mySim and bytes 27 to 32
                    ' give myReal, as dashed two-digit hex.
                    Dim temp1 As Integer = 21
                    For mP = temp1 To temp1 + 5
                        myBytetemp = Hex(myByteTemp1(mP))
                        If myBytetemp.Length = 1 Then myBytetemp = "0" + myBytetemp
                        If mP < temp1 + 5 Then
                            mySim += myBytetemp + "-"
                        Else
                            mySim += myBytetemp
                        End If
                    Next
                    ' myReal is the second MAC of the packet; the event record below uses it as
                    ' one end of the call.
                    Dim tempInd As Integer = 27
                    For mp = tempInd To tempInd + 5
                        myBytetemp = Hex(myByteTemp1(mp))
                        If myBytetemp.Length = 1 Then myBytetemp = "0" + myBytetemp
                        If mp < tempInd + 5 Then
                            myReal += myBytetemp + "-"
                        Else
                            myReal += myBytetemp
                        End If
                    Next

                    ' Here the comparison is with the .received values of slData(10) and
                    ' slData(31), not the .old values used in SIP scan. A match credits myReal,
                    ' otherwise mySim.
                    If mySim = slData(10).received Or mySim = slData(31).received Then
                        sipFoundInData = myReal 'if we are the old transfer and we match a box, use this mac
                    Else
                        sipFoundInData = mySim 'We don't currently own this MAC, so if we find it later, window will update to give us this MAC
                    End If


                    ' Only statuses containing Invite, with exactly that capitalisation, go
                    ' through phone-ID extraction, the phone and unit tables, the call-ID list and
                    ' gateway detection. Any other status except none is logged against the Invite
                    ' stored earlier for the same call ID.
                    If myStatus.Contains("Invite") Then
                        If mySim = sipFoundInData Then

                            ' Same To parsing as in SIP scan, including the fallback that starts
                            ' at sip: and the Replace that removes it. Without an '@' the
                            ' Substring throws, and the catch logs code 000.
                            If dataOnly.Contains("To:") Then 'works for a
                                Try
                                    Dim temp3 As String = dataOnly.Substring(dataOnly.IndexOf("To:"), dataOnly.Length - dataOnly.IndexOf("To:"))
                                    ' For To: <sip: 1001@host>, '<sip: ' is found, so the start is
                                    ' six past it and the ID is 1001.
                                    Dim index4 As Integer = temp3.IndexOf("<sip: ") + 6
                                    Dim tempIndex As Integer = temp3.IndexOf("@")
                                    phoneID = temp3.Substring(index4, tempIndex - index4)
                                    phoneID = phoneID.Replace("sip:", "")
                                Catch ex As Exception
                                    SetGridViewText("000", "Error 002: " & dataOnly, "") 'Makes note in Call ID Log that phone ID not found
                                End Try

                            ElseIf dataOnly.Contains("t: <sip:") Then 'works for b

                                Try
                                    Dim temp4 As String = dataOnly.Substring(dataOnly.IndexOf("t: <sip:"), dataOnly.Length - dataOnly.IndexOf("t: <sip:")) 'comming back null --- 
                                    Dim index5 As Integer = temp4.IndexOf("t: <sip: ") + 9
                                    Dim index6 As Integer = temp4.IndexOf(">")
                                    phoneID = temp4.Substring(index5, index6 - index5)
                                Catch ex As Exception
                                    SetGridViewText("000", "Error 002: " & dataOnly, "") 'Makes note in Call ID Log that phone ID not found
                                End Try
                            End If
                        ElseIf myReal = sipFoundInData Then
                            'this is the normal from data portion  that we would find with a standard scan
                            If dataOnly.Contains("From:") Then 'Need to find which works?
                                ' From parsing uses the same display-name and sip forms as in SIP
                                ' scan, with the same error codes.
                                Try
                                    If dataOnly.Contains("From: """) Then 'works for a
                                        Dim temp8 As String = dataOnly.Substring(dataOnly.IndexOf("From:"), dataOnly.Length - dataOnly.IndexOf("From:"))
                                        Dim index10 As Integer = temp8.IndexOf("From: """) + 7
                                        Dim tempIndex2 As Integer = temp8.IndexOf(""""c)
                                        phoneID = temp8.Substring(index10, temp8.Length - index10)
                                        tempIndex2 = phoneID.IndexOf(""""c)
                                        phoneID = phoneID.Substring(0, tempIndex2)
                                    ElseIf dataOnly.Contains("From: <sip:") Then 'works for b
                                        Dim temp9 As String = dataOnly.Substring(dataOnly.IndexOf("From:"), dataOnly.Length - dataOnly.IndexOf("From:"))
                                        Dim index11 As Integer = temp9.IndexOf("From: <sip:") + 11
                                        Dim tempIndex4 As Integer = temp9.IndexOf("@")
                                        phoneID = temp9.Substring(index11, temp9.Length - index11)
                                        tempIndex4 = phoneID.IndexOf("@")
                                        phoneID = phoneID.Substring(0, tempIndex4)
                                    Else
                                        SetGridViewText("001", "Error 001: " & dataOnly, "")
                                    End If
                                Catch ex As Exception
                                    SetGridViewText("001", "Error 001: " & dataOnly, "")
                                End Try
                            End If
                        Else
                            ' Compact From header with a space after the tag, parsed as in SIP
                            ' scan: f: <sip: 1001@host> gives 1001@host.
                            If dataOnly.Contains("f: ") Then
                                Try
                                    If dataOnly.Contains("f: <sip: ") Then 'works for c
                                        Dim temp10 As String = dataOnly.Substring(dataOnly.IndexOf("f: <sip: "), dataOnly.Length - dataOnly.IndexOf("f: <sip: "))
                                        Dim index12 As Integer = temp10.IndexOf("f: <sip: ") + 9
                                        Dim tempIndex9 As Integer = temp10.IndexOf(">")
                                        phoneID = temp10.Substring(index12, temp10.Length - index12)
                                        tempIndex9 = phoneID.IndexOf(">")
                                        phoneID = phoneID.Substring(0, tempIndex9)
                                    Else
                                        SetGridViewText("001", "Error 001: " & dataOnly, "")
                                    End If
                                Catch ex As Exception
                                    SetGridViewText("001", "Error 001: " & dataOnly, "")
                                End Try
                            Else
                                SetGridViewText("002", "Error 002: Phone MAC Not found", "")
                            End If
                        End If
                        ' The combined text is the credited MAC, two spaces, then the phone ID,
                        ' for example 00-1A-2B-3C-4D-5E  1001. The unit table tests for duplicates
                        ' by exact equality with this text, so the same phone with a different ID
                        ' text is stored again.
                        phoneIDAndMAC = sipFoundInData & "  " & phoneID 'Pulls MAC Address if found from 

                        'code from the callID handler done here:
                        Dim tempPhone As Boolean = False
                        ' Same foundPhones check as in SIP scan: each of entries 0 to 200 must
                        ' hold a string.
                        For i = 0 To 200
                            If foundPhones(i).Contains(sipFoundInData) Then
                                tempPhone = True
                            End If
                        Next

                        Dim tempPhone2 As Boolean = False
                        If tempPhone = False Then
                            For i = 0 To 19
                                ' Unlike the SIP-scan copy, a grid row whose phoneMAC is Nothing
                                ' is skipped before Contains is called.
                                If grData(i).phoneMAC IsNot Nothing AndAlso grData(i).phoneMAC.Contains(sipFoundInData) And grData(i).phoneMAC <> "" Then
                                    tempPhone2 = True
                                    Exit For
                                End If
                            Next
                            If tempPhone2 = False Then
                                foundPhones(phones) = phoneIDAndMAC
                                phones += 1
                                SetPhonesList()
                            End If
                        End If

                        ' Same per-unit table update as in SIP scan: at most four units, phone
                        ' entries in columns 1 to 50.
                        If serials < 1 Then
                            simFilterData(serials, 0) = serialOnly
                            simFilterData(serials, 1) = phoneIDAndMAC
                            serials += 1
                        Else
                            Dim foundSerial As Boolean = False
                            Dim myS As Integer = 0
                            For i = 0 To serials - 1 'check all boxes found
                                If simFilterData(i, 0) = serialOnly Then
                                    foundSerial = True
                                    myS = i
                                    Exit For
                                End If
                            Next
                            If foundSerial = False Then 'add in new box, if we aren't full
                                If serials < 4 Then
                                    simFilterData(serials, 0) = serialOnly
                                    simFilterData(serials, 1) = phoneIDAndMAC
                                    serials += 1
                                Else
                                    MsgBox("Only 4 Vertex boxes allowed.")
                                End If

                            Else 'go down list of phone idm's, see if ours is already listed.
                                Dim foundPhone As Boolean = False
                                For i = 1 To 50
                                    If simFilterData(myS, i) = phoneIDAndMAC Then
                                        foundPhone = True
                                        Exit For
                                    End If
                                Next
                                Dim blankSpot As Integer = 1
                                If foundPhone = False Then 'add to list in unit's data portion
                                    For i = 1 To 50
                                        If simFilterData(myS, i) = "" Then
                                            blankSpot = i
                                        End If
                                    Next
                                    simFilterData(myS, blankSpot) = phoneIDAndMAC
                                End If
                            End If
                        End If
                        '-----------------------------------------------------------


                        If callIDs.Contains(myCallID) = False Then 'not found, time to add in a new one.
                            ' callIDs holds each distinct four-character ID once; the Contains
                            ' test keeps repeats out. An Add failure only shows a message and does
                            ' not stop the event from being recorded.
                            Try
                                callIDs.Add(myCallID) 'yes, the real call-id is not in this string.  The sip-scan only stores the 4 digit id called "Call ID: 1234" found in a sip string.  The real call-id, with gateway mac, ideally will be stored in the grid cell
                            Catch ex As Exception
                                MsgBox("Call ID adding failed.")
                            End Try
                        End If


                        ' The two leading address bytes decide the type. 10.x, 172.16-31 or 192.168
                        ' mark the event "S"; anything else marks it "P". For example, 192 and 168
                        ' give "S", while 8 and 8 give "P".
                        Dim myByte1 As Byte = myByteTemp1(myIndex)
                        Dim myByte2 As Byte = myByteTemp1(myIndex + 1)
                        Dim ipFound As Boolean = False
                        If myByte1 = 10 Then ipFound = True
                        If myByte1 = 172 And myByte2 >= 16 And myByte2 <= 31 Then ipFound = True
                        If myByte1 = 192 And myByte2 = 168 Then ipFound = True

                        ' These defaults remain when a header is missing; fromWho starts as
                        ' unknown(s) so a missing From can be told apart.
                        Dim fromWho As String = "unknown(s)"
                        Dim toWho As String = "unknown"
                        Dim toWho2 As String = "unknown"
                        Dim type As String = "unknown"
                        If ipFound = True Then
                            type = "S"
                        Else
                            type = "P"
                        End If


                        ' From parsing for the event record. The sip form keeps the user part
                        ' before '@'. Otherwise, if the character after 'From: ' is a quote, the
                        ' quoted name is kept.
                        If dataOnly.Contains("From: <sip:") Then
                            Dim myIndex1 As Integer = dataOnly.IndexOf("From: <sip:") + 11
                            fromWho = dataOnly.Substring(myIndex1, dataOnly.Length - myIndex1)
                            fromWho = fromWho.Substring(0, fromWho.IndexOf("@"))
                        ElseIf dataOnly.Contains("From: ") Then
                            Dim myIndex1 As Integer = dataOnly.IndexOf("From: ") + 7
                            ' myIndex1 points one past the first character after 'From: '. When
                            ' that character is a quote, myIndex2 is the length of the quoted
                            ' name; otherwise it is -1.
                            Dim myIndex2 As Integer = If(dataOnly.Chars(myIndex1 - 1) = """"c, dataOnly.IndexOf(""""c, myIndex1) - myIndex1, -1)
                            If myIndex2 < 0 Then
                                ' Unquoted form: the text from the first character after 'From: '
                                ' up to '<' is kept, so From: Bob <sip:...> gives Bob with its
                                ' trailing space.
                                fromWho = dataOnly.Substring(myIndex1 - 1, dataOnly.Length - myIndex1)
                                fromWho = fromWho.Substring(0, fromWho.IndexOf("<"))
                            Else
                                fromWho = dataOnly.Substring(myIndex1, dataOnly.Length - myIndex1)
                                fromWho = fromWho.Substring(0, myIndex2)
                            End If

                        End If
                        ' A leading plus and anything before it is dropped, then any remaining
                        ' plus signs are removed, so +1001 becomes 1001.
                        If fromWho.Contains("+") Then
                            fromWho = fromWho.Substring(fromWho.IndexOf("+") + 1)
                        End If
                        fromWho = fromWho.Replace("+", "")

                        ' From this point toWho holds the From party and toWho2 the To party, and
                        ' fromWho is only a scratch string.
                        toWho = fromWho 'store original to who and use this as a temp, because I'm reusing the toWho variable

                        ' To parsing: the sip form keeps the user part before '@'; the quoted form
                        ' starts 5 past 'To: "' and stops at the next quote.
                        If dataOnly.Contains("To: <sip:") Then
                            Dim myIndex3 As String = dataOnly.IndexOf("To: <sip:") + 9
                            fromWho = dataOnly.Substring(myIndex3, dataOnly.Length - myIndex3)
                            fromWho = fromWho.Substring(0, fromWho.IndexOf("@"))
                            toWho2 = fromWho
                        ElseIf dataOnly.Contains("To: """) Then
                            Dim myIndex3 As String = dataOnly.IndexOf("To: """) + 5 'chnaged to" 
                            fromWho = dataOnly.Substring(myIndex3, dataOnly.Length - myIndex3)
                            fromWho = fromWho.Substring(0, fromWho.IndexOf(""""c))
                            toWho2 = fromWho
                        End If
                        ' The same plus handling as for the From party: +1001 becomes 1001.
                        If toWho2.Contains("+") Then
                            toWho2 = toWho2.Substring(toWho2.IndexOf("+") + 1)
                        End If
                        toWho2 = toWho2.Replace("+", "")

                        ' Gateway detection. If the To party, with dashes removed, contains the
                        ' fixed digit string, or its digits (as OnlyDigitsRemain returns them)
                        ' contain the digits of PossibleDialOutNumber, mySim is recorded as the
                        ' possible gateway MAC. The From party is tried only when the To party
                        ' does not match.
                        If toWho2.Replace("-", "").Contains("8004444444") Or OnlyDigitsRemain(toWho2).Contains(OnlyDigitsRemain(PossibleDialOutNumber)) Then
                            Mod1.possibleGatewayMac = mySim
                            Mod1.possibleSipGatewayDetermined = True
                            ' Not800 is true when the dial-out number's digits matched, whether or
                            ' not the fixed string matched too.
                            Not800 = OnlyDigitsRemain(toWho2).Contains(OnlyDigitsRemain(PossibleDialOutNumber))
                        ElseIf toWho.Replace("-", "").Contains("8004444444") Or OnlyDigitsRemain(toWho).Contains(OnlyDigitsRemain(PossibleDialOutNumber)) Then
                            Mod1.possibleGatewayMac = mySim
                            Mod1.possibleSipGatewayDetermined = True
                            Not800 = OnlyDigitsRemain(toWho).Contains(OnlyDigitsRemain(PossibleDialOutNumber))
                        End If

                        ' The shared event array takes at most 900 entries. When it is full, a
                        ' message is shown and both filters are switched off, so no more call-ID
                        ' packets are processed until the filters are turned on again.
                        If MOD1.callEventCount < 900 Then 'limit call events

                            ' A packet whose raw data equals the last stored event is skipped, so
                            ' a copy arriving right after the original is recorded once. An
                            ' identical copy separated by other events is stored again.
                            Dim earlierCopy As Boolean = False
                            If callEventCount = 0 Then
                                earlierCopy = False
                            Else
                                If MOD1.callEvents(MOD1.callEventCount - 1).raw = myData Then
                                    earlierCopy = True
                                Else
                                    earlierCopy = False
                                End If
                            End If

                            ' Each new event fills slot callEventCount and then advances the
                            ' counter, so slots 0 to callEventCount-1 are always complete records.
                            If earlierCopy = False Then

                                MOD1.callEvents(MOD1.callEventCount).header = myHeader
                                ' When the first MAC was credited, myReal is recorded as the
                                ' sender and the credited MAC as the receiver; otherwise the
                                ' credited MAC is the sender.
                                If sipFoundInData = mySim Then 'reversing the directionality of whoseent to who
                                    MOD1.callEvents(MOD1.callEventCount).fromMac = myReal
                                    MOD1.callEvents(MOD1.callEventCount).toMac = sipFoundInData
                                Else
                                    MOD1.callEvents(MOD1.callEventCount).fromMac = sipFoundInData
                                    MOD1.callEvents(MOD1.callEventCount).toMac = myReal
                                End If
                                ' captureType records which byte layout the packet came from
                                ' ("all" or "sip"), the same choice that picked offset 51 or 38
                                ' above.
                                If dumpingAllTraffic = True Then
                                    MOD1.callEvents(MOD1.callEventCount).captureType = "all"
                                Else
                                    MOD1.callEvents(MOD1.callEventCount).captureType = "sip"
                                End If
                                MOD1.callEvents(MOD1.callEventCount).raw = myData
                                MOD1.callEvents(MOD1.callEventCount).callID = myCallID
                                ' fromWho is stored from toWho and toWho from toWho2, so the
                                ' record holds the From party first and the To party second.
                                MOD1.callEvents(MOD1.callEventCount).fromWho = toWho
                                MOD1.callEvents(MOD1.callEventCount).toWho = toWho2
                                MOD1.callEvents(MOD1.callEventCount).type = type
                                MOD1.callEvents(MOD1.callEventCount).myEvent = myStatus
                                ' The time is the local clock as a long time string, taken when
                                ' the event is stored, not when the packet was sent.
                                MOD1.callEvents(MOD1.callEventCount).myTime = System.DateTime.Now.ToLongTimeString
                                MOD1.callEventCount = MOD1.callEventCount + 1

                            End If
                        Else
                            MsgBox("Call event limit reached. Clear SIP Call Data.")
                            MOD1.callFilterActive = False
                            MOD1.simFilterActive = False
                        End If

                        ' After an Invite the call list is redrawn even while the setup wizard
                        ' runs; the non-Invite branch below skips it then.
                        SetCallList()


                    ElseIf myStatus <> "none" Then 'if something else comes in with our SIP Call ID, just add it to the call event list

                        ' Same private-address test as for Invites: 10.x, 172.16-31 and 192.168
                        ' give S, anything else P.
                        Dim myByte1 As Byte = myByteTemp1(myIndex)
                        Dim myByte2 As Byte = myByteTemp1(myIndex + 1)
                        Dim ipFound As Boolean = False
                        If myByte1 = 10 Then ipFound = True
                        If myByte1 = 172 And myByte2 >= 16 And myByte2 <= 31 Then ipFound = True
                        If myByte1 = 192 And myByte2 = 168 Then ipFound = True

                        Dim toWho2 As String = "unknown"
                        Dim toWho As String = "unknown"
                        Dim type As String = "unknown"

                        If ipFound = True Then
                            type = "S"
                        Else
                            type = "P"
                        End If

                        'Needing to find the original invite that also had our call-id.  We can do this because the call events are stored.
                        'the "To" in this if stmt, is the "From" becuase it already has been flipped, so just keeping with that method  .
                        'and saving it in that location.  -
                        Dim loc As Integer = 0
                        ' The first stored event whose status contains Invite and whose callID
                        ' contains this ID supplies the parties. If none matches, loc stays 0, and
                        ' the first stored event is used.
                        For i = 0 To MOD1.callEventCount - 1
                            If MOD1.callEvents(i).myEvent.Contains("Invite") And MOD1.callEvents(i).callID.Contains(myCallID) Then
                                loc = i
                                Exit For
                            End If
                        Next

                        ' A packet whose address type differs from the Invite's is stored with the
                        ' Invite's parties reversed; with the same type they are stored in the
                        ' Invite's order. For example, a P Invite from 1001 to 1002 followed by an
                        ' S reply gives a record from 1002 to 1001.
                        If MOD1.callEvents(loc).type = "P" Then 'found our direction of the invite event to see if we need to reverse the from/to part, because we are first party initiated
                            If type = "S" Then
                                toWho = MOD1.callEvents(loc).fromWho
                                toWho2 = MOD1.callEvents(loc).toWho
                            Else
                                toWho = MOD1.callEvents(loc).toWho
                                toWho2 = MOD1.callEvents(loc).fromWho
                            End If
                        Else
                            If type = "P" Then
                                toWho = MOD1.callEvents(loc).fromWho
                                toWho2 = MOD1.callEvents(loc).toWho
                            Else
                                toWho = MOD1.callEvents(loc).toWho
                                toWho2 = MOD1.callEvents(loc).fromWho
                            End If
                        End If

                        ' Same 900-entry limit and back-to-back duplicate check as for Invites.
                        If MOD1.callEventCount < 900 Then 'limit call events

                            Dim earlierCopy As Boolean = False
                            If callEventCount = 0 Then
                                earlierCopy = False
                            Else
                                If MOD1.callEvents(MOD1.callEventCount - 1).raw = myData Then
                                    earlierCopy = True
                                Else
                                    earlierCopy = False
                                End If
                            End If

                            ' The record is laid out as for an Invite, except that fromWho takes
                            ' toWho2 and toWho takes toWho, which completes the swap set up above.
                            If earlierCopy = False Then

                                MOD1.callEvents(MOD1.callEventCount).header = myHeader
                                If sipFoundInData = mySim Then 'reversing the directionality of whoseent to who
                                    MOD1.callEvents(MOD1.callEventCount).fromMac = myReal
                                    MOD1.callEvents(MOD1.callEventCount).toMac = sipFoundInData
                                Else
                                    MOD1.callEvents(MOD1.callEventCount).fromMac = sipFoundInData
                                    MOD1.callEvents(MOD1.callEventCount).toMac = myReal
                                End If
                                If dumpingAllTraffic = True Then
                                    MOD1.callEvents(MOD1.callEventCount).captureType = "all"
                                Else
                                    MOD1.callEvents(MOD1.callEventCount).captureType = "sip"
                                End If
                                MOD1.callEvents(MOD1.callEventCount).raw = myData
                                MOD1.callEvents(MOD1.callEventCount).callID = myCallID
                                MOD1.callEvents(MOD1.callEventCount).fromWho = toWho2
                                MOD1.callEvents(MOD1.callEventCount).toWho = toWho
                                MOD1.callEvents(MOD1.callEventCount).type = type
                                MOD1.callEvents(MOD1.callEventCount).myEvent = myStatus
                                MOD1.callEvents(MOD1.callEventCount).myTime = System.DateTime.Now.ToLongTimeString
                                MOD1.callEventCount = MOD1.callEventCount + 1
                            End If
                        Else
                            MsgBox("Call event limit reached. Clear SIP Call Data.")
                            MOD1.callFilterActive = False
                            MOD1.simFilterActive = False
                        End If
                        ' The list redraw is skipped while the setup wizard runs.
                        If runningSetupWizard = False Then
                            SetCallList()
                        End If
                    End If



                ElseIf (dataOnly.Contains("i: ") Or dataOnly.Contains(Environment.NewLine & "i:")) And callFilterActive = True Then 'The "i:" representes the CallID in a sip message, decide if this is what you want to look for

                    ' Compact-header call tracking. It is used only with callFilterActive, and
                    ' only when the data has an 'i:' header but no Call-ID header.
                    Dim mySim As String = ""
                    Dim myReal As String = ""

                    ' dataOnly is replaced by the ASCII text from character 21, so every later
                    ' search, the stored raw text and the values returned to the caller use that
                    ' form. receivedDataAscii must be at least as long as receivedData.
                    dataOnly = receivedDataAscii.Substring(21, receivedData.Length - 21) 'New filter, we need all displayes, not just the filtered box data.

                    ' index is the start of the To header, either in compact form after a line
                    ' break or as 'To: ', whichever comes first. When the compact form is absent,
                    ' -1 is kept and the packet is skipped, because the test below needs both
                    ' index and the 'i:' position.
                    Dim index As Integer = dataOnly.IndexOf(Environment.NewLine & "t:")
                    Dim index20 As Integer = dataOnly.IndexOf("To: ")
                    If index20 < index And index20 <> -1 Then index = index20
                    Dim index15 As Integer = dataOnly.IndexOf("i:")
                    Dim index2 As Integer = dataOnly.Length

                    ' myData and myHeader are taken from the replaced dataOnly, so stored events
                    ' from this branch hold ASCII text.
                    If index <> -1 And index15 <> -1 Then
                        Dim myData As String = dataOnly 'original data for saving to port data
                        Dim myHeader As String = dataOnly.Substring(0, 33) 'chops off i: crap, we don't need it.
                        Dim tempString As String = dataOnly.Substring(index, index2 - index)
                        ' '<sip:' plus 5 is the first character after the tag, and the ID runs to
                        ' the first '>', so t: <sip:1001@host> gives 1001@host. A To header with
                        ' no '>' throws, ending the filter stage through its catch.
                        Dim index3 As Integer = tempString.IndexOf("<sip:") + 5
                        Dim tempIndex As Integer = tempString.IndexOf(">")
                        phoneID = tempString.Substring(index3, tempIndex - index3)


                        'checking if call-id has an @ symbol or a cr/lf, after 4 digits
                        Dim myCallID As String = ""

                        ' The search starts 4 past the line break before 'i:', that is right after
                        ' 'i:' itself, and the last character is dropped. For ' 5f3a1234@host'
                        ' then CR, '@' is nearer and 1234 is kept.
                        Dim tempIndex7 As Integer = dataOnly.IndexOf(Environment.NewLine & "i:") + 4
                        myCallID = dataOnly.Substring(tempIndex7, dataOnly.Length - 1 - tempIndex7)
                        Dim tempIndex5 As Integer = 99
                        Dim tempIndex6 As Integer = 99
                        If myCallID.IndexOf("@") <> -1 Then
                            tempIndex5 = myCallID.IndexOf("@")
                        Else
                            tempIndex5 = 99
                        End If

                        If myCallID.IndexOf(Chr(13)) <> -1 Then 'cr = vbCr = Chr(13)
                            tempIndex6 = myCallID.IndexOf(Chr(13))
                        Else
                            tempIndex6 = 99
                        End If
                        ' Only '@' and the carriage return are used here. With no '@', the ID is
                        ' the four characters before the carriage return, and with neither it is
                        ' n/a.
                        If tempIndex5 = 99 And tempIndex6 = 99 Then
                            myCallID = "n/a"
                        ElseIf tempIndex5 < tempIndex6 Then
                            myCallID = myCallID.Substring(tempIndex5 - 4, 4)
                        Else
                            myCallID = myCallID.Substring(tempIndex6 - 4, 4)
                        End If

                        ' The address-type offset again depends on dumpingAllTraffic: 51 when it
                        ' is on, 38 otherwise.
                        Dim tempBytes() As Byte = sender.receviedMessageBytes 'this causes missed line --- code only works when the SIP MSGs are being shown.
                        Dim myByte3 As Byte
                        Dim myByte4 As Byte
                        Dim tempIndex2 As Integer = 0
                        If dumpingAllTraffic = True Then
                            tempIndex2 = 51
                        Else
                            tempIndex2 = 38
                        End If

                        ' Here a padded OK also counts as having no body when the compact l: 0
                        ' length header is present.
                        Dim myStatus As String = Mod1.getRealStatus(dataOnly)
                        If myStatus.Equals("OK           ") Then
                            If receivedData.Contains("Content-Length: 0") Or receivedData.Contains("l: 0") Then
                                myStatus = "OK           "
                            Else
                                myStatus = "OK-SessionDes"
                            End If
                        End If

                        ' Read again from the sender before the MAC bytes are taken.
                        tempBytes = sender.receviedMessageBytes

                        Dim myBytetemp As String = ""
                        ' Same MAC layout: bytes 21 to 26 give mySim and 27 to 32 give myReal.
                        Dim temp1 As Integer = 21
                        For mP = temp1 To temp1 + 5
                            myBytetemp = Hex(tempBytes(mP))
                            If myBytetemp.Length = 1 Then myBytetemp = "0" + myBytetemp
                            If mP < temp1 + 5 Then
                                mySim += myBytetemp + "-"
                            Else
                                mySim += myBytetemp
                            End If
                        Next
                        Dim tempInd As Integer = 27
                        For mp = tempInd To tempInd + 5
                            myBytetemp = Hex(tempBytes(mp))
                            If myBytetemp.Length = 1 Then myBytetemp = "0" + myBytetemp
                            If mp < tempInd + 5 Then
                                myReal += myBytetemp + "-"
                            Else
                                myReal += myBytetemp
                            End If
                        Next

                        ' As in SIP scan, the .old values of slData(10) and slData(31) decide
                        ' which MAC is credited.
                        If mySim = slData(10).old Or mySim = slData(31).old Then
                            sipFoundInData = myReal 'if we are the old transfer and we match a box, use this mac
                        Else
                            sipFoundInData = mySim 'We don't currently own this MAC, so if we find it later, window will update to give us this MAC
                        End If

                        ' Only statuses containing Invite go through phone-ID extraction and the
                        ' tables; other statuses except none are logged against the earlier
                        ' Invite.
                        If myStatus.Contains("Invite") Then
                            If mySim = sipFoundInData Then

                                ' Same long To parsing as before, with failures logged as 005a.
                                If dataOnly.Contains("To:") Then 'works for a
                                    Try
                                        tempString = dataOnly.Substring(dataOnly.IndexOf("To:"), dataOnly.Length - dataOnly.IndexOf("To:"))
                                        index3 = tempString.IndexOf("<sip: ") + 6
                                        tempIndex = tempString.IndexOf("@")
                                        phoneID = tempString.Substring(index3, tempIndex - index3)
                                        phoneID = phoneID.Replace("sip:", "")
                                    Catch ex As Exception
                                        SetGridViewText("005", "Error 005a: " & dataOnly, "")
                                    End Try

                                ElseIf dataOnly.Contains("t: <sip:") Then 'works for b
                                    ' Unlike the earlier compact To parsing, this one stops at
                                    ' '@', so t: <sip:1001@host> gives 1001. Failures are logged
                                    ' as 005b.
                                    Try
                                        tempString = dataOnly.Substring(dataOnly.IndexOf("t: <sip:"), dataOnly.Length - dataOnly.IndexOf("t: <sip:")) 'comming back null ---  --- was workig without this
                                        index3 = tempString.IndexOf("t: <sip: ") + 9
                                        tempIndex = tempString.IndexOf("@")
                                        phoneID = tempString.Substring(index3, tempIndex - index3)
                                    Catch ex As Exception
                                        SetGridViewText("005", "Error 005b: " & dataOnly, "")
                                    End Try
                                End If
                            ElseIf myReal = sipFoundInData Then
                                ' Inside, the quoted compact form is read from 4 past 'f: "' to
                                ' the next quote, so f: "Alice" gives Alice. The long sip form is
                                ' cut at '@' as before.
                                If dataOnly.Contains("From:") Then 'Need to find which works?
                                    Try
                                        If dataOnly.Contains("f: """) Then 'works for a
                                            tempString = dataOnly.Substring(dataOnly.IndexOf("f:"), dataOnly.Length - dataOnly.IndexOf("f:"))
                                            index3 = tempString.IndexOf("f: """) + 4
                                            tempIndex = tempString.IndexOf(""""c)
                                            phoneID = tempString.Substring(index3, tempString.Length - index3)
                                            tempIndex = phoneID.IndexOf(""""c)
                                            phoneID = phoneID.Substring(0, tempIndex)
                                        ElseIf dataOnly.Contains("From: <sip:") Then 'works for b
                                            tempString = dataOnly.Substring(dataOnly.IndexOf("From:"), dataOnly.Length - dataOnly.IndexOf("From:"))
                                            index3 = tempString.IndexOf("From: <sip:") + 11
                                            tempIndex = tempString.IndexOf("@")
                                            phoneID = tempString.Substring(index3, tempString.Length - index3)
                                            tempIndex = phoneID.IndexOf("@")
                                            phoneID = phoneID.Substring(0, tempIndex)
                                        Else
                                            'print out ones that need this info
                                            SetGridViewText("006", "Error 006a: " & dataOnly, "")
                                        End If
                                    Catch ex As Exception
                                        SetGridViewText("006", "Error 006b: " & dataOnly, "")
                                    End Try

                                End If
                            Else
                                ' Compact From with a space after the tag, read up to '>'; the
                                ' error codes run 006c to 006e.
                                If dataOnly.Contains("f: ") Then
                                    Try
                                        If dataOnly.Contains("f: <sip: ") Then 'works for c
                                            tempString = dataOnly.Substring(dataOnly.IndexOf("f: <sip: "), dataOnly.Length - dataOnly.IndexOf("f: <sip: "))
                                            index3 = tempString.IndexOf("f: <sip: ") + 9
                                            tempIndex = tempString.IndexOf(">")
                                            phoneID = tempString.Substring(index3, tempString.Length - index3)
                                            tempIndex = phoneID.IndexOf(">")
                                            phoneID = phoneID.Substring(0, tempIndex)
                                        Else
                                            SetGridViewText("006", "Error 006c: " & dataOnly, "")
                                        End If
                                    Catch ex As Exception
                                        SetGridViewText("006", "Error 006d: " & dataOnly, "")
                                    End Try
                                Else
                                    SetGridViewText("006", "Error 006e: Phone MAC Not found", "")
                                End If
                            End If
                            ' Same combined MAC-and-ID text as in the long-header branch.
                            phoneIDAndMAC = sipFoundInData & "  " & phoneID 'Pulls MAC Address if found from 

                            'code from the callID handler done here:
                            Dim tempPhone As Boolean = False
                            ' Same phone-list check; every one of entries 0 to 200 must hold a
                            ' string.
                            For i = 0 To 200
                                If foundPhones(i).Contains(sipFoundInData) Then
                                    tempPhone = True
                                End If
                            Next

                            Dim tempPhone2 As Boolean = False
                            If tempPhone = False Then
                                For i = 0 To 19
                                    If grData(i).phoneMAC.Contains(sipFoundInData) And grData(i).phoneMAC <> "" Then
                                        tempPhone2 = True
                                        Exit For
                                    End If
                                Next
                                If tempPhone2 = False Then
                                    foundPhones(phones) = phoneIDAndMAC
                                    phones += 1
                                    SetPhonesList()
                                End If
                            End If

                            ' Same per-unit table update: at most four units, phone entries in
                            ' columns 1 to 50.
                            If serials < 1 Then
                                simFilterData(serials, 0) = serialOnly
                                simFilterData(serials, 1) = phoneIDAndMAC
                                serials += 1
                            Else
                                Dim foundSerial As Boolean = False
                                Dim myS As Integer = 0
                                For i = 0 To serials - 1 'check all boxes found
                                    If simFilterData(i, 0) = serialOnly Then
                                        foundSerial = True
                                        myS = i
                                        Exit For
                                    End If
                                Next
                                If foundSerial = False Then 'add in new box, if we aren't full
                                    If serials < 4 Then
                                        simFilterData(serials, 0) = serialOnly
                                        simFilterData(serials, 1) = phoneIDAndMAC
                                        serials += 1
                                    Else
                                        MsgBox("Only 4 Vertex boxes allowed.")
                                    End If

                                Else 'go down list of phone idm's, see if ours is already listed.
                                    Dim foundPhone As Boolean = False
                                    For i = 1 To 50
                                        If simFilterData(myS, i) = phoneIDAndMAC Then
                                            foundPhone = True
                                            Exit For
                                        End If
                                    Next
                                    Dim blankSpot As Integer = 1
                                    If foundPhone = False Then 'add to list in unit's data portion
                                        For i = 1 To 50
                                            If simFilterData(myS, i) = "" Then
                                                blankSpot = i
                                            End If
                                        Next
                                        simFilterData(myS, blankSpot) = phoneIDAndMAC
                                    End If
                                End If
                            End If
                            '-----------------------------------------------------------

                            If callIDs.Contains(myCallID) = False Then 'not found, time to add in a new one.
                                Try
                                    callIDs.Add(myCallID) 'yes, the real call-id is not in this string.  The sip-scan only stores the 4 digit id called "Call ID: 1234" found in a sip string.  The real call-id, with gateway mac, ideally will be stored in the grid cell

                                Catch ex As Exception
                                    MsgBox("2 Call ID add failed")
                                End Try
                            End If




                            ' Same private-address test on the two bytes at the chosen offset.
                            myByte3 = tempBytes(tempIndex2)
                            myByte4 = tempBytes(tempIndex2 + 1)
                            Dim ipFound As Boolean = False
                            If myByte3 = 10 Then ipFound = True
                            If myByte3 = 172 And myByte4 >= 16 And myByte4 <= 31 Then ipFound = True
                            If myByte3 = 192 And myByte4 = 168 Then ipFound = True

                            Dim fromWho As String = "unknown(s)"
                            Dim toWho As String = "unknown"
                            Dim toWho2 As String = "unknown"
                            Dim type As String = "unknown"
                            If ipFound = True Then
                                type = "S"
                            Else
                                type = "P"
                            End If

                            ' Compact From: after the first 'f:', the user part lies between
                            ' '<sip:' and '@', so f: <sip:1001@a> gives 1001. It is kept in toWho
                            ' as the From party.
                            If dataOnly.Contains("f:") Then
                                Dim myIndex1 As Integer = dataOnly.IndexOf("f:") + 2
                                fromWho = dataOnly.Substring(myIndex1, dataOnly.Length - myIndex1)
                                myIndex1 = fromWho.IndexOf("<sip:") + 5
                                Dim myIndex2 As Integer = fromWho.IndexOf("@")
                                fromWho = fromWho.Substring(myIndex1, myIndex2 - myIndex1)
                                toWho = fromWho
                            End If

                            ' Compact To: after 't: <sip:', the user part up to '@' becomes
                            ' toWho2.
                            If dataOnly.Contains("t: <sip:") Then
                                Dim myIndex3 As String = dataOnly.IndexOf("t: <sip:") + 8
                                fromWho = dataOnly.Substring(myIndex3, dataOnly.Length - myIndex3)
                                fromWho = fromWho.Substring(0, fromWho.IndexOf("@"))
                                toWho2 = fromWho
                            End If

                            ' Same gateway test as in the long-header branch, trying the To party
                            ' first.
                            If toWho2.Replace("-", "").Contains("8004444444") Or OnlyDigitsRemain(toWho2).Contains(OnlyDigitsRemain(PossibleDialOutNumber)) Then
                                Mod1.possibleGatewayMac = mySim
                                Mod1.possibleSipGatewayDetermined = True
                                Not800 = OnlyDigitsRemain(toWho2).Contains(OnlyDigitsRemain(PossibleDialOutNumber))
                            ElseIf toWho.Replace("-", "").Contains("8004444444") Or OnlyDigitsRemain(toWho).Contains(OnlyDigitsRemain(PossibleDialOutNumber)) Then
                                Mod1.possibleGatewayMac = mySim
                                Mod1.possibleSipGatewayDetermined = True
                                Not800 = OnlyDigitsRemain(toWho).Contains(OnlyDigitsRemain(PossibleDialOutNumber))
                            End If

                            ' Same 900-entry limit and back-to-back duplicate check.
                            If MOD1.callEventCount < 900 Then 'limit call events

                                Dim earlierCopy As Boolean = False
                                If callEventCount = 0 Then
                                    earlierCopy = False
                                Else
                                    If MOD1.callEvents(MOD1.callEventCount - 1).raw = myData Then
                                        earlierCopy = True
                                    Else
                                        earlierCopy = False
                                    End If
                                End If

                                If earlierCopy = False Then

                                    MOD1.callEvents(MOD1.callEventCount).header = myHeader
                                    If sipFoundInData = mySim Then 'reversing the directionality of whoseent to who
                                        MOD1.callEvents(MOD1.callEventCount).fromMac = myReal
                                        MOD1.callEvents(MOD1.callEventCount).toMac = sipFoundInData
                                    Else
                                        MOD1.callEvents(MOD1.callEventCount).fromMac = sipFoundInData
                                        MOD1.callEvents(MOD1.callEventCount).toMac = myReal
                                    End If
                                    If dumpingAllTraffic = True Then
                                        MOD1.callEvents(MOD1.callEventCount).captureType = "all"
                                    Else
                                        MOD1.callEvents(MOD1.callEventCount).captureType = "sip"
                                    End If
                                    MOD1.callEvents(MOD1.callEventCount).raw = myData
                                    MOD1.callEvents(MOD1.callEventCount).callID = myCallID
                                    MOD1.callEvents(MOD1.callEventCount).fromWho = toWho
                                    MOD1.callEvents(MOD1.callEventCount).toWho = toWho2
                                    MOD1.callEvents(MOD1.callEventCount).type = type
                                    ' Events from this compact path are marked by replacing the
                                    ' last five characters of the status with (Dup). So the
                                    ' 13-character OK-SessionDes is stored as OK-Sessi(Dup).
                                    MOD1.callEvents(MOD1.callEventCount).myEvent = myStatus.Substring(0, myStatus.Length - 5) & "(Dup)"
                                    MOD1.callEvents(MOD1.callEventCount).myTime = System.DateTime.Now.ToLongTimeString
                                    MOD1.callEventCount = MOD1.callEventCount + 1
                                End If
                            Else
                                MsgBox("Call event limit reached. Clear SIP Call Data.")
                                MOD1.callFilterActive = False
                                MOD1.simFilterActive = False
                            End If
                            If runningSetupWizard = False Then
                                SetCallList()
                            End If
                        ElseIf myStatus <> "none" Then 'if something else comes in with our SIP Call ID, just add it to the call event list
                            ' Non-Invite compact packets use the same private-address test.
                            myByte3 = tempBytes(tempIndex2)
                            myByte4 = tempBytes(tempIndex2 + 1)
                            Dim ipFound As Boolean = False
                            If myByte3 = 10 Then ipFound = True
                            If myByte3 = 172 And myByte4 >= 16 And myByte4 <= 31 Then ipFound = True
                            If myByte3 = 192 And myByte4 = 168 Then ipFound = True

                            Dim toWho2 As String = "unknown"
                            Dim toWho As String = "unknown"
                            Dim type As String = "unknown"

                            If ipFound = True Then
                                type = "S"
                            Else
                                type = "P"
                            End If

                            'Needing to find the original invite that also had our call-id.  We can do this because the call events are stored.
                            'the "To" in this if stmt, is the "From" becuase it already has been flipped, so just keeping with that method  .
                            'and saving it in that location.  -
                            Dim loc As Integer = 0
                            ' Same search for the earlier Invite with a matching call ID, falling
                            ' back to the first stored event.
                            For i = 0 To MOD1.callEventCount - 1
                                If MOD1.callEvents(i).myEvent.Contains("Invite") And MOD1.callEvents(i).callID.Contains(myCallID) Then
                                    loc = i
                                    Exit For
                                End If
                            Next

                            ' Unlike the long-header branch, the Invite's own type is not
                            ' consulted here. An S packet is stored with the Invite's parties in
                            ' their original order; a P packet is stored with them reversed.
                            If type = "S" Then
                                toWho = MOD1.callEvents(loc).toWho
                                toWho2 = MOD1.callEvents(loc).fromWho
                            Else
                                toWho = MOD1.callEvents(loc).fromWho
                                toWho2 = MOD1.callEvents(loc).toWho
                            End If

                            If MOD1.callEventCount < 900 Then 'limit call events

                                Dim earlierCopy As Boolean = False
                                If callEventCount = 0 Then
                                    earlierCopy = False
                                Else
                                    If MOD1.callEvents(MOD1.callEventCount - 1).raw = myData Then
                                        earlierCopy = True
                                    Else
                                        earlierCopy = False
                                    End If
                                End If

                                If earlierCopy = False Then

                                    MOD1.callEvents(MOD1.callEventCount).header = myHeader
                                    If sipFoundInData = mySim Then 'reversing the directionality of whoseent to who
                                        MOD1.callEvents(MOD1.callEventCount).fromMac = myReal
                                        MOD1.callEvents(MOD1.callEventCount).toMac = sipFoundInData
                                    Else
                                        MOD1.callEvents(MOD1.callEventCount).fromMac = sipFoundInData
                                        MOD1.callEvents(MOD1.callEventCount).toMac = myReal
                                    End If
                                    If dumpingAllTraffic = True Then
                                        MOD1.callEvents(MOD1.callEventCount).captureType = "all"
                                    Else
                                        MOD1.callEvents(MOD1.callEventCount).captureType = "sip"
                                    End If
                                    MOD1.callEvents(MOD1.callEventCount).raw = myData
                                    MOD1.callEvents(MOD1.callEventCount).callID = myCallID
                                    MOD1.callEvents(MOD1.callEventCount).fromWho = toWho2
                                    MOD1.callEvents(MOD1.callEventCount).toWho = toWho
                                    MOD1.callEvents(MOD1.callEventCount).type = type
                                    ' The same (Dup) marker replaces the last five characters of
                                    ' the status.
                                    MOD1.callEvents(MOD1.callEventCount).myEvent = myStatus.Substring(0, myStatus.Length - 5) & "(Dup)"
                                    MOD1.callEvents(MOD1.callEventCount).myTime = System.DateTime.Now.ToLongTimeString
                                    MOD1.callEventCount = MOD1.callEventCount + 1
                                End If
                            Else
                                MsgBox("Call event limit reached. Clear SIP Call Data.")
                                MOD1.callFilterActive = False
                                MOD1.simFilterActive = False
                            End If
                            If runningSetupWizard = False Then
                                SetCallList()
                            End If

                        End If


                    End If
                End If


            End If

        Catch ex As Exception
            ' Any exception in the filter stage, including index errors on short packets, is shown
            ' with its full text. The X-response stage below still runs for the same datagram.
            MsgBox("Filter error: " + ex.ToString)
        End Try


        ' Second stage: X responses are validated and loaded, and other replies are matched to the
        ' pending settingThis operation. Only replies with more than 12 data characters can be X
        ' responses.
        Try
            'X Command Response
            If dataOnly.Length > 12 Then

                ' An X response is recognised when data characters 0 to 5 equal the header's
                ' serial field and characters 7 to 12 equal its unit-number field. Character 6 is
                ' not checked.
                If serialOnlyCheck = dataOnly.Substring(0, 6) And unitNumberOnlyCheck = dataOnly.Substring(7, 6) Then
                    ' GET BADBOOT FLAG
                    Dim myBadBootByte_Instable As Byte = receivedBytes(166)

                    'Temporary bug- may inadvertently send out a x command after restore command
                    'Testing for BadBoot       - VERTEX WILL SEND OUT A D2 COMMAND (can test for) AFTER WRITE COMMAND TO TRANSITION STATE FROM BADBOOT 32 TO 96
                    'When Vertex powers up, it always asks the current boot state (960). The boot state is read from the bootstate.txt file, 
                    'and will always start out at 1, even when the Vertex is in the BadBoot state (32). 
                    'If at any time, the file becomes corrupted, the Vertex will go into state 2 (22A), waiting for a write command to set 
                    'it into a known boot state. Once set, the state will be saved. On the next power cycle, it will again start with a boot 
                    'state of 1, it will expect a response from any Get Boot State command, and it will change its boot state from 32 to 96. 
                    'This may be tested for, either by seeing if the Vertex is sending a Get Boot State command follows by a 
                    'Set Boot State to 96 (D2 read followed by a D1 32 write), or by looking at the response from the X command.
                    'Boot state will still read 1, but will respond 4000.

                    'Testing flow: 
                    'If the Boot State is 32, hide the Program Bad Boot button. 
                    'If the Boot State is anything other than 32, Show the Program Bad Boot button.
                    'If the boot State is 96, the is.Visible property either has already been set to true, or has just been changed to true, and won't be changed back.

                    Dim myBootStateStable As String = ""
                    ' The slData(3) field, which the loaders also store as the firmware version
                    ' text, is read as ASCII digits and parsed as a number. Non-digit text makes
                    ' Integer.Parse throw, which ends this stage with the X-command error message.
                    For i As Integer = slData(3).address To slData(3).address + slData(3).length - 1
                        myBootStateStable = myBootStateStable & Chr(receivedBytes(i))
                    Next
                    ' At values of 96 or more, or 60 or less, hideShowVertexBadBoot gets True when
                    ' byte 166 equals 14 and False otherwise. Values from 61 to 95 leave the
                    ' control as it is.
                    If Integer.Parse(myBootStateStable) >= 96 Or Integer.Parse(myBootStateStable) <= 60 Then
                        If myBadBootByte_Instable = 14 Then
                            hideShowVertexBadBoot(True)
                        Else
                            hideShowVertexBadBoot(False)
                        End If
                    End If


                    ' At 96 or more, and only while no fix is pending, a byte 166 other than 14
                    ' starts the fix: waitingForBadBootFix and isFixingBadBoot are set. The block
                    ' then does not fire again until other code clears the wait flag.
                    If Integer.Parse(myBootStateStable) >= 96 And waitingForBadBootFix = False Then
                        If myBadBootByte_Instable = 14 Then
                            Mod1.waitingForBadBootFix = False 'not really needed
                            hideShowVertexBadBoot(True)

                        Else
                            Mod1.waitingForBadBootFix = True
                            'Hide Program Button and Show Applying Fix Label
                            Mod1.isFixingBadBoot = True
                            hideShowVertexBadBoot(False)
                        End If


                    End If

                    'skip setting network locations specific page variables.
                    Dim skipBoxIPSetCommand As Boolean = False
                    ' A reply during a box search ends the search. The local unit is marked found
                    ' and in use, the next X load is set to networkSettings, and the lmData lookup
                    ' below is skipped.
                    If settingThis = "findingBox" And isFixingBadBoot = False Then
                        localUnitFound = True
                        usingLocalUnit = True
                        xLoadReady = "networkSettings"
                        settingThis = "none"
                        skipBoxIPSetCommand = True
                    End If


                    'boxLocation = IPAddress Lookup during box IP Setup call.
                    Dim found As Boolean = False
                    Dim index As Integer = 0
                    ' Otherwise Mod1.boxIP is looked up among the first lmEntries entries of
                    ' lmData; the first exact match is used.
                    If skipBoxIPSetCommand = False Then
                        For i = 0 To lmEntries - 1
                            If Mod1.boxIP = lmData(i).ip Then
                                found = True
                                index = i
                                Exit For
                            End If
                        Next
                    End If

                    'Find BoxIP AND Set Return Unit Location
                    If multicast_enabled = False Then
                        ' A match shows that entry's name in the location line and clears
                        ' localUnitFound; without one, the location line shows the raw address.
                        If found = True Then
                            setLocation("Location: " + lmData(index).name, "Last Command: Responded", False)
                            localUnitFound = False
                        Else
                            setLocation("Location: Local Unit:" & Mod1.boxIP, "Last Command: Responded", False)
                        End If
                    Else
                        'if multicast, code will not use Mod1.BoxIP at all - it will be irrelevant
                        Dim temp As String = ""
                        ' Gateways are comma-joined and the trailing comma is cut. With no
                        ' gateways, the brackets are shown empty.
                        For ig As Object = 0 To Mod1.GATEWAYS.Count - 1
                            ' ToString is called on each gateway entry, so each entry must be
                            ' non-null.
                            temp = temp & Mod1.GATEWAYS(ig).ToString & ","
                        Next
                        setLocation("Location: Multi-casting[" & temp.TrimEnd(","c) & "]", "Last Command: Responded", False)
                    End If

                    'local variables - required for D3 command
                    Dim myTS As String = ""
                    ' failed blocks the load. alreadyFailed marks only a time-format problem,
                    ' which does not block it.
                    Dim failed As Boolean = False
                    Dim alreadyFailed As Boolean = False

                    Try
                        ' The five time bytes start at index 36. Shorter replies fail this check
                        ' and skip the time tests.
                        If receivedBytes.Length < 40 Then
                            failed = True
                            myTS = myTS & "Time bytes not found." & vbCr
                        Else
                            ' Each time byte is turned into hex text and must be numeric, so each
                            ' half-byte has to carry a decimal digit: 0x23 reads as 23 and passes,
                            ' while 0x2A gives 2A and fails. Such a failure sets alreadyFailed,
                            ' not failed.
                            Dim line As Integer = 36
                            Dim tdYear1 As String = Hex(receivedBytes(line)) 'Year (-2000)
                            Dim tdMonth1 As String = Hex(receivedBytes(line + 1)) 'Month
                            Dim tdDay1 As String = Hex(receivedBytes(line + 2)) 'Day
                            Dim tdHours1 As String = Hex(receivedBytes(line + 3)) 'Hours
                            Dim tdMins1 As String = Hex(receivedBytes(line + 4)) 'Minutes

                            If IsNumeric(tdYear1) = False Then
                                myTS = myTS & "Year in date not valid format." & vbCr
                                alreadyFailed = True
                            End If
                            If IsNumeric(tdMonth1) = False Then
                                myTS = myTS & "Month in date not valid format." & vbCr
                                alreadyFailed = True
                            End If
                            If IsNumeric(tdDay1) = False Then
                                myTS = myTS & "Day in date not valid format." & vbCr
                                alreadyFailed = True
                            End If
                            If IsNumeric(tdHours1) = False Then
                                myTS = myTS & "Hours in time not valid format." & vbCr
                                alreadyFailed = True
                            End If
                            If IsNumeric(tdMins1) = False Then
                                myTS = myTS & "Minutes in time not valid format." & vbCr
                                alreadyFailed = True
                            End If
                            ' The first time-format failure shows a timed message, waits three
                            ' seconds, calls serveTime, and closes the message box if it is still
                            ' open. timeErrorFirstAttempt keeps this from happening again.
                            If alreadyFailed = True And timeErrorFirstAttempt = True Then
                                timeErrorFirstAttempt = False
                                tMsgBox("Date Error. Try power cycling the Vertex. If problem persists, contact FenmeMex." & vbCr, False, 0, False, False)
                                waitFor(3000)
                                serveTime()
                                If timerMsgbox.Visible = True Then timerMsgbox.Close()
                            End If
                        End If

                        'check if more plunks than known...
                        'This is the first thing check to load
                        Dim StationLength As Integer
                        ' The station count byte sits at the slData(60) address, so the reply must
                        ' reach that address before it is read.
                        If receivedBytes.Length < slData(60).address Then 'set rec bytes length is receivedBytes variable for now     
                            failed = True
                            myTS = myTS & "Error finding station routing byte" & vbCr
                        Else
                            StationLength = receivedBytes(slData(60).address)
                            ' The count may be at most 60.
                            If StationLength > 60 Then
                                failed = True
                                myTS = myTS & "Error loading station records byte." & vbCr
                            End If
                            ' The reply must also hold 35 bytes per station beyond that address:
                            ' 10 stations need it to reach address plus 350.
                            If receivedBytes.Length < slData(60).address + StationLength * 35 Then
                                failed = True
                                myTS = myTS & StationLength.ToString & " stations found, but station data corrupt." & vbCr
                            End If
                        End If

                        'Non-Network Settings save/Load Page (Locally Stored options that require reboot)
                        If receivedBytes.Length < slData(2).address + slData(2).length - 1 Then 'Unit Number
                            failed = True
                            myTS = myTS & "Error loading unit number." & vbCr
                        End If
                        ' Most field checks compare the reply length with the field's slData
                        ' address plus its length minus one, and add a line to myTS when the reply
                        ' is shorter.
                        If receivedBytes.Length < slData(19).address + slData(19).length - 1 Then 'Signal Formatting
                            failed = True
                            myTS = myTS & "Error loading signal format." & vbCr
                        End If
                        ' Byte 27 holds the voice-channel count that the loaders pass to setVC.
                        If receivedBytes.Length < 27 Then
                            failed = True
                            myTS = myTS & "Error loading voice channels." & vbCr
                        End If
                        'network settings slData
                        Dim tempDHCP As String = "" 'All other Network Settings need this byte for reference. 
                        ' The DHCP byte is required because the loaders read it for every network
                        ' section.
                        If receivedBytes.Length < slData(9).address Then
                            failed = True
                            myTS = myTS & "Error loading DHCP byte." & vbCr
                        Else
                            ' The DHCP byte must be the letter Y or N.
                            Dim DHCPtemp As Char = Chr(receivedBytes(slData(9).address))
                            tempDHCP = DHCPtemp.ToString
                            If tempDHCP <> "Y" And tempDHCP <> "N" Then
                                failed = True
                                myTS = myTS & "DHCP byte corrupt." & vbCr
                            End If
                        End If

                        If receivedBytes.Length < slData(5).address + slData(5).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading mac address." & vbCr
                        End If
                        If receivedBytes.Length < slData(31).address + slData(31).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading SIP host MAC addresss." & vbCr
                        End If

                        If receivedBytes.Length < slData(6).address + slData(6).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading unit ip." & vbCr
                        End If

                        If receivedBytes.Length < slData(10).address + slData(10).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading gatewat address." & vbCr
                        End If
                        If receivedBytes.Length < slData(11).address + slData(11).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading gateway ip." & vbCr
                        End If

                        If receivedBytes.Length < slData(28).address + slData(28).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading daylight savings time." & vbCr
                        Else
                            ' The six daylight-saving bytes are range-checked as start month up to
                            ' 12, start day of week up to 7, start position up to 5, and the same
                            ' three for the end.
                            Dim integerArray(5) As Byte
                            Dim tempTest1 As String = ""
                            For g As Integer = slData(28).address To slData(28).address + slData(28).length - 1
                                integerArray(g - slData(28).address) = receivedBytes(g)
                            Next

                            ' The byte is turned into its decimal text before the check, so 11
                            ' passes as a month and 13 fails.
                            tempTest1 = integerArray(0)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 12 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: start month to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: start month error" & vbCr
                            End If

                            tempTest1 = integerArray(1)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 7 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: start day of week to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: start day of week error" & vbCr
                            End If

                            tempTest1 = integerArray(2)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 5 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: start position to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: start position error" & vbCr
                            End If

                            tempTest1 = integerArray(3)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 12 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: end month to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: end month error" & vbCr
                            End If

                            tempTest1 = integerArray(4)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 7 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: end day of week to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: end day of week error" & vbCr
                            End If

                            tempTest1 = integerArray(5)
                            If IsNumeric(tempTest1) = True Then
                                If Integer.Parse(tempTest1) > 5 Then
                                    failed = True
                                    myTS = myTS & "Daylight savings time: end position to large." & vbCr
                                End If
                            Else
                                failed = True
                                myTS = myTS & "Daylight savings time: end position error" & vbCr
                            End If

                        End If

                        If receivedBytes.Length < slData(23).address Then
                            failed = True
                            myTS = myTS & "Error loading time offset." & vbCr
                        Else
                            ' The offset byte counts quarter hours, and values above 128 mark a
                            ' negative offset. 22 gives 5.5, that is 5 hours and 30 minutes; 150
                            ' gives 22 after removing the flag, that is minus 5:30.
                            Dim myOffset As Integer = receivedBytes(slData(23).address)
                            Dim myNeg As Boolean = False
                            ' Only values strictly above 128 carry the flag. 128 itself is read as
                            ' 32 hours and fails the range test.
                            If myOffset > 128 Then
                                myNeg = True
                                myOffset = myOffset - 128 'removing flag bit
                            Else
                                myNeg = False
                            End If
                            ' Decimal.ToInt32 drops the fraction, so for 5.5 decpart is 0.5, and
                            ' multiplying by 60 turns it into 30 minutes.
                            Dim num As Double = myOffset / 4
                            Dim decpart As Double = num - Decimal.ToInt32(num)
                            Dim newint As Integer = num - decpart
                            decpart = decpart * 60
                            If myNeg = True Then newint = newint * -1 'neg flag bit
                            ' Hours beyond plus or minus 12 fail.
                            If newint > 12 Or newint < -12 Then
                                failed = True
                                myTS = myTS & "Time offset hours out of range." & vbCr
                            Else
                                ' Minutes must be 0, 15, 30 or 45, which any whole quarter-hour
                                ' count gives.
                                If decpart <> 0 And decpart <> 15 And decpart <> 30 And decpart <> 45 Then
                                    failed = True
                                    myTS = myTS & "Time offset minutes not valid number." & vbCr
                                End If
                            End If
                        End If

                        If receivedBytes.Length < slData(24).address + slData(24).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading time server 1." & vbCr
                        End If
                        If receivedBytes.Length < slData(25).address + slData(25).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading time server 2." & vbCr
                        End If
                        If receivedBytes.Length < slData(26).address + slData(26).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading starting line num." & vbCr
                        End If
                        If receivedBytes.Length < slData(27).address + slData(27).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading time server 4." & vbCr
                        End If

                        ' Single-character settings must be one of their listed values:
                        ' destination mode I, G or S. These reads have no length check, so a short
                        ' reply throws and the catch below records a failure.
                        Dim destModeTemp As String = Chr(receivedBytes(slData(15).address))
                        If destModeTemp <> "I" And destModeTemp <> "G" And destModeTemp <> "S" Then
                            failed = True
                            myTS = myTS & "Error loading destination mode." & vbCr
                        End If
                        If receivedBytes.Length < slData(13).address + slData(13).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading broadcast address. Bytes not found." & vbCr
                        End If

                        ' The serial baud setting must be 1, 3 or 9.
                        Dim serialBaudRateTemp As String = Chr(receivedBytes(slData(22).address))
                        If serialBaudRateTemp <> "1" And serialBaudRateTemp <> "3" And serialBaudRateTemp <> "9" Then
                            failed = True
                            myTS = myTS & "Error loading serial baud rate." & vbCr
                        End If

                        If receivedBytes.Length < slData(14).address + slData(14).length - 1 Then
                            failed = True
                            myTS = myTS & "Error loading call accounting address. Bytes not found." & vbCr
                        End If

                        ' The remaining flags must be C or L for the format, S, E or B for the
                        ' stream, and Y or N for the outgoing, detailed and dollar-sign settings.
                        Dim serialLimComTemp As String = Chr(receivedBytes(slData(17).address))
                        If serialLimComTemp <> "C" And serialLimComTemp <> "L" Then
                            failed = True
                            myTS = myTS & "Error loading serial limited/comprehensive format." & vbCr
                        End If
                        Dim startEndBothTemp As String = Chr(receivedBytes(slData(18).address))
                        If startEndBothTemp <> "S" And startEndBothTemp <> "E" And startEndBothTemp <> "B" Then
                            failed = True
                            myTS = myTS & "Error loading start/end/both stream information." & vbCr
                        End If
                        Dim outgoingStreamTemp As String = Chr(receivedBytes(slData(20).address))
                        If outgoingStreamTemp <> "Y" And outgoingStreamTemp <> "N" Then
                            failed = True
                            myTS = myTS & "Error loading outgoing stream settings." & vbCr
                        End If

                        Dim detailedStreamsTemp As String = Chr(receivedBytes(slData(21).address))
                        If detailedStreamsTemp <> "Y" And detailedStreamsTemp <> "N" Then
                            failed = True
                            myTS = myTS & "Error loading detailed stream settings." & vbCr
                        End If

                        Dim dollarSignTemp As String = Chr(receivedBytes(slData(16).address))
                        If dollarSignTemp <> "Y" And dollarSignTemp <> "N" Then
                            failed = True
                            myTS = myTS & "Error loading dollar sign stream settings."
                        End If

                        ' The call-monitoring byte must be Y or N.
                        Dim CallAccTemp As String = Chr(receivedBytes(slData(32).address))
                        If CallAccTemp <> "Y" And CallAccTemp <> "N" Then
                            failed = True
                            myTS = myTS & "Error in call monitoring byte."
                        End If


                    Catch ex As Exception
                        ' Any exception while validating counts as a failure, so a reply too short
                        ' for an unguarded read is rejected instead of loaded.
                        failed = True
                        myTS = myTS & "!Exception thrown! Unable to read response."
                    End Try


                    'SAVE AND LOAD STARTING======================================================================================================== 
                    If failed = False Then 'Proceed with printouts if all required bytes found (and MAC is correct)
                        ' loadSyncError is cleared only after a reply passes every check.
                        loadSyncError = False

                        ' xLoadReady chooses what a valid X reply loads. sync stores the unit's
                        ' values as the .old baseline and refreshes a few displays. groupRouting
                        ' reloads routing only. all sets now, old, sent and received and pushes
                        ' every section to the form. networkSettings refreshes the .old network
                        ' values.
                        Select Case xLoadReady

                            Case "sync"
                                ' Cleared first, so the next X reply does not repeat this load.
                                xLoadReady = "none" ' save and load process complete

                                'sets IP and MacAddress bytes program has just recieved in byte format from unit.
                                Dim temp As String = ""
                                ' The slData(0) bytes become padded hex text.
                                For i As Integer = slData(0).address To slData(0).address + slData(0).length - 1
                                    Dim tempHue As String = Hex(receivedBytes(i))
                                    If tempHue.Length = 0 Then tempHue = "00"
                                    If tempHue.Length = 1 Then tempHue = "0" + tempHue
                                    temp = temp & tempHue
                                Next

                                ' The hex text is split as 2, 6, 2 and the rest, the same grouping
                                ' as serialOnly: bytes 12 34 56 78 9A BC give 12-345678-9A-BC.
                                Dim sn1 As String = temp.Substring(0, 2)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(2, 6)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(8, 2)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(10, temp.Length - 10)
                                setSerialNumber(sn1)

                                'setting old value for Box Settings
                                Dim myVersion As String = ""
                                ' The version text is the slData(3) field read as ASCII
                                ' characters, the same field the boot-state test parsed above.
                                For j As Integer = slData(3).address To slData(3).address + slData(3).length - 1
                                    myVersion = myVersion & Chr(receivedBytes(j))
                                Next
                                slData(3).old = myVersion
                                ' Byte 167 is passed with the version text to setFirmwareVersion.
                                Dim tempBootState0Stable As Integer = receivedBytes(167)
                                setFirmwareVersion(myVersion, tempBootState0Stable)

                                ' The voice-channel count is byte 27.
                                setVC(receivedBytes(27))

                                'LOAD TIME 'SAVE AND LOAD PAGE EXIT POINT
                                If firstSyncDefaults Then
                                    ' On the first sync only, the values just shown are replaced
                                    ' by placeholders (? as the version, 2 voice channels, a
                                    ' question-mark serial), and firstSyncDefaults is cleared so
                                    ' later syncs show the real ones.
                                    setFirmwareVersion("?", 1)  'read from D3 revision
                                    setVC(2)
                                    setSerialNumber("??-??????-??-??")
                                    firstSyncDefaults = False
                                End If

                                'FINDING CURRENT TIME FROM BOX: for displaying time on save/load page.
                                Dim my_line As Integer = 36 'array element where time begins
                                ' The month name stays error for any month outside 1 to 12.
                                Dim tdMonthName As String = "error"
                                Dim tdAMPM As String = "AM"
                                Try
                                    ' Time bytes are read as hex text and then converted to
                                    ' numbers, so each half-byte is a decimal digit: month 0x09 is
                                    ' September, and hours 0x23 become 11 PM.
                                    Dim tdYear1 As Integer = Hex(receivedBytes(my_line)) 'Year (-2000)
                                    tdYear = tdYear1
                                    tdMonth = Hex(receivedBytes(my_line + 1)) 'Month
                                    tdDay = CShort(Hex(receivedBytes(my_line + 2))) 'Day
                                    tdHours = Hex(receivedBytes(my_line + 3)) 'Hours
                                    tdMins = Hex(receivedBytes(my_line + 4)) 'Minutes
                                Catch ex As Exception 'No time bytes found (for old boxes before 113)
                                    ' If reading fails, every field is 0, so the month shows as
                                    ' error and midnight as 12 AM.
                                    tdYear = 0 '(Due to my_line variable passing, these values should never be 0 for year, month, or day
                                    tdMonth = 0
                                    tdDay = 0
                                    tdHours = 0
                                    tdMins = 0
                                End Try

                                ' Only months 1 to 12 are named.
                                Select Case tdMonth
                                    Case 1
                                        tdMonthName = "January"
                                    Case 2
                                        tdMonthName = "February"
                                    Case 3
                                        tdMonthName = "March"
                                    Case 4
                                        tdMonthName = "April"
                                    Case 5
                                        tdMonthName = "May"
                                    Case 6
                                        tdMonthName = "June"
                                    Case 7
                                        tdMonthName = "July"
                                    Case 8
                                        tdMonthName = "August"
                                    Case 9
                                        tdMonthName = "September"
                                    Case 10
                                        tdMonthName = "October"
                                    Case 11
                                        tdMonthName = "November"
                                    Case 12
                                        tdMonthName = "December"
                                    Case Else
                                        tdMonthName = "error"
                                End Select
                                ' 12-hour display: 0 becomes 12 AM, 12 stays 12 PM, and 13 to 23
                                ' have 12 subtracted and show PM.
                                If tdHours > 12 Then
                                    tdAMPM = "PM"
                                    tdHours = tdHours - 12
                                ElseIf tdHours = 12 Then
                                    tdAMPM = "PM"
                                ElseIf tdHours = 0 Then
                                    tdAMPM = "AM"
                                    tdHours = 12
                                ElseIf tdHours < 12 Then
                                    tdAMPM = "AM"
                                End If
                                ' Minutes are padded to two digits, so 5 shows as 05.
                                Dim myTempMinString As String = tdMins.ToString
                                If myTempMinString.Length = 1 Then myTempMinString = "0" & tdMins.ToString
                                ' The year field is shown after a literal 20, and the date and
                                ' time are separated by a run of spaces.
                                Dim finalString As String = tdMonthName & " " & tdDay.ToString & ", " & "20" & tdYear.ToString & "        " & tdHours.ToString & ":" & myTempMinString & " " & tdAMPM
                                setTimeLabel(finalString)

                                'GROUP routing PORTS
                                loadGroupRouting(receivedBytes) 'Got to load in data before giving window focus for safemode check. 
                                SetMainDGV()

                                'LOAD UNIT NUMBER
                                Dim UNITTemp As String = ""
                                ' The unit number is its field read as ASCII characters.
                                For i As Integer = slData(2).address To slData(2).address + slData(2).length - 1
                                    UNITTemp = UNITTemp & Chr(receivedBytes(i))
                                Next
                                slData(2).old = UNITTemp

                                'LOAD STARTING LINE NUMBER
                                Dim lineOffset As Integer = 0
                                ' The starting line number is the sum of its field's bytes, so
                                ' bytes 0 and 5 give 5.
                                For i As Integer = slData(26).address To slData(26).address + slData(26).length - 1
                                    lineOffset = lineOffset + receivedBytes(i)
                                Next
                                slData(26).old = lineOffset

                                'LOAD SIGNAL FORMATTING
                                Dim formatBytes As String = ""
                                ' Signal formatting is kept as the concatenated decimal text of
                                ' its bytes, so bytes 1 and 12 are stored as 112.
                                For i As Integer = slData(19).address To slData(19).address + slData(19).length - 1
                                    formatBytes = formatBytes & receivedBytes(i).ToString
                                Next
                                slData(19).old = formatBytes
                                SetSignalFormwatting()

                                'LOAD MIDDLE COLUMN VARIABLES
                                Dim tempDHCP As String = "Y"
                                Dim boxMAC As String = ""
                                Dim boxMAC_Bytes(3) As Byte
                                Dim boxMACShorter As Integer
                                Dim SipHostMAC_Bytes(3) As Byte
                                Dim SipHostMAC As String = ""
                                Dim gatewayMAC_Bytes(3) As Byte
                                Dim gatewayMAC As String = ""
                                ' The DHCP flag is read as a single ASCII character.
                                Dim DHCPtemp1 As Char = Chr(receivedBytes(slData(9).address))
                                tempDHCP = DHCPtemp1.ToString
                                slData(9).old = tempDHCP

                                ' The two bytes at slData(7) form one number, high byte first.
                                Dim byte1 As Byte = receivedBytes(slData(7).address)
                                Dim byte2 As Byte = receivedBytes(slData(7).address + 1)
                                ' The low byte is padded to two hex digits: 0x01 and 0x05 give hex
                                ' 105, which is 261, and without the padding they would collapse
                                ' to 15.
                                Dim trueSipHostNum As Int32 = Convert.ToInt32((Hex(byte1).ToString + Hex(byte2).ToString.PadLeft(2, "0"c)), 16)
                                boxMACShorter = trueSipHostNum.ToString
                                slData(7).old = boxMACShorter

                                ' MAC text is each byte of the field as two hex digits with a dash
                                ' after it.
                                For ii As Integer = slData(5).address To slData(5).address + slData(5).length - 1 'Creating boxMAC
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    boxMAC = boxMAC & tempTest & "-"
                                Next
                                ' The trailing dash is then cut, giving for example
                                ' 00-1A-2B-3C-4D-5E, the same form the SIP filters compare
                                ' against.
                                boxMAC = boxMAC.Substring(0, boxMAC.Length - 1)
                                slData(5).old = boxMAC

                                ' The slData(31) MAC is built the same way; the SIP filters test
                                ' the first packet MAC against its .old value.
                                For ii As Integer = slData(31).address To slData(31).address + slData(31).length - 1
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    SipHostMAC = SipHostMAC & tempTest & "-"
                                Next
                                SipHostMAC = SipHostMAC.Substring(0, SipHostMAC.Length - 1)
                                slData(31).old = SipHostMAC

                                'Each of three ip addresses led stored in a 4 string element array.
                                'Store each as individual bytes. Will loop through each element in the next for loop
                                'below and save as a String called an XML file

                                'SET UNIT IP ADDRESS
                                For ii As Integer = slData(6).address To slData(6).address + slData(6).length - 1
                                    ' Address fields are copied into a four-byte array and written
                                    ' as dotted decimal, so bytes 192 168 1 20 give 192.168.1.20.
                                    boxMAC_Bytes(ii - slData(6).address) = receivedBytes(ii)
                                Next
                                slData(6).old = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                ' The slData(10) MAC is built the same way; the SIP filters test
                                ' against its .old value.
                                For ii As Integer = slData(10).address To slData(10).address + slData(10).length - 1
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    gatewayMAC = gatewayMAC & tempTest & "-"
                                Next
                                gatewayMAC = gatewayMAC.Substring(0, gatewayMAC.Length - 1)
                                slData(10).old = gatewayMAC

                                'SET GATEWAY IP ADDRESS
                                For ii As Integer = slData(11).address To slData(11).address + slData(11).length - 1
                                    ' The slData(11) address uses the same dotted-decimal form.
                                    SipHostMAC_Bytes(ii - slData(11).address) = receivedBytes(ii)
                                Next

                                slData(11).old = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                'SET TIME SERVER 3 BYTES
                                For ii As Integer = slData(12).address To slData(12).address + slData(12).length - 1
                                    ' The slData(12) address uses the same form.
                                    gatewayMAC_Bytes(ii - slData(12).address) = receivedBytes(ii)
                                Next
                                slData(12).old = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                ' The six DST bytes are copied before formatting.
                                Dim myDSTArray(5) As Byte
                                Dim myDSTString As String = ""
                                For i As Integer = slData(28).address To slData(28).address + slData(28).length - 1
                                    myDSTArray(i - slData(28).address) = receivedBytes(i)
                                Next
                                ' The bytes are joined as unpadded hex, so 3, 2, 1, 11, 1, 1 gives
                                ' 321B11, and only all-zero bytes give 000000.
                                For i As Integer = 0 To myDSTArray.Length - 1
                                    myDSTString = myDSTString & Hex(myDSTArray(i))
                                Next
                                slData(28).old = myDSTString

                                'TIME OFFSET
                                Dim myOffset As Integer = receivedBytes(slData(23).address)
                                ' The offset is stored as the hex text of the raw byte, flag bit
                                ' included, so 150 is stored as 96.
                                slData(23).old = Hex(myOffset)

                                'TIME SERVER 1
                                Dim dateServer1 As String = ""
                                For i As Integer = slData(24).address To slData(24).address + slData(24).length - 1
                                    ' Time server text is taken from dataOnly at the field's
                                    ' positions, one character per position.
                                    dateServer1 = dateServer1 & dataOnly(i)
                                Next

                                'TIME SERVER 2
                                Dim dateServer2 As String = ""
                                For i As Integer = slData(25).address To slData(25).address + slData(25).length - 1
                                    dateServer2 = dateServer2 & dataOnly(i)
                                Next

                                Dim dateServer3 As String = ""
                                Dim dateServer4 As String = ""
                                ' ThisUnitsFirmwareVersion decides the layout. Below 119, fields
                                ' 26 and 27 are also read as time servers 3 and 4.
                                If ThisUnitsFirmwareVersion < 119 Then
                                    'TIME SERVER 3
                                    For i As Integer = slData(26).address To slData(26).address + slData(26).length - 1
                                        dateServer3 = dateServer3 & dataOnly(i)
                                    Next

                                    'TIME SERVER 4
                                    For i As Integer = slData(27).address To slData(27).address + slData(27).length - 1
                                        dateServer4 = dateServer4 & dataOnly(i)
                                    Next
                                End If

                                slData(24).old = dateServer1
                                slData(25).old = dateServer2
                                ' Only older firmware overwrites the .old values of fields 26 and
                                ' 27; otherwise field 26 keeps the starting line number stored
                                ' above.
                                If ThisUnitsFirmwareVersion < 119 Then
                                    slData(26).old = dateServer3
                                    slData(27).old = dateServer4
                                End If

                                'leading spaces
                                If ThisUnitsFirmwareVersion > 118 Then
                                    ' Above 118, the leading-character count at slData(34) is
                                    ' read, and the stored value is the raw byte minus one.
                                    Dim leaders As Integer = receivedBytes(slData(34).address)
                                    If leaders < 0 Then leaders = 0
                                    leaders = receivedBytes(slData(34).address) - 1
                                    slData(34).old = leaders.ToString
                                End If


                                ' Each single-character option is stored as the character at its
                                ' slData address.
                                Dim streamsTemp1 As String = Chr(receivedBytes(slData(15).address))
                                slData(15).old = streamsTemp1

                                'GATEWAY IP
                                Dim bIPs(3) As Byte
                                ' The slData(13) address is written as dotted decimal from the
                                ' bytes' own text.
                                For ii As Integer = slData(13).address To slData(13).address + slData(13).length - 1
                                    bIPs(ii - slData(13).address) = receivedBytes(ii)
                                Next
                                slData(13).old = bIPs(0).ToString & "." & bIPs(1).ToString & "." & bIPs(2).ToString & "." & bIPs(3).ToString

                                'Call Accounting IP
                                Dim streamsTemp2 As String = Chr(receivedBytes(slData(22).address))
                                slData(22).old = streamsTemp2

                                Dim bCAIPs(3) As Byte
                                For ii As Integer = slData(14).address To slData(14).address + slData(14).length - 1
                                    bCAIPs(ii - slData(14).address) = receivedBytes(ii)
                                Next
                                slData(14).old = bCAIPs(0).ToString & "." & bCAIPs(1).ToString & "." & bCAIPs(2).ToString & "." & bCAIPs(3).ToString

                                'SERIAL LIM COMP
                                Dim streamsTemp3 As String = Chr(receivedBytes(slData(17).address))
                                slData(17).old = streamsTemp3


                                'SERIAL START END BOTH
                                Dim streamsTemp4 As String = Chr(receivedBytes(slData(18).address))
                                slData(18).old = streamsTemp4

                                'OUTGOING STREAM
                                Dim streamsTemp5 As String = Chr(receivedBytes(slData(20).address))
                                slData(20).old = streamsTemp5


                                'DETAILED
                                Dim streamsTemp6 As String = Chr(receivedBytes(slData(21).address))
                                slData(21).old = streamsTemp6

                                'DOLLAR SETTINGS
                                Dim streamsTemp7 As String = Chr(receivedBytes(slData(16).address))
                                slData(16).old = streamsTemp7


                                'SIP DETECTED
                                Dim timeBase As Integer = receivedBytes(slData(8).address) - 1
                                slData(8).old = timeBase.ToString

                                'CALL ACC
                                Dim tempChar As Char = Chr(receivedBytes(slData(32).address))
                                ' The call-monitoring flag is written to all four slData copies
                                ' even during sync, unlike the other sync fields, and the checkbox
                                ' is updated to match.
                                slData(32).old = tempChar
                                slData(32).now = tempChar
                                slData(32).sent = tempChar
                                slData(32).received = tempChar
                                setMonitoringCkb(tempChar)

                                'STOP DUMP
                                Dim tempcCharStopDump As Char = Chr(receivedBytes(slData(30).address))
                                ' The stop-dump flag is handled the same way, updating all four
                                ' copies and the checkbox.
                                slData(30).old = tempcCharStopDump
                                slData(30).now = tempcCharStopDump
                                slData(30).sent = tempcCharStopDump
                                slData(30).received = tempcCharStopDump
                                setSipExtra(tempcCharStopDump) 'sip-extra ckb.
                                ' disableButtons ends the sync load.
                                disableButtons()

                            ' Group routing reload: only the routing data and the main grid are
                            ' refreshed.
                            Case "groupRouting"
                                xLoadReady = "none"
                                'GROUPROUTING PAGE EXIT POINT
                                loadAllSR(receivedBytes)

                                'working on coloring grid view.
                                SetMainDGV()

                            ' Full load: the same fields as sync, but every slData entry gets now,
                            ' old, sent and received set to the unit's value so all four copies
                            ' agree. Each section is also sent to its form control.
                            Case "all"
                                ' Cleared first, so the next X reply does not repeat this load.
                                xLoadReady = "none"

                                'setting old value for Box Settings
                                Dim myVersion As String = ""
                                For j As Integer = slData(3).address To slData(3).address + slData(3).length - 1
                                    myVersion = myVersion & Chr(receivedBytes(j))
                                Next
                                slData(3).old = myVersion
                                ' Byte 167 is passed with the version text, as in sync.
                                Dim tempBootState0 As Integer = receivedBytes(167)
                                setFirmwareVersion(myVersion, tempBootState0)

                                'FINDING CURRENT TIME FROM BOX: for displaying time on save/load page.
                                Dim my_line As Integer = 36 'array element where time begins
                                Dim tdMonthName As String = "error"
                                Dim tdAMPM As String = "AM"
                                ' Same time reading as in sync.
                                Try
                                    tdYear = Hex(receivedBytes(my_line)) 'Year (-2000)
                                    tdMonth = Hex(receivedBytes(my_line + 1)) 'Month
                                    tdDay = CShort(Hex(receivedBytes(my_line + 2))) 'Day
                                    tdHours = Hex(receivedBytes(my_line + 3)) 'Hours
                                    tdMins = Hex(receivedBytes(my_line + 4)) 'Minutes
                                Catch ex As Exception 'No time bytes found (for old boxes before 113)
                                    ' A failure here falls back to January 1, 12:00, rather than
                                    ' the zeros used in sync.
                                    tdYear = 2000
                                    tdMonth = 1
                                    tdDay = 1
                                    tdHours = 12
                                    tdMins = 0
                                End Try

                                Select Case tdMonth
                                    Case 1
                                        tdMonthName = "January"
                                    Case 2
                                        tdMonthName = "February"
                                    Case 3
                                        tdMonthName = "March"
                                    Case 4
                                        tdMonthName = "April"
                                    Case 5
                                        tdMonthName = "May"
                                    Case 6
                                        tdMonthName = "June"
                                    Case 7
                                        tdMonthName = "July"
                                    Case 8
                                        tdMonthName = "August"
                                    Case 9
                                        tdMonthName = "September"
                                    Case 10
                                        tdMonthName = "October"
                                    Case 11
                                        tdMonthName = "November"
                                    Case 12
                                        tdMonthName = "December"
                                    Case Else
                                        tdMonthName = "error"
                                End Select
                                ' Same 12-hour conversion as in sync.
                                If tdHours > 12 Then
                                    tdAMPM = "PM"
                                    tdHours = tdHours - 12
                                ElseIf tdHours = 12 Then
                                    tdAMPM = "PM"
                                ElseIf tdHours = 0 Then
                                    tdAMPM = "AM"
                                    tdHours = 12
                                ElseIf tdHours < 12 Then
                                    tdAMPM = "AM"
                                End If
                                Dim myTempMinString As String = tdMins.ToString
                                If myTempMinString.Length = 1 Then myTempMinString = "0" & tdMins.ToString
                                Dim finalString As String = tdMonthName & " " & tdDay.ToString & ", " & "20" & tdYear.ToString & "        " & tdHours.ToString & ":" & myTempMinString & " " & tdAMPM
                                setTimeLabel(finalString)

                                'GROUP routing PORTS
                                loadAllSR(receivedBytes) 'Got to load in data before giving window focus for safemode check. 
                                ' The main grid is rebuilt after the routing data is loaded.
                                SetMainDGV()

                                'sets IP and MacAddress bytes program has just recieved in byte format from unit.
                                Dim temp As String = ""
                                ' Same serial grouping as in sync: bytes 12 34 56 78 9A BC give
                                ' 12-345678-9A-BC.
                                For i As Integer = slData(0).address To slData(0).address + slData(0).length - 1
                                    Dim tempHue As String = Hex(receivedBytes(i))
                                    If tempHue.Length = 0 Then tempHue = "00"
                                    If tempHue.Length = 1 Then tempHue = "0" + tempHue
                                    temp = temp & tempHue
                                Next

                                Dim sn1 As String = temp.Substring(0, 2)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(2, 6)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(8, 2)
                                sn1 = sn1 & "-"
                                sn1 = sn1 & temp.Substring(10, temp.Length - 10)
                                setSerialNumber(sn1)

                                ' Byte 27 is the voice-channel count.
                                setVC(receivedBytes(27))

                                'LOAD UNIT NUMBER
                                Dim UNITTemp As String = ""
                                ' The unit number is read as ASCII characters and stored in all
                                ' four copies.
                                For i As Integer = slData(2).address To slData(2).address + slData(2).length - 1
                                    UNITTemp = UNITTemp & Chr(receivedBytes(i))
                                Next
                                ' With now, old, sent and received equal, the unit number starts
                                ' out unchanged in every copy.
                                slData(2).now = UNITTemp
                                slData(2).old = UNITTemp
                                slData(2).sent = UNITTemp
                                slData(2).received = UNITTemp
                                setUnitNumber(UNITTemp)

                                'LOAD STARTING LINE NUMBER
                                Dim lineOffset As Integer = 0
                                ' Same byte sum as in sync: bytes 0 and 5 give 5.
                                For i As Integer = slData(26).address To slData(26).address + slData(26).length - 1
                                    lineOffset = lineOffset + receivedBytes(i)
                                Next
                                slData(26).now = lineOffset
                                slData(26).old = lineOffset
                                slData(26).sent = lineOffset
                                slData(26).received = lineOffset
                                setLineOffset(lineOffset)

                                'LOAD SIGNAL FORMATTING
                                Dim formatBytes As String = ""
                                ' Same decimal-text join as in sync: bytes 1 and 12 give 112.
                                For i As Integer = slData(19).address To slData(19).address + slData(19).length - 1
                                    formatBytes = formatBytes & receivedBytes(i).ToString
                                Next
                                slData(19).now = formatBytes
                                slData(19).old = formatBytes
                                slData(19).sent = formatBytes
                                slData(19).received = formatBytes
                                SetSignalFormwatting()

                                'LOAD MIDDLE COLUMN VARIABLES

                                Dim tempDHCP As String = "Y"
                                Dim boxMAC As String = ""
                                Dim boxMAC_Bytes(3) As Byte
                                Dim boxMACShorter As Integer
                                Dim SipHostMAC_Bytes(3) As Byte
                                Dim SipHostMAC As String = ""
                                Dim gatewayMAC_Bytes(3) As Byte
                                Dim gatewayMAC As String = ""
                                Dim timeServer3 As String = ""
                                ' The DHCP character is stored in all four copies and passed to
                                ' SetNetworkSettings below.
                                Dim DHCPtemp As Char = Chr(receivedBytes(slData(9).address))
                                tempDHCP = DHCPtemp.ToString
                                slData(9).now = tempDHCP
                                slData(9).old = tempDHCP
                                slData(9).sent = tempDHCP
                                slData(9).received = tempDHCP

                                ' Same dashed-hex MAC text as in sync.
                                For ii As Integer = slData(5).address To slData(5).address + slData(5).length - 1 'Creating boxMAC
                                    Dim temp8 As String = Hex(receivedBytes(ii))
                                    If temp8.Length = 1 Then temp8 = "0" + temp8
                                    boxMAC = boxMAC & temp8 & "-"
                                Next
                                boxMAC = boxMAC.Substring(0, boxMAC.Length - 1)

                                'sets 14.7 for correct minimum length versions, as box settings is not loaded until datagrid is built, at least for now.
                                Dim byte1 As Byte = receivedBytes(slData(7).address)
                                ' Same high-byte-first number as in sync: 0x01 and 0x05 give 261.
                                Dim byte2 As Byte = receivedBytes(slData(7).address + 1)
                                Dim trueSipHostNum As Int32 = Convert.ToInt32((Hex(byte1).ToString + Hex(byte2).ToString.PadLeft(2, "0"c)), 16)
                                boxMACShorter = trueSipHostNum.ToString
                                slData(7).now = boxMACShorter
                                slData(7).old = boxMACShorter
                                slData(7).sent = boxMACShorter
                                slData(7).received = boxMACShorter

                                'Each of three ip addresses led stored in a 4 string element array.
                                'Store each as individual bytes. Will loop through each element in the next for loop
                                'below and save as a String called an XML file

                                'SET UNIT IP ADDRESS
                                For ii As Integer = slData(6).address To slData(6).address + slData(6).length - 1
                                    ' The slData(6) bytes are copied once and then written into
                                    ' each of the four copies as dotted decimal.
                                    boxMAC_Bytes(ii - slData(6).address) = receivedBytes(ii)
                                Next
                                ' All four copies are built from the same four bytes, so they are
                                ' equal text.
                                slData(6).now = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                slData(6).old = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                slData(6).sent = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                slData(6).received = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                ' The slData(10) MAC is built as dashed hex and stored in all four
                                ' copies, including .received, which the long-header call filter
                                ' compares against.
                                For ii As Integer = slData(10).address To slData(10).address + slData(10).length - 1
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    gatewayMAC = gatewayMAC & tempTest & "-"
                                Next
                                gatewayMAC = gatewayMAC.Substring(0, gatewayMAC.Length - 1)

                                slData(10).now = gatewayMAC
                                slData(10).old = gatewayMAC
                                slData(10).sent = gatewayMAC
                                slData(10).received = gatewayMAC

                                ' The slData(11) address is written the same way into all four
                                ' copies.
                                For ii As Integer = slData(11).address To slData(11).address + slData(11).length - 1
                                    SipHostMAC_Bytes(ii - slData(11).address) = receivedBytes(ii)
                                Next

                                slData(11).now = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                slData(11).old = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                slData(11).sent = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                slData(11).received = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                'GET SIP HOST MAC
                                For ii As Integer = slData(31).address To slData(31).address + slData(31).length - 1
                                    ' The slData(31) MAC is built as dashed hex and stored in all
                                    ' four copies.
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    SipHostMAC = SipHostMAC & tempTest & "-"
                                Next
                                SipHostMAC = SipHostMAC.Substring(0, SipHostMAC.Length - 1)
                                slData(31).now = SipHostMAC
                                slData(31).old = SipHostMAC
                                slData(31).sent = SipHostMAC
                                slData(31).received = SipHostMAC

                                ' The slData(12) address is stored in all four copies and then
                                ' passed on as timeServer3.
                                For ii As Integer = slData(12).address To slData(12).address + slData(12).length - 1
                                    gatewayMAC_Bytes(ii - slData(12).address) = receivedBytes(ii)
                                Next
                                slData(12).now = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                slData(12).old = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                slData(12).sent = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                slData(12).received = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                ' timeServer3 is taken from the freshly stored .old value.
                                timeServer3 = slData(12).old
                                ' One call hands the whole network section to the form.
                                SetNetworkSettings(tempDHCP, boxMAC, boxMAC_Bytes, boxMACShorter, gatewayMAC, SipHostMAC_Bytes, SipHostMAC, timeServer3)

                                Dim myDSTArray(5) As Byte
                                Dim myDSTString As String = ""
                                ' Same unpadded hex join as in sync: 3, 2, 1, 11, 1, 1 gives
                                ' 321B11.
                                For i As Integer = slData(28).address To slData(28).address + slData(28).length - 1
                                    myDSTArray(i - slData(28).address) = receivedBytes(i)
                                Next
                                For i As Integer = 0 To myDSTArray.Length - 1
                                    myDSTString = myDSTString & Hex(myDSTArray(i))
                                Next
                                slData(28).now = myDSTString
                                slData(28).old = myDSTString
                                slData(28).sent = myDSTString
                                slData(28).received = myDSTString
                                ' All six DST bytes zero means daylight saving is off; any other
                                ' value enables it, and all six bytes are passed through.
                                If myDSTString = "000000" Then
                                    setDLST(False, myDSTArray(0), myDSTArray(1), myDSTArray(2), myDSTArray(3), myDSTArray(4), myDSTArray(5))
                                Else
                                    setDLST(True, myDSTArray(0), myDSTArray(1), myDSTArray(2), myDSTArray(3), myDSTArray(4), myDSTArray(5))
                                End If

                                'LOAD TIME ZONE
                                Dim myOffset As Integer = receivedBytes(slData(23).address)
                                ' .old keeps the raw byte as hex, flag bit included, before it is
                                ' decoded.
                                slData(23).old = Hex(myOffset)
                                Dim neg As Boolean = False
                                ' Same quarter-hour decoding as in validation: 22 gives +5:30, and
                                ' 150 gives -5:30.
                                If myOffset > 128 Then
                                    neg = True
                                    myOffset = myOffset - 128 'removing flag bit
                                Else
                                    neg = False
                                End If
                                ' decpart becomes the minutes after the multiplication by 60.
                                Dim num As Double = myOffset / 4
                                Dim decpart As Double = num - Decimal.ToInt32(num)
                                Dim newint As Integer = num - decpart
                                decpart = decpart * 60
                                If neg = True Then newint = newint * -1 'neg flag bit
                                Dim timeZoneKnown As Boolean = False

                                'loading time offset -- NOT NEEDED FOR INITIAL LOAD
                                'Adding code to lower versions to save this information to match up with the standard locale that new boxes have.
                                'ISSUES CAN OCCUR IF THE BOX AND LOCALE BOX TIME OFFSET ARE NOT EQUAL.
                                For i = 0 To 30
                                    ' The first of myTimeZones entries 0 to 30 with the same hours
                                    ' and minutes selects the list entry. The array must have at
                                    ' least 31 entries.
                                    If myTimeZones(i).offsetHrs = newint And myTimeZones(i).offsetMins = decpart Then
                                        timeZoneKnown = True
                                        SetTimeOffsetList(i)
                                        Exit For
                                    End If
                                Next
                                ' With no match, the offset goes into the manual entry fields as
                                ' hours and whole minutes.
                                If timeZoneKnown = True Then
                                    SetTOListAsTrue()
                                Else
                                    SetTOEnterAsTrue(newint, CInt(decpart))
                                End If

                                'these below five entries only can be done if we know the box version.... Hmmm....
                                'LOAD TIME SERVER 1
                                Dim dateServer1 As String = ""
                                ' Time servers 1 and 2 are read from dataOnly at their fields'
                                ' positions, as in sync.
                                For i As Integer = slData(24).address To slData(24).address + slData(24).length - 1
                                    dateServer1 = dateServer1 & dataOnly(i)
                                Next

                                'LOAD TIME SERVER 2
                                Dim dateServer2 As String = ""
                                For i As Integer = slData(25).address To slData(25).address + slData(25).length - 1
                                    dateServer2 = dateServer2 & dataOnly(i)
                                Next

                                Dim dateServer3 As String = ""
                                Dim dateServer4 As String = ""
                                ' Servers 3 and 4 are read only for firmware below 119; otherwise
                                ' they are passed on as empty text.
                                If ThisUnitsFirmwareVersion < 119 Then
                                    'TIME SERVER 3
                                    For i As Integer = slData(26).address To slData(26).address + slData(26).length - 1
                                        dateServer3 = dateServer3 & dataOnly(i)
                                    Next

                                    'TIME SERVER 4
                                    For i As Integer = slData(27).address To slData(27).address + slData(27).length - 1
                                        dateServer4 = dateServer4 & dataOnly(i)
                                    Next
                                End If

                                ' Each server text is stored in all four copies.
                                slData(24).now = dateServer1
                                slData(24).old = dateServer1
                                slData(24).sent = dateServer1
                                slData(24).received = dateServer1

                                slData(25).now = dateServer2
                                slData(25).old = dateServer2
                                slData(25).sent = dateServer2
                                slData(25).received = dateServer2

                                ' For older firmware, fields 26 and 27 then hold server text in
                                ' place of the line number stored above.
                                If ThisUnitsFirmwareVersion < 119 Then
                                    slData(26).now = dateServer3
                                    slData(26).old = dateServer3
                                    slData(26).sent = dateServer3
                                    slData(26).received = dateServer3

                                    slData(27).now = dateServer4
                                    slData(27).old = dateServer4
                                    slData(27).sent = dateServer4
                                    slData(27).received = dateServer4
                                End If

                                ' All four server texts go to the form in one call, empty ones
                                ' included.
                                setTimeServers(dateServer1, dateServer2, dateServer3, dateServer4)


                                'LEADING SPACES
                                If ThisUnitsFirmwareVersion > 118 Then
                                    ' The stored value is the raw byte minus one, clamped so a
                                    ' byte of 0 stores 0 rather than -1.
                                    Dim leaders As Integer = receivedBytes(slData(34).address)
                                    If leaders < 0 Then leaders = 0
                                    ' The clamp after the subtraction is the one that takes
                                    ' effect: a byte of 0 first becomes -1 here.
                                    leaders = receivedBytes(slData(34).address) - 1
                                    If leaders < 0 Then leaders = 0
                                    slData(34).now = leaders.ToString
                                    slData(34).old = leaders.ToString
                                    slData(34).sent = leaders.ToString
                                    slData(34).received = leaders.ToString
                                    setLeadingChars(leaders)
                                End If

                                'BIN AND DIR IP
                                Dim streamsTemp1 As String = Chr(receivedBytes(slData(15).address))
                                ' Each single-character option is stored as the character at its
                                ' slData address, in all four copies.
                                slData(15).now = streamsTemp1
                                slData(15).old = streamsTemp1
                                slData(15).sent = streamsTemp1
                                slData(15).received = streamsTemp1

                                'GATEWAY IP
                                Dim bIPs(3) As Byte
                                ' The slData(13) address is written as dotted decimal in all four
                                ' copies.
                                For ii As Integer = slData(13).address To slData(13).address + slData(13).length - 1
                                    bIPs(ii - slData(13).address) = receivedBytes(ii)
                                Next

                                slData(13).now = bIPs(0).ToString & "." & bIPs(1).ToString & "." & bIPs(2).ToString & "." & bIPs(3).ToString
                                slData(13).old = bIPs(0).ToString & "." & bIPs(1).ToString & "." & bIPs(2).ToString & "." & bIPs(3).ToString
                                slData(13).sent = bIPs(0).ToString & "." & bIPs(1).ToString & "." & bIPs(2).ToString & "." & bIPs(3).ToString
                                slData(13).received = bIPs(0).ToString & "." & bIPs(1).ToString & "." & bIPs(2).ToString & "." & bIPs(3).ToString

                                'SERIAL IP
                                Dim streamsTemp2 As String = Chr(receivedBytes(slData(22).address))
                                ' The slData(22) character and the slData(14) address below are
                                ' stored the same way.
                                slData(22).now = streamsTemp2
                                slData(22).old = streamsTemp2
                                slData(22).sent = streamsTemp2
                                slData(22).received = streamsTemp2

                                Dim bCAIPs(3) As Byte
                                For ii As Integer = slData(14).address To slData(14).address + slData(14).length - 1
                                    bCAIPs(ii - slData(14).address) = receivedBytes(ii)
                                Next

                                slData(14).now = bCAIPs(0).ToString & "." & bCAIPs(1).ToString & "." & bCAIPs(2).ToString & "." & bCAIPs(3).ToString
                                slData(14).old = bCAIPs(0).ToString & "." & bCAIPs(1).ToString & "." & bCAIPs(2).ToString & "." & bCAIPs(3).ToString
                                slData(14).sent = bCAIPs(0).ToString & "." & bCAIPs(1).ToString & "." & bCAIPs(2).ToString & "." & bCAIPs(3).ToString
                                slData(14).received = bCAIPs(0).ToString & "." & bCAIPs(1).ToString & "." & bCAIPs(2).ToString & "." & bCAIPs(3).ToString

                                'SERIAL LIM COMP
                                Dim streamsTemp3 As String = Chr(receivedBytes(slData(17).address))
                                ' The format, stream, outgoing, detailed and dollar-sign
                                ' characters follow the same pattern.
                                slData(17).now = streamsTemp3
                                slData(17).old = streamsTemp3
                                slData(17).sent = streamsTemp3
                                slData(17).received = streamsTemp3

                                'SERIAL START END BOTH
                                Dim streamsTemp4 As String = Chr(receivedBytes(slData(18).address))
                                slData(18).now = streamsTemp4
                                slData(18).old = streamsTemp4
                                slData(18).sent = streamsTemp4
                                slData(18).received = streamsTemp4

                                'OUTGOING STREAM
                                Dim streamsTemp5 As String = Chr(receivedBytes(slData(20).address))
                                slData(20).now = streamsTemp5
                                slData(20).old = streamsTemp5
                                slData(20).sent = streamsTemp5
                                slData(20).received = streamsTemp5

                                'DETAILED
                                Dim streamsTemp6 As String = Chr(receivedBytes(slData(21).address))
                                slData(21).now = streamsTemp6
                                slData(21).old = streamsTemp6
                                slData(21).sent = streamsTemp6
                                slData(21).received = streamsTemp6

                                'DOLLAR SETTINGS
                                Dim streamsTemp7 As String = Chr(receivedBytes(slData(16).address))
                                slData(16).now = streamsTemp7
                                slData(16).old = streamsTemp7
                                slData(16).sent = streamsTemp7
                                slData(16).received = streamsTemp7

                                'SIP DETECTED
                                Dim timeBase As Integer = receivedBytes(slData(8).address) - 1
                                ' The stored value is the raw byte minus one, in all four copies.
                                slData(8).now = timeBase.ToString
                                slData(8).old = timeBase.ToString
                                slData(8).sent = timeBase.ToString
                                slData(8).received = timeBase.ToString

                                ' The stream and format section goes to the form in one call.
                                setFormats(streamsTemp1, bIPs, streamsTemp2, bCAIPs, streamsTemp3, streamsTemp4, streamsTemp5, streamsTemp6, streamsTemp7, timeBase)

                                'New CallAcctCkb Set
                                Dim tempChar As Char = Chr(receivedBytes(slData(32).address))
                                ' Same handling of the call-monitoring and stop-dump flags as in
                                ' sync.
                                slData(32).old = tempChar
                                slData(32).now = tempChar
                                slData(32).sent = tempChar
                                slData(32).received = tempChar
                                setMonitoringCkb(tempChar)

                                'New StopDump
                                Dim tempChar2 As Char = Chr(receivedBytes(slData(30).address))
                                slData(30).old = tempChar2
                                slData(30).now = tempChar2
                                slData(30).sent = tempChar2
                                slData(30).received = tempChar2
                                setSipExtra(tempChar2) 'sip-extra ckb.

                                disableButtons() 'has to be here or will error compile since it is called False to buttons function in mod1


                            ' Network refresh: only the .old values are updated, for DHCP, the
                            ' unit MAC, the slData(7) number, the unit address, the slData(10) and
                            ' slData(31) MACs and the slData(11) and slData(12) addresses. No
                            ' display method is called.
                            Case "networkSettings"

                                ' Local working values for the network fields; they are not passed
                                ' anywhere from this branch.
                                Dim tempDHCP As String = "Y"
                                Dim boxMAC As String = ""
                                Dim boxMAC_Bytes(3) As Byte
                                Dim boxMACShorter As Integer = 0
                                Dim SipHostMAC_Bytes(3) As Byte
                                Dim gatewayMAC As String = ""
                                Dim gatewayMAC_Bytes(3) As Byte
                                Dim SipHostMAC As String = ""
                                ' The DHCP character goes into .old only.
                                Dim DHCPtemp As Char = Chr(receivedBytes(slData(9).address))
                                tempDHCP = DHCPtemp.ToString
                                slData(9).old = tempDHCP

                                For ii As Integer = slData(5).address To slData(5).address + slData(5).length - 1 'Creating boxMAC
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    boxMAC = boxMAC & tempTest & "-"
                                Next
                                boxMAC = boxMAC.Substring(0, boxMAC.Length - 1)
                                slData(5).old = boxMAC

                                ' Same high-byte-first number as in the other loaders.
                                Dim byte1 As Byte = receivedBytes(slData(7).address)
                                Dim byte2 As Byte = receivedBytes(slData(7).address + 1)
                                Dim trueSipHostNum As Int32 = Convert.ToInt32((Hex(byte1).ToString + Hex(byte2).ToString.PadLeft(2, "0"c)), 16)
                                boxMACShorter = trueSipHostNum.ToString
                                slData(7).old = boxMACShorter

                                'SET UNIT IP ADDRESS
                                For ii As Integer = slData(6).address To slData(6).address + slData(6).length - 1
                                    boxMAC_Bytes(ii - slData(6).address) = receivedBytes(ii)
                                Next
                                ' Dotted decimal from the four copied bytes, as in the other
                                ' loaders.
                                slData(6).old = Integer.Parse(boxMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(boxMAC_Bytes(3)).ToString

                                For ii As Integer = slData(10).address To slData(10).address + slData(10).length - 1
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    gatewayMAC = gatewayMAC & tempTest & "-"
                                Next
                                gatewayMAC = gatewayMAC.Substring(0, gatewayMAC.Length - 1)
                                slData(10).old = gatewayMAC

                                'GET SIP HOST MAC
                                For ii As Integer = slData(31).address To slData(31).address + slData(31).length - 1
                                    Dim tempTest As String = Hex(receivedBytes(ii))
                                    If tempTest.Length = 1 Then tempTest = "0" + tempTest
                                    SipHostMAC = SipHostMAC & tempTest & "-"
                                Next
                                SipHostMAC = SipHostMAC.Substring(0, SipHostMAC.Length - 1)
                                slData(31).old = SipHostMAC

                                'SET GATEWAY IP ADDRESS
                                For ii As Integer = slData(11).address To slData(11).address + slData(11).length - 1
                                    SipHostMAC_Bytes(ii - slData(11).address) = receivedBytes(ii)
                                Next
                                slData(11).old = Integer.Parse(SipHostMAC_Bytes(0)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(1)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(2)).ToString & "." _
                                    & Integer.Parse(SipHostMAC_Bytes(3)).ToString

                                'SET TIME SERVER 3 BYTES
                                For ii As Integer = slData(12).address To slData(12).address + slData(12).length - 1
                                    gatewayMAC_Bytes(ii - slData(12).address) = receivedBytes(ii)
                                Next
                                slData(12).old = Integer.Parse(gatewayMAC_Bytes(0)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(1)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(2)).ToString & "." _
                                     & Integer.Parse(gatewayMAC_Bytes(3)).ToString

                                ' When the local unit is in use, Mod1.boxIP becomes the broadcast
                                ' address 255.255.255.255.
                                If usingLocalUnit = True Then Mod1.boxIP = "255.255.255.255"


                        End Select 'If statements for Save and LOAD ENDS
                        ' A valid X reply ends the handler here, so none of the settingThis
                        ' handlers below see it.
                        Exit Sub
                    Else
                        ' A failed X reply goes to writeReadError.
                        writeReadError(receivedBytesOnly)
                        ' The connection is marked lost and loadSyncError is set only when no
                        ' time-format problem was found.
                        If alreadyFailed <> True Then
                            overallConnected = False
                            loadSyncError = True
                        End If
                        ' alreadyFailed is a local, so this reset only matters within this call.
                        alreadyFailed = False
                        Exit Sub
                    End If
                ElseIf Not (settingThis = "TDS1" Or settingThis = "TDS2" Or settingThis = "TDS3" Or settingThis = "TDS4" _
                    Or settingThis = "stationRouting" Or settingThis = "voiceChannelChange" Or settingThis = "dumpSettings") Then
                    ' A long reply that is not an X response is ignored unless a group routing,
                    ' station routing, voice channel change or dump settings write is pending.
                    ' Replies with 12 or fewer data characters always continue.
                    Exit Sub
                End If
            End If

            ' The data from byte 21 must equal dumpStartArray byte for byte, so dumpStartArray
            ' must be at least as long as the data.
            If settingThis = "startingDump" Then
                Dim dumpStop As Boolean = False
                ' The loop stops at the first difference; dumpStop is true only if every byte
                ' matched.
                For i As Integer = 21 To receivedBytesOnly.Length - 1
                    If receivedBytesOnly(i) <> dumpStartArray(i - 21) Then
                        dumpStop = False
                        Exit For
                    Else
                        dumpStop = True
                    End If
                Next
                ' A full match clears dumpStopped and ends the operation. A mismatch, or a reply
                ' with no data bytes, sets dumpStopped and leaves startingDump pending for the
                ' next reply.
                If dumpStop = True Then
                    dumpStopped = False
                    settingThis = "none"
                Else
                    dumpStopped = True
                End If
            End If

            ' Stopping the dump expects every data byte to be zero.
            If settingThis = "stoppingDump" Then
                Dim dumpStop As Boolean = False
                For i As Integer = 21 To receivedBytesOnly.Length - 1
                    If receivedBytesOnly(i) <> 0 Then
                        dumpStop = False
                        Exit For
                    Else
                        dumpStop = True
                    End If
                Next
                ' When every byte is zero, the dump is stopped, the operation ends and skipAmber
                ' is cleared. Otherwise dumpStopped stays false and the operation stays pending.
                If dumpStop = True Then
                    dumpStopped = True
                    settingThis = "none"
                    skipAmber = False
                Else
                    dumpStopped = False
                End If
            End If

            ' The ten bytes after the header are copied into dumpSettingsRecBytes, and
            ' dumpSettingsChanged is raised. A reply shorter than 31 bytes throws into the
            ' X-command error.
            If settingThis = "dumpSettings" Then
                dumpSettingsChanged = True
                ' Indexes 21 to 30 of receivedBytes go to positions 0 to 9.
                For i = 0 To 9
                    dumpSettingsRecBytes(i) = receivedBytes(i + 21)
                Next
                overallConnected = True
                settingThis = "none"
            End If

            ' Station routing echo. In safe mode the name is first added to the passed list, and
            ' then the echoed bytes are checked.
            If settingThis = "stationRouting" Then
                ' The name is added to the passed list before the echo is compared, so it is
                ' listed even when the echo differs.
                If mySafeMode = True Then
                    safeModeSavePassedString = safeModeSavePassedString & "Station Routing" & vbCr
                End If

                overallConnected = True
                settingThis = "none"
                ' The array is one byte longer than the reply, because a Visual Basic array bound
                ' is the highest index; the unused tail stays zero.
                Dim tempIntVector As Byte() = New Byte(receivedBytesOnly.Length) {}

                For i As Integer = 21 To receivedBytesOnly.Length - 1    'displays values being sent to unit
                    tempIntVector((i - 21)) = receivedBytesOnly(i)
                Next

                ' The echoed bytes are compared with srDataSent over the shorter of the two
                ' lengths.
                Dim matchBytes As Boolean = False
                Dim myRelativeMax As Integer = 0
                ' myRelativeMax is the shorter of the sent data and the copied array.
                If srDataSent.Length > tempIntVector.Length Then
                    myRelativeMax = tempIntVector.Length
                Else
                    myRelativeMax = srDataSent.Length
                End If
                For i As Integer = 0 To myRelativeMax - 1
                    If srDataSent(i) <> tempIntVector(i) Then
                        matchBytes = False
                        Exit For
                    Else
                        matchBytes = True
                    End If
                Next
                'putting in a QA test here - comparing data send to data expected to receive.
                'if there are any mixups, this could be a first step in finding the bug.

                If matchBytes = True Then
                    ' savedSRData is true only if every compared byte matched and at least one
                    ' byte was compared.
                    savedSRData = True
                Else
                    savedSRData = False
                End If
            End If

            ' Six bytes after the header are copied into sixRecievedBytes.
            If settingThis = "voiceChannels" Then
                For i = 0 To 5
                    sixRecievedBytes(i) = receivedBytes(i + 21)
                Next
                overallConnected = True
                settingThis = "none"
            End If

            ' The new voice-channel count is the byte at index 22, and voiceChannelsChanged is
            ' raised.
            If settingThis = "voiceChannelChange" Then
                newVoiceChannels = receivedBytes(22)
                voiceChannelsChanged = True
                overallConnected = True
                settingThis = "none"
            End If

            'Setting local voice channel change values from first receive from unit after saving. 'DMCP

            If settingThis <> "none" Then
                ' Any other pending name is looked up among slData entries 0 to 60 by name. The
                ' first match decodes the reply into .received according to its length and the
                ' setting's name, compares it with .sent, and records the result.
                For i = 0 To 60
                    If slData(i).name = settingThis Then
                        overallConnected = True

                        ' One-character replies are decoded in one of several ways depending on
                        ' the setting's name.
                        If dataOnly.Length = 1 Then 'should be a one byte response --updated 6 to 1 in length of DataOnly array 
                            ' For TIME and OPT1 the reply text is a value, not a character to
                            ' keep.
                            If slData(i).name = "TIME" Or slData(i).name = "OPT1" Then 'Command Returns String Values, Convert to Hex from Ascii
                                Dim temp As Byte() = System.Text.Encoding.Unicode.GetBytes(dataOnly)
                                If slData(i).name = "OPT1" Then
                                    ' OPT1 stores the decimal value of the character's low byte in
                                    ' UTF-16.
                                    slData(i).received = Convert.ToInt32(temp(0)).ToString
                                Else
                                    Dim StringByte As Byte = receivedBytesOnly(21)
                                    slData(i).received = Hex(StringByte)
                                End If
                            ElseIf slData(i).name = "INCR" Or slData(i).name = "OFST" Then
                                ' INCR and OFST store the character's numeric code.
                                slData(i).received = Convert.ToInt32(dataOnly(0))
                            Else
                                ' Anything else stores the character itself; STOP also updates the
                                ' monitoring checkbox.
                                slData(i).received = dataOnly 'pretty much all integers will be read as ascii values. always making receved variable a string value
                                If slData(i).name = "STOP" Then
                                    setMonitoringCkb(slData(i).received)
                                End If
                            End If
                            ' PRTD is turned into unpadded hex of each character's code, so a
                            ' single 0x1A character gives 1A.
                            If slData(i).name = "PRTD" Then 'handling stop dout command response
                                Dim temp As String = ""
                                For byteIndex As Integer = 0 To dataOnly.Length - 1
                                    temp = temp + Hex(Convert.ToInt32(dataOnly(byteIndex)))
                                Next
                                slData(i).received = temp
                            End If
                        ElseIf dataOnly.Length = 2 Then
                            ' Two-character PRTD replies use the same hex join, so 0x1A and 0x2B
                            ' give 1A2B.
                            If slData(i).name = "PRTD" Then 'handling stop dout command response
                                Dim temp As String = ""
                                For byteIndex As Integer = 0 To dataOnly.Length - 1
                                    temp = temp + Hex(Convert.ToInt32(dataOnly(byteIndex)))
                                Next
                                slData(i).received = temp
                            End If
                        ElseIf dataOnly.Length = 4 Then
                            ' For DNSS, OUT1 and OUT2, each of the four characters becomes two
                            ' padded hex digits.
                            If slData(i).name = "DNSS" Or slData(i).name = "OUT1" Or slData(i).name = "OUT2" Then 'cmd returns first hex value, then the next two digits as two characters. 
                                '81 34 192 and we need it to be 81c0'
                                Dim temp1 As String = ""
                                Dim tempy As String = ""
                                For byteIndex As Integer = 0 To dataOnly.Length - 1 'checking if values less than 16 (without a zero)
                                    tempy = Hex(Convert.ToInt32(dataOnly(byteIndex)))
                                    If tempy.Length = 1 Then tempy = "0" + tempy
                                    temp1 = temp1 & tempy
                                Next
                                slData(i).received = temp1
                            ElseIf slData(i).name = "UNIP" Or slData(i).name = "GTIP" Then 'get actual ip address
                                ' UNIP and GTIP read bytes 21 to 24 directly and write them as
                                ' dotted decimal, so the result matches the text the loaders
                                ' store.
                                Dim printNow As String = Convert.ToInt32(receivedBytesOnly(21)).ToString & "." & Convert.ToInt32(receivedBytesOnly(22)).ToString & "." _
                                & Convert.ToInt32(receivedBytesOnly(23)).ToString & "." & Convert.ToInt32(receivedBytesOnly(24)).ToString
                                slData(i).received = printNow
                            End If
                        ElseIf dataOnly.Length = 6 And (slData(i).name <> "UNIT") And (slData(i).name <> "DLST") Then 'checking for SIP address first byte - should equal 6 unless v.124d or higher. these two should not be seen importable as input.
                            ' GMAC and SIPG read bytes 21 to 26 as dashed hex, the same form the
                            ' loaders give slData(10) and slData(31), so .sent and .received can
                            ' be compared as text.
                            If slData(i).name = "GMAC" Or slData(i).name = "SIPG" Then 'finding and setting gateway macs (need to remove the last part of the address byte)
                                Dim temp1 As String = ""
                                Dim tempy As String = ""
                                For byteIndex As Integer = 21 To 26
                                    tempy = Hex(Convert.ToInt32(receivedBytesOnly(byteIndex)))
                                    If tempy.Length = 1 Then tempy = "0" + tempy
                                    temp1 = temp1 & tempy
                                    If byteIndex < 26 Then temp1 = temp1 & "-"
                                Next
                                slData(i).received = temp1
                            End If
                        Else
                            'Group Routing Changes
                            If slData(i).name = "TDS1" Or slData(i).name = "TDS2" Or slData(i).name = "TDS3" Or slData(i).name = "TDS4" Then
                                ' Group routing settings keep the reply text exactly as it
                                ' arrived.
                                slData(i).received = dataOnly
                            End If

                            ' DLST uses the unpadded hex join, the same form the loaders store, so
                            ' 3, 2, 1, 11, 1, 1 gives 321B11.
                            If slData(i).name = "DLST" Then 'Daylight Savings Byte.... 
                                Dim temp1 As String = ""
                                For byteIndex As Integer = 0 To dataOnly.Length - 1 'checking if values less than 16 (without a zero)
                                    temp1 = temp1 & Hex(Convert.ToInt32(dataOnly(byteIndex)))
                                Next
                                slData(i).received = temp1
                            End If

                            ' UNIT drops all spaces from the reply before it is stored.
                            If slData(i).name = "UNIT" Then 'Division or Unit Name Byte.... 
                                Dim temp1 As String = dataOnly.Replace(" ", "")
                                slData(i).received = temp1
                            End If
                            'End of Groupo Routing Changes
                        End If

                        ' A PRTD reply of 1A is normalised to 1A2B before the comparison with
                        ' .sent.
                        If slData(i).name = "PRTD" Then
                            If slData(i).received = "1A" Then
                                slData(i).received = "1A2B"
                            End If
                        End If


                        'Save vs Fail Start: THE TRUE/FALSE VALUE IS USED ELSEWHERE IN PROGRAM
                        If slData(i).sent = slData(i).received Then
                            ' On a match in safe mode, the setting's detailed name is collected in
                            ' the passed list.
                            If mySafeMode = True Then
                                safeModeSavePassedString = safeModeSavePassedString & slData(i).detailed & vbCr
                            End If
                            ' A success block with old, now, sent and received values is appended
                            ' to transfersLog.
                            transfersLog = transfersLog & "------Success------" & vbCr
                            transfersLog = transfersLog & System.DateTime.Now.ToLongTimeString & vbCr
                            transfersLog = transfersLog & "Changed:  " & slData(i).detailed & vbCr
                            transfersLog = transfersLog & "Old:  " & slData(i).old & vbCr
                            transfersLog = transfersLog & "Now:  " & slData(i).now & vbCr
                            transfersLog = transfersLog & "Sent:  " & slData(i).sent & vbCr
                            transfersLog = transfersLog & "Recieved:  " & slData(i).received & vbCr
                            transfersLog = transfersLog & "-------------------" & vbCr
                            ' Outside safe mode, now and old take the received value; in safe mode
                            ' the slData values are left alone.
                            If mySafeMode = False Then
                                slData(i).now = slData(i).received 'forcing now value to be true each time - as just a test
                                slData(i).old = slData(i).now 'If you don't it messes with the Progress Bar.
                            End If
                            ' Each result goes into savedCorrectly at totalSaves, which then
                            ' advances, so results are kept in arrival order.
                            savedCorrectly(Mod1.totalSaves) = True
                            Mod1.totalSaves = Mod1.totalSaves + 1
                            Exit For
                        End If
                        'Save vs Fail END

                        If mySafeMode = True Then
                            ' On a mismatch in safe mode, the detailed name is collected in the
                            ' failed list.
                            safeModeSaveFailedString = safeModeSaveFailedString & slData(i).detailed & vbCr
                        End If
                        ' A failure block with the same four values is appended to transfersLog.
                        transfersLog = transfersLog & "-------Failed-------" & vbCr
                        transfersLog = transfersLog & System.DateTime.Now.ToLongTimeString & vbCr
                        transfersLog = transfersLog & "Changed:  " & slData(i).detailed & vbCr
                        transfersLog = transfersLog & "Old:  " & slData(i).old & vbCr
                        transfersLog = transfersLog & "Now:  " & slData(i).now & vbCr
                        transfersLog = transfersLog & "Sent:  " & slData(i).sent & vbCr
                        transfersLog = transfersLog & "Recieved:  " & slData(i).received & vbCr
                        transfersLog = transfersLog & "----------------------" & vbCr
                        ' In safe mode the loop exits here, so a failure is not written to
                        ' savedCorrectly and totalSaves does not advance.
                        If mySafeMode = True Then Exit For
                        ' Outside safe mode, a failure is recorded as False in the next result
                        ' slot.
                        savedCorrectly(Mod1.totalSaves) = False
                        Mod1.totalSaves = Mod1.totalSaves + 1
                        Exit For
                    End If
                Next
                ' settingThis is reset even when no slData entry had the pending name.
                settingThis = "none"
            End If
        Catch ex As Exception
            ' Any exception in the X-response or setting stage is shown with its full text; the
            ' datagram is then dropped, and settingThis keeps whatever value it had.
            MsgBox("X-command error: " + ex.ToString)
        End Try

    End Sub


End Class

End Namespace
