' Startup form that prepares local files and settings, searches the network for a unit, and lets
' the user load parameters from a found unit, fall back to defaults, or continue into safe mode.
' Load runs the whole search on the UI thread, then starts a background thread running
' splashScreenAutoHide.readyHide. That thread waits until unitLoaded is set and raises hideIt,
' which nowHide passes back to the UI thread to hide the form. unitLoaded is the shared flag: the
' load-from-unit click and FormClosing set it, and it also ends the countdown loop inside Load. A
' user close is cancelled and becomes hiding this form and showing frmMain.
Imports System.Threading
Imports System.Net

Namespace DraviVia
Public Class splashScreen
    ''' <summary>
    ''' Set when parameters will be loaded from the unit after a bad-boot recovery, so FormClosing
    ''' skips configSettingsDefaults.
    ''' </summary>
    Private skipConfigLoad = False
    Public Delegate Sub nowHideCallback()
    ''' <summary>
    ''' The UI thread writes its unitLoaded flag and the background thread started at the end of
    ''' Load reads it.
    ''' </summary>
    Public WithEvents watchForHide As New splashScreenAutoHide
    ''' <summary>
    ''' hideIt is raised on the watcher's background thread, so Hide is posted to the UI thread. It
    ''' runs there once Load and the Show that raised it have returned: Mono raises Load while it
    ''' creates the window (InvokeRequired is still False on every thread then) and marks the form
    ''' visible again when Load returns.
    ''' </summary>
    Public Sub nowHide() Handles watchForHide.hideIt
        BeginInvoke(New nowHideCallback(AddressOf Hide))
    End Sub

    Class splashScreenAutoHide
        Public unitLoaded As Boolean = False
        Public Event hideIt()
        ''' <summary>
        ''' Spins without sleeping until unitLoaded is True, then raises hideIt once on the calling
        ''' thread, the background thread from Load.
        ''' </summary>
        Public Sub readyHide()
            Do
            Loop Until unitLoaded
            RaiseEvent hideIt()
            Exit Sub
        End Sub
    End Class


    ''' <summary>
    ''' Runs either from a real click or from the countdown in Load when it expires. It switches
    ''' frmMain into local-unit mode, hides the splash, then downloads from the unit and syncs.
    ''' </summary>
    Private Sub btLoadFromBox_Click(sender As Object, e As EventArgs) Handles btLoadFromBox.Click
        usingLocalUnit = True
        frmMain.Show()
        frmMain.Focus()
        frmMain.FromBoxToolStripMenuItem.PerformClick()
        frmMain.tsLocation.Text = "Location: Local Unit"
        frmMain.tsLastCommand.Text = "Last Command: No response."
        frmMain.ssMain.BackColor = Color.LightCoral
        Hide()
        ' Ends the countdown loop in Load and lets the background watcher raise hideIt.
        watchForHide.unitLoaded = True
        downloadAll()
        waitFor(500)
        ' The setup wizard runs only when firmwareAbove reports a firmware newer than the given
        ' level.
        If firmwareAbove(73) Then
            runSetupWizard(True)
        End If
        sync(False)
        frmMain.btSendGRData.Enabled = False
        frmMain.btSendGRData.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Close calls from the buttons land here. A user close is cancelled, so the form is only
    ''' hidden and frmMain takes over. Defaults are applied unless the unit load path set
    ''' skipConfigLoad.
    ''' </summary>
    Private Sub splashScreen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            frmMain.Show()
            frmMain.Focus()
            If Not skipConfigLoad Then configSettingsDefaults()
            Hide()
            watchForHide.unitLoaded = True
        End If
    End Sub

    Private Enum SProtocol
        Ssl3 = &H30
        Tls = &HC0
        Tls11 = &H300
        Tls12 = &HC00
    End Enum

    Private Sub splashScreen_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetGateways()
        Try
            ' Setting SecurityProtocol can throw on runtimes that reject this value; startup
            ' continues after logging.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Catch skip As Exception
            Console.Write("Skip SPROTOCOL")
        End Try

        'user-selected unitPort
        boxPort = My.Settings.vertexPort.ToString

        lbVersion.Text = My.Application.Info.Version.ToString
        If Not System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT") Then
            System.IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT")
        End If

        ' End stops the process at once, so a second instance does none of the work below.
        If Mod1.AlreadyRunning() Then
            MsgBox("Another instance is already running. This instance will now close.", vbOKOnly, "Alert!")
            End
        End If

        populateSLData()

        ' Shown explicitly so the status text is visible during the blocking search that follows
        ' inside Load. Mono raises Load with the form already marked visible but not yet on screen,
        ' where Show does nothing; clearing Visible first makes Show put it on screen.
        Visible = False
        Show()
        lbMessage.Text = "Loading..."
        If IO.File.Exists(Application.StartupPath & "\DefaultParameters.dat") Then
            If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\DefaultParameters.dat") Then
                ' File.Copy without overwrite throws when the target exists, so any earlier copy
                ' is removed first.
                IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\DefaultParameters.dat")
            End If
            IO.File.Copy(Application.StartupPath & "\DefaultParameters.dat", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\DefaultParameters.dat")
        Else
            MsgBox("Error finding default parameters file. Contact CalleRio.com.")
        End If
        lbMessage.Text = vbCrLf & "Loading..."
        If Not mySafeMode Then
            waitingForSafeMode = False
            ' Showing and hiding at once creates the log window while leaving it out of sight.
            LogWindow.Show()
            LogWindow.Hide()
            waitFor(200)
            Dim searchTries = 0
            ' Up to three broadcasts, two seconds apart. The loop stops early once localUnitFound
            ' or waitingForBadBootFix is set by code outside this file, so a silent network costs
            ' about six seconds.
            Do
                broadcastFind()
                searchTries += 1
                lbMessage.Text = vbCrLf & "Search attempt: " & searchTries.ToString
                waitFor(2000)
                mySafeMode = False
            Loop While Not localUnitFound And searchTries < 3 And waitingForBadBootFix = False
            'look for a unit
            If localUnitFound Then
                frmMain.Show()
                Focus()
                ' Focus does not raise a window under X; the question stays above frmMain.
                BringToFront()
                lbMessage.Text = vbCrLf & "Unit found." & vbCrLf & "Load Parameters from Unit?"
                btLoadFromBox.Visible = True
                btNoLoadDefaults.Visible = True
                btContinueLoadDefaults.Visible = False
                ' Ten-second countdown in 100 ms steps. The label updates at whole seconds (10000
                ' shows "10", 9000 shows "9"). After 99 steps countDown is 100, below 200, so the
                ' Yes button is clicked automatically. A click on any button that sets unitLoaded
                ' ends the loop sooner.
                Dim countDown As Integer = 10000
                btLoadFromBox.Text = "Yes  ( " & (countDown / 1000).ToString & " )"
                Do Until watchForHide.unitLoaded
                    waitFor(100)
                    countDown -= 100
                    If ((countDown Mod 1000) = 0) Then
                        btLoadFromBox.Text = "Yes  ( " & (countDown / 1000).ToString & " )"
                    End If
                    If countDown < 200 Then
                        btLoadFromBox.PerformClick()
                        Exit Do
                    End If
                    ' Keeps the buttons responsive, since this loop runs inside Load on the UI
                    ' thread.
                    Application.DoEvents()
                Loop
            Else
                ' The only way onward is the Continue button, which becomes OK here; its click
                ' handler retries the search.
                If waitingForBadBootFix Then
                    lbMessage.Text = vbCrLf & "The Vertex did not boot properly. Leave the power supply cube connected. Re-boot using the power plug on the back of Vertex." & vbCrLf & vbCrLf & "Wait for the Green Power light to remain steady on and then select OK. This can take up to 30 seconds."
                    lbMessage.ForeColor = Color.Red
                    btLoadFromBox.Visible = False
                    btNoLoadDefaults.Visible = False
                    btContinueLoadDefaults.Visible = True
                    btContinueLoadDefaults.Text = "OK"
                Else
                    lbMessage.Text = vbCrLf & "No response from Vertex." & vbCrLf & "If you are using any firewall or antivirus" & vbCrLf & "application other than Windows Firewall, " & vbCrLf & "exit that application and retry. Examples include Norton, McAfee, AVG, ZoneAlarm, Trend Micro and F-Secure."
                    btLoadFromBox.Visible = False
                    btNoLoadDefaults.Visible = False
                    btContinueLoadDefaults.Visible = True
                End If

            End If
        Else
            lbMessage.Text = vbCrLf & "Enter Safe Mode."
            btLoadFromBox.Visible = False
            btNoLoadDefaults.Visible = False
            btContinueLoadDefaults.Visible = True
        End If
        ' Started only after Load's own loops finish, so the watcher can hide the form later even
        ' when no unit was found.
        Dim myHide As New Thread(AddressOf watchForHide.readyHide)
        myHide.IsBackground = True
        myHide.Start()
    End Sub

    ''' <summary>
    ''' Hover feedback for the three buttons: Ivory on enter, Gainsboro on leave.
    ''' </summary>
    Private Sub btLoadFromBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLoadFromBox.MouseLeave
        btLoadFromBox.BackColor = Color.Gainsboro
        btLoadFromBox.UseVisualStyleBackColor = True
    End Sub
    Private Sub btLoadFromBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLoadFromBox.MouseEnter
        btLoadFromBox.BackColor = Color.Ivory
    End Sub
    Private Sub btContinueLoadDefaults_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btContinueLoadDefaults.MouseEnter
        btContinueLoadDefaults.BackColor = Color.Ivory
    End Sub

    Private Sub btContinueLoadDefaults_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btContinueLoadDefaults.MouseLeave
        btContinueLoadDefaults.BackColor = Color.Gainsboro
    End Sub
    Private Sub btNoLoadDefaults_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNoLoadDefaults.MouseEnter
        btNoLoadDefaults.BackColor = Color.Ivory
    End Sub
    Private Sub btNoLoadDefaults_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNoLoadDefaults.MouseLeave
        btNoLoadDefaults.BackColor = Color.Gainsboro
    End Sub


    Private Sub btContinueLoadDefaults_Click(sender As Object, e As EventArgs) Handles btContinueLoadDefaults.Click

        ' Bad-boot recovery runs up to three searches, one second apart, shown in timerMsgbox. Any
        ' other path simply closes.
        If waitingForBadBootFix Then
            tMsgBox("Searching", False, 0, False, False)
            Dim searchTries = 0
            Do
                broadcastFind()
                searchTries += 1
                timerMsgbox.lbMessage.Text = "Search attempt: " & searchTries.ToString
                waitFor(1000)
            Loop While Not localUnitFound And searchTries < 3
            If timerMsgbox.Visible Then timerMsgbox.Close()
            Dim syncAttempt = 0
            ' sync runs at most four times. After each failure syncAttempt goes 0→1→2→3, and the
            ' failure at 3 exits.
            Do
                sync(True)
                If overallConnected Then Exit Do
                If syncAttempt < 3 Then
                    syncAttempt += 1
                Else
                    Exit Do
                End If
            Loop
            syncAttempt = 0
            If overallConnected Then
                'unit is available
                If MsgBox("Unit found. Would you like to load parameters now?", vbYesNo, "Unit Found") = vbYes Then
                    skipConfigLoad = True
                    frmMain.btLoadFromUnit.PerformClick()
                End If
            Else
                MsgBox(connectionError)
            End If
        End If
        Close()

    End Sub

    Private Sub btNoLoadDefaults_Click(sender As Object, e As EventArgs) Handles btNoLoadDefaults.Click

        ' Continues without the unit; FormClosing then applies the defaults because skipConfigLoad
        ' is still False.
        usingLocalUnit = False
        firstSyncDefaults = True
        Close()

    End Sub

    Private Sub splashScreen_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Safe mode can be armed with S only while waitingForSafeMode is True; Load clears that
        ' flag before searching.
        If e.KeyCode = Keys.S And waitingForSafeMode Then
            lbMessage.Text = "Activated."
            mySafeMode = True
        End If
    End Sub
End Class
End Namespace
