Public Class UnitTests
    ''' <summary>Lets the receivers deliver what the unit still sends.</summary>
    <TearDown>
    Public Sub Drain()
        waitFor(300)
    End Sub

    <Test>
    Public Sub FindsTheUnitAtStartAndLoadsItsSettings()
        Dim main = TestProgram.Main()
        localUnitFound = False
        broadcastFind()
        waitFor(2000)
        Assert.IsTrue(localUnitFound)
        downloadAll()
        Assert.AreEqual("00-1A2B3C-4D-5E", main.lbSerialNumber.Text)
        Assert.AreEqual("192.168.50.2", main.ipUnitIPAddress.Text)
    End Sub

    <Test>
    Public Sub AUnitNumberWrittenFromTheMainWindowComesBackInTheNextLoad()
        Dim main = TestProgram.Main()
        broadcastFind()
        waitFor(1000)
        downloadAll()
        main.tbUnitNumber.Text = "000042"
        main.btSetUnitNumber_Click(Nothing, EventArgs.Empty)
        waitFor(500)
        StringAssert.Contains("------Success------", transfersLog)
        StringAssert.Contains("Changed:  Unit Number", transfersLog)
        main.tbUnitNumber.Text = ""
        downloadAll()
        Assert.AreEqual("000042", main.tbUnitNumber.Text)
        main.tbUnitNumber.Text = "000001"
        main.btSetUnitNumber_Click(Nothing, EventArgs.Empty)
        waitFor(500)
    End Sub
End Class
