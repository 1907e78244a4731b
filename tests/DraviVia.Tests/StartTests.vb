Public Class StartTests
    <Test>
    Public Sub MainWindowLoadsWithTheDefaultParameters()
        Dim main = TestProgram.Main()
        Assert.IsTrue(main.Visible)
        Assert.AreEqual("3520", boxPort)
    End Sub
End Class
