' Reads a saved configuration file and loads its settings into the main form and into the shared
' slData and grData tables. The file is never parsed as XML. Each field is found by plain IndexOf
' searches for its opening and closing tags, taking the first occurrence. Most fields set both old
' and now on the same slData entry, and several also set a form control. Some fields are read only
' when they are present or when ThisUnitsFirmwareVersion is high enough. The extraSIP field sends
' a message to the unit over UDP. Every path ends with sync(True).
Imports System.Text.RegularExpressions
Imports System.IO

Namespace DraviVia
Partial Module Mod1
    ''' <summary>
    ''' Declared without a type, so it is an Object and the comparisons with 106 and 133 below are
    ''' late-bound. This sub reads it but does not set it, so it must already hold the unit's
    ''' version before a load.
    ''' </summary>
    Public ThisUnitsFirmwareVersion

    ''' <summary>
    ''' myFilename may be a bare file name, which is looked up in the Backups folder, or a rooted
    ''' path, which is used unchanged. The file must begin with "&lt;config&gt;" to be parsed at
    ''' all.
    ''' </summary>
    Public Sub configSettingsLoadLastKnown(ByVal myFilename As String)
        'load the last known config that the program used.
        Dim myString As String = ""

        ' The trailing backslash matters because the file name is appended by plain string
        ' concatenation further down.
        Dim myBackUpFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\Backups\"
        If Not System.IO.Directory.Exists(myBackUpFolder) Then
            System.IO.Directory.CreateDirectory(myBackUpFolder)
        End If

        ' This changes the current directory for the whole process, not just for this sub, so
        ' later relative paths resolve against the Backups folder.
        System.IO.Directory.SetCurrentDirectory(myBackUpFolder)
        ' Clearing the folder prefix lets the same concatenation below produce the full path
        ' unchanged when the caller passes an absolute path.
        If IO.Path.IsPathRooted(myFilename) Then myBackUpFolder = "" ' a file picked by Load from file

        ' A bare file name is looked for in the Backups folder; a full path is used as it is.
        If File.Exists(myBackUpFolder & myFilename) Then
            ' If the read fails, the user sees this message and myString stays empty, so the
            ' format check below also fails and a second message follows.
            Try  'Pass the file path and the file name to the StreamReader constructor.
                Using sr As StreamReader = New StreamReader(myBackUpFolder & myFilename)
                    myString = sr.ReadToEnd()  'Read the stream to a string.
                End Using
            Catch e As Exception
                ' e.ToString includes the exception type and stack trace, not just the message.
                MsgBox("The file could not be loaded:" & e.ToString)
            End Try


            ' The length guard keeps Substring from throwing on files shorter than eight
            ' characters. The match is exact and case-sensitive at position 0, so any leading
            ' whitespace sends the file to the incorrect-format branch.
            If myString.Length >= 8 AndAlso myString.Substring(0, 8) = "<config>" Then
                'file MIGHT be in the correct format. This could be expanded to check for more entries, wrt the format.
                Dim startPos As Integer = 0
                ' For each field below, startPos is the opening tag's index plus that tag's own
                ' length, and the value length is endPos minus startPos.
                Dim endPos As Integer = 0

                'serial number
                startPos = myString.IndexOf("<serial>") + 8
                ' Worked example: if "<serial>" starts at index 8, the value starts at 16. If
                ' "</serial>" is at 22, Substring(16, 6) returns the six characters between the
                ' tags. The unconditional fields must each be present with their closing tag,
                ' because a missing tag gives a bad start or a negative length, which Substring
                ' rejects.
                endPos = myString.IndexOf("</serial>")
                frmMain.lbSerialNumber.Text = myString.Substring(startPos, (endPos - startPos))

                'firmware version
                startPos = myString.IndexOf("<fVersion>") + 10
                endPos = myString.IndexOf("</fVersion>")
                ' Only the label changes here. ThisUnitsFirmwareVersion, which gates the optional
                ' fields later, is not taken from this value.
                frmMain.lbFirmwareVersion.Text = myString.Substring(startPos, (endPos - startPos))

                'voice channels
                startPos = myString.IndexOf("<voiceChannels>") + 15
                endPos = myString.IndexOf("</voiceChannels>")
                frmMain.lbVoiceChannels.Text = myString.Substring(startPos, (endPos - startPos))

                'unit number
                startPos = myString.IndexOf("<unitNumber>") + 12
                endPos = myString.IndexOf("</unitNumber>")
                Dim ThisUnit As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.tbUnitNumber.Text = ThisUnit
                ' Writing the same value to old and now makes the loaded value both the baseline
                ' and the current setting for this entry.
                slData(2).old = ThisUnit
                slData(2).now = ThisUnit

                'dhcp true/false
                startPos = myString.IndexOf("<dhcpTrue>") + 10
                endPos = myString.IndexOf("</dhcpTrue>")
                Dim ThingToCheck As String = myString.Substring(startPos, (endPos - startPos))
                slData(9).old = ThingToCheck
                slData(9).now = ThingToCheck

                ' Both the word forms and the single letters are accepted. Any other value shows a
                ' message, and loading continues with both radio buttons left as they were.
                If ThingToCheck = "True" Or ThingToCheck = "Y" Then
                    frmMain.rbDHCP.Checked = True
                ElseIf ThingToCheck = "False" Or ThingToCheck = "N" Then
                    frmMain.rbStatic.Checked = True
                Else
                    MsgBox("Error loading DHCP settings.")
                End If

                'sip host
                startPos = myString.IndexOf("<sipHost>") + 9
                endPos = myString.IndexOf("</sipHost>")
                Dim thingToCheck2 As String = myString.Substring(startPos, (endPos - startPos))
                ' sipHost is read again after the static-address block. Both reads take the first
                ' occurrence, so they store the same value.
                frmMain.miSIPHostMAC.Text = thingToCheck2
                slData(31).old = thingToCheck2
                slData(31).now = thingToCheck2

                'unit mac address
                startPos = myString.IndexOf("<unitMAC>") + 9
                endPos = myString.IndexOf("</unitMAC>")
                Dim thingToCheck3 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.lbUnitMAC.Text = thingToCheck3
                slData(5).old = thingToCheck3
                slData(5).now = thingToCheck3

                ' The unit IP, gateway IP and gateway MAC are read only when DHCP is off. With
                ' DHCP on, those tags are ignored, and their controls and slData entries keep
                ' whatever they held before.
                If ThingToCheck = "N" Or ThingToCheck = "False" Then
                    'dhcp is false, so get unit ip address and gateway ip address as well.
                    startPos = myString.IndexOf("<unitIP>") + 8
                    endPos = myString.IndexOf("</unitIP>")
                    Dim thingToCheck4 As String = myString.Substring(startPos, (endPos - startPos))
                    frmMain.ipUnitIPAddress.Text = thingToCheck4
                    slData(6).old = thingToCheck4
                    slData(6).now = thingToCheck4

                    startPos = myString.IndexOf("<gatewayIP>") + 11
                    endPos = myString.IndexOf("</gatewayIP>")
                    Dim thingToCheck5 As String = myString.Substring(startPos, (endPos - startPos))
                    frmMain.ipGatewayAddress.Text = thingToCheck5
                    slData(11).old = thingToCheck5
                    slData(11).now = thingToCheck5

                    'gateway mac address
                    startPos = myString.IndexOf("<gatewayMAC>") + 12
                    endPos = myString.IndexOf("</gatewayMAC>")
                    Dim thingToCheck8 As String = myString.Substring(startPos, (endPos - startPos))
                    frmMain.miGatewayMACAddress.Text = thingToCheck8
                    slData(10).old = thingToCheck8
                    slData(10).now = thingToCheck8

                End If

                'sip host
                startPos = myString.IndexOf("<sipHost>") + 9
                endPos = myString.IndexOf("</sipHost>")
                Dim thingToCheck6 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.miSIPHostMAC.Text = thingToCheck6
                slData(31).old = thingToCheck6
                slData(31).now = thingToCheck6

                'dest port
                startPos = myString.IndexOf("<destPort>") + 10
                endPos = myString.IndexOf("</destPort>")
                Dim thingToCheck7 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.cbDestPort.Text = thingToCheck7
                slData(7).old = thingToCheck7
                slData(7).now = thingToCheck7

                'listen port
                startPos = myString.IndexOf("<listPort>") + 10
                endPos = myString.IndexOf("</listPort>")
                Dim thingToCheck30 As String = myString.Substring(startPos, (endPos - startPos))
                ' listPort goes only into slData(8) and updates no control. The same is true below
                ' for timeOffset, hexDLST, mode, ipBroadcast and baud.
                slData(8).old = thingToCheck30
                slData(8).now = thingToCheck30

                'dns
                startPos = myString.IndexOf("<dns>") + 5
                endPos = myString.IndexOf("</dns>")
                ' Despite the variable name, this holds the value of the <dns> tag. That value
                ' goes to the DNS box and to slData(12).
                Dim defaultGateway As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.ipDNSAddress.Text = defaultGateway
                slData(12).old = defaultGateway
                slData(12).now = defaultGateway

                'time offset
                startPos = myString.IndexOf("<timeOffset>") + 12
                endPos = myString.IndexOf("</timeOffset>")
                Dim thingToCheck96 As String = myString.Substring(startPos, (endPos - startPos))
                slData(23).old = thingToCheck96
                slData(23).now = thingToCheck96

                'time offset radiobutton
                startPos = myString.IndexOf("<rbTOListTrue>") + 14
                endPos = myString.IndexOf("</rbTOListTrue>")
                ' "True" uses one combo, whose index comes from timeOffsetHours. "False" uses two
                ' combos, whose indices come from timeOffsetHours and timeOffsetMins. Any other
                ' text shows a message and selects nothing.
                If myString.Substring(startPos, (endPos - startPos)) = "True" Then
                    frmMain.rbTOList.Checked = True

                    startPos = myString.IndexOf("<timeOffsetHours>") + 17
                    endPos = myString.IndexOf("</timeOffsetHours>")

                    ' The stored number is used directly as a SelectedIndex, so "3" selects the
                    ' fourth item. The value must be numeric and within the combo's item count, or
                    ' the parse or the assignment throws.
                    Dim myHoursIndex = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    frmMain.cbTimeOffset.SelectedIndex = myHoursIndex

                ElseIf myString.Substring(startPos, (endPos - startPos)) = "False" Then
                    frmMain.rbTOEnter.Checked = True

                    startPos = myString.IndexOf("<timeOffsetHours>") + 17
                    endPos = myString.IndexOf("</timeOffsetHours>")
                    ' Both numbers are parsed before either combo is set. If the minutes fail to
                    ' parse, neither combo changes.
                    Dim myHoursIndex = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<timeOffsetMins>") + 16
                    endPos = myString.IndexOf("</timeOffsetMins>")
                    Dim myMinsIndex = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    frmMain.cbTOHours.SelectedIndex = myHoursIndex
                    frmMain.cbTOMins.SelectedIndex = myMinsIndex
                Else
                    MsgBox("Error loading radio buttons for time offset.")
                End If

                'dlst
                startPos = myString.IndexOf("<hexDLST>") + 9
                endPos = myString.IndexOf("</hexDLST>")
                Dim thingToCheck30a As String = myString.Substring(startPos, (endPos - startPos))
                slData(28).old = thingToCheck30a
                slData(28).now = thingToCheck30a

                startPos = myString.IndexOf("<dlst>") + 6
                endPos = myString.IndexOf("</dlst>")
                Dim thingToCheck86 As String = myString.Substring(startPos, (endPos - startPos))
                ' Only "Y" reads the six start and end indices. "N" only unchecks the box and
                ' leaves the six combos as they were. Anything else shows a message.
                If thingToCheck86 = "Y" Then
                    '--------- DST TRUE-----------
                    startPos = myString.IndexOf("<dlstStartPos>") + 14
                    endPos = myString.IndexOf("</dlstStartPos>")
                    ' All six indices are parsed first and assigned together afterwards. A parse
                    ' failure in any of them therefore leaves every DST combo unchanged.
                    Dim thingToCheck87 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<dlstStartDay>") + 14
                    endPos = myString.IndexOf("</dlstStartDay>")
                    Dim thingToCheck88 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<dlstStartMonth>") + 16
                    endPos = myString.IndexOf("</dlstStartMonth>")
                    Dim thingToCheck89 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<dlstEndPos>") + 12
                    endPos = myString.IndexOf("</dlstEndPos>")
                    Dim thingToCheck90 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<dlstEndDay>") + 12
                    endPos = myString.IndexOf("</dlstEndDay>")
                    Dim thingToCheck91 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    startPos = myString.IndexOf("<dlstEndMonth>") + 14
                    endPos = myString.IndexOf("</dlstEndMonth>")
                    Dim thingToCheck92 = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    frmMain.cbDSTS1.SelectedIndex = thingToCheck87
                    frmMain.cbDSTS2.SelectedIndex = thingToCheck88
                    frmMain.cbDSTS3.SelectedIndex = thingToCheck89
                    frmMain.cbDSTE1.SelectedIndex = thingToCheck90
                    frmMain.cbDSTE2.SelectedIndex = thingToCheck91
                    frmMain.cbDSTE3.SelectedIndex = thingToCheck92

                    frmMain.ckbDLST.Checked = True
                ElseIf thingToCheck86 = "N" Then
                    '------------- DLST N --------------
                    frmMain.ckbDLST.Checked = False
                Else
                    MsgBox("Error loading daylight savings time settings.")
                End If

                'time server1
                startPos = myString.IndexOf("<tServer1>") + 10
                endPos = myString.IndexOf("</tServer1>")
                Dim thingToCheck40 As String = myString.Substring(startPos, (endPos - startPos))
                ' The text box shows the value with all spaces removed, while slData keeps the raw
                ' text. A padded value is therefore shown trimmed but compared and stored with its
                ' spaces.
                frmMain.tbTimeServer1.Text = thingToCheck40.Replace(" ", "")
                slData(24).old = thingToCheck40
                slData(24).now = thingToCheck40

                'time server2
                startPos = myString.IndexOf("<tServer2>") + 10
                endPos = myString.IndexOf("</tServer2>")
                Dim thingToCheck41 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.tbTimeServer2.Text = thingToCheck41.Replace(" ", "")
                slData(25).old = thingToCheck41
                slData(25).now = thingToCheck41

                'time server3
                startPos = myString.IndexOf("<tServer3>") + 10
                endPos = myString.IndexOf("</tServer3>")
                Dim thingToCheck42 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.tbTimeServer3.Text = thingToCheck42.Replace(" ", "")
                slData(26).old = thingToCheck42
                slData(26).now = thingToCheck42

                'time server4
                startPos = myString.IndexOf("<tServer4>") + 10
                endPos = myString.IndexOf("</tServer4>")
                Dim thingToCheck43 As String = myString.Substring(startPos, (endPos - startPos))
                frmMain.tbTimeServer4.Text = thingToCheck43.Replace(" ", "")
                slData(27).old = thingToCheck43
                slData(27).now = thingToCheck43

                'data format
                startPos = myString.IndexOf("<mode>") + 6
                endPos = myString.IndexOf("</mode>")
                Dim thingToCheck22 As String = myString.Substring(startPos, (endPos - startPos))
                slData(15).old = thingToCheck22
                slData(15).now = thingToCheck22

                'ip broadcast
                startPos = myString.IndexOf("<ipBroadcast>") + 13
                endPos = myString.IndexOf("</ipBroadcast>")
                Dim thingToCheck35 As String = myString.Substring(startPos, (endPos - startPos))
                slData(13).old = thingToCheck35
                slData(13).now = thingToCheck35

                'baud rate
                startPos = myString.IndexOf("<baud>") + 6
                endPos = myString.IndexOf("</baud>")
                Dim thingToCheck38 As String = myString.Substring(startPos, (endPos - startPos))
                slData(22).old = thingToCheck38
                slData(22).now = thingToCheck38

                '---------------------------------------------------

                If thingToCheck22 = "I" Then
                    '= "Integrated"
                    frmMain.rbBroadcast.Checked = True
                    ' The ipBroadcast value reaches a control only in integrated mode "I". In the
                    ' other modes it lives only in slData(13).
                    frmMain.ipDestination.Text = thingToCheck35
                    'check radio button for integrated mode, 
                    ' load ip broadcast into appropriate box

                ElseIf thingToCheck22 = "G" Then
                    '= "Generic"
                    frmMain.rbSR.Checked = True

                ElseIf thingToCheck22 = "S" Then
                    '= "Serial"
                    frmMain.rbSerial.Checked = True

                    'check radio button for serial mode,
                    ' check radio button for appropriate baud rate

                    If thingToCheck38 = "1" Then
                        ' Baud codes are single characters: "1", "3" and "9" select the 1200,
                        ' 38400 and 9600 buttons. They are applied only when the mode is serial
                        ' "S", even though slData(22) is stored for every mode.
                        frmMain.rb1200.Checked = True
                    ElseIf thingToCheck38 = "3" Then
                        frmMain.rb38400.Checked = True
                    ElseIf thingToCheck38 = "9" Then
                        frmMain.rb9600.Checked = True
                    Else
                        MsgBox("Error loading baud rate.")
                    End If

                Else
                    ' An unknown mode letter shows a message, but the rest of the file still
                    ' loads.
                    MsgBox("Error loading data format mode.")
                End If

                'call accounting ip address
                startPos = myString.IndexOf("<callAccIP>") + 11
                endPos = myString.IndexOf("</callAccIP>")
                Dim thingToCheck10 As String = myString.Substring(startPos, (endPos - startPos))
                slData(14).now = thingToCheck10
                slData(14).old = thingToCheck10
                'if the call accounting ip is 0.0.0.0 or empty, call accounting is unchecked.

                If thingToCheck10 = "0.0.0.0" Or thingToCheck10 = "00.00.00.00" Or thingToCheck10 = "000.000.000.000" Or thingToCheck10 = "" Then
                    ' Empty text and the three zero-padded spellings of all zeros are treated as
                    ' off. Any other value turns call accounting on and fills the IP box.
                    ' slData(14) keeps the file value either way, and in the off case the IP box
                    ' is left untouched.
                    frmMain.ckbCallAccounting.Checked = False
                Else
                    frmMain.ckbCallAccounting.Checked = True
                    frmMain.ipCallAccounting.Text = thingToCheck10
                End If

                'limited cdr format
                startPos = myString.IndexOf("<limitedFormat>") + 15
                endPos = myString.IndexOf("</limitedFormat>")
                Dim thingToCheck54 As String = (myString.Substring(startPos, (endPos - startPos)))
                'True = L, False = C
                slData(17).now = thingToCheck54
                slData(17).old = thingToCheck54
                ' "L" checks the box and "C" unchecks it. Any other value shows a message, and the
                ' checkbox state is left as it was.
                If thingToCheck54 = "L" Then
                    frmMain.ckbLimitedFormat.Checked = True
                ElseIf thingToCheck54 = "C" Then
                    frmMain.ckbLimitedFormat.Checked = False
                Else
                    MsgBox("Error loading limited format settings.")
                End If

                'print appropriate
                startPos = myString.IndexOf("<oput>") + 6
                endPos = myString.IndexOf("</oput>")
                Dim thingToCheck1 As String = myString.Substring(startPos, (endPos - startPos))
                slData(18).old = thingToCheck1
                slData(18).now = thingToCheck1

                ' "S", "E" and "B" select the start, end and both buttons. Any other letter shows
                ' a message and changes no button.
                If thingToCheck1 = "S" Then
                    frmMain.rbDLStart.Checked = True
                ElseIf thingToCheck1 = "E" Then
                    frmMain.rbDLEnd.Checked = True
                ElseIf thingToCheck1 = "B" Then
                    frmMain.rbDLBoth.Checked = True
                Else
                    MsgBox("Error loading start/end/both settings.")
                End If

                'outbound records
                startPos = myString.IndexOf("<outbound>") + 10
                endPos = myString.IndexOf("</outbound>")
                Dim thingToCheck52 As String = myString.Substring(startPos, (endPos - startPos))
                'True = Y, False = N
                slData(20).old = thingToCheck52
                slData(20).now = thingToCheck52
                ' The "Y" and "N" pattern used here repeats for detailed and leading: exactly
                ' those two letters set the checkbox, and anything else shows a message while the
                ' slData value is still stored.
                If thingToCheck52 = "Y" Then
                    frmMain.ckbOutbound.Checked = True
                ElseIf thingToCheck52 = "N" Then
                    frmMain.ckbOutbound.Checked = False
                Else
                    MsgBox("Error loading outgoing settings.")
                End If

                'detailed records
                startPos = myString.IndexOf("<detailed>") + 10
                endPos = myString.IndexOf("</detailed>")
                Dim thingToCheck55 As String = myString.Substring(startPos, (endPos - startPos))
                'True = Y, False = N
                slData(21).old = thingToCheck55
                slData(21).now = thingToCheck55
                If thingToCheck55 = "Y" Then
                    frmMain.ckbDetailed.Checked = True
                ElseIf thingToCheck55 = "N" Then
                    frmMain.ckbDetailed.Checked = False
                Else
                    MsgBox("Error loading detailed settings.")
                End If

                'leading dollar
                startPos = myString.IndexOf("<leading>") + 9
                endPos = myString.IndexOf("</leading>")
                Dim thingToCheck53 As String = myString.Substring(startPos, (endPos - startPos))
                'True = Y, False = N
                slData(16).old = thingToCheck53
                slData(16).now = thingToCheck53
                If thingToCheck53 = "Y" Then
                    frmMain.ckbDollar.Checked = True
                ElseIf thingToCheck53 = "N" Then
                    frmMain.ckbDollar.Checked = False
                Else
                    MsgBox("Error loading dollar sign settings.")
                End If

                ' Contains matches the bare word, so "<extDigitsNum>" alone is enough to enter
                ' this block. Once inside, both extDigitsNum and extDigits tags must be present.
                If myString.Contains("extDigits") Then
                    frmMain.ckbExtDigits.Enabled = True

                    ' Using the tag's Length gives the same offset as a literal 14, without
                    ' counting characters by hand.
                    startPos = myString.IndexOf("<extDigitsNum>") + "<extDigitsNum>".Length
                    endPos = myString.IndexOf("</extDigitsNum>")
                    Dim extDigitsNum As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    startPos = myString.IndexOf("<extDigits>") + 11
                    endPos = myString.IndexOf("</extDigits>")
                    ' Boolean.Parse accepts "True" or "False" in any letter case, with surrounding
                    ' whitespace. Anything else throws FormatException.
                    Dim extDigitsBool As Boolean = Boolean.Parse(myString.Substring(startPos, (endPos - startPos)))

                    ' The digit count is applied to the up-down control only when the feature is
                    ' on. When it is off, the control keeps its previous value.
                    If extDigitsBool Then
                        frmMain.ckbExtDigits.Checked = True

                        'load the number of digits
                        frmMain.ndExtDigits.Value = extDigitsNum
                    Else
                        frmMain.ckbExtDigits.Checked = False
                    End If

                End If

                If myString.Contains("dups") Then
                    startPos = myString.IndexOf("<dups>") + 6
                    ' The search for "</dups" has no closing bracket, but it still finds where the
                    ' closing tag starts, so the length comes out the same. The same applies to
                    ' startingLine, leadingDigits, extraSIP and leadingChars below.
                    endPos = myString.IndexOf("</dups")
                    Dim myValue As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    frmMain.ndMultiPackets.Enabled = True
                    frmMain.btnSetDups.Enabled = True
                    frmMain.btnSetDups.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.ndMultiPackets.Value = myValue
                End If

                ' The line offset is loaded only when the tag exists and the unit's firmware
                ' version is at least 133. Otherwise the control and its button keep their
                ' previous state.
                If (((myString.Contains("startingLine")) And (ThisUnitsFirmwareVersion >= 133))) Then
                    startPos = myString.IndexOf("<startingLine>") + 14
                    endPos = myString.IndexOf("</startingLine")

                    frmMain.ndLineOffset.Enabled = True
                    frmMain.btnSaveLnOffset.Enabled = True
                    frmMain.btnSaveLnOffset.BackColor = Color.FromArgb(255, 255, 192)

                    Dim myValue As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    ' The value is clamped to 1 through 50 before it is assigned. For example, 0
                    ' becomes 1 and 75 becomes 50.
                    If myValue < 1 Then

                        myValue = 1
                    ElseIf myValue > 50 Then

                        myValue = 50
                    End If

                    frmMain.ndLineOffset.Value = myValue

                End If

                If myString.Contains("leadingDigits") Then
                    startPos = myString.IndexOf("<leadingDigits>") + 15
                    endPos = myString.IndexOf("</leadingDigits")

                    Dim myValue As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    ' Unlike the line offset, this value is assigned unclamped. A number outside
                    ' the up-down control's Minimum to Maximum range makes the assignment throw.
                    frmMain.ndOmitLeadingDigits.Value = myValue
                End If

                ' The stored "1" maps to "Y", and any other text maps to "N". This setting is not
                ' just shown; it is sent to the unit, and the checkbox then follows
                ' slData(30).received rather than the file.
                If myString.Contains("extraSIP") Then 'Extended addressing will show in backups as 1.
                    startPos = myString.IndexOf("<extraSIP>") + 10
                    endPos = myString.IndexOf("</extraSIP")

                    Dim extendedAddressing As String = "N"
                    If myString.Substring(startPos, (endPos - startPos)) = "1" Then
                        extendedAddressing = "Y"
                    End If

                    ' mySafeMode and the leading-character flags are set only for the duration of
                    ' the send. Safe mode is put back to its earlier value afterwards.
                    Dim saveSafeMode As Boolean = mySafeMode

                    mySafeMode = True 'disable certain functions in safe mode.
                    skipSettingLeadingChars = True
                    settingThis = "SNDD"

                    ' The value being sent is recorded in slData(30).sent before the exchange
                    ' starts.
                    slData(30).sent = extendedAddressing

                    ' The connected flag is cleared before udpConnect is called with empty
                    ' arguments. Connect, send, disconnect and isSaved must run in that order.
                    overallConnected = False
                    Call udpConnect("", "")
                    ' The message is a fixed command prefix followed by the single "Y" or "N"
                    ' chosen above.
                    Call udpSendMessage("^^VxWSNDD" & extendedAddressing)
                    Call udpDisconnect()
                    Call isSaved()

                    If slData(30).received = "Y" Then
                        frmMain.ckbExtraSipFields.Checked = True
                    Else
                        frmMain.ckbExtraSipFields.Checked = False
                    End If

                    skipSettingLeadingChars = False
                    ' Both leading-character flags are cleared here, including
                    ' settingLeadingChars, which this block never set.
                    settingLeadingChars = False


                    mySafeMode = saveSafeMode 'reenable certain functions.

                End If

                ' This check searches for the full opening tag, not just the bare word. The parsed
                ' number is used directly as a SelectedIndex.
                If myString.Contains("<formatting>") Then
                    startPos = myString.IndexOf("<formatting>") + 12
                    endPos = myString.IndexOf("</formatting>")

                    Dim myValue As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                    frmMain.cbSigFormat.SelectedIndex = myValue

                End If

                If myString.Contains("callParking") Then
                    ' On firmware below 106, call parking is disabled and unchecked whatever the
                    ' file says.
                    If Not (ThisUnitsFirmwareVersion < 106) Then
                        startPos = myString.IndexOf("<callParking>") + 13
                        endPos = myString.IndexOf("</callParking>")

                        frmMain.ckbCallParking.Checked = Boolean.Parse(myString.Substring(startPos, (endPos - startPos)))
                        ' The handler is called directly because setting Checked to the value it
                        ' already has raises no CheckedChanged event. Calling it makes the
                        ' handler's effects run even then.
                        Call frmMain.ckbCallParking_CheckedChanged(New Object, New System.EventArgs)
                    Else
                        frmMain.ckbCallParking.Enabled = False
                        frmMain.ckbCallParking.Checked = False
                    End If
                End If

                If myString.Contains("leadingChars") Then
                    startPos = myString.IndexOf("<leadingChars>") + 14
                    endPos = myString.IndexOf("</leadingChars")

                    Dim myValue As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))
                    ' The flag is set before the value change and stays True through sync(True).
                    ' It is cleared only at the end of this sub.
                    settingLeadingChars = True
                    frmMain.ndOmitLeadingChars.Value = myValue

                    ' Only now is written for this entry. Its old value is left as it was, unlike
                    ' most fields above.
                    slData(34).now = myValue.ToString
                End If

                startPos = myString.IndexOf("<grEntries>") + 11
                endPos = myString.IndexOf("</grEntries>")

                ' The grEntries tag is required. Its count sets both grEntries and grEntriesOld,
                ' and it controls how many records are read from grData and grDataOld, which must
                ' have at least that many elements.
                Dim entries As Integer = Integer.Parse(myString.Substring(startPos, (endPos - startPos)))

                grEntries = entries
                grEntriesOld = grEntries

                If entries > 0 Then

                    ' myStringTemp runs from the first "<s>" to the second-last character of the
                    ' file. For a 500-character file with "<s>" at 300, the length is 500 - 300 -
                    ' 1 = 199, which covers indices 300 through 498.
                    startPos = myString.IndexOf("<s>")
                    endPos = myString.Length - startPos - 1
                    Dim myStringTemp As String = myString.Substring(startPos, endPos)

                    ' Each pass reads the first s, c, p and i values still left in myStringTemp,
                    ' then cuts the text after "</i>". Within each record, "</i>" must come after
                    ' the other three fields.
                    For i As Integer = 0 To entries - 1
                        startPos = myStringTemp.IndexOf("<s>") + 3
                        endPos = myStringTemp.IndexOf("</s>")
                        grData(i).stationName = myStringTemp.Substring(startPos, (endPos - startPos))
                        grDataOld(i).stationName = grData(i).stationName

                        startPos = myStringTemp.IndexOf("<c>") + 3
                        endPos = myStringTemp.IndexOf("</c>")
                        grData(i).comIP = myStringTemp.Substring(startPos, (endPos - startPos))
                        grDataOld(i).comIP = grData(i).comIP

                        startPos = myStringTemp.IndexOf("<p>") + 3
                        endPos = myStringTemp.IndexOf("</p>")
                        grData(i).phoneMAC = myStringTemp.Substring(startPos, (endPos - startPos))
                        grDataOld(i).phoneMAC = grData(i).phoneMAC

                        startPos = myStringTemp.IndexOf("<i>") + 3
                        endPos = myStringTemp.IndexOf("</i>")
                        grData(i).phoneID = myStringTemp.Substring(startPos, (endPos - startPos))
                        grDataOld(i).phoneID = grData(i).phoneID

                        ' endPos is the position of "</i>". Adding 4 skips past it. For example, with
                        ' length 100 and "</i>" at 40, the next text is positions 44 to 99 (56
                        ' characters).
                        myStringTemp = myStringTemp.Substring(endPos + 4)
                    Next

                    ' The grid is emptied before rows are added, so row i lines up with grData(i)
                    ' for every entry.
                    frmMain.dgvMainRoutingTable.Rows.Clear()

                    For i As Integer = 0 To entries - 1

                        frmMain.dgvMainRoutingTable.Rows.Add()

                        frmMain.dgvMainRoutingTable.Rows(i).Cells(0).Value = grData(i).stationName
                        frmMain.dgvMainRoutingTable.Rows(i).Cells(1).Value = grData(i).comIP
                        frmMain.dgvMainRoutingTable.Rows(i).Cells(2).Value = grData(i).phoneMAC
                        frmMain.dgvMainRoutingTable.Rows(i).Cells(3).Value = grData(i).phoneID

                    Next
                Else
                    ' A count of zero clears the grid. grData and grDataOld are not touched in
                    ' that case.
                    frmMain.dgvMainRoutingTable.Rows.Clear()
                End If

                ' The pattern looks in the file name, not the file contents. It matches one or two
                ' digits, a dash, one or two digits, a dash and four digits, and the first such
                ' match is shown in the status text.
                Dim match As Match = Regex.Match(myFilename, "(\d{1,2})-(\d{1,2})-(\d{4})")

                If match.Success Then
                    frmMain.tsLocation.Text = "Location: Last Known: " & match.Value
                Else
                    frmMain.tsLocation.Text = "Location: Last Known"
                End If

                ' A green status bar marks a successful load. The format-error branch below sets a
                ' coral bar instead.
                frmMain.ssMain.BackColor = Color.LightGreen

                LogWindow.disableButtons()

                Call tMsgBox("File Loaded.", True, 1000, True, False)

            Else
                ' Format failure changes only the status bar and the message. No settings are
                ' read.
                MsgBox("File seems to be in incorrect format.")
                frmMain.tsLocation.Text = "Location: Error loading from file"
                frmMain.ssMain.BackColor = Color.LightCoral
            End If
        Else
            'throw up an error message, file not found.
            MsgBox("File not found.", , "Error")
        End If

        ' sync(True) runs on every path, including file not found and format failure.
        ' settingLeadingChars is cleared only after sync(True) returns.
        Call sync(True)
        settingLeadingChars = False
    End Sub
End Module
End Namespace
