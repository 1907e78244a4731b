' Loads the device's default settings from a tagged text file in the current user's Documents
' folder and fills the main form's controls from it. It also seeds the shared slData, grData and
' grDataOld arrays. configSettingsDefaults reads the whole file, checks that it begins with
' "<config>", and then takes each value from the text between its opening and closing tag, found
' with IndexOf. Most values go into both the old and now fields of a fixed slData slot, so the two
' fields agree after loading. One optional setting is sent to the unit at once over UDP, with
' module flags set around that exchange and restored afterwards. Whatever the outcome, the method
' ends by calling sync(True), setting LoadingApp and starting the form's NIC check timer.
Imports System.IO

Namespace DraviVia
Partial Module Mod1

    ''' <summary>
    ''' Set to True only at the very end of configSettingsDefaults, after the defaults are applied
    ''' and sync(True) has run; nothing here sets it back to False.
    ''' </summary>
    Public LoadingApp As Boolean
    ''' <summary>
    ''' Names the setting currently being exchanged with the unit; configSettingsDefaults sets it to
    ''' "SNDD" just before sending the extra SIP option.
    ''' </summary>
    Public settingThis As String

    ''' <summary>
    ''' configSettingsDefaults saves this flag, forces it to True while the extra SIP option is
    ''' sent, and then restores the saved value, so its value before and after that send is the
    ''' same.
    ''' </summary>
    Public mySafeMode As Boolean


    ''' <summary>
    ''' configSettingsDefaults sets this to False after the extra SIP send, whatever it held before.
    ''' </summary>
    Public settingLeadingChars As Boolean
    ''' <summary>
    ''' True only while configSettingsDefaults sends the extra SIP option, then set back to False.
    ''' </summary>
    Public skipSettingLeadingChars As Boolean

    ''' <summary>
    ''' Routing table entry count, set from the &lt;grEntries&gt; tag; it is the number of grData
    ''' rows filled and shown in the grid.
    ''' </summary>
    Public grEntries As Integer
    ''' <summary>
    ''' Copied from grEntries on load, so the current and previous counts start out equal.
    ''' </summary>
    Public grEntriesOld As Integer
    ''' <summary>
    ''' Routing entries are indexed from 0 to grEntries - 1. This module writes into existing
    ''' elements and never resizes the array, so it must already hold at least grEntries elements
    ''' before the defaults load.
    ''' </summary>
    Public grData() As groupRoutingData
    ''' <summary>
    ''' Parallel copy of grData; each loaded entry gets the same four field values here.
    ''' </summary>
    Public grDataOld() As groupRoutingData
    ''' <summary>
    ''' Settings indexed by fixed slot number. The loader fills both .old and .now of each slot it
    ''' reads, and slot 30 also carries .sent and .received for the value exchanged with the unit.
    ''' </summary>
    Public slData() As saveLoadFields


    '********************************************************
    '********************************************************
    '******** CONFIGURE SETTINGS DEFAULTS/TEMPLATES *********
    '********************************************************
    '********************************************************
    Public Sub configSettingsDefaults()

        Dim defaultFile As String = "DefaultParameters.dat"
        Dim defaultXML As String = ""
        ' The file is looked up in a fixed subfolder of the current user's Documents folder,
        ' joined with a backslash separator.
        Dim defaultXMLPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT"

        ' Reused for every tag. The start is the index just past the opening tag, the end is the
        ' index of the closing tag, and Substring(start, end - start) gives the text between them.
        Dim fileStartPos As Integer
        Dim fileEndPos As Integer


        'loading from DefaultParameters.dat file
        If IO.File.Exists(defaultXMLPath & "\" & defaultFile) = True Then
            Try
                Using sr As New StreamReader(defaultXMLPath & "\" & defaultFile)
                    defaultXML = sr.ReadToEnd()
                End Using
            Catch ex As Exception
                ' A read failure is reported but not rethrown. defaultXML then stays empty, fails
                ' the "<config>" check below and falls into the incorrect-format branch.
                MsgBox("The file could not be loaded:" & ex.ToString)
            End Try

            ' The length test comes first so that Substring(0, 8) is never called on a shorter
            ' string. The text must start with exactly "<config>", with nothing before it.
            If defaultXML.Length >= 8 AndAlso defaultXML.Substring(0, 8) = "<config>" Then

                fileStartPos = 0
                fileEndPos = 0

                '------ Serial Number ------
                fileStartPos = defaultXML.IndexOf("<serial>") + 8
                fileEndPos = defaultXML.IndexOf("</serial>")
                ' The serial number, firmware and voice channel values go only to display labels
                ' and are not stored in slData.
                frmMain.lbSerialNumber.Text = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)

                '------ Firmware ------
                fileStartPos = defaultXML.IndexOf("<fVersion>") + 10
                fileEndPos = defaultXML.IndexOf("</fVersion>")
                frmMain.lbFirmwareVersion.Text = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)

                '------ Voice Channels ------
                fileStartPos = defaultXML.IndexOf("<voiceChannels>") + 15
                fileEndPos = defaultXML.IndexOf("</voiceChannels>")
                frmMain.lbVoiceChannels.Text = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)

                '------ Unit Number ------
                fileStartPos = defaultXML.IndexOf("<unitNumber>") + 12
                fileEndPos = defaultXML.IndexOf("</unitNumber>")
                Dim defaultDXNumber As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.tbUnitNumber.Text = defaultDXNumber
                slData(2).old = defaultDXNumber     'slData(2) = DXN
                slData(2).now = defaultDXNumber

                '------ DHCP True/False ------
                fileStartPos = defaultXML.IndexOf("<dhcpTrue>") + 10
                fileEndPos = defaultXML.IndexOf("</dhcpTrue>")
                ' Only the exact text "True" selects DHCP and stores "Y" in slot 9; any other
                ' text, including "true", selects static addressing and stores "N".
                If defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos) = "True" Then
                    frmMain.rbDHCP.Checked = True
                    slData(9).old = "Y"
                    slData(9).now = "Y"
                Else
                    frmMain.rbStatic.Checked = True
                    slData(9).old = "N"
                    slData(9).now = "N"
                End If

                '------ MAC Address ------
                fileStartPos = defaultXML.IndexOf("<unitMAC>") + 9
                fileEndPos = defaultXML.IndexOf("</unitMAC>")
                Dim defaultMACAddress As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.lbUnitMAC.Text = defaultMACAddress
                slData(5).old = defaultMACAddress       'save/load arr
                slData(5).now = defaultMACAddress       'save/load arr

                '------ SIP Host MAC ------
                fileStartPos = defaultXML.IndexOf("<sipHost>") + 9
                fileEndPos = defaultXML.IndexOf("</sipHost>")
                Dim defaultSIPHostMAC As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.miSIPHostMAC.Text = defaultSIPHostMAC
                slData(31).old = defaultSIPHostMAC
                slData(31).now = defaultSIPHostMAC

                '------ Unit IP ------
                fileStartPos = defaultXML.IndexOf("<unitIP>") + 8
                fileEndPos = defaultXML.IndexOf("</unitIP>")
                Dim defaultUnitIP As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.ipUnitIPAddress.Text = defaultUnitIP
                slData(6).old = defaultUnitIP
                slData(6).now = defaultUnitIP

                '------ Network Gateway IP ------
                fileStartPos = defaultXML.IndexOf("<gatewayIP>") + 11
                fileEndPos = defaultXML.IndexOf("</gatewayIP>")
                Dim defaultGatewayIP As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.ipGatewayAddress.Text = defaultGatewayIP
                slData(11).old = defaultGatewayIP
                slData(11).now = defaultGatewayIP

                '------ Gateway MAC ------
                fileStartPos = defaultXML.IndexOf("<gatewayMAC>") + 12
                fileEndPos = defaultXML.IndexOf("</gatewayMAC>")
                Dim defaultGatewayMAC As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.miGatewayMACAddress.Text = defaultGatewayMAC
                slData(10).old = defaultGatewayMAC
                slData(10).now = defaultGatewayMAC

                '------ Dest Port ------
                fileStartPos = defaultXML.IndexOf("<destPort>") + 10
                fileEndPos = defaultXML.IndexOf("</destPort>")
                Dim defaultDestPort As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                ' The port is kept as text both in the combo box and in slot 7; it is not parsed
                ' as a number here.
                frmMain.cbDestPort.Text = defaultDestPort
                slData(7).old = defaultDestPort
                slData(7).now = defaultDestPort

                '------ DNS ------
                fileStartPos = defaultXML.IndexOf("<dns>") + 5
                fileEndPos = defaultXML.IndexOf("</dns>")
                Dim defaultDNS As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.ipDNSAddress.Text = defaultDNS
                slData(12).old = defaultDNS
                slData(12).now = defaultDNS


                '------ Time Offset ------
                fileStartPos = defaultXML.IndexOf("<timeOffset>") + 12
                fileEndPos = defaultXML.IndexOf("</timeOffset>")
                Dim defaultTimeOffset As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(23).old = defaultTimeOffset
                slData(23).now = defaultTimeOffset

                '------ Time Offset Type = Select from List (2 boxes) or Enter Manually (3 boxes) ------
                fileStartPos = defaultXML.IndexOf("<rbTOListTrue>") + 14
                fileEndPos = defaultXML.IndexOf("</rbTOListTrue>")
                Dim defaultHours As String
                Dim defaultMins As String
                Dim defaultTOHoursInt As Integer, defaultTOMinsInt As Integer
                Dim defaultTOHoursPos As Integer
                ' The exact text "True" selects list mode, where only <timeOffsetHours> is read
                ' and applied to cbTimeOffset. Any other value selects manual mode, which also
                ' reads <timeOffsetMins>. In both modes the parsed numbers are applied as
                ' SelectedIndex positions, so each must fall within its combo box's item range.
                If defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos) = "True" Then
                    frmMain.rbTOList.Checked = True

                    fileStartPos = defaultXML.IndexOf("<timeOffsetHours>") + 17
                    fileEndPos = defaultXML.IndexOf("</timeOffsetHours>")
                    defaultHours = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                    ' Integer.Parse throws on empty or non-numeric text, and nothing in this
                    ' method catches that.
                    defaultTOHoursPos = Integer.Parse(defaultHours)
                    frmMain.cbTimeOffset.SelectedIndex = defaultTOHoursPos

                Else
                    frmMain.rbTOEnter.Checked = True

                    fileStartPos = defaultXML.IndexOf("<timeOffsetHours>") + 17
                    fileEndPos = defaultXML.IndexOf("</timeOffsetHours>")
                    defaultHours = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                    defaultTOHoursInt = Integer.Parse(defaultHours)

                    fileStartPos = defaultXML.IndexOf("<timeOffsetMins>") + 16
                    fileEndPos = defaultXML.IndexOf("</timeOffsetMins>")
                    defaultMins = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                    defaultTOMinsInt = Integer.Parse(defaultMins)

                    frmMain.cbTOHours.SelectedIndex = defaultTOHoursInt
                    frmMain.cbTOMins.SelectedIndex = defaultTOMinsInt
                End If

                '------ hexadecimal DLST value ------
                fileStartPos = defaultXML.IndexOf("<hexDLST>") + 9
                fileEndPos = defaultXML.IndexOf("</hexDLST>")
                ' Kept only in slot 28; no control is updated from it.
                Dim hexDLSTDefault As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(28).old = hexDLSTDefault
                slData(28).now = hexDLSTDefault

                '------ DLST = Yes or No ------
                fileStartPos = defaultXML.IndexOf("<dlst>") + 6
                fileEndPos = defaultXML.IndexOf("</dlst>")
                Dim dlstStartPosInt As Integer, dlstEndPosInt As Integer
                Dim dlstStartDayInt As Integer, dlstEndDayInt As Integer
                Dim dlstStartMonthInt As Integer, dlstEndMonthInt As Integer
                ' Only "Y" loads the six start and end values, each applied directly as a
                ' SelectedIndex on cbDSTS1-3 and cbDSTE1-3. For any other value the combo boxes
                ' keep their current selections and only the check box is cleared.
                If defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos) = "Y" Then
                    'dsts, mths, dsts, dste, mthe, dste get data
                    fileStartPos = defaultXML.IndexOf("<dlstStartPos>") + 14
                    fileEndPos = defaultXML.IndexOf("</dlstStartPos>")
                    dlstStartPosInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))
                    fileStartPos = defaultXML.IndexOf("<dlstStartDay>") + 14
                    fileEndPos = defaultXML.IndexOf("</dlstStartDay>")
                    dlstStartDayInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))
                    fileStartPos = defaultXML.IndexOf("<dlstStartMonth>") + 16
                    fileEndPos = defaultXML.IndexOf("</dlstStartMonth>")
                    dlstStartMonthInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))

                    fileStartPos = defaultXML.IndexOf("<dlstEndPos>") + 12
                    fileEndPos = defaultXML.IndexOf("</dlstEndPos>")
                    dlstEndPosInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))
                    fileStartPos = defaultXML.IndexOf("<dlstEndDay>") + 12
                    fileEndPos = defaultXML.IndexOf("</dlstEndDay>")
                    dlstEndDayInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))
                    fileStartPos = defaultXML.IndexOf("<dlstEndMonth>") + 14
                    fileEndPos = defaultXML.IndexOf("</dlstEndMonth>")
                    dlstEndMonthInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))

                    ' All six values are parsed before any combo box changes, so a parse failure
                    ' leaves every DLST control as it was.
                    frmMain.cbDSTS1.SelectedIndex = dlstStartPosInt
                    frmMain.cbDSTS2.SelectedIndex = dlstStartDayInt
                    frmMain.cbDSTS3.SelectedIndex = dlstStartMonthInt

                    frmMain.cbDSTE1.SelectedIndex = dlstEndPosInt
                    frmMain.cbDSTE2.SelectedIndex = dlstEndDayInt
                    frmMain.cbDSTE3.SelectedIndex = dlstEndMonthInt

                    frmMain.ckbDLST.Checked = True

                Else
                    frmMain.ckbDLST.Checked = False

                End If

                '------ Time Server 1 ------
                fileStartPos = defaultXML.IndexOf("<tServer1>") + 10
                fileEndPos = defaultXML.IndexOf("</tServer1>")
                Dim tServer1String As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.tbTimeServer1.Text = tServer1String.Replace(" ", "")
                slData(24).old = tServer1String
                slData(24).now = tServer1String

                '------ Time Server 2 ------
                fileStartPos = defaultXML.IndexOf("<tServer2>") + 10
                fileEndPos = defaultXML.IndexOf("</tServer2>")
                Dim tServer2String As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.tbTimeServer2.Text = tServer2String.Replace(" ", "")
                slData(25).old = tServer2String
                slData(25).now = tServer2String

                '------ Time Server 3 ------
                fileStartPos = defaultXML.IndexOf("<tServer3>") + 10
                fileEndPos = defaultXML.IndexOf("</tServer3>")
                Dim tServer3String As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.tbTimeServer3.Text = tServer3String.Replace(" ", "")
                slData(26).old = tServer3String
                slData(26).now = tServer3String

                '------ Time Server 4 ------
                fileStartPos = defaultXML.IndexOf("<tServer4>") + 10
                fileEndPos = defaultXML.IndexOf("</tServer4>")
                Dim tServer4String As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                frmMain.tbTimeServer4.Text = tServer4String.Replace(" ", "")
                slData(27).old = tServer4String
                slData(27).now = tServer4String


                '------ Mode ------

                'saving for use in device mod
                fileStartPos = defaultXML.IndexOf("<mode>") + 6
                fileEndPos = defaultXML.IndexOf("</mode>")
                Dim tmpMode As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(15).old = tmpMode  'send format: ^^VxWMODE+'G or 'S or 'I depending on option chose
                slData(15).now = tmpMode

                '------ IP Broadcast ------
                fileStartPos = defaultXML.IndexOf("<ipBroadcast>") + 13
                fileEndPos = defaultXML.IndexOf("</ipBroadcast>")
                Dim tmpIPBr As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(13).old = tmpIPBr
                slData(13).now = tmpIPBr

                '------ Baud ------
                fileStartPos = defaultXML.IndexOf("<baud>") + 6
                fileEndPos = defaultXML.IndexOf("</baud>")
                Dim tmpBaud As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(22).old = tmpBaud
                slData(22).now = tmpBaud

                'control radio selection base on mode
                Select Case tmpMode
                    Case "I"
                        frmMain.rbBroadcast.Checked = True
                        frmMain.ipDestination.Text = tmpIPBr
                    Case "G"
                        frmMain.rbSR.Checked = True
                    Case "S"
                        frmMain.rbSerial.Checked = True
                        Select Case tmpBaud
                            Case "1"
                                frmMain.rb1200.Checked = True
                            Case "3"
                                frmMain.rb38400.Checked = True
                            Case "9"
                                frmMain.rb9600.Checked = True
                            Case Else
                                MsgBox("Error loading baud rate.")
                        End Select
                    Case Else
                        MsgBox("Error loading data format mode.")
                End Select

                ''^^VxWACOU+      <- CALL ACCOUNTING
                ''+       <- yes sends ip
                ''N    <- no, just disables x3
                ''NONE   <- CALL ACCOUNTING IP
                ''^^VxWACOU+1.4.5.9     <-pad to 15 chars
                ''to disable
                ''^^VxWACOUN0.0.0.0     <- pad to 15 chars
                ''to get state
                ''^^VxWACOU

                '------ Call Accounting IP Address ------
                fileStartPos = defaultXML.IndexOf("<callAccIP>") + 11
                fileEndPos = defaultXML.IndexOf("</callAccIP>")
                Dim tmpCAIP As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(14).now = tmpCAIP
                slData(14).old = tmpCAIP
                ' Empty text or any of the three all-zero spellings counts as disabled. In that
                ' case ipCallAccounting is left unchanged, while slot 14 still holds the raw text
                ' in both fields.
                If tmpCAIP = "0.0.0.0" Or tmpCAIP = "00.00.00.00" Or tmpCAIP = "000.000.000.000" Or tmpCAIP = "" Then
                    frmMain.ckbCallAccounting.Checked = False
                Else
                    frmMain.ckbCallAccounting.Checked = True
                    frmMain.ipCallAccounting.Text = tmpCAIP
                End If

                ''^^VxWFORM+      <- FORMAT NAME
                ''+       <- yes, if no X3 disables
                ''L    <- no
                ''LIMIT <- Format name
                ''to disable
                ''^^VxWFORML
                ''^^VxWFORM
                '------ Limited Format ------
                fileStartPos = defaultXML.IndexOf("<limitedFormat>") + 15
                fileEndPos = defaultXML.IndexOf("</limitedFormat>")
                Dim tmpFORM As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(17).now = tmpFORM
                slData(17).old = tmpFORM
                ' Only "L" checks the box; the raw value is kept in slot 17 either way.
                If tmpFORM = "L" Then
                    frmMain.ckbLimitedFormat.Checked = True
                Else
                    frmMain.ckbLimitedFormat.Checked = False
                End If

                ''^^VxWOPUT+      <- OUTBOUND PLACEMENT
                ''+       <- yes, if no X3 disables
                ''S       <- start  RADIO
                ''E       <- end    RADIO
                ''B       <- both   RADIO
                ''to disable
                ''^^VxWOPUTS
                ''^^VxWOPUTE
                ''^^VxWOPUTB
                ''to get status
                ''VxWOPUT
                '------ Outbound Placement ------
                fileStartPos = defaultXML.IndexOf("<oput>") + 6
                fileEndPos = defaultXML.IndexOf("</oput>")
                Dim tmpOUT As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(18).old = tmpOUT
                slData(18).now = tmpOUT
                ' The codes S, E and B each select a radio. Any other code leaves all three radios
                ' as they were, but the code is still stored in slot 18.
                Select Case tmpOUT
                    Case "S"
                        frmMain.rbDLStart.Checked = True
                    Case "E"
                        frmMain.rbDLEnd.Checked = True
                    Case "B"
                        frmMain.rbDLBoth.Checked = True
                    Case Else
                End Select

                '------ Call Accounting Outbound ------
                fileStartPos = defaultXML.IndexOf("<outbound>") + 10
                fileEndPos = defaultXML.IndexOf("</outbound>")
                Dim tmpOP As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(20).old = tmpOP
                slData(20).now = tmpOP
                ' Only "Y" checks the box; the raw value stays in slot 20 in every case.
                If tmpOP = "Y" Then
                    frmMain.ckbOutbound.Checked = True
                Else
                    frmMain.ckbOutbound.Checked = False
                End If

                '------ Call Accounting Detailed ------
                fileStartPos = defaultXML.IndexOf("<detailed>") + 10
                fileEndPos = defaultXML.IndexOf("</detailed>")
                Dim tmpDET As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(21).old = tmpDET
                slData(21).now = tmpDET

                ' Same rule as the outbound option: only "Y" checks the box, and slot 21 keeps the
                ' raw text.
                If tmpDET = "Y" Then
                    frmMain.ckbDetailed.Checked = True
                Else
                    frmMain.ckbDetailed.Checked = False
                End If

                '------ Leading ------
                fileStartPos = defaultXML.IndexOf("<leading>") + 9
                fileEndPos = defaultXML.IndexOf("</leading>")
                Dim tmpLeading As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)
                slData(16).old = tmpLeading
                slData(16).now = tmpLeading

                ' A value of "Y" checks ckbDollar. This flag is separate from the optional
                ' <leadingChars> count handled further below.
                If tmpLeading = "Y" Then
                    frmMain.ckbDollar.Checked = True
                Else
                    frmMain.ckbDollar.Checked = False
                End If

                'Dups
                Dim dupsBtnBackground As Color = Color.FromArgb(255, 255, 192)
                Dim tmpDupsInt As Integer
                Dim tmpLeadingDigitsInt As Integer
                ' Contains matches the text "dups" anywhere in the file, not only as a tag. Once
                ' it matches, both "<dups>" and "</dups" must exist. When it does not match, the
                ' up-down control and the button keep their current state and value.
                If defaultXML.Contains("dups") Then
                    'extract value
                    fileStartPos = defaultXML.IndexOf("<dups>") + 6
                    fileEndPos = defaultXML.IndexOf("</dups")
                    tmpDupsInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))

                    frmMain.ndMultiPackets.Enabled = True
                    frmMain.btnSetDups.Enabled = True
                    frmMain.btnSetDups.BackColor = dupsBtnBackground
                    frmMain.ndMultiPackets.Value = tmpDupsInt
                End If

                ' Optional tag; only the up-down control is updated, and no slData slot stores
                ' this value here.
                If defaultXML.Contains("leadingDigits") Then


                    'extract
                    fileStartPos = defaultXML.IndexOf("<leadingDigits>") + 15
                    fileEndPos = defaultXML.IndexOf("</leadingDigits")
                    tmpLeadingDigitsInt = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))

                    'put out to ui
                    frmMain.ndOmitLeadingDigits.Value = tmpLeadingDigitsInt
                End If

                Dim tmpLeadingChars As Integer
                If defaultXML.Contains("leadingChars") Then
                    'extract value
                    fileStartPos = defaultXML.IndexOf("<leadingChars>") + 14
                    fileEndPos = defaultXML.IndexOf("</leadingChars")
                    tmpLeadingChars = Integer.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos))

                    frmMain.ndOmitLeadingChars.Value = tmpLeadingChars
                    ' Slot 34 gets different values in its two fields: for a file value of 3, old
                    ' becomes "3" and now becomes "4". The end of this method later overwrites now
                    ' with 0, after sync(True) has run.
                    slData(34).old = tmpLeadingChars.ToString
                    slData(34).now = (tmpLeadingChars + 1).ToString

                End If

                ' When present, the extra SIP option is applied to the unit at once rather than
                ' only stored: "1" maps to "Y" and any other text maps to "N".
                If defaultXML.Contains("extraSIP") Then
                    'extract
                    fileStartPos = defaultXML.IndexOf("<extraSIP>") + 10
                    fileEndPos = defaultXML.IndexOf("</extraSIP")
                    Dim extraSipOption As String = "N"
                    If defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos) = "1" Then extraSipOption = "Y"

                    'send
                    Dim tmpSafeMode As Boolean = mySafeMode
                    mySafeMode = True
                    skipSettingLeadingChars = True
                    ' These flags and slData(30).sent are set before udpConnect, so they are
                    ' already in place when the exchange runs.
                    settingThis = "SNDD"
                    slData(30).sent = extraSipOption
                    overallConnected = False
                    ' The order is connect, send "^^VxWSNDD" followed by Y or N, disconnect, then
                    ' isSaved. The check box below is set from slData(30).received, so it shows
                    ' what the unit sent back, not the file value.
                    udpConnect("", "")
                    udpSendMessage("^^VxWSNDD" + extraSipOption)
                    udpDisconnect()
                    isSaved()

                    'set ui
                    If slData(30).received = "Y" Then frmMain.ckbExtraSipFields.Checked = True Else frmMain.ckbExtraSipFields.Checked = False

                    ' Both leading-character flags end as False here, whatever they held before
                    ' this block.
                    skipSettingLeadingChars = False
                    settingLeadingChars = False
                    mySafeMode = tmpSafeMode
                End If


                '------ Routing Table Entrys (grEntries) ------
                fileStartPos = defaultXML.IndexOf("<grEntries>") + 11
                fileEndPos = defaultXML.IndexOf("</grEntries>")
                Dim grEntriesString As String = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos)

                ' The loop trusts this count, not the number of <s> records, so the file must
                ' contain a complete record for every index up to the count.
                Dim grEntriesInt As Integer = Integer.Parse(grEntriesString)
                grEntries = grEntriesInt
                grEntriesOld = grEntries

                If grEntriesInt > 0 Then

                    ' The working string starts at the first "<s>" and has length Length - start -
                    ' 1, which leaves out the file's last character. For a 100-character file with
                    ' "<s>" at 60, this is Substring(60, 39).
                    fileStartPos = defaultXML.IndexOf("<s>")
                    fileEndPos = defaultXML.Length - fileStartPos - 1
                    Dim defaultXMLrtString As String = defaultXML.Substring(fileStartPos, fileEndPos)

                    ' Each record must appear in the order <s>, <c>, <p>, <i>. The four fields are
                    ' read from the front of the working string, and then that record is cut off.
                    For i As Integer = 0 To grEntriesInt - 1

                        '------ Station Name ------
                        fileStartPos = defaultXMLrtString.IndexOf("<s>") + 3
                        fileEndPos = defaultXMLrtString.IndexOf("</s>")
                        grData(i).stationName = defaultXMLrtString.Substring(fileStartPos, fileEndPos - fileStartPos)
                        grDataOld(i).stationName = grData(i).stationName

                        '------ Com Port IP ------
                        fileStartPos = defaultXMLrtString.IndexOf("<c>") + 3
                        fileEndPos = defaultXMLrtString.IndexOf("</c>")
                        grData(i).comIP = defaultXMLrtString.Substring(fileStartPos, fileEndPos - fileStartPos)
                        grDataOld(i).comIP = grData(i).comIP

                        '------ Phone MAC Address ------
                        fileStartPos = defaultXMLrtString.IndexOf("<p>") + 3
                        fileEndPos = defaultXMLrtString.IndexOf("</p>")
                        grData(i).phoneMAC = defaultXMLrtString.Substring(fileStartPos, fileEndPos - fileStartPos)
                        grDataOld(i).phoneMAC = grData(i).phoneMAC

                        '------ Phone ID ------
                        fileStartPos = defaultXMLrtString.IndexOf("<i>") + 3
                        fileEndPos = defaultXMLrtString.IndexOf("</i>")
                        grData(i).phoneID = defaultXMLrtString.Substring(fileStartPos, fileEndPos - fileStartPos)
                        grDataOld(i).phoneID = grData(i).phoneID

                        'strip out previous data group
                        defaultXMLrtString = defaultXMLrtString.Substring(fileEndPos + 4)
                    Next

                    'load data into routing table on GUI
                    'resize grid to accept values/rows
                    frmMain.dgvMainRoutingTable.Rows.Clear()
                    For i As Integer = 0 To grEntries - 1
                        frmMain.dgvMainRoutingTable.Rows.Add()
                        frmMain.dgvMainRoutingTable.Rows.Item(i).Cells(0).Value = grData(i).stationName
                        frmMain.dgvMainRoutingTable.Rows.Item(i).Cells(1).Value = grData(i).comIP
                        frmMain.dgvMainRoutingTable.Rows.Item(i).Cells(2).Value = grData(i).phoneMAC
                        frmMain.dgvMainRoutingTable.Rows.Item(i).Cells(3).Value = grData(i).phoneID
                    Next

                Else
                    ' When the count is zero or negative, only the grid is cleared; grData and
                    ' grDataOld keep whatever they held before.
                    frmMain.dgvMainRoutingTable.Rows.Clear()
                End If

                ' A green status with the Defaults location marks a successful parse; the error
                ' branches below use a coral status instead.
                frmMain.tsLocation.Text = "Location: Defaults"
                frmMain.ssMain.BackColor = Color.LightGreen

                LogWindow.disableButtons()
                tMsgBox("Loading Defaults", True, 1000, True, False)
            Else
                Call MsgBox("File seems to be in incorrect format.")
                frmMain.tsLocation.Text = "Location: Error loading from defaults"
                frmMain.ssMain.BackColor = Color.LightCoral
            End If
            '------ End Of Defaults ------

        Else
            Call MsgBox("DefaultParameters.dat file not found. Please contact a vendor.example representative for help.")
            frmMain.tsLocation.Text = "Location: Error loading from defaults"
            frmMain.ssMain.BackColor = Color.LightCoral
        End If

        ' Runs in every outcome, including a missing file or one in the wrong format.
        Call sync(True)
        ' Overwrites the now value set from <leadingChars> after sync has run, so only the old
        ' field keeps the count from the file.
        slData(34).now = 0 'hard reset now data

        'best time & place to do this
        LoadingApp = True
        frmMain.timerNicCheck.Enabled = True

    End Sub
    '******** END OF CONFIGURE SETTINGS DEFAULTS ********

End Module
End Namespace
