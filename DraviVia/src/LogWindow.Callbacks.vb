Imports System.Text.RegularExpressions

Namespace DraviVia
Partial Public Class LogWindow
    Public Delegate Sub ResetUnitNumberCallback()
    Public Delegate Sub RecDCommandCallback(highByte As Byte, lowByte As Byte)
    Public Delegate Sub showErrorViewCallback(message As String)
    Public Delegate Sub SetMonitoringCkbCallback(monitoring As String)
    Public Delegate Sub writeReadErrorCallback(myBytes() As Byte)
    Public Delegate Sub SetSIPExtraCallback(myValue As String)
    Public Delegate Sub SetFormatsCallback(mode As String, bcIP() As Byte, baud As String, caIP() As Byte, serialLimitedFormat As String, oput As String, outbound As String, detailed As String, leading As String, extDigits As String)
    Public Delegate Sub RebootErrorCallback()
    Public Delegate Sub DisableButtonsCallback()
    Public Delegate Sub SetLocationCallback(location As String, lastCommand As String, onlyPort As Boolean)
    Public Delegate Sub SetTimeServersCallback(ts1 As String, ts2 As String, ts3 As String, ts4 As String)
    Public Delegate Sub SetTOEnterAsTrueCallback(hrs As Integer, mins As Integer)
    Public Delegate Sub SetTOListAsTrueCallback()
    Public Delegate Sub updateToPCTimeCallback()
    Public Delegate Sub setTimeAndDateLabelCallback()
    Private Delegate Sub SetGridViewTextCallback(serial As String, data As String, ip As String)
    Private Delegate Sub SetCountsCallback()
    Private Delegate Sub SetCallRecordsCallback(mac As String, callingInfo As String, bytes As Byte())
    Private Delegate Sub hideShowVertexBadBootCallback(hide As Boolean)
    Private Delegate Sub SendToErrorLogsCallback(bytes As Byte())

    ''' <summary>
    ''' A record as the unit sends it (and as Insert Breaker and Send Sample Call send it): optional
    ''' "$", Ln, I/O, S/E, Dur, CS, Ring, Date, Time, a 14-character number, a 15-character name, then
    ''' the call accounting fields, if any. The breaker's shorter number and name are matched too.
    ''' </summary>
    Private Shared ReadOnly callRecordPattern As New Regex("^\$?(\S\S) (\S) (\S) (\S{4}) (\S) (\S\S) (\S{5}) (\S{5} ?\S\S) (.{14}(?= )|\S+) *(.{0,15})(.*)$")
    Private lastCallRecord As String = ""

    Public Sub SetGridViewText(serial As String, data As String, Optional ip As String = "")
        If InvokeRequired Then
            Invoke(New SetGridViewTextCallback(AddressOf SetGridViewText), New Object() {serial, data, ip})
        Else
            dgvMon.Rows.Add(ip, serial, data)
        End If
    End Sub

    ''' <summary>
    ''' Moves UdpReceiver to port, and returns once it listens there, so the reply to a command sent
    ''' right after is heard (Connect via Broadcast sets boxPort only when it sends).
    ''' </summary>
    Public Sub restartUDPThread(port As Integer)
        If UdpReceiver.boundPort = port Then Exit Sub
        UdpReceiver.StopListening()
        udpReceiverThread = New Threading.Thread(Sub() UdpReceiver.Listen(port))
        udpReceiverThread.IsBackground = True
        udpReceiverThread.Start()
        Threading.SpinWait.SpinUntil(Function() UdpReceiver.boundPort = port, 1000)
    End Sub

    Public Sub SetCounts()
        If InvokeRequired Then
            Invoke(New SetCountsCallback(AddressOf SetCounts))
        Else
            frmMain.lbPacketCountSIP.Text = callEventCount.ToString
            frmMain.lbPacketCountRTP.Text = RTP_Packets.ToString
            frmMain.lbPacketCountAll.Text = rawALL.Count.ToString
        End If
    End Sub

    ''' <summary>
    ''' Adds one record to the CallRecords grid and to one of its filter lists: accounting when
    ''' accounting fields follow the name, detailed when S/E is neither S nor E, else outgoing or
    ''' incoming by I/O. After a ">" the bytes hold the phone's IP (4), MAC (6) and number (15).
    ''' </summary>
    Public Sub SetCallRecords(mac As String, callingInfo As String, bytes As Byte())
        If InvokeRequired Then
            Invoke(New SetCallRecordsCallback(AddressOf SetCallRecords), New Object() {mac, callingInfo, bytes})
            Exit Sub
        End If
        ' The same record twice before timerResetDups ticks (two receivers, or two senders) is shown once.
        If CallRecords.ckbIgnoreDups.Checked And Not DupsTimedOut And mac & callingInfo = lastCallRecord Then Exit Sub
        lastCallRecord = mac & callingInfo
        DupsTimedOut = False

        Dim record As String = callingInfo
        Dim sip As Integer = callingInfo.IndexOf(">")
        If sip <> -1 Then record = callingInfo.Substring(0, sip)
        Dim m As Match = callRecordPattern.Match(record)
        If Not m.Success Then
            CallRecordsParseError.dgvErrors.Rows.Add(mac & " : " & callingInfo)
            CallRecordsParseError.Show()
            Exit Sub
        End If

        Dim g As GroupCollection = m.Groups
        Dim accounting() As String = g(11).Value.Trim.Split(New Char() {" "c}, 4, StringSplitOptions.RemoveEmptyEntries)
        With CallRecords
            Dim row As Integer = .dgvCalls.Rows.Add(mac, g(1).Value, g(2).Value, g(3).Value, g(4).Value, g(5).Value, g(6).Value, g(7).Value, g(8).Value, g(9).Value.Trim, g(10).Value.Trim, "", "", "", "", "", "", "")
            If sip <> -1 Then
                .dgvCalls.Rows(row).Cells(11).Value = String.Join(".", bytes.Skip(sip + 1).Take(4))
                .dgvCalls.Rows(row).Cells(12).Value = BitConverter.ToString(bytes, sip + 5, 6)
                .dgvCalls.Rows(row).Cells(13).Value = System.Text.Encoding.ASCII.GetString(bytes, sip + 11, 15).Split(Chr(0))(0).Trim
            End If
            For i = 0 To accounting.Length - 1
                .dgvCalls.Rows(row).Cells(14 + i).Value = accounting(i)
            Next

            If accounting.Length > 0 Then
                .accountingRecords.Add(row)
            ElseIf g(3).Value <> "S" And g(3).Value <> "E" Then
                .detailedRecords.Add(row)
            ElseIf g(2).Value = "O" Then
                .outgoingRecords.Add(row)
            Else
                .incomingRecords.Add(row)
            End If

            If Not .cbSerialFilter.Items.Contains(mac) Then .cbSerialFilter.Items.Add(mac)
            If .cbSerialFilter.SelectedItem IsNot Nothing Then .hideShowCallRecords()

            If .ckbCapture.Checked And Not (g(3).Value = "S" And Not .CaptureStartRecordsToolStripMenuItem.Checked) And Not (g(3).Value = "E" And Not .CaptureEndRecordsToolStripMenuItem.Checked) Then
                .callRecordCapture &= mac & "    " & record.Trim & Environment.NewLine
                .CaptureSave()
            End If
        End With
    End Sub

    Public Function GetIndexOf(find As String, text As String) As Integer
        Return text.IndexOf(find)
    End Function

    ''' <summary>
    ''' True (bad-boot flag 14, a normal boot) hides "Vertex Has Issues"; False shows it.
    ''' </summary>
    Public Sub hideShowVertexBadBoot(hide As Boolean)
        If InvokeRequired Then
            Invoke(New hideShowVertexBadBootCallback(AddressOf hideShowVertexBadBoot), New Object() {hide})
        Else
            frmMain.lbBadBoot.Visible = Not hide
        End If
    End Sub

    Public Sub memDumpSave()
        If dgvMon.Rows.Count = 0 Then
            MsgBox("Nothing to save.")
            Exit Sub
        End If
        Dim dump As String = "Raw Data     " & Date.Now.ToShortDateString & vbCrLf & "IP    Serial    Data" & vbCrLf
        For Each row As DataGridViewRow In dgvMon.Rows
            dump &= row.Cells(0).Value & "    " & row.Cells(1).Value & "    " & row.Cells(2).Value & vbCrLf
        Next
        Dim fileDirectory As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\"
        IO.Directory.CreateDirectory(fileDirectory)
        SaveFileDialog1.Filter = "raw data files (*.txt)|*.txt|All files (*.*)|*.*"
        SaveFileDialog1.InitialDirectory = fileDirectory
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            IO.File.WriteAllText(SaveFileDialog1.FileName, dump)
            tMsgBox(SaveFileDialog1.FileName & " saved!", True, 1000, True, False)
        End If
    End Sub

    ''' <summary>
    ''' The reply to ^^VxD (the unit's log list) goes to FrmVertexPCLogs.GetBytes.
    ''' </summary>
    Private Sub SendToErrorLogs(bytes As Byte())
        If InvokeRequired Then
            Invoke(New SendToErrorLogsCallback(AddressOf SendToErrorLogs), New Object() {bytes})
        Else
            FrmVertexPCLogs.GetBytes(bytes)
        End If
    End Sub

    ''' <summary>
    ''' Each reply to ^^VxU (a part of a file) goes to FrmVertexPCLogs.GetBytesPart.
    ''' </summary>
    Private Sub SendToErrorLogsText(bytes As Byte())
        If InvokeRequired Then
            Invoke(New SendToErrorLogsCallback(AddressOf SendToErrorLogsText), New Object() {bytes})
        Else
            FrmVertexPCLogs.GetBytesPart(bytes)
        End If
    End Sub

    Private Sub LogWindow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Hidden, not closed, so the receivers keep running (as the Close menu item does).
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub dgvMon_KeyUp(sender As Object, e As KeyEventArgs) Handles dgvMon.KeyUp
        If e.Control = True And e.KeyCode = Keys.X Then
            ClearToolStripMenuItem.PerformClick()
        End If
    End Sub

    Private Sub timerResetDups_Tick(sender As Object, e As EventArgs) Handles timerResetDups.Tick
        DupsTimedOut = True
    End Sub
End Class
End Namespace
