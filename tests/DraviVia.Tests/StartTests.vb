Public Class StartTests
    Private Shared ReadOnly F As My.MyProject.MyForms = My.MyProject.Forms

    ''' <summary>
    ''' Starts the program as its startup form does: a new splashScreen searches for the unit and makes a new
    ''' frmMain, as at a real start. Its question is answered No after the user has read it (S is pressed first
    ''' if asked); the message that DefaultParameters.dat is not beside the test runner is closed. As under
    ''' Application.Run, the UI thread is still busy a moment after the splash's Load when its watcher fires.
    ''' </summary>
    Private Shared Function Start(Optional pressS As Boolean = False) As splashScreen
        TestProgram.Main()
        F.frmMain = Nothing
        F.splashScreen = Nothing
        Dim s = F.splashScreen, seen = 0
        If pressS Then GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {New KeyEventArgs(Keys.S)})
        AddHandler s.Load, Sub() Threading.Thread.Sleep(300)
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray()
                                   box.Close()
                               Next
                               If s.btNoLoadDefaults.Visible Then seen += 1
                               If seen = 2 Then s.btNoLoadDefaults.PerformClick()
                           End Sub
        t.Start()
        s.Show()
        t.Stop()
        waitFor(500)
        Return s
    End Function

    <Test>
    Public Sub MainWindowLoadsWithTheDefaultParameters()
        Dim main = TestProgram.Main()
        Assert.IsTrue(main.Visible)
        Assert.AreEqual("3520", boxPort)
    End Sub

    <Test>
    Public Sub NoToTheSplashQuestionAppliesTheDefaultParameters()
        Start()
        Assert.AreEqual("0.0.0.0", F.frmMain.ipUnitIPAddress.Text, "DefaultParameters.dat, not the unit's 192.168.50.2")
    End Sub

    <Test>
    Public Sub SplashIsHiddenOnceTheMainWindowTakesOver()
        Dim s = Start()
        Assert.IsTrue(F.frmMain.Visible)
        Assert.IsFalse(s.Visible)
    End Sub

    <Test, Order(1)>
    Public Sub SOnTheSplashBeforeTheSearchEntersSafeMode()
        Dim s = Start(pressS:=True)
        Assert.AreEqual(vbCrLf & "Enter Safe Mode.", s.lbMessage.Text)
        Assert.IsTrue(mySafeMode)
        mySafeMode = False
        Click(s.btContinueLoadDefaults)
    End Sub

    <Test>
    Public Sub MulticastOverrideSyncsThroughTheGateways()
        Start()
        F.frmMain.RemoteLocationManagerToolStripMenuItem.PerformClick()
        F.LocationManager.ckbMulticast.Checked = True
        StringAssert.StartsWith("Location: Multi-casting [192.168.50.255", F.frmMain.tsLocation.Text)
        Assert.AreEqual("Last Command: Responded", F.frmMain.tsLastCommand.Text, "the unit answered through the gateway broadcast")
        F.LocationManager.ckbMulticast.Checked = False

        ' On a network with no gateway the sync still ends, the gateway list shown empty.
        Dim found = GATEWAYS.ToArray()
        GATEWAYS.Clear()
        F.LocationManager.ckbMulticast.Checked = True
        Assert.AreEqual({"Location: Multi-casting []", "Last Command: No Response"}, {F.frmMain.tsLocation.Text, F.frmMain.tsLastCommand.Text})
        F.LocationManager.ckbMulticast.Checked = False
        GATEWAYS.AddRange(found)
    End Sub

    <Test>
    Public Sub DataOutputIpsTypedAfterTheStartAreWrittenToTheUnit()
        Start()
        Dim m = F.frmMain
        m.ipDestination.Text = "10.1.2.3"
        m.ipCallAccounting.Text = "10.1.2.4"
        Click(m.btSetDataFormatting)
        StringAssert.Contains("Sent:  0A010203" & vbCr & "Recieved:  0A010203", transfersLog)
        StringAssert.Contains("Sent:  0A010204" & vbCr & "Recieved:  0A010204", transfersLog)
        m.ipDestination.Text = "255.255.255.255"
        m.ipCallAccounting.Text = "0.0.0.0"
        Click(m.btSetDataFormatting)
    End Sub
End Class
