' Handles the main configuration form's lifecycle and a few network helpers. Loading fills the
' dropdowns, the time zone table, the shared arrays and the adapter list, and in safe mode leaves
' the tabs browsable with their controls disabled. Closing by the user stops a running dump,
' enforces the station rule and offers to save changed parameters; the closed handler then stores
' the port and ends the process. The DNS button checks the connection and password before sending
' the address over UDP. The gateway buttons read the interface table and ARP output, and the
' time-offset radio handlers take hours and minutes from the manual combos or the zone table.
Imports IPControlsClass
Imports System.Text.RegularExpressions
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports Microsoft.VisualBasic.FileIO
Imports System.Net
Imports System.Net.NetworkInformation

Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public macSearch As New Object
    Private tt As New ToolTip
    Private tt_long As New ToolTip
    Dim uploadFilename As String = ""
    Dim changingMulti As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Retries sync(True) until overallConnected is set or the counter reaches 3; the counter goes
    ''' 0, 1, 2, 3 before the exit, so sync runs at most four times. Safe mode and advanced mode
    ''' skip the password prompt and go ahead even without a connection.
    ''' </summary>
    Public Sub btSetDNSAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetDNSAddress.Click
        Dim timeoutTimer As Integer = 0
        While True
            sync(True)
            If overallConnected = True Then
                Exit While
            Else
                If timeoutTimer >= 3 Then
                    timeoutTimer = 0
                    Exit While
                Else
                    timeoutTimer = timeoutTimer + 1
                End If
            End If
        End While
        If overallConnected = True Or mySafeMode = True Or advancedMode = True Then
            Dim password As String = ""

            'If in safe mode or a hidden programmer feature already chosen
            '   go ahead and store data as if password is correct
            If mySafeMode = True Or advancedMode = True Then
                password = globalPassword
            Else
                ' InputBox returns an empty string on Cancel. A non-matching, non-empty answer
                ' shows the incorrect-password message, while an empty answer falls through with
                ' no message.
                password = InputBox("Password: ", "Locked")
            End If

            If password = globalPassword Then
                Dim octets = ipDNSAddress.Text.Split("."c)
                Dim ipBytes(3) As Byte
                Dim myHexStr As String = ""
                Dim myHx As String = ""
                For i = 0 To 3
                    ipBytes(i) = CByte(Integer.Parse(octets(i)))
                    myHx = Hex(Integer.Parse(octets(i)))
                    If myHx.Length = 1 Then
                        myHx = "0" & myHx
                    End If
                    myHexStr = myHexStr + myHx
                Next

                ' Only the padded hex string is recorded here. The unit itself receives the four
                ' raw bytes below.
                slData(12).sent = myHexStr

                ' The setting tag is set and overallConnected is cleared before the send. The UDP
                ' session is then opened, the command followed by the four address bytes is sent,
                ' and the session is closed in that order before isSaved runs.
                settingThis = "DNSS"
                overallConnected = False
                showRefreshingResponse()
                udpConnect("", "")
                udpSendMessageWByteArray("^^VxWDNSS", ipBytes)
                udpDisconnect()
                isSaved()
            ElseIf password <> "" Then
                MsgBox("Data not changed. Incorrect password.")
            End If
        Else
            If (tsLocation.Text.Contains("Local")) Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs "arp -a" through a hidden cmd.exe and captures its standard output, then looks for the
    ''' address typed in the gateway field.
    ''' </summary>
    Private Sub btGetGatewayMAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGetGatewayMAC.Click
        Dim ARPproc As Process = New Process()
        Dim retInfo As ProcessStartInfo = New ProcessStartInfo()
        Dim output As String = ""

        retInfo.FileName = "cmd.exe"
        retInfo.Arguments = " /C arp -a"

        ARPproc.StartInfo = retInfo
        ARPproc.StartInfo.Verb = "runas"
        ARPproc.StartInfo.CreateNoWindow = True
        ARPproc.StartInfo.UseShellExecute = False
        ARPproc.StartInfo.RedirectStandardOutput = True
        ARPproc.Start()

        ' Reading the output to the end before WaitForExit keeps the child from blocking on a full
        ' output pipe while this thread waits for it to exit.
        output = ARPproc.StandardOutput.ReadToEnd()
        ARPproc.WaitForExit()
        ARPproc.Dispose()

        If output.Contains(ipGatewayAddress.Text) Then


            Dim arpMacs As New List(Of String)

            For Each matchVal As Match In Regex.Matches(output, "([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})\s*([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
                arpMacs.Add(matchVal.Value)
            Next

            ' Success starts out False, so a gateway in no address/MAC pair gets the message below.
            Dim myMatch As Match = Match.Empty

            ' The first pair whose text contains the gateway address wins. From it only the MAC
            ' part is kept, and it is uppercased below, so "00-11-22-aa-bb-cc" becomes
            ' "00-11-22-AA-BB-CC".
            For i = 0 To arpMacs.Count - 1
                If arpMacs(i).Contains(ipGatewayAddress.Text) Then
                    myMatch = Regex.Match(arpMacs(i), "([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
                    Exit For
                End If
            Next

            If myMatch.Success Then
                If myMatch.Value IsNot Nothing And myMatch.Value <> "" Then
                    miGatewayMACAddress.Text = myMatch.Value.ToUpper
                End If
            Else
                MsgBox("MAC address could not be found.", MsgBoxStyle.OkOnly, "Error")
            End If
        Else
            ' When the gateway address does not appear at all, a non-empty listing is logged and
            ' handed whole to the arpTable form, which searches it for MACs. Empty output means
            ' the command gave nothing back.
            If (output <> "") Then
                LogWindow.SetGridViewText("004", "MAC Search: " & output, "")
                arpTable.Show()
                arpTable.rtbTable.Text = output
                arpTable.findAllMACs()
                arpTable.Focus()
            Else
                MsgBox("Unable to acess ARP table. Run Command Prompt in Administrator mode. Type 'arp -a' to determine MAC address of Gateway.", MsgBoxStyle.OkOnly, "Error")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the search form, then adds every gateway address of every network interface to its
    ''' combo box. The all-zero address is skipped.
    ''' </summary>
    Private Sub btGetGatewayIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGetGatewayIP.Click


        gatewayIPSearch.Show()

        Dim gatewayA As IPAddress

        Dim gatewayStr As String = ""

        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        Dim gatewayAddresses As GatewayIPAddressInformationCollection = Nothing
        For Each n As NetworkInterface In nics
            gatewayAddresses = n.GetIPProperties().GatewayAddresses
            For Each g As GatewayIPAddressInformation In gatewayAddresses
                gatewayA = g.Address
                gatewayStr = gatewayA.ToString()

                'In case multiple NICs are detected, don't have useless info
                If gatewayStr <> "0.0.0.0" Then
                    gatewayIPSearch.cbAddresses.Items.Add(gatewayStr.ToString())
                End If
            Next
        Next

        ' Selects the last address added. With no entries the index becomes -1, which leaves the
        ' combo box with no selection.
        gatewayIPSearch.cbAddresses.SelectedIndex = (gatewayIPSearch.cbAddresses.Items.Count - 1)


    End Sub

    ''' <summary>
    ''' Integer.Parse throws if boxPort does not hold a number. The End statement then stops the
    ''' whole application at once, so any other open forms go with it.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Settings.vertexPort = Integer.Parse(boxPort)

        My.Settings.Save()


        End


    End Sub



    ''' <summary>
    ''' The checks below run only when the user closes the form. Any path that sets e.Cancel to True
    ''' keeps the application open.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If (e.CloseReason = CloseReason.UserClosing) Then


            If timerMsgbox.Visible = True Then
                timerMsgbox.Close()
            End If
            'required b/c sip dump module has its own start routine, but stops on exit w/ this object
            ' before exit code can run.
            If lbDumpStatus.Text = "Running" Then
                lbDumpStatus_Click(sender, e)
            End If

            waitFor(600)

            ' Station Routing with no stations defined cancels the close and moves focus to the
            ' data format tab.
            If grEntries < 1 And rbSR.Checked = True Then
                tpDataFormat.Focus()
                MsgBox("At least one Station must be defined when Station Routing is enabled. Vertex will be changed to Broadcast mode.")
                e.Cancel = True
                Exit Sub
            End If

            ' While connected, this runs the call monitoring item's click handler when the item is
            ' unchecked.
            If overallConnected = True AndAlso CallMonitoringToolStripMenuItem.Checked = False Then
                CallMonitoringToolStripMenuItem.PerformClick()
                waitFor(400)
            End If

            ' checkForChanges returns "none" when nothing differs, and otherwise returns the list
            ' shown in the prompt. Yes saves everything and keeps the form open if savingAllError
            ' is set. No closes without saving, and Cancel stays open.
            If checkForChanges() <> "none" And overallConnected = True Then
                Dim myResponse As MsgBoxResult
                myResponse = MsgBox("Parameters in sections below have been changed:" & vbCr & vbCr & checkForChanges() & vbCr & "Save these changes to Vertex unit?", vbYesNoCancel, "Warning.")
                If myResponse = vbYes Then
                    savingAll = True
                    btSaveAllToUnit_Click(sender, e)
                    While savingAll = True
                    End While
                    If savingAllError = False Then
                        'Save process was successful, exit when collected in sub + exit.
                        e.Cancel = False
                        Exit Sub
                    Else
                        e.Cancel = True
                        Exit Sub
                    End If
                    'Changes were not saved, but allow user to exit.
                ElseIf myResponse = vbNo Then
                    e.Cancel = False
                    Exit Sub
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Vertex Configuration Tool v." & Application.ProductVersion.ToString


        PopulateRTPLengths()
        populateEventList()

        ' Port 3520 is added first so it sits at index 0. Entries in appPort equal to 3520 are
        ' then skipped so it is not listed twice.
        cbDestPort.Items.Add(3520)
        For i = 0 To appPort.Length - 1
            If (appPort(i) <> 3520) Then
                cbDestPort.Items.Add(appPort(i))
            End If
        Next

        ' The receiver's bound port is preselected only when it is one of the listed ports.
        If (cbDestPort.Items.Contains(LogWindow.UdpReceiver.boundPort)) Then
            cbDestPort.Text = LogWindow.UdpReceiver.boundPort.ToString
        End If

        cbSigFormat.SelectedIndex = 0

        CallRecords.cbSerialFilter.Items.Add("All")
        CallRecords.cbSerialFilter.SelectedIndex = 0

        ' The showCallAccounting setting decides whether the answer, hold, SIP code and
        ' description columns of the call grid are visible.
        If My.Settings.showCallAccounting = True Then
            CallRecords.CallAccountingToolStripMenuItem.Checked = True
            CallRecords.dgvCalls.Columns.Item("tbAnswer").Visible = True
            CallRecords.dgvCalls.Columns.Item("tbHold").Visible = True
            CallRecords.dgvCalls.Columns.Item("sipCode").Visible = True
            CallRecords.dgvCalls.Columns.Item("description").Visible = True
        Else
            CallRecordsToolStripMenuItem.Checked = False
            CallRecords.dgvCalls.Columns.Item("tbAnswer").Visible = False
            CallRecords.dgvCalls.Columns.Item("tbHold").Visible = False
            CallRecords.dgvCalls.Columns.Item("sipCode").Visible = False
            CallRecords.dgvCalls.Columns.Item("description").Visible = False
        End If


        If My.Settings.showSIPExtraFields = True Then
            CallRecords.dgvCalls.Columns.Item("phoneIP").Visible = False
            CallRecords.dgvCalls.Columns.Item("phoneMAC").Visible = False
            CallRecords.dgvCalls.Columns.Item("phoneNumberSIP").Visible = False

        Else
            CallRecords.dgvCalls.Columns.Item("phoneIP").Visible = False
            CallRecords.dgvCalls.Columns.Item("phoneMAC").Visible = False
            CallRecords.dgvCalls.Columns.Item("phoneNumberSIP").Visible = False

        End If


        ' Safe mode disables every top-level control, then re-enables the menu strip and tab
        ' control. It disables four menu items and every control on the five listed tab pages, so
        ' the tabs can be browsed but not edited.
        If mySafeMode = True Then
            Me.Text = Me.Text + " (Safe Mode)"
            For Each c As Control In Me.Controls
                c.Enabled = False
            Next
            MenuStrip1.Enabled = True
            SaveToolStripMenuItem.Enabled = False
            FromBoxToolStripMenuItem.Enabled = False
            FiltersToolStripMenuItem.Enabled = False
            HelpToolStripMenuItem.Enabled = False
            tcMainControl.Enabled = True


            For Each c As Control In tpAdvancedOptions.Controls
                c.Enabled = False
            Next

            For Each c As Control In tpDataFormat.Controls
                c.Enabled = False
            Next

            For Each c As Control In tpGroupRouting.Controls
                c.Enabled = False
            Next

            For Each c As Control In tpMainSettings.Controls
                c.Enabled = False
            Next

            For Each c As Control In tpTimeSettings.Controls
                c.Enabled = False
            Next
        End If


        ' When the log folder exists it becomes the current directory, so the relative TransferLog
        ' file name below resolves inside it. The file name uses month, day and year without zero
        ' padding.
        Dim logPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs\"

        If Directory.Exists(logPath) Then Directory.SetCurrentDirectory(logPath)
        If File.Exists("TransferLog_" & Now.Month.ToString & "-" & Now.Day.ToString & "-" & Now.Year.ToString & ".dat") Then
            transfersLogOpenLast()
        End If

        ' Resets the shared arrays to known empty values before use. The loop bounds are fixed
        ' numbers, so each array must hold at least that many entries or indexing throws.
        For i = 0 To savedCorrectly.Length - 1
            savedCorrectly(i) = True
        Next
        ipCallAccounting.Text = "0.0.0.0"

        serials = 0
        calls = 0

        For k = 0 To 200
            foundPhones(k) = ""
        Next

        For q As Integer = 0 To 19
            grData(q).stationName = ""
            grData(q).comIP = ""
            grData(q).phoneMAC = ""
            grData(q).phoneID = ""
        Next

        For u As Integer = 0 To 3

            For v As Integer = 0 To 50
                simFilterData(u, v) = ""
            Next
        Next

        For z As Integer = 0 To 900
            callEvents(z).callID = ""
            callEvents(z).fromWho = ""
            callEvents(z).toWho = ""
            callEvents(z).type = ""
            callEvents(z).myEvent = ""
        Next


        sipDumpRunning = False
        lbGroupRoutingHelp.Text = "In this mode, calls are displayed on screen with line numbers that equate to the voice" & System.Environment.NewLine & "channel in use on the VoIP phone assigned to the computer. Station Routing requires" & System.Environment.NewLine & "that each IP phone is matched to a single computer and a station name is defined."

        ' Showing and then hiding each form makes its window and controls get created and its Load
        ' code run now, without leaving the form on screen.
        simFilter.Show()
        simFilter.Hide()
        callFilter.Show()
        callFilter.Hide()
        TransfersLogView.Show()
        TransfersLogView.Hide()
        CallRecords.Show()
        CallRecords.Hide()
        CallRecordsParseError.Show()
        CallRecordsParseError.Hide()


        ipDNSAddress.Text = "8.8.8.8"

        cbDSTS1.SelectedIndex = 1
        cbDSTS2.SelectedIndex = 0
        cbDSTS3.SelectedIndex = 2

        cbDSTE1.SelectedIndex = 0
        cbDSTE2.SelectedIndex = 0
        cbDSTE3.SelectedIndex = 10
        cbTOHours.SelectedIndex = 17
        cbTOMins.SelectedIndex = 0

        ' Entries 0 to 30 pair a display name with an offset. For half-hour zones the sign sits
        ' only on the hours, so "-3:30" is stored as hours -3 and minutes 30.
        myTimeZones(0).name = "(GMT -12:00) Eniwetok, Kwajalein"
        myTimeZones(0).offsetHrs = -12
        myTimeZones(0).offsetMins = 0

        myTimeZones(1).name = "(GMT -11:00) Midway Island, Samoa"
        myTimeZones(1).offsetHrs = -11
        myTimeZones(1).offsetMins = 0

        myTimeZones(2).name = "(GMT -10:00) Hawaii"
        myTimeZones(2).offsetHrs = -10
        myTimeZones(2).offsetMins = 0

        myTimeZones(3).name = "(GMT -9:00) Alaska"
        myTimeZones(3).offsetHrs = -9
        myTimeZones(3).offsetMins = 0

        myTimeZones(4).name = "(GMT -8:00) Pacific Time (US & Canada)"
        myTimeZones(4).offsetHrs = -8
        myTimeZones(4).offsetMins = 0

        myTimeZones(5).name = "(GMT -7:00) Mountain Time (US & Canada)"
        myTimeZones(5).offsetHrs = -7
        myTimeZones(5).offsetMins = 0

        myTimeZones(6).name = "(GMT -6:00) Central Time (US & Canada), Mexico City"
        myTimeZones(6).offsetHrs = -6
        myTimeZones(6).offsetMins = 0

        myTimeZones(7).name = "(GMT -5:00) Eastern Time (US & Canada), Bogota, Lima"
        myTimeZones(7).offsetHrs = -5
        myTimeZones(7).offsetMins = 0

        myTimeZones(8).name = "(GMT -4:00) Atlantic Time (Canada), La Paz"
        myTimeZones(8).offsetHrs = -4
        myTimeZones(8).offsetMins = 0

        myTimeZones(9).name = "(GMT -3:30) Newfoundland"
        myTimeZones(9).offsetHrs = -3
        myTimeZones(9).offsetMins = 30

        myTimeZones(10).name = "(GMT -3:00) Brazil, Buenos Aires, Georgetown"
        myTimeZones(10).offsetHrs = -3
        myTimeZones(10).offsetMins = 0

        myTimeZones(11).name = "(GMT -2:00) Mid-Atlantic"
        myTimeZones(11).offsetHrs = -2
        myTimeZones(11).offsetMins = 0

        myTimeZones(12).name = "(GMT -1:00) Azores, Cape Verde Islands"
        myTimeZones(12).offsetHrs = -1
        myTimeZones(12).offsetMins = 0

        myTimeZones(13).name = "(GMT) Western Europe Time, London, Lisbon, Casablanca"
        myTimeZones(13).offsetHrs = 0
        myTimeZones(13).offsetMins = 0

        myTimeZones(14).name = "(GMT +1:00) Brussels, Copenhagen, Madrid, Paris"
        myTimeZones(14).offsetHrs = 1
        myTimeZones(14).offsetMins = 0

        myTimeZones(15).name = "(GMT +2:00) Kaliningrad, South Africa"
        myTimeZones(15).offsetHrs = 2
        myTimeZones(15).offsetMins = 0

        myTimeZones(16).name = "(GMT +3:00) Baghdad, Riyadh, Moscow, St. Petersburg"
        myTimeZones(16).offsetHrs = 3
        myTimeZones(16).offsetMins = 0

        myTimeZones(17).name = "(GMT +3:30) Tehran"
        myTimeZones(17).offsetHrs = 3
        myTimeZones(17).offsetMins = 30


        myTimeZones(18).name = "(GMT +4:00) Abu Dhabi, Muscat, Baku, Tbilsi"
        myTimeZones(18).offsetHrs = 4
        myTimeZones(18).offsetMins = 0

        myTimeZones(19).name = "(GMT +4:30) Kabul"
        myTimeZones(19).offsetHrs = 4
        myTimeZones(19).offsetMins = 30

        myTimeZones(20).name = "(GMT +5:00) Ekaterinburg, Islamabad, Karachi, Tashkent"
        myTimeZones(20).offsetHrs = 5
        myTimeZones(20).offsetMins = 0

        myTimeZones(21).name = "(GMT +5:30) Bombay, Calcutta, Madras, New Delhi"
        myTimeZones(21).offsetHrs = 5
        myTimeZones(21).offsetMins = 30

        myTimeZones(22).name = "(GMT +5:45) Kathmandu"
        myTimeZones(22).offsetHrs = 5
        myTimeZones(22).offsetMins = 45


        myTimeZones(23).name = "(GMT +6:00) Almaty, Dhaka, Colombo"
        myTimeZones(23).offsetHrs = 6
        myTimeZones(23).offsetMins = 0

        myTimeZones(24).name = "(GMT +7:00) Bangkok, Hanoi, Jakarta"
        myTimeZones(24).offsetHrs = 7
        myTimeZones(24).offsetMins = 0

        myTimeZones(25).name = "(GMT +8:00) Beijing, Perth, Singapore, Hong Kong"
        myTimeZones(25).offsetHrs = 8
        myTimeZones(25).offsetMins = 0

        myTimeZones(26).name = "(GMT +9:00) Tokyo, Seoul, Osaka, Sapporo, Yakutsk"
        myTimeZones(26).offsetHrs = 9
        myTimeZones(26).offsetMins = 0

        myTimeZones(27).name = "(GMT +9:30) Adelaide, Darwin"
        myTimeZones(27).offsetHrs = 9
        myTimeZones(27).offsetMins = 30

        myTimeZones(28).name = " (GMT +10:00) Eastern Australia, Guam, Vladivostok"
        myTimeZones(28).offsetHrs = 10
        myTimeZones(28).offsetMins = 0

        myTimeZones(29).name = "(GMT +11:00) Magadan, Solomon Islands, New Caledonia"
        myTimeZones(29).offsetHrs = 11
        myTimeZones(29).offsetMins = 0

        myTimeZones(30).name = "(GMT +12:00) Auckland, Wellington, Fiji, Kamchatka"
        myTimeZones(30).offsetHrs = 12
        myTimeZones(30).offsetMins = 0

        ' Combo item positions equal table indexes. The time-offset handler relies on this when it
        ' reads myTimeZones(cbTimeOffset.SelectedIndex).
        For c As Integer = 0 To 30
            cbTimeOffset.Items.Add(myTimeZones(c).name)
        Next

        ' Index 7 is the "(GMT -5:00)" entry in the table above.
        cbTimeOffset.SelectedIndex = 7

        If rbSerial.Checked = True Then
            SerialDataToolStripMenuItem.Enabled = True
        End If

        tsPort.Text = "Port: " & boxPort

        ' The broadcast address goes in first, so the list is never empty and index 0 selected
        ' below is always this entry.
        cbNetworkAdapters.Items.Add("255.255.255.255")

        'Get all network interfaces
        Try
            Dim networkInterfaces() As NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            For Each networkCard As NetworkInterface In networkInterfaces

                ' The adapter's first IPv4 address is listed; an adapter without one is skipped.
                Dim iPAddress As System.Net.IPAddress = networkCard.GetIPProperties.UnicastAddresses.Select(Function(u) u.Address).FirstOrDefault(Function(a) a.AddressFamily = Net.Sockets.AddressFamily.InterNetwork)
                ' Loopback is left out, so only adapters with a non-loopback IPv4 address are
                ' offered.
                If iPAddress IsNot Nothing AndAlso iPAddress.ToString <> "127.0.0.1" Then
                    cbNetworkAdapters.Items.Add(iPAddress)
                End If
            Next

            If cbNetworkAdapters.Items.Count > 0 Then cbNetworkAdapters.SelectedIndex = 0

        Catch ex As Exception
            ' An exception while enumerating adapters is only written to the console. The
            ' broadcast entry stays, but the selection may not have been set.
            Console.Write("Caught")
        End Try

    End Sub

    ''' <summary>
    ''' Runs both when rbTOEnter is checked and when it is unchecked, and does nothing until an hour
    ''' item is selected. Manual mode parses the hour and minute combos, while list mode reads the
    ''' selected time zone entry.
    ''' </summary>
    Private Sub rbTOEnter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTOEnter.CheckedChanged
        If Not cbTOHours.SelectedItem = Nothing Then

            If rbTOEnter.Checked = True Then
                Dim h As Integer = Integer.Parse(cbTOHours.SelectedItem)
                Dim m As Integer = Integer.Parse(cbTOMins.SelectedItem)
                setTimeOffset(h, m, False)
            Else
                Dim h As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetHrs
                Dim m As Integer = myTimeZones(cbTimeOffset.SelectedIndex).offsetMins
                setTimeOffset(h, m, False)
            End If

            ' The set button is enabled and tinted light yellow (RGB 255, 255, 192) only when the
            ' new offset value in slData(23) differs from the old one. Otherwise it is disabled
            ' and made transparent.
            If slData(23).now <> slData(23).old Then
                btSetTimeOffset.Enabled = True
                btSetTimeOffset.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), _
CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Else
                btSetTimeOffset.Enabled = False
                btSetTimeOffset.BackColor = Color.Transparent
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads rbTOEnter rather than this button's own state. Manual mode enables the hour and minute
    ''' combos, and list mode enables only the time zone list.
    ''' </summary>
    Private Sub rbTOList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTOList.CheckedChanged

        If rbTOEnter.Checked = True Then
            cbTimeOffset.Enabled = False
            cbTOHours.Enabled = True
            cbTOMins.Enabled = True
        Else
            cbTimeOffset.Enabled = True
            cbTOHours.Enabled = False
            cbTOMins.Enabled = False
        End If
    End Sub


End Class
End Namespace
