Imports System.Threading

<Assembly: Apartment(ApartmentState.STA)>

''' <summary>
''' Starts the program's own forms the way splashScreen does once its search is over: the settings
''' table, the raw data window with its receivers, then frmMain with DefaultParameters.dat applied.
''' </summary>
Public Module TestProgram
    Private started As Boolean

    Public ReadOnly Property Forms As Object
        Get
            Return My.MyProject.Forms
        End Get
    End Property

    Public Function Main() As frmMain
        If Not started Then
            started = True
            IO.Directory.CreateDirectory(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT")
            IO.File.Copy(TestContext.CurrentContext.TestDirectory & "/DefaultParameters.dat", My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\DefaultParameters.dat", True)
            boxPort = My.MySettings.Default.vertexPort.ToString
            populateSLData()
            My.MyProject.Forms.LogWindow.Show()
            My.MyProject.Forms.LogWindow.Hide()
            My.MyProject.Forms.frmMain.Show()
            configSettingsDefaults()
            waitFor(200)
        End If
        Return My.MyProject.Forms.frmMain
    End Function
End Module
