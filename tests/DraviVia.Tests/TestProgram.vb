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

    ''' <summary>Lets the program run until done holds or ms have passed; returns done().</summary>
    Public Function WaitUntil(done As Func(Of Boolean), Optional ms As Integer = 4000) As Boolean
        Dim sw = Stopwatch.StartNew()
        While Not done() And sw.ElapsedMilliseconds < ms
            waitFor(50)
        End While
        Return done()
    End Function

    ''' <summary>Brings the button's tab to the front and clicks it, as a user does.</summary>
    Public Sub Click(b As Button)
        Dim c As Control = b
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        b.PerformClick()
    End Sub

    ''' <summary>Answers the next modal dialog (file dialog or message box) with this caption from a timer.</summary>
    Public Sub WhenDialogOpens(caption As String, answer As Action(Of Form))
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal And f.Text = caption)
                               If dialog Is Nothing Then Exit Sub
                               t.Stop()
                               answer(dialog)
                           End Sub
        t.Start()
    End Sub
End Module
