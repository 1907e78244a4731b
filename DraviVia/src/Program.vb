' Most handlers here copy a control's new state into the now field of its slData entry, then
' compare now with old. A set button is enabled and tinted yellow only while the two differ. Some
' handlers make that comparison inline, while others leave it to ckDataFormattingForChanges or
' read slData(28) after setDST. Load and save commands call sync(True) first and go ahead only
' when overallConnected or mySafeMode is True. They then run the individual set or download
' routines in a fixed order, separated by waitFor pauses. After a save-all, any set button that is
' still enabled is reported as not saved, so the set handlers and these change checks all depend
' on that shared button state.
Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "TIME OFFSET"

    ''' <summary>
    ''' Packs the chosen offset into one byte: the absolute hours times four, plus one per quarter
    ''' hour (15, 30 and 45 give 1, 2 and 3), plus 128 when the hours are negative. For example, −5
    ''' hours 30 minutes gives 5*4 + 2 + 128 = 150. A combo box with no selection yields Nothing,
    ''' which CInt turns into 0.
    ''' </summary>
    Private Sub cbTOHours_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTOHours.SelectedIndexChanged
        Dim hSelected As Integer = CInt(cbTOHours.SelectedItem)
        Dim mSelected As Integer = CInt(cbTOMins.SelectedItem)

        Dim timeOffset As Byte
        Dim tempTimeOffset As Integer = 0
        Dim tempHE As Boolean
        ' Negative hours are made positive here, and the sign is carried separately as the 128
        ' added below.
        If hSelected < 0 Then
            hSelected *= -1
            tempHE = True
        Else
            tempHE = False
        End If
        tempTimeOffset += hSelected * 4
        Select Case mSelected
            Case 15
                tempTimeOffset += 1
            Case 30
                tempTimeOffset += 2
            Case 45
                tempTimeOffset += 3
            Case 0
            ' Any other minute value only shows a message box; the minutes then add nothing, and
            ' the rest of the offset is still stored.
            Case Else
                MsgBox("Minutes error in time offset.", MsgBoxStyle.OkCancel, "Error")
        End Select
        If tempHE = True Then
            tempTimeOffset += 128
        End If
        ' The sum has to stay within 0 to 255, or CByte raises an OverflowException.
        timeOffset = CByte(tempTimeOffset)
        ' Convert.ToString gives the decimal text of the byte and Hex$ turns that numeric text
        ' into hex, so 150 becomes "96".
        slData(23).now = Hex$(Convert.ToString(timeOffset))

        ' The button stays enabled and highlighted only while the encoded offset differs from
        ' slData(23).old, so choosing the saved offset again disables it.
        If slData(23).now <> slData(23).old Then
            btSetTimeOffset.Enabled = True
            btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetTimeOffset.Enabled = False
            btSetTimeOffset.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Uses the same encoding as the hours handler, so both boxes produce the same result whichever
    ''' one changes. Any change to the packing must be made in both handlers.
    ''' </summary>
    Private Sub cbTOMins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTOMins.SelectedIndexChanged
        Dim hSelected As Integer = CInt(cbTOHours.SelectedItem)
        Dim mSelected As Integer = CInt(cbTOMins.SelectedItem)

        Dim timeOffset As Byte
        Dim tempTimeOffset As Integer = 0
        Dim tempHE As Boolean
        If hSelected < 0 Then
            hSelected *= -1
            tempHE = True
        Else
            tempHE = False
        End If
        tempTimeOffset += hSelected * 4
        Select Case mSelected
            Case 15
                tempTimeOffset += 1
            Case 30
                tempTimeOffset += 2
            Case 45
                tempTimeOffset += 3
            Case 0
            Case Else
                MsgBox("Minutes error in time offset.", MsgBoxStyle.OkCancel, "Error")
        End Select
        If tempHE = True Then
            tempTimeOffset += 128
        End If
        timeOffset = CByte(tempTimeOffset)
        slData(23).now = Hex$(Convert.ToString(timeOffset))

        If slData(23).now <> slData(23).old Then
            btSetTimeOffset.Enabled = True
            btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetTimeOffset.Enabled = False
            btSetTimeOffset.BackColor = Color.Transparent
        End If
    End Sub
#End Region

#Region " DST "
    ''' <summary>
    ''' Reads all six DST boxes and adds one to each SelectedIndex, so a box with no selection
    ''' (index −1) passes 0, the same value sent when DST is switched off. setDST gets the start
    ''' values, then the end values, each in 3, 2, 1 order, with False last. slData(28) is compared
    ''' afterwards, so the button reflects the selection just applied.
    ''' </summary>
    Private Sub cbDSTS1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTS1.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same as the cbDSTS1 handler: a change in any of the six boxes rebuilds the whole DST setting
    ''' from all six.
    ''' </summary>
    Private Sub cbDSTS2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTS2.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild from all six boxes as the other DST handlers.
    ''' </summary>
    Private Sub cbDSTS3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTS3.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' End boxes use the same full rebuild, so start and end values always go to setDST together.
    ''' </summary>
    Private Sub cbDSTE1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTE1.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same full rebuild from all six DST boxes.
    ''' </summary>
    Private Sub cbDSTE2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTE2.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same full rebuild from all six DST boxes.
    ''' </summary>
    Private Sub cbDSTE3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDSTE3.SelectedIndexChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        S3 = cbDSTS3.SelectedIndex + 1
        S2 = cbDSTS2.SelectedIndex + 1
        S1 = cbDSTS1.SelectedIndex + 1

        E3 = cbDSTE3.SelectedIndex + 1
        E2 = cbDSTE2.SelectedIndex + 1
        E1 = cbDSTE1.SelectedIndex + 1

        setDST(S3, S2, S1, E3, E2, E1, False)
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Checking enables the six boxes and sends their current selections to setDST. Unchecking
    ''' disables them and sends all zeros. The button state is decided after either branch, so
    ''' toggling back to the saved state disables the button again.
    ''' </summary>
    Private Sub ckbDLST_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDLST.CheckedChanged
        Dim S1 As Integer
        Dim S2 As Integer
        Dim S3 As Integer
        Dim E1 As Integer
        Dim E2 As Integer
        Dim E3 As Integer

        If ckbDLST.Checked = True Then
            cbDSTE1.Enabled = True
            cbDSTE2.Enabled = True
            cbDSTE3.Enabled = True
            cbDSTS1.Enabled = True
            cbDSTS2.Enabled = True
            cbDSTS3.Enabled = True
            S3 = cbDSTS3.SelectedIndex + 1
            S2 = cbDSTS2.SelectedIndex + 1
            S1 = cbDSTS1.SelectedIndex + 1

            E3 = cbDSTE3.SelectedIndex + 1
            E2 = cbDSTE2.SelectedIndex + 1
            E1 = cbDSTE1.SelectedIndex + 1

            setDST(S3, S2, S1, E3, E2, E1, False)
        Else
            cbDSTE1.Enabled = False
            cbDSTE2.Enabled = False
            cbDSTE3.Enabled = False
            cbDSTS1.Enabled = False
            cbDSTS2.Enabled = False
            cbDSTS3.Enabled = False
            setDST(0, 0, 0, 0, 0, 0, False)
        End If
        If slData(28).now = slData(28).old Then
            btSetDST.Enabled = False
            btSetDST.BackColor = Color.Transparent
        Else
            btSetDST.Enabled = True
            btSetDST.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub
#End Region

#Region " TIME SERVER BOXES "
    ''' <summary>
    ''' Each time server box writes its text straight into its own slData entry, 24 to 27, with no
    ''' change check, so nothing here enables or disables btSetTimeServers.
    ''' </summary>
    Private Sub tbTimeServer1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTimeServer1.TextChanged
        slData(24).now = tbTimeServer1.Text
    End Sub

    Private Sub tbTimeServer2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTimeServer2.TextChanged
        slData(25).now = tbTimeServer2.Text
    End Sub

    Private Sub tbTimeServer3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTimeServer3.TextChanged
        slData(26).now = tbTimeServer3.Text
    End Sub

    Private Sub tbTimeServer4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTimeServer4.TextChanged
        slData(27).now = tbTimeServer4.Text
    End Sub

    ''' <summary>
    ''' Calls showNoResponse and then downloadAll without the sync(True) connection test that
    ''' btLoadFromUnit_Click performs first.
    ''' </summary>
    Private Sub FromBoxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromBoxToolStripMenuItem.Click
        showNoResponse()
        downloadAll()
    End Sub

    ''' <summary>
    ''' The three output choices each write one letter into slData(15): I, G or S.
    ''' ckDataFormattingForChanges then decides the formatting button state.
    ''' </summary>
    Private Sub rbBroadcast_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbBroadcast.MouseClick
        slData(15).now = "I"
        ckDataFormattingForChanges()
    End Sub

    ''' <summary>
    ''' Also handles CheckedChanged, which fires whenever rbSR is checked or unchecked, so
    ''' slData(15) is set to "G" on either change.
    ''' </summary>
    Private Sub rbSR_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSR.MouseClick, rbSR.CheckedChanged
        slData(15).now = "G"
        ckDataFormattingForChanges()
    End Sub

    Private Sub rbSerial_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbSerial.MouseClick
        slData(15).now = "S"
        ckDataFormattingForChanges()
    End Sub

    Private Sub rb1200_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1200.MouseClick, rb1200.CheckedChanged
        ' Runs on CheckedChanged too, so setting Checked in code also updates slData(22).
        slData(22).now = "1"
        ckDataFormattingForChanges()
    End Sub

    ''' <summary>
    ''' slData(22) holds one character per baud choice: 1, 9 or 3.
    ''' </summary>
    Private Sub rb9600_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb9600.MouseClick, rb9600.CheckedChanged
        slData(22).now = "9"
        ckDataFormattingForChanges()
    End Sub

    Private Sub rb38400_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb38400.MouseClick, rb38400.CheckedChanged
        slData(22).now = "3"
        ckDataFormattingForChanges()
    End Sub
#End Region

#Region " CHECKBOXES "
    ''' <summary>
    ''' Each checkbox maps to Y or N in its slData entry (20, 21 or 16), then reruns the shared
    ''' formatting check.
    ''' </summary>
    Private Sub ckbOutbound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbOutbound.CheckedChanged
        If ckbOutbound.Checked = True Then
            slData(20).now = "Y"
        Else
            slData(20).now = "N"
        End If
        ckDataFormattingForChanges()
    End Sub

    Private Sub ckbDetailed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDetailed.CheckedChanged
        If ckbDetailed.Checked = True Then
            slData(21).now = "Y"
        Else
            slData(21).now = "N"
        End If
        ckDataFormattingForChanges()
    End Sub

    Private Sub ckbDollar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDollar.CheckedChanged
        If ckbDollar.Checked = True Then
            slData(16).now = "Y"
        Else
            slData(16).now = "N"
        End If
        ckDataFormattingForChanges()
    End Sub
#End Region

#Region " IPCONTROLS BOXES "
    ''' <summary>
    ''' While the splash screen is visible, text changes leave slData(13) untouched and run no
    ''' change check.
    ''' </summary>
    Private Sub ipDestination_ipTextChanged() Handles ipDestination.ipTextChanged
        If splashScreen.Visible = False Then
            slData(13).now = ipDestination.Text
            ckDataFormattingForChanges()
        End If
    End Sub

    ''' <summary>
    ''' Guarded by the splash screen in the same way as the destination box, but writes slData(14).
    ''' </summary>
    Private Sub ipCallAccounting_ipTextChanged() Handles ipCallAccounting.ipTextChanged
        If splashScreen.Visible = False Then
            slData(14).now = ipCallAccounting.Text
            ckDataFormattingForChanges()
        End If
    End Sub

    Private Sub FromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromFileToolStripMenuItem.Click
        configSettingsLoad(False)
    End Sub
#End Region

#Region " RADIO BUTTONS "
    ''' <summary>
    ''' The three radio buttons write S, E or B into slData(18), then rerun the formatting check.
    ''' </summary>
    Private Sub rbDLStart_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbDLStart.MouseClick
        slData(18).now = "S"
        ckDataFormattingForChanges()
    End Sub

    Private Sub rbDLEnd_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbDLEnd.MouseClick
        slData(18).now = "E"
        ckDataFormattingForChanges()
    End Sub

    Private Sub rbDLBoth_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbDLBoth.MouseClick
        slData(18).now = "B"
        ckDataFormattingForChanges()
    End Sub
#End Region

#Region "BUTTONS AND MENUS"
    ''' <summary>
    ''' Clears LoadingApp before configSettingsDefaults runs. When connected, sync(True) is called
    ''' and ndOmitLeadingChars_ValueChanged is invoked directly with new arguments, so that
    ''' control's change handling runs again on the defaults. The status strip shows the defaults
    ''' location in light green whether or not a unit is connected.
    ''' </summary>
    Private Sub DefaultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefaultsToolStripMenuItem.Click
        LoadingApp = False
        configSettingsDefaults()
        If overallConnected = True Then
            sync(True)
            ndOmitLeadingChars_ValueChanged(New Object, New System.EventArgs)
        End If
        tsLocation.Text = "Location: Defaults"
        ssMain.BackColor = Color.LightGreen
    End Sub

    Private Sub RemoteLocationManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteLocationManagerToolStripMenuItem.Click
        LocationManager.Show()
        LocationManager.Focus()
    End Sub

    Public Sub btUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUpdate.Click
        ' While mySafeMode is True, the load and save handlers run even without a connection. It
        ' is put back after the message box closes.
        Dim savedSafeMode As Boolean = mySafeMode
        mySafeMode = True
        tMsgBox("Connecting to NTP server and updating. Please wait...", False, 0, False, False)
        ' The update itself is done by btSetTimeOffset_Click; after it the label reads NTP and
        ' servedTime is cleared.
        btSetTimeOffset_Click(sender, e)
        lbTimeAndDate.Text = "NTP"
        servedTime = False
        waitFor(1000)
        ' After the one-second wait, the progress box is closed only if it is still visible.
        If timerMsgbox.Visible = True Then
            timerMsgbox.Close()
        End If
        mySafeMode = savedSafeMode
    End Sub

    Private Sub AllRawDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllRawDataToolStripMenuItem.Click
        ' Setting WindowState to Normal before Show restores the window if it was minimized, so it
        ' also comes to the front when already open.
        LogWindow.WindowState = FormWindowState.Normal
        LogWindow.ShowInTaskbar = True
        LogWindow.Show()
        LogWindow.BringToFront()
        LogWindow.Focus()
    End Sub

    Private Sub ViewTodaysLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTodaysLogToolStripMenuItem.Click
        TransfersLogView.WindowState = FormWindowState.Normal
        TransfersLogView.ShowInTaskbar = True
        TransfersLogView.Show()
        TransfersLogView.BringToFront()
        TransfersLogView.Focus()
        ' Shows the in-memory transfersLog text, not a file.
        TransfersLogView.rtbTransfersLog.Text = transfersLog
    End Sub

    Private Sub ViewPreviousLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewPreviousLogToolStripMenuItem.Click
        ' transfersLogOpen runs first, and the window then shows loadedTransfersLog instead of
        ' transfersLog.
        transfersLogOpen()
        TransfersLogView.WindowState = FormWindowState.Normal
        TransfersLogView.ShowInTaskbar = True
        TransfersLogView.Show()
        TransfersLogView.BringToFront()
        TransfersLogView.Focus()
        TransfersLogView.rtbTransfersLog.Text = loadedTransfersLog
    End Sub

    Private Sub CallRecordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CallRecordsToolStripMenuItem.Click
        ' If call monitoring is off, PerformClick runs that menu item's own click handler to turn
        ' it on before the records window opens.
        If CallMonitoringToolStripMenuItem.Checked = False Then
            CallMonitoringToolStripMenuItem.PerformClick()
        End If
        CallRecords.WindowState = FormWindowState.Normal
        CallRecords.ShowInTaskbar = True
        CallRecords.Show()
        CallRecords.BringToFront()
        CallRecords.Focus()
    End Sub

    ''' <summary>
    ''' Finds the first of the first lmEntries location entries whose ip equals boxIP; with no match
    ''' the unit is labelled as the local unit. The status is then set from two flags read after a
    ''' 500 ms wait. loadSyncError takes precedence over overallConnected, giving Load/Sync Error,
    ''' Responded or No Response.
    ''' </summary>
    Private Sub btConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim foundit As Boolean = False
        Dim rIndex As Integer = 0

        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                rIndex = i
                foundit = True
                Exit For
            End If
        Next

        If foundit = True Then
            LogWindow.setLocation("Location: " & lmData(rIndex).name, " - Refreshing...", False)
        Else
            LogWindow.setLocation("Location: Local Unit", "Refreshing...", False)
        End If

        ' Cleared before the query, so after the wait it reads False unless something sets it in
        ' the meantime.
        overallConnected = False

        udpConnect("", "")
        xLoadReady = "sync"
        udpSendMessage("^^VxX")
        udpDisconnect()

        waitFor(500)

        If loadSyncError = False Then
            If overallConnected = True Then
                If foundit = True Then
                    LogWindow.setLocation("Location: " & lmData(rIndex).name, "Last Command: Responded", False)
                Else
                    LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Responded", False)
                End If
            Else
                If foundit = True Then
                    LogWindow.setLocation("Location: " & lmData(rIndex).name, "Last Command: No Response", False)
                Else
                    LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: No Response", False)
                End If
            End If
        Else
            If foundit = True Then
                LogWindow.setLocation("Location: " & lmData(rIndex).name, "Last Command: Load/Sync Error", False)
            Else
                LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Load/Sync Error", False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Once the connection test passes, the refreshing status shows for 1.2 s, downloadAll runs,
    ''' and after another second sync(False) is called. Otherwise the error text depends on whether
    ''' the status strip location contains Local: connectionError for the local unit,
    ''' lmConnectionError for any other location.
    ''' </summary>
    Public Sub btLoadFromUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLoadFromUnit.Click
        sync(True)
        If overallConnected = True Or mySafeMode = True Then
            showRefreshingResponse()
            waitFor(1200)
            showNoResponse()
            downloadAll()
            waitFor(1000)
            sync(False)
        Else
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the set handlers in a fixed order: data formatting first with a 5 s pause, then unit
    ''' number, IP settings, DST, station routing and time offset, each followed by its own wait.
    ''' savingAll stays True for the whole run and is cleared on both exits. When savingPjBackup is
    ''' True, no progress box is opened or closed.
    ''' </summary>
    Private Sub btSaveAllToUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSaveAllToUnit.Click
        sync(True)
        If overallConnected = True Or mySafeMode = True Then
            If savingPjBackup = False Then
                tMsgBox("Saving all. Please wait...", False, 0, False, False)
            End If

            savingAll = True

            btSetDataFormatting_Click(sender, e)
            waitFor(5000)

            ' The log window's buttons are disabled before the remaining set handlers run and
            ' again once they have finished.
            LogWindow.disableButtons()
            btSetUnitNumber_Click(sender, e)
            waitFor(2000)
            btSetIPSettings_Click(sender, e)
            waitFor(2000)
            btSetDST_Click(sender, e)
            waitFor(2000)
            btSendGRData_Click(sender, e)
            waitFor(4000)
            btSetTimeOffset_Click(sender, e)
            waitFor(1000)
            If savingPjBackup = False Then
                If timerMsgbox.Visible = True Then
                    timerMsgbox.Close()
                End If
            End If

            LogWindow.disableButtons()

            Dim boxString As String = ""
            Dim anyError As Boolean = False

            ' Any set button still enabled after its handler ran is treated as not saved. Names
            ' are added in this check order, not the save order. For example, if only DST and time
            ' offset remain enabled, boxString is "Time Offset" then "Daylight Savings Time", each
            ' ending in vbCr.
            If btSetUnitNumber.Enabled = True Then
                anyError = True
                boxString = boxString & "Unit Number" & vbCr
            End If
            If btSetIPSettings.Enabled = True Then
                anyError = True
                boxString = boxString & "IP Settings" & vbCr
            End If
            If btSetTimeOffset.Enabled = True Then
                anyError = True
                boxString = boxString & "Time Offset" & vbCr
            End If
            If btSetDST.Enabled = True Then
                anyError = True
                boxString = boxString & "Daylight Savings Time" & vbCr
            End If
            If btSetDataFormatting.Enabled = True Then
                anyError = True
                boxString = boxString & "Data Formatting" & vbCr
            End If
            If btSendGRData.Enabled = True Then
                anyError = True
                boxString = boxString & "Station Routing" & vbCr
            End If

            ' savingAllError records the outcome for other code. The list of failed items is shown
            ' only when pjFormatting is False.
            If anyError = False Then
                savingAllError = False
                tMsgBox("All changes saved correctly.", True, 1000, True, False)
            Else
                savingAllError = True
                If pjFormatting = False Then
                    MsgBox("Below are the items that did not save correctly: " & vbCr & vbCr & boxString, MsgBoxStyle.OkOnly, "Errors While Saving.")
                End If
            End If
            savingAll = False
        Else
            ' A missing connection also sets savingAllError, so a caller sees a failure whether
            ' the save was refused or partly failed.
            savingAllError = True
            savingAll = False
            If tsLocation.Text.Contains("Local") Then
                tMsgBox(connectionError, False, 0, True, False)
            Else
                tMsgBox(lmConnectionError, False, 0, True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only when the entered text equals globalPassword does this mark the app as connected, enable
    ''' the set buttons and time server boxes, and switch the unlock button's caption to Lock. It
    ''' does not tint the buttons. Any other input changes nothing.
    ''' </summary>
    Private Sub EnableAllButtonsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim s As String = InputBox("Enter password:", "Locked", "")
        If s = globalPassword Then
            overallConnected = True
            btSetUnitNumber.Enabled = True
            btSetIPSettings.Enabled = True
            btSetTimeOffset.Enabled = True
            btSetDST.Enabled = True
            btUnlockTimeServers.Text = "Lock"
            btSetTimeServers.Enabled = True
            tbTimeServer1.Enabled = True
            tbTimeServer2.Enabled = True
            tbTimeServer3.Enabled = True
            tbTimeServer4.Enabled = True
            btSetDataFormatting.Enabled = True
            btSendGRData.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking either the firmware version label or the status strip location calls sync(True).
    ''' </summary>
    Private Sub lbLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFirmwareVersion.Click, tsLocation.Click
        sync(True)
    End Sub
#End Region

#Region "UI"
    ''' <summary>
    ''' Shows the manual window and jumps to the given page. The page goes through CInt, so a
    ''' non-numeric argument raises an exception. The return value is always Nothing.
    ''' </summary>
    Public Function OpenPDF(ByVal page As Object) As Object
        frmManual.Show()
        frmManual.GotoPage(CInt(page))

        Return Nothing
    End Function

    ''' <summary>
    ''' Each help button opens the manual at its tab's page: 14, 16, 17, 19 or 23.
    ''' </summary>
    Private Sub MainHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MainHelp.Click
        OpenPDF(14)
    End Sub

    Private Sub TimeHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TimeHelp.Click
        OpenPDF(16)
    End Sub

    Private Sub DataOutputHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DataOutputHelp.Click
        OpenPDF(17)
    End Sub

    Private Sub StationRoutingHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StationRoutingHelp.Click
        OpenPDF(19)
    End Sub

    Private Sub AdvancedHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AdvancedHelp.Click
        OpenPDF(23)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.Show()
        AboutBox.Focus()
    End Sub

    ''' <summary>
    ''' Tooltips are assigned on hover rather than at load, so the text is set again every time the
    ''' pointer rests on the button.
    ''' </summary>
    Private Sub MainHelp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles MainHelp.MouseHover
        tt.SetToolTip(MainHelp, "Help - Main Tab")
    End Sub

    Private Sub TimeHelp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles TimeHelp.MouseHover
        tt.SetToolTip(TimeHelp, "Help - Time Tab")
    End Sub

    Private Sub DataOutputHelp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles DataOutputHelp.MouseHover
        tt.SetToolTip(DataOutputHelp, "Help - Data Output Tab")
    End Sub

    Private Sub StationRoutingHelp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles StationRoutingHelp.MouseHover
        tt.SetToolTip(StationRoutingHelp, "Help - Station Routing Tab")
    End Sub

    Private Sub AdvancedHelp_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles AdvancedHelp.MouseHover
        tt.SetToolTip(AdvancedHelp, "Help - Advanced Tab")
    End Sub
#End Region

#Region "ADVANCED"
    ''' <summary>
    ''' DHCP writes Y and static writes N into slData(9). The IP settings button is enabled if any
    ''' of the five IP entries differs from its old value, so returning to the saved mode disables
    ''' it again unless another entry has changed.
    ''' </summary>
    Private Sub rbDHCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDHCP.Click
        slData(9).now = "Y"
        ' This check covers slData 31, 9, 6, 10 and 11.
        If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
            btSetIPSettings.Enabled = True
            btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetIPSettings.Enabled = False
            btSetIPSettings.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub rbStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStatic.Click
        slData(9).now = "N"
        If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
            btSetIPSettings.Enabled = True
            btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetIPSettings.Enabled = False
            btSetIPSettings.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Writes the address text into slData(6) and runs the same five-entry check as the DHCP and
    ''' static buttons.
    ''' </summary>
    Private Sub ipUnitIPAddress_ipTextChanged() Handles ipUnitIPAddress.ipTextChanged
        slData(6).now = ipUnitIPAddress.Text
        If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
            btSetIPSettings.Enabled = True
            btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetIPSettings.Enabled = False
            btSetIPSettings.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Writes the gateway text into slData(11), then repeats the shared five-entry IP check.
    ''' </summary>
    Private Sub ipGatewayAddress_ipTextChanged() Handles ipGatewayAddress.ipTextChanged
        slData(11).now = ipGatewayAddress.Text
        If slData(31).now <> slData(31).old Or slData(9).now <> slData(9).old Or slData(6).now <> slData(6).old Or slData(10).now <> slData(10).old Or slData(11).now <> slData(11).old Then
            btSetIPSettings.Enabled = True
            btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btSetIPSettings.Enabled = False
            btSetIPSettings.BackColor = Color.Transparent
        End If
    End Sub
#End Region

End Class
End Namespace
