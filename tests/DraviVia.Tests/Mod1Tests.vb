Imports System.Globalization
Imports System.Threading

''' <summary>
''' The settings jobs of Mod1 as frmMain runs them. Tests that call Unit() need the unit stand-in (stubs/run.sh).
''' </summary>
Public Class Mod1Tests
    Private Shared connected As Boolean

    ''' <summary>Finds the unit by broadcast as splashScreen does, then loads all from it.</summary>
    Private Shared Function Unit() As frmMain
        Dim main = TestProgram.Main()
        If Not connected Then
            connected = True
            broadcastFind()
            waitFor(1500)
            downloadAll()
        End If
        Return main
    End Function

    ''' <summary>Answers the next file dialog with this title (typing fileName if given) from a timer.</summary>
    Private Shared Sub AnswerDialog(title As String, Optional fileName As String = Nothing)
        WhenDialogOpens(title, Sub(dialog)
                                   If fileName IsNot Nothing Then dialog.ActiveControl.Text = fileName
                                   CType(dialog.AcceptButton, Button).PerformClick()
                               End Sub)
    End Sub

    Private Shared Function LogFile() As String
        Return My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "/CalleRio.com/VCT/MyLogs/TransferLog_" & Now.Month & "-" & Now.Day & "-" & Now.Year & ".dat"
    End Function

    ''' <summary>Lets the receivers deliver what the unit still sends.</summary>
    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    <Test>
    Public Sub TimeOffsetIsQuarterHoursWithTheSignBit()
        Dim main = TestProgram.Main()
        setTimeOffset(-5, 30, False)
        Assert.AreEqual("96", slData(23).now) ' 5 * 4 + 2 + 128
        setTimeOffset(5, 45, False)
        Assert.AreEqual("17", slData(23).now) ' 5 * 4 + 3
        main.rbTOList.Checked = True
        main.cbTimeOffset.SelectedIndex = 8
        main.cbTimeOffset.SelectedIndex = 9 ' Newfoundland, -3:30
        Assert.AreEqual("8E", slData(23).now)
    End Sub

    <Test>
    Public Sub DstIsMonthDayPositionForStartAndEnd()
        Dim main = TestProgram.Main()
        setDST(3, 1, 2, 11, 1, 1, False) ' 2nd Sunday of March to 1st Sunday of November
        Assert.AreEqual("312B11", slData(28).now)
        main.ckbDLST.Checked = True
        main.ckbDLST.Checked = False
        Assert.AreEqual("000000", slData(28).now)
    End Sub

    <Test>
    Public Sub WriteChangesLightsOnlyWhileAValueDiffers()
        Dim main = TestProgram.Main()
        For Each i In {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 34}
            slData(i).old = slData(i).now
        Next
        main.ckbDetailed.Checked = Not main.ckbDetailed.Checked
        Assert.IsTrue(main.btSetDataFormatting.Enabled)
        main.ckbDetailed.Checked = Not main.ckbDetailed.Checked
        Assert.IsFalse(main.btSetDataFormatting.Enabled)
    End Sub

    <Test>
    Public Sub SettingsSavedToAFileLoadBack()
        Dim main = TestProgram.Main()
        Dim file = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "/configSettings.dat"
        main.tbUnitNumber.Text = "123456"
        main.tbTimeServer1.Text = "ntp.example"
        main.rbTOEnter.Checked = True
        main.cbTOHours.SelectedItem = "-3"
        main.saveFileDialogConfigSettings.FileName = file
        AnswerDialog("Save File")
        main.SaveToolStripMenuItem.PerformClick()
        main.tbUnitNumber.Text = "000009"
        main.tbTimeServer1.Text = ""
        main.rbTOList.Checked = True
        main.loadFileDialogConfigSettings.FileName = file
        AnswerDialog("Load File")
        main.FromFileToolStripMenuItem.PerformClick()
        Assert.AreEqual("123456", main.tbUnitNumber.Text)
        Assert.AreEqual("ntp.example", main.tbTimeServer1.Text)
        Assert.IsTrue(main.rbTOEnter.Checked)
        Assert.AreEqual("-3", main.cbTOHours.SelectedItem)
    End Sub

    <Test>
    Public Sub DefaultsPutBackDefaultParameters()
        Dim main = TestProgram.Main()
        main.tbUnitNumber.Text = "777777"
        main.DefaultsToolStripMenuItem.PerformClick()
        Assert.AreEqual("000001", main.tbUnitNumber.Text)
        Assert.AreEqual("Location: Defaults", main.tsLocation.Text)
    End Sub

    <Test>
    Public Sub BackupIsListedAndLoadedByFrmLastKnown()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB") ' day first, so the name must follow the short date
        Dim main = TestProgram.Main()
        main.tbTimeServer2.Text = "backup.example"
        main.lbFirmwareVersion.Text = "133 (N)"
        main.ndLineOffset.Value = 7
        ' Twelve stations: the load used to cut one more character off the file's end for each.
        Dim stations = grData.Take(grEntries).ToArray()
        For i = 0 To 11
            grData(i) = New groupRoutingData With {.stationName = "Desk " & i, .comIP = "0", .phoneMAC = "00-04-13-11-22-" & (10 + i), .phoneID = (1000 + i).ToString}
        Next
        grEntries = 12
        configSettingsLastKnown(False)
        grEntries = 0
        main.tbTimeServer2.Text = ""
        main.ndLineOffset.Value = 1
        main.lbFirmwareVersion.Text = "" ' as before any unit answered
        ThisUnitsFirmwareVersion = Nothing
        Dim lastKnown = My.MyProject.Forms.frmLastKnown
        lastKnown.Show()
        lastKnown.cbUnitNumber.SelectedItem = main.tbUnitNumber.Text
        lastKnown.btLoad.PerformClick()
        Assert.AreEqual("backup.example", main.tbTimeServer2.Text)
        Assert.AreEqual(7, main.ndLineOffset.Value) ' read because the file's firmware is 133
        Assert.AreEqual({12, "1011", 12}, {grEntries, grData(11).phoneID, main.dgvMainRoutingTable.Rows.Count})
        ' A backup with no stations empties the grid.
        grEntries = 0
        configSettingsLastKnown(True)
        lastKnown = My.MyProject.Forms.frmLastKnown
        lastKnown.Show()
        lastKnown.cbUnitNumber.SelectedItem = main.tbUnitNumber.Text
        lastKnown.btLoad.PerformClick()
        Assert.AreEqual(0, main.dgvMainRoutingTable.Rows.Count)
        stations.CopyTo(grData, 0)
        stations.CopyTo(grDataOld, 0)
        grEntries = stations.Length
        grEntriesOld = grEntries
    End Sub

    <Test>
    Public Sub TurningPjOffRestoresTheBackupTakenWhenItWentOn()
        Dim main = TestProgram.Main()
        main.tbTimeServer1.Text = "before.pj"
        configSettingsLastKnown(True)
        main.tbTimeServer1.Text = "during.pj"
        configSettingsLoad(True)
        Assert.AreEqual("before.pj", main.tbTimeServer1.Text)
    End Sub

    <Test>
    Public Sub TodaysTransferLogIsKeptAndShown()
        Dim main = TestProgram.Main()
        transfersLog &= "------Success------" & vbCr & "Changed:  " & slData(2).detailed & vbCr & "-------------------" & vbCr
        transfersLogSave()
        Dim saved = transfersLog
        transfersLog = ""
        transfersLogOpenLast()
        Assert.AreEqual(saved, transfersLog)
        main.ViewTodaysLogToolStripMenuItem.PerformClick()
        StringAssert.Contains("Changed:  " & slData(2).detailed, My.MyProject.Forms.TransfersLogView.rtbTransfersLog.Text)
    End Sub

    <Test>
    Public Sub PreviousTransferLogOpensFromMyLogs()
        Dim main = TestProgram.Main()
        transfersLogSave()
        AnswerDialog("Open Transfer Log", LogFile())
        main.ViewPreviousLogToolStripMenuItem.PerformClick()
        Assert.AreEqual(transfersLog, loadedTransfersLog)
    End Sub

    <Test>
    Public Sub SearchFindsAChangeInTheTransferLogs()
        Dim main = TestProgram.Main()
        transfersLog &= "------Success------" & vbCr & "Changed:  " & slData(24).detailed & vbCr & "-------------------" & vbCr
        transfersLogSave()
        Dim search = My.MyProject.Forms.frmTLSearch
        search.Show()
        search.cbSearchItem.SelectedItem = slData(24).name & " : " & slData(24).detailed
        search.btSearch.PerformClick()
        StringAssert.Contains("Date:", My.MyProject.Forms.TransfersLogView.rtbTransfersLog.Text)
        StringAssert.Contains(slData(24).detailed, My.MyProject.Forms.TransfersLogView.rtbTransfersLog.Text)
    End Sub

    <Test>
    Public Sub SetUnitNumberIsConfirmedByTheUnit()
        Dim main = Unit()
        main.tbUnitNumber.Text = If(slData(2).old = "000002", "000001", "000002")
        Assert.IsTrue(main.btSetUnitNumber.Enabled)
        Click(main.btSetUnitNumber)
        Assert.IsTrue(wizSaveConfirmed)
        Assert.AreEqual(main.tbUnitNumber.Text, slData(2).old)
        Assert.IsFalse(main.btSetUnitNumber.Enabled)
    End Sub

    <Test>
    Public Sub SaveNetworkSettingsIsConfirmedByTheUnit()
        Dim main = Unit()
        downloadAll() ' the unit's own addresses, not what an earlier test left on the form
        main.rbStatic.Checked = True
        main.btSetIPSettings_Click(main.btSetIPSettings, EventArgs.Empty)
        Assert.IsTrue(wizSaveConfirmed)
        StringAssert.Contains("Responded", main.tsLastCommand.Text)
        main.rbDHCP.Checked = True
        main.btSetIPSettings_Click(main.btSetIPSettings, EventArgs.Empty)
    End Sub

    <Test>
    Public Sub SetTimeOffsetFromTheListAndFromHoursAndMinutes()
        Dim main = Unit()
        main.rbTOList.Checked = True
        main.cbTimeOffset.SelectedIndex = If(main.cbTimeOffset.SelectedIndex = 9, 10, 9)
        Click(main.btSetTimeOffset)
        Assert.IsTrue(wizSaveConfirmed)
        main.rbTOEnter.Checked = True
        main.cbTOHours.SelectedItem = "5"
        main.cbTOMins.SelectedItem = "45"
        Assert.IsTrue(main.btSetTimeOffset.Enabled)
        Click(main.btSetTimeOffset)
        Assert.AreEqual("17", slData(23).old)
        Assert.IsFalse(main.btSetTimeOffset.Enabled)
    End Sub

    <Test>
    Public Sub SetDstWritesTheChangedRule()
        Dim main = Unit()
        main.ckbDLST.Checked = True
        main.cbDSTE3.SelectedIndex = If(main.cbDSTE3.SelectedIndex = 11, 10, 11)
        Assert.IsTrue(main.btSetDST.Enabled)
        Click(main.btSetDST)
        Assert.AreEqual(slData(28).now, slData(28).old)
        Assert.IsFalse(main.btSetDST.Enabled)
    End Sub

    <Test>
    Public Sub SetTimeServersWritesTheChangedServers()
        Dim main = Unit()
        main.tbTimeServer1.Text = "ntp.example"
        main.btSetTimeServers_Click(main.btSetTimeServers, EventArgs.Empty)
        Assert.IsTrue(wizSaveConfirmed)
        Assert.AreEqual("ntp.example", slData(24).old.Trim)
    End Sub

    <Test>
    Public Sub WriteChangesSendsTheDataOutputSettings()
        Dim main = Unit()
        main.ckbDetailed.Checked = slData(21).old <> "Y"
        Assert.IsTrue(main.btSetDataFormatting.Enabled)
        Click(main.btSetDataFormatting)
        Assert.AreEqual(slData(21).now, slData(21).old)
        Assert.IsFalse(main.btSetDataFormatting.Enabled)
    End Sub

    <Test>
    Public Sub ExtensionDigitsAloneAreWrittenToTheUnit()
        Dim main = Unit()
        Click(main.btLoadFromUnit)
        main.ckbExtDigits.Checked = True
        main.ndExtDigits.Value = 4
        Assert.IsTrue(main.btSetDataFormatting.Enabled)
        Click(main.btSetDataFormatting)
        Click(main.btLoadFromUnit)
        Assert.IsTrue(main.ckbExtDigits.Checked)
        Assert.AreEqual(4, main.ndExtDigits.Value)
        main.ckbExtDigits.Checked = False
        Click(main.btSetDataFormatting)
    End Sub

    <Test>
    Public Sub ChangeVoiceChannelsGetsTheUnitsMac()
        Dim main = Unit()
        sixRecievedBytes = New Byte(5) {}
        Click(main.btChangeVoiceChannels)
        Assert.AreNotEqual(New Byte(5) {}, sixRecievedBytes)
        Assert.AreEqual(slData(5).old, macToString(sixRecievedBytes))
    End Sub
End Class
