Namespace DraviVia
Public Class frmSetupWizard
    ''' <summary>
    ''' Index that btNext_Click switches on, from -1 to 9. Step routines raise it themselves only
    ''' when their step succeeds, so a failed step leaves it unchanged and the button, relabelled
    ''' Retry, runs the same case again on the next click.
    ''' </summary>
    Private currentStep As Integer = 0
    ''' <summary>
    ''' A single empty EventArgs, reused as the second argument whenever a handler on the main form
    ''' is called directly instead of through a real click.
    ''' </summary>
    Private macE As New System.EventArgs
    ''' <summary>
    ''' Running log of the wizard's outcome. Every step appends to it. timeResultWatch copies it
    ''' into rtbLog, and Case 8 searches it for the word ERROR to decide whether setup counts as
    ''' done.
    ''' </summary>
    Private finalResults As String = ""
    ''' <summary>
    ''' True only while Case 0 is inside checkConnections. The wait loop there also ends when this
    ''' turns False, which is how Stop Test cuts the outbound-call wait short.
    ''' </summary>
    Private checkingConnections As Boolean = False
    Private searchingForSIPGateway As Boolean = False
    ''' <summary>
    ''' Set True only after a manually entered data gateway has been saved and the unit rebooted in
    ''' checkGateways.
    ''' </summary>
    Private gatewayChanges As Boolean = False
    ''' <summary>
    ''' Both sizes are filled in at Load. Label1_Click compares the current size with smallSize for
    ''' exact equality to decide which way to toggle.
    ''' </summary>
    Private originalSize As New Size(0, 0)
    Private smallSize As New Size(0, 0)
    ''' <summary>
    ''' Serial port helper used only by Case 7. Its Scan result maps each port name to a status
    ''' constant, which Case 7 turns into text.
    ''' </summary>
    Public WithEvents comPort As New clsSerialPort
    Public mySerialPort As New System.IO.Ports.SerialPort
    Public responseCOMPort As Boolean = False
    Public connected As Boolean = False
    Public wizOutboundCall As Object = False
    Public wizOutboundCallCorrect As Object = False

    Private Sub frmSetupWizard_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing stops any capture, restores call processing and resyncs, then returns control to
        ' the main form.
        tMsgBox("Closing...", False, 0, False, True)

        ' The stop button is enabled before its handler is called directly, with macSearch as the
        ' sender. All three capture buttons are disabled again further down, once the options have
        ' been cleared.
        frmMain.btRCStop.Enabled = True
        frmMain.btRCStop_Click(frmMain.macSearch, macE)
        ' Call processing is switched back on before the capture options are cleared. The 250 ms
        ' pause comes between the two.
        TurnOnCallProcessing(True)
        waitFor(250)
        frmMain.rbCaptureAll.Checked = False
        frmMain.ckbMonitorSIP.Checked = False

        frmMain.btRCStart.Enabled = False
        frmMain.btRCCancel.Enabled = False
        frmMain.btRCStop.Enabled = False
        ' The resync runs while the "Closing..." box is still up. The 1 s wait keeps it visible
        ' before it is closed, and only if it is still open.
        sync(True)
        waitFor(1000)
        If timerMsgbox.Visible Then
            timerMsgbox.Close()
        End If

        frmMain.Show()
        frmMain.Focus()

        ' Both flags are cleared only after the main form is shown again, so the main form never
        ' runs outside safe mode while the wizard still counts as running.
        runningSetupWizard = False
        mySafeMode = False


        ' The capture choice was cleared above. If no capture mode remains, Capture All with SIP
        ' monitoring is restored as the default.
        If Not frmMain.rbCaptureAll.Checked And Not frmMain.rbCaptureSIP.Checked And Not frmMain.rbCaptureBootup.Checked Then
            frmMain.rbCaptureAll.Checked = True
            frmMain.rbCaptureSIP.Checked = False
            frmMain.rbCaptureBootup.Checked = False
            frmMain.ckbMonitorSIP.Checked = True
        End If
        ' In mode "L" the capture options stay locked after the wizard.
        If frmMain.lbAdvancedMode.Text = "L" Then
            frmMain.rbCaptureAll.Enabled = False
            frmMain.rbCaptureSIP.Enabled = False
            frmMain.rbCaptureBootup.Enabled = False
            frmMain.ckbMonitorSIP.Enabled = False
        End If

    End Sub

    Private Sub frmSetupWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Both sizes start as the designer size. Only smallSize is then narrowed, so originalSize
        ' keeps the full width with the log visible.
        originalSize = Me.Size
        smallSize = Me.Size
        ' The form starts narrowed by the log group box plus 8 px, which hides the log. Label1
        ' toggles between this size and the full size.
        smallSize.Width = originalSize.Width - gbLogWindow.Width - 8
        Me.Size = smallSize

        Me.Location = New Point(Me.Location.X + 155, Me.Location.Y)

        'Set Main to SAFE MODE
        frmMain.Hide()
        mySafeMode = True
        ' The started flag and the step number are saved at once, so an interrupted run can be
        ' detected on the next launch.
        My.Settings.wizStarted = True
        wizCurrentStep = 0
        My.Settings.Save()
        selectStep(panWelcome)

        ' Selecting DHCP first means the main form's save handler, called on the next line, sends
        ' DHCP settings.
        frmMain.rbDHCP.Checked = True
        ' The main form's own handler pushes DHCP mode to the unit before the wizard is marked
        ' running.
        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
        waitFor(500)
        runningSetupWizard = True

        ' stepMisc is left untouched here. It is cleared when Case 0 runs.
        stepWelcome.Checked = False
        stepConnections.Checked = False
        stepGateways.Checked = False
        stepTimeAndDate.Checked = False
        stepTestCalls.Checked = False
        stepSoftware.Checked = False

        ' With this firmware the unit is asked for light and switch state every 5 s. Entering the
        ' connections step stops the timer.
        If AmberDipsFirmware Then
            timerDCommand.Enabled = True
            timerDCommand.Interval = 5000
            timerDCommand.Start()
        End If


    End Sub
    ''' <summary>
    ''' The step in pan is highlighted and all others are dimmed. A panel not in the list, such as
    ''' New Panel, dims every step. The dial-number panel is always hidden here.
    ''' </summary>
    Private Sub selectStep(pan As Panel)

        ' Each highlighted step shares the same light colour as its panel. Every other step and
        ' panel gets the darker slate colour with a light foreground.
        Dim selectedPanColor As Color = Color.LightSteelBlue
        Dim selectedButtonBackColor As Color = Color.LightSlateGray
        Dim selectedButtonForeColor As Color = Color.DarkSlateGray
        Dim unselectedButtonForeColor As Color = Color.AliceBlue

        ' The dial-number panel is hidden on every step change. Only CheckValidNextStart, driven
        ' by the welcome checklist, makes it visible again.
        panDialNumber.Visible = False

        If pan Is panWelcome Then
            lbVerify.Visible = True
            ckbWorkingPhones.Visible = True
            ckbWorkingPhones.Checked = False
            ckbWorkingPhones.Enabled = True
            panWelcome.BackColor = selectedPanColor
            stepWelcome.BackColor = selectedPanColor
            stepWelcome.ForeColor = selectedButtonForeColor
        Else
            ' Leaving the welcome step hides its checklist and help link.
            HideCheckboxes()
            panWelcome.BackColor = selectedButtonBackColor
            stepWelcome.BackColor = selectedButtonBackColor
            stepWelcome.ForeColor = unselectedButtonForeColor
        End If
        ' Leaving the timer stopped and disabled means UpdateAmberDips stops receiving fresh light
        ' and switch state once the connections check begins.
        If pan Is panConnections Then
            timerDCommand.Stop()
            timerDCommand.Enabled = False

            panConnections.BackColor = selectedPanColor
            stepConnections.BackColor = selectedPanColor
            stepConnections.ForeColor = selectedButtonForeColor

        Else
            panConnections.BackColor = selectedButtonBackColor
            stepConnections.BackColor = selectedButtonBackColor
            stepConnections.ForeColor = unselectedButtonForeColor
        End If
        If pan Is panGateways Then
            panGateways.BackColor = selectedPanColor
            stepGateways.BackColor = selectedPanColor
            stepGateways.ForeColor = selectedButtonForeColor
        Else
            panGateways.BackColor = selectedButtonBackColor
            stepGateways.BackColor = selectedButtonBackColor
            stepGateways.ForeColor = unselectedButtonForeColor
        End If
        If pan Is panTimeAndDate Then
            panTimeAndDate.BackColor = selectedPanColor
            stepTimeAndDate.BackColor = selectedPanColor
            stepTimeAndDate.ForeColor = selectedButtonForeColor
        Else
            panTimeAndDate.BackColor = selectedButtonBackColor
            stepTimeAndDate.BackColor = selectedButtonBackColor
            stepTimeAndDate.ForeColor = unselectedButtonForeColor
        End If
        If pan Is panTestCalls Then
            panTestCalls.BackColor = selectedPanColor
            stepTestCalls.BackColor = selectedPanColor
            stepTestCalls.ForeColor = selectedButtonForeColor
        Else
            panTestCalls.BackColor = selectedButtonBackColor
            stepTestCalls.BackColor = selectedButtonBackColor
            stepTestCalls.ForeColor = unselectedButtonForeColor
        End If
        If pan Is panSoftware Then
            panSoftware.BackColor = selectedPanColor
            stepSoftware.BackColor = selectedPanColor
            stepSoftware.ForeColor = selectedButtonForeColor
        Else
            panSoftware.BackColor = selectedButtonBackColor
            stepSoftware.BackColor = selectedButtonBackColor
            stepSoftware.ForeColor = unselectedButtonForeColor
        End If
        If pan Is panMisc Then
            panMisc.BackColor = selectedPanColor
            stepMisc.BackColor = selectedPanColor
            stepMisc.ForeColor = selectedButtonForeColor
        Else
            panMisc.BackColor = selectedButtonBackColor
            stepMisc.BackColor = selectedButtonBackColor
            stepMisc.ForeColor = unselectedButtonForeColor
        End If
    End Sub

    ''' <summary>
    ''' A leading newline is added to every instruction for spacing inside the box.
    ''' </summary>
    Public Sub showInstruction(ByVal text As String)
        rtbInstruction.Visible = True
        rtbInstruction.Text = Environment.NewLine & text
    End Sub


    ''' <summary>
    ''' Cases 3, 4, 5 and 7 chain into later cases by calling this handler or PerformClick directly.
    ''' One click can therefore run several cases in a row, each returning into the case that called
    ''' it. On success, a step routine advances currentStep, so the next click runs the following
    ''' case.
    ''' </summary>
    Private Sub btNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNext.Click
        Select Case currentStep
            ' This is only reached after checkConnections steps back from 0. It returns to the
            ' welcome checklist with counters and traffic cleared.
            Case -1
                selectStep(panWelcome)
                runningSetupWizard = True
                stepWelcome.Checked = False
                stepConnections.Checked = False
                stepGateways.Checked = False
                stepTimeAndDate.Checked = False
                stepTestCalls.Checked = False
                stepSoftware.Checked = False

                tbDialNumber.Visible = True
                lbDialOutNumber.Visible = True
                currentStep += 1
                rawALL.Clear()
                callEventCount = 0
                clearAllTrafficActivity()

                panAmberHelp.Visible = False

            ' Every case from here to Case 6 clears wizDone and saves the next step number before
            ' doing any work. If the run stops partway, the saved settings show the last step that
            ' was entered.
            Case 0 'WELCOME
                My.Settings.wizDone = False
                wizCurrentStep = 1
                My.Settings.Save()
                selectStep(panConnections)

                stepWelcome.Checked = True
                stepConnections.Checked = False
                stepGateways.Checked = False
                stepTimeAndDate.Checked = False
                stepTestCalls.Checked = False
                stepSoftware.Checked = False
                stepMisc.Checked = False
                ' Next stays disabled while checkConnections blocks. The method's own success path
                ' is what moves currentStep from 0 to 1. Every failure leaves the step at 0, so
                ' Retry reruns this case. The one exception is the SIP-without-number result,
                ' which drops the step to -1.
                btNext.Enabled = False
                mySafeMode = True
                checkingConnections = True
                checkConnections()
                checkingConnections = False
                mySafeMode = False
                btNext.Enabled = True

            Case 1 'CONNECTIONS
                My.Settings.wizDone = False
                wizCurrentStep = 2
                My.Settings.Save()
                ' checkGateways advances currentStep to 2 only at its two success exits, where the
                ' SIP gateway is saved or matches the data gateway. Every other exit sets Retry
                ' and keeps the step at 1.
                selectStep(panGateways)

                stepWelcome.Checked = True
                stepConnections.Checked = True
                stepGateways.Checked = False
                stepTimeAndDate.Checked = False
                stepTestCalls.Checked = False
                stepSoftware.Checked = False
                stepMisc.Checked = False
                rtbMessage.Text = "Preparing..."
                pbProgress.Visible = True

                btNext.Enabled = False
                mySafeMode = True
                checkGateways()
                mySafeMode = False
                pbProgress.Visible = False
                btNext.Enabled = True


            Case 2 'GATEWAYS
                My.Settings.wizDone = False
                wizCurrentStep = 3
                My.Settings.Save()
                selectStep(panTimeAndDate)
                stepWelcome.Checked = True
                stepConnections.Checked = True
                stepGateways.Checked = True
                stepTimeAndDate.Checked = False
                stepTestCalls.Checked = False
                stepSoftware.Checked = False
                stepMisc.Checked = False
                rtbMessage.Text = "Checking time and date."
                btNext.Enabled = False
                mySafeMode = True
                ' checkTimeAndDate always advances currentStep to 3, even when the time was not
                ' confirmed. A wrong time only adds an ERROR line to the log and so blocks
                ' completion later in Case 8.
                checkTimeAndDate()
                mySafeMode = False
                pbProgress.Visible = False
                btNext.Enabled = True

            Case 3 'TIME AND DATE
                My.Settings.wizDone = False
                wizCurrentStep = 4
                My.Settings.Save()
                selectStep(panTestCalls)
                stepWelcome.Checked = True
                stepConnections.Checked = True
                stepGateways.Checked = True
                stepTimeAndDate.Checked = True
                stepTestCalls.Checked = False
                stepSoftware.Checked = False
                stepMisc.Checked = False
                rtbMessage.Text = "Check for Inbound Caller ID functionality. This step require that you place an Inbound call."
                pbProgress.Visible = True
                btNext.Enabled = False
                mySafeMode = True
                ' checkTestCalls returns only after the test-call dialog has closed, so the call
                ' flags it reset are already filled in when Case 4 reads them.
                checkTestCalls()
                currentStep = 4
                ' After the test-call dialog closes, this goes straight into Case 4 to judge the
                ' result. Case 4 then calls Case 5, so one click runs from the test call through
                ' to the software choice or the early exit.
                btNext_Click(New Object, New System.EventArgs)
                mySafeMode = False
                pbProgress.Visible = False
                btNext.Enabled = True

            Case 4 'TEST CALL
                pbProgress.Visible = False
                wizCurrentStep = 5
                pbProgress.Value = 0
                My.Settings.wizDone = False
                My.Settings.Save()
                ' The two failure branches only change the texts and the log. The decision to stop
                ' early is made again in Case 5 from the same two flags. For example, seen True
                ' and correct False logs an error here, and then Case 5 sets wizEndEarly.
                If Not wizInboundCallSeen Then
                    rtbMessage.Text = "The Vertex was unable to capture Caller ID correctly during the Inbound test call." & vbNewLine & "The Wizard cannot be completed." & vbNewLine
                    showInstruction("Select 'Finish' to exit Wizard.")
                    btNext.Text = "Finish"
                    finalResults &= "  -- ERROR : Inbound call NOT detected"
                ElseIf wizInboundCallSeen Then
                    If Not wizInboundCallCorrect Then
                        rtbMessage.Text = "The Vertex was unable to capture Caller ID correctly during the Inbound test call." & vbNewLine & "The Wizard cannot be completed." & vbNewLine
                        finalResults &= "-- ERROR : Inbound Caller ID reported incorrectly." & vbNewLine
                        showInstruction("Select 'Finish' to exit Wizard.")
                        btNext.Text = "Finish"
                    Else
                        showInstruction("Select 'Next' to Continue.")
                        rtbMessage.Text = "The Vertex captured the inbound Caller ID correctly." & vbNewLine
                        finalResults &= vbNewLine & "-- Inbound Caller ID reported correctly." & vbNewLine
                    End If
                End If
                currentStep = 5
                btNext_Click(New Object, New System.EventArgs)
                ' This runs only after the nested Case 5, and anything it triggered, has returned.
                ' The button is re-enabled even on the early-exit path, where it now reads Exit.
                btNext.Enabled = True

            Case 5 'SOFTWARE
                ' wizEndEarly is False only when an inbound call was both seen and reported
                ' correctly. Any other combination ends the wizard.
                Dim wizEndEarly = False
                If Not wizInboundCallSeen Then
                    wizEndEarly = True
                ElseIf wizInboundCallSeen Then
                    If Not wizInboundCallCorrect Then
                        wizEndEarly = True
                    End If
                End If

                If wizEndEarly Then
                    ' The flag also lets Cancel close the form at once with the Failed message,
                    ' without asking for confirmation.
                    SkipExitWarning = True
                    showInstruction("Wizard could not be completed. Select 'Exit'.")
                    btNext.Text = "Exit"
                    ' 1064 is wider than the shrunk size, which reveals the log. Label1 then reads
                    ' Hide Log.
                    Me.Width = 1064
                    Label1.Text = "Hide Log"
                    ' Step 9 makes the next click save settings and close the form.
                    currentStep = 9
                Else
                    My.Settings.wizDone = False
                    wizCurrentStep = 6
                    My.Settings.Save()
                    selectStep(panSoftware)
                    stepWelcome.Checked = True
                    stepConnections.Checked = True
                    stepGateways.Checked = True
                    stepTimeAndDate.Checked = True
                    stepTestCalls.Checked = True
                    stepSoftware.Checked = False
                    stepMisc.Checked = False
                    ' Only a correct inbound call reaches Case 6 here. The Else branch relies on
                    ' Case 6 handling it.
                    If wizInboundCall And wizInboundCallCorrect Then

                        rtbMessage.Text = "FenmeMex hardware interfaces into many types of software applications.  Each type requires a specific output from the hardware.  The Wizard contains a list of known formats for many popular software packages."
                        mySafeMode = False
                        ' Enabling must come before PerformClick, because PerformClick only raises
                        ' Click when the button can be selected. The button was disabled in Case
                        ' 3.
                        btNext.Enabled = True
                        currentStep += 1
                        btNext.PerformClick()
                    Else
                        currentStep += 1
                        btNext.PerformClick()
                    End If
                End If

            Case 6 'SELECT SOFTWARE
                ' Without a correct inbound call the wizard closes without the exit prompt. The
                ' flag is reset in case the close is refused.
                If Not wizInboundCallCorrect Then
                    SkipExitWarning = True
                    ' Cancel is called directly. It would refuse to close if the progress bar were
                    ' visible, but Case 4 hid the bar before this chain began.
                    btCancel_Click(New Object, New System.EventArgs)
                    SkipExitWarning = False
                Else
                    My.Settings.wizDone = False
                    wizCurrentStep = 6
                    My.Settings.Save()
                    btNext.Enabled = False
                    mySafeMode = True
                    ' selectingSoftware blocks until the format database window closes. It then
                    ' sets currentStep to 7, and the wizCurrentStep increment below records the
                    ' same move in the saved step.
                    selectingSoftware()
                    finalResults &= vbNewLine & "-- Software selected: " & wizSoftware & vbNewLine
                    ' The data gateway is logged only for this one format.
                    If frmMain.cbSigFormat.SelectedItem = "PJ's Format" Then
                        finalResults &= vbNewLine & "-- PJ's Format Data Gateway Set to: " & dataGatewayPjFormat & vbNewLine
                    End If
                    mySafeMode = False
                    wizCurrentStep += 1
                    btNext.Enabled = True
                End If


            Case 7 'SOFTWARE TO SERIAL PORT
                My.Settings.wizDone = False
                rtbInstruction.Text = ""
                ' The bar is shown here and stays visible for the whole serial scan. Each exit
                ' path below hides it again, so that Cancel is not blocked afterwards.
                pbProgress.Visible = True
                selectStep(panMisc)

                stepWelcome.Checked = True
                stepConnections.Checked = True
                stepGateways.Checked = True
                stepTimeAndDate.Checked = True
                stepTestCalls.Checked = True
                stepSoftware.Checked = True
                stepMisc.Checked = False

                btNext.Enabled = False

                If frmMain.rbSerial.Checked Then
                    wizCurrentStep = 8
                    rtbMessage.Text = "The software you have selected uses a serial port connection for Caller ID. The Wizard will determine the status of your serial (COM) ports."
                    showInstruction("Please wait... Scanning Ports")
                    waitFor(2000)
                    pbProgress.Visible = True
                    pbProgress.Value = 0
                    ' The scan speed follows the baud option on the main form: 9600, 1200 or
                    ' 38400. If no option is selected it falls back to 9600.
                    Dim baud As Integer = 9600
                    If frmMain.rb9600.Checked Then
                        baud = 9600
                    ElseIf frmMain.rb1200.Checked Then
                        baud = 1200
                    ElseIf frmMain.rb38400.Checked Then
                        baud = 38400
                    Else
                        baud = 9600
                    End If

                    pbProgress.Value = 0
                    ' A maximum of 6 keeps the loop's values of 1 to 5 below the end of the bar
                    ' while scanning.
                    pbProgress.Maximum = 6
                    Dim i As Integer = 1
                    pbProgress.Value = i
                    ' The scan returns port name to status: 0 another application, 1 available, 2
                    ' loopback, 4 unit found, anything else error.
                    Dim scan As Dictionary(Of String, Integer) = comPort.Scan(baud)
                    ' This rescans up to 5 more times and stops at the first scan that reports a
                    ' unit. The bar runs 1 to 5 of 6.
                    For i = 1 To 5
                        pbProgress.Value = i
                        For Each port In scan
                            If port.Value = clsSerialPort.CID_UNIT Then
                                GoTo VertexFound
                            End If
                        Next
                        scan = comPort.Scan(baud)
                    Next


' The label is reached either by the jump or by the loop running out. In both cases scan holds the
' most recent results, and only those are reported.
VertexFound:
                    showInstruction("Please wait... Scanning Results")
                    pbProgress.Value = 0
                    ' The maximum is count + 1, so one step per port never overruns the bar.
                    pbProgress.Maximum = scan.Count + 1
                    Dim messages As New List(Of String)
                    For Each kvp In scan
                        Select Case kvp.Value
                            Case clsSerialPort.DENIED
                                messages.Add(kvp.Key & " : Another application is connected to this port.")
                            Case clsSerialPort.NO_RESPONSE
                                messages.Add(kvp.Key & " : This port is available")
                            Case clsSerialPort.LOOPBACK
                                messages.Add(kvp.Key & " : Loopback")
                            Case clsSerialPort.CID_UNIT
                                messages.Add(kvp.Key & " : Vertex Found")
                            Case Else
                                messages.Add(kvp.Key & " : Error")
                        End Select
                        If pbProgress.Value < pbProgress.Maximum Then pbProgress.Value += 1
                    Next
                    ' The same question text is used by both prompts below, although the buttons
                    ' mean different things in each.
                    Dim msg As String = "Vertex could not be detected. Is the Vertex COM port connected to this computer?"
                    ' Every scan entry adds exactly one message, so a count of zero means the
                    ' computer reported no serial ports at all.
                    If messages.Count > 0 Then
                        rtbMessage.Text = ""
                        Dim port As String = ""

                        ' If several ports report the unit, the last one listed wins. An empty
                        ' port means none did.
                        For Each message In messages
                            ' The port name is recovered by removing the found-suffix from the
                            ' message. For example, "COM3" followed by the suffix gives "COM3".
                            If message.Contains("Vertex") Then
                                port = message.Replace(" : Vertex Found", "")
                            End If
                        Next

                        ' A length above 2 separates a real name, such as the four characters of
                        ' "COM1", from the empty default, which means no port reported the unit.
                        If port.Length > 2 Then
                            waitFor(3000)
                            rtbMessage.Text = "Vertex Found on " & port
                            showInstruction("Set your Caller ID software to use serial port: " & port)
                            rtbMessage.Text &= vbNewLine & vbNewLine
                            For Each message In messages
                                rtbMessage.Text &= message & vbNewLine
                                finalResults &= "-- " & message & vbNewLine
                            Next
                            pbProgress.Value = pbProgress.Maximum
                            waitFor(800)
                            pbProgress.Visible = False
                            pbProgress.Value = 0
                            btNext.Text = "Next"
                            btNext.Enabled = True
                            ' Only this branch moves the step to 8. The summary is then reached on
                            ' the next click.
                            currentStep += 1
                        Else
                            waitFor(3000)
                            finalResults &= "-- Vertex not found connected to any COM port." & vbNewLine
                            For Each message In messages
                                rtbMessage.Text &= message & vbNewLine
                                finalResults &= "-- " & message & vbNewLine
                            Next
                            pbProgress.Visible = False
                            pbProgress.Value = 0
                            showInstruction("Vertex not found. Select 'Retry' to scan serial ports again.")
                            ' Answering No skips the serial step. Answering Yes shows
                            ' troubleshooting tips and leaves the step at 7 with Retry, so the
                            ' next click scans again.
                            If MessageBox.Show(msg, "No Vertex Found?", MessageBoxButtons.YesNo) = DialogResult.No Then
                                pbProgress.Visible = False
                                pbProgress.Value = 0
                                btNext.Text = "Skip"
                                showInstruction("Click 'Skip' to skip Vertex COM port set up to this computer.")
                                btNext.Enabled = True
                                currentStep += 1
                                Exit Sub
                            Else
                                MsgBox("Vertex not found on any ports. Try one or more of the following:" & vbNewLine & vbNewLine & "1. Check COM port connection to Vertex." & vbNewLine & "2. Exit any appplication connected to COM port of interest." & vbNewLine & "3. Determine whether connected COM port is operating properly.")
                            End If

                            pbProgress.Visible = False
                            pbProgress.Value = 0
                            btNext.Text = "Retry"
                            btNext.Enabled = True
                        End If

                    Else
                        rtbMessage.Text = "No serial (COM) ports found on your computer. Please wait..."
                        finalResults &= "-- ERROR : No serial (COM) ports found"
                        waitFor(1000)
                        ' Answering Yes skips the serial step. Answering No leaves the step at 7,
                        ' so Retry rescans.
                        If MessageBox.Show(msg, "Skip COM Step?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            pbProgress.Visible = False
                            pbProgress.Value = 0
                            btNext.Text = "Skip"
                            btNext.Enabled = True
                            currentStep += 1
                            Exit Sub
                        Else
                            rtbMessage.Text = "No serial (COM) ports found on your computer."
                            pbProgress.Visible = False
                            pbProgress.Value = 0
                            btNext.Text = "Retry"
                            btNext.Enabled = True
                        End If

                    End If
                Else
                    ' Software that does not use a serial port skips straight to the summary.
                    currentStep += 1
                    ' Software that does not use a serial port reaches Case 8 within the same
                    ' click, passing on the original sender and arguments.
                    btNext_Click(sender, e)
                End If

            Case 8
                selectStep(New Panel)
                stepWelcome.Checked = True
                stepConnections.Checked = True
                stepGateways.Checked = True
                stepTimeAndDate.Checked = True
                stepTestCalls.Checked = True
                stepSoftware.Checked = True
                stepMisc.Checked = True
                ' Any entry in finalResults containing "ERROR" leaves wizDone False, including
                ' non-fatal ones such as a failed DHCP attempt or a time that was not set. Every
                ' failure written to the log must therefore include the word ERROR, and every
                ' success entry must avoid it.
                If finalResults.Contains("ERROR") Then
                    rtbMessage.Text = "The Vertex was unable to capture Caller ID correctly during the Inbound test call." & vbNewLine & "The Wizard cannot be completed." & vbNewLine
                    My.Settings.wizDone = False
                Else
                    rtbMessage.Text = "Setup complete."
                    My.Settings.wizDone = True
                    ' wizCheck is cleared only on a clean run. The settings are written to disk
                    ' only when Finish runs Case 9.
                    My.Settings.wizCheck = False
                End If
                ' The final summary widens the form so the log is visible.
                Me.Width = 1064
                Label1.Text = "Hide Log"
                showInstruction("Select 'Finish' to complete Wizard.")
                wizCurrentStep = 9
                btNext.Enabled = True
                btNext.Text = "Finish"
                ' This moves the step to 9, so the Finish click saves the settings and closes the
                ' form.
                currentStep += 1

            Case 9
                ' Cancel is disabled before closing, so it cannot be clicked while the close is
                ' running. FormClosed then stops the capture and brings back the main form.
                btCancel.Enabled = False
                My.Settings.Save()
                Me.Close()


        End Select
    End Sub

    ''' <summary>
    ''' This empties every buffer and count that checkConnections uses to classify a capture. The
    ''' counts then reflect only the next capture, never traffic left over from an earlier one.
    ''' </summary>
    Private Sub clearAllTrafficActivity()

        ' Resetting this flag makes the wait loop in checkConnections wait for new evidence of a
        ' SIP gateway rather than ending at once.
        possibleSipGatewayDetermined = False
        ' This clears entries 0 to 900, so callEvents must hold at least 901 elements.
        For i = 0 To 900
            callEvents(i).callID = ""
            callEvents(i).fromWho = ""
            callEvents(i).toWho = ""
            callEvents(i).type = ""
            callEvents(i).myEvent = ""
        Next
        callEventCount = 0
        callIDs.Clear()
        rawCallRecords.Clear()
        rawTimeStamps.Clear()
        rawALL.Clear()
        rawAllTime.Clear()

    End Sub

    ''' <summary>
    ''' Syncs with the unit, starts a capture of all traffic with SIP monitoring, and waits while
    ''' the user places an outbound call. It then classifies what was captured, stops the capture
    ''' and resyncs. The return value is True only for the data-without-SIP and SIP-without-number
    ''' results. Only the fully successful result advances currentStep.
    ''' </summary>
    Private Function checkConnections() As Boolean
        Dim failConnection As Boolean = False
        Dim errorRetry As Boolean = False
        ' i is shared between the first sync retries and the later errorRetry retries. For
        ' example, if the unit answers on the second sync, i stays at 1, and a later errorRetry
        ' gets only two more passes before giving up.
        Dim i As Integer = 0

reCheck:
        sync(True)
        ' When not connected, sync is retried up to 3 more times (4 tries in all) before falling
        ' through to the failure message.
        If Not overallConnected Then
            If i < 3 Then
                i += 1
                GoTo reCheck
            Else
                i = 0
            End If
        End If
        If overallConnected Then
            ' After a successful sync there is a 2 s pause before the capture state is reset and
            ' the capture is started.
            waitFor(2000)
            Dim m As Integer = 0
importSettings:
            clearAllTrafficActivity()
            ' The all-zero MAC means "no SIP gateway seen". checkGateways tests for this value, so
            ' it must be reset before each capture.
            possibleGatewayMac = "00-00-00-00-00-00"
            ' Capture All and SIP monitoring are forced on, and the main form's start handler is
            ' called directly. Whether the capture is running is then read from sipDumpRunning.
            frmMain.rbCaptureAll.Checked = True
            frmMain.ckbMonitorSIP.Checked = True
            frmMain.btRCStart.Enabled = True
            frmMain.btRCStart_Click(New Object, New System.EventArgs)

            ' Starting the capture is retried up to 3 more times. If the dump never starts, the
            ' Retry message is shown and control drops to X with sipDumpRunning still False.
            If sipDumpRunning Then GoTo X
            If m < 3 Then
                m += 1
                GoTo importSettings
            End If
            rtbMessage.Text = "VCT is having issues connecting to Vertex."
            showInstruction("Check your connection. Contact FenmeMex if problem continues.")
            btNext.Text = "Retry"
X:
            ' When the capture never started, this test fails and the Else near the end replaces
            ' the message set before the label.
            If sipDumpRunning Then
                btnStopTest.Visible = True
                tbDialNumber.Visible = False
                lbDialOutNumber.Visible = False

                WizSetupPacketsSeen = False
                showInstruction("Please make an outbound call to:" & vbNewLine & DialOutNumber & vbNewLine & vbNewLine & "Or, if located in the USA, as with prior Wizard versions, you can call 1-800-444-4444.")
                ' The wizard's bar mirrors the main form's dump bar. Reaching one below its
                ' maximum works as the timeout. For example, with a maximum of 100 the wait ends
                ' when the value reaches 99.
                pbProgress.Maximum = frmMain.pbSipDump.Maximum
                pbProgress.Visible = True
                pbProgress.Value = 1
                btnStopTest.Visible = True
                btnStopTest.Text = "Stop Test"
                lbDATA.Visible = True
                lbSIP.Visible = True
                lbDATAlb.Visible = True
                lbSIPlb.Visible = True

                ' This waits until the capture marks a SIP gateway, the progress nears the dump's
                ' maximum, or Stop Test clears checkingConnections.
                Do Until possibleSipGatewayDetermined Or pbProgress.Value >= (pbProgress.Maximum - 1) Or checkingConnections = False
                    ' A reboot caused by a bad boot ends the wait at once, and the unit is marked
                    ' as disconnected.
                    If rebootingFromBadBoot Then
                        overallConnected = False
                        errorRetry = False
                        Exit Do
                    End If
                    waitFor(100)
                    ' Every 100 ms the bar value and the two counters on screen are refreshed from
                    ' the capture, so the user can watch raw and SIP traffic arrive.
                    pbProgress.Value = frmMain.pbSipDump.Value
                    lbDATA.Text = rawALL.Count.ToString
                    lbSIP.Text = callEventCount.ToString
                    '' Test below may no longer be applicable with all backup threads killed and reset now
                    If Not overallConnected Then errorRetry = True ''if we lose connection, lets start over.
                    errorRetry = False
                Loop
                rtbInstruction.Text = ""
                btnStopTest.Visible = False
                pbProgress.Visible = False

                btnStopTest.Visible = False
                lbDATA.Visible = False
                lbSIP.Visible = False
                lbDATAlb.Visible = False
                lbSIPlb.Visible = False

                ' The result is classified by counts of raw packets (rawALL) and SIP call events.
                ' Three or more of each counts as "seen". For example, 5 raw packets with 1 SIP
                ' event reports "no SIP packets".
                If Not errorRetry And Not possibleSipGatewayDetermined Then
                    If rebootingFromBadBoot Then
                        rtbMessage.Text = "An error has occurred on the raw data dump. Please reboot hardware by disconnecting and reconnecting power cord on back of Vertex. Click 'Retry' after power light has become solid."
                        finalResults &= "-- ERROR : Power cycle error, Vertex needs hard-reboot." & vbNewLine
                        showInstruction("Select 'Retry' after power light on Vertex has become solid.")
                        btNext.Text = "Retry"
                        failConnection = False
                    ElseIf rawALL.Count < 3 And callEventCount < 3 Then
                        rtbMessage.Text = "No data or VoIP-SIP packets captured."
                        showInstruction("Check the Vertex VoIP Bridge Port connections vs. installation diagrams." & vbNewLine & "Confirm that both VoIP Bridge Port amber lights are on and green lights flashing." & vbNewLine & vbNewLine & "Retry if applicable")
                        finalResults &= "-- ERROR : No SIP or Data packets seen" & vbNewLine
                        btNext.Text = "Retry"
                        failConnection = False
                    ElseIf rawALL.Count > 2 And callEventCount < 3 Then
                        rtbMessage.Text = "Data packets captured but Vertex did not detect VoIP SIP packets. Either VoIP traffic is not passing through the VoIP Bridge Ports on the Vertex or the VoIP signaling type is not SIP"
                        showInstruction("Check the Vertex VoIP Bridge Port connections vs. installation diagrams." & vbNewLine & "Contact VoIP service provider and confirm VoIP signaling is non-encrypted SIP." & vbNewLine & vbNewLine & "Retry if applicable")
                        finalResults &= "-- ERROR : No SIP packets seen" & vbNewLine
                        btNext.Text = "Retry"
                        failConnection = True
                    ElseIf rawALL.Count > 2 And callEventCount > 2 Then
                        Dim appendText As String = ""
                        ' WizSetupPacketsSeen was cleared before the wait and is read back here.
                        ' It separates SIP traffic that held call-setup packets from traffic that
                        ' did not.
                        If WizSetupPacketsSeen = False Then
                            rtbMessage.Text = "Wizard found a few SIP packets, but no SIP Call Setup packets. SIP Call Setup packets are required."
                            appendText = "  -- Wizard found some SIP packets, but no call setup packets."
                        Else
                            rtbMessage.Text = "Wizard found SIP call setup packets but did not detect the phone number: " & DialOutNumber
                            appendText = "  -- Wizard found SIP call setup packets but did not detect the phone number: " & DialOutNumber
                        End If

                        showInstruction("Verify with the VoIP service provider that all VoIP signaling is non-encrypted SIP." & vbNewLine & vbNewLine & "Do you want to try the call again?")
                        finalResults &= appendText & vbNewLine
                        ' On a SIP-without-number result the step goes back to -1, so the next
                        ' click runs Case -1. That case resets the step checkboxes and traffic
                        ' counters and returns to the welcome checklist, instead of re-running
                        ' this check directly.
                        currentStep -= 1
                        btNext.Text = "Retry"
                        failConnection = True
                    Else
                        rtbMessage.Text = "Something went wrong. Setup Wizard could not determine if packets were seen."
                        showInstruction("Check Vertex connections and select 'Retry'.")
                        finalResults &= "-- ERROR : Connections check failed"
                        btNext.Text = "Retry"
                        failConnection = False
                    End If

                ElseIf possibleSipGatewayDetermined Then
                    rtbMessage.Text = "Vertex detected both data and VoIP-SIP traffic." & Environment.NewLine & "Connections appear to be correct."
                    showInstruction("Select 'Next' to continue.")
                    finalResults &= "-- SIP and Data traffic seen correctly." & vbNewLine
                    currentStep += 1
                    btNext.Text = "Next"
                    failConnection = False
                End If

                ' The capture is stopped on every path that started it, before any decision to
                ' retry. A jump back to reCheck therefore starts a fresh capture.
                frmMain.btRCStop.Enabled = True
                frmMain.btRCStop_Click(frmMain.macSearch, macE)

                If errorRetry Then
                    If i < 3 Then
                        i += 1
                        GoTo reCheck
                    Else
                        rtbMessage.Text = "Trouble connecting to Vertex."
                        showInstruction("Check connection configuration using Installation Diagrams.")
                    End If
                End If
                ' The capture options are cleared and the capture buttons disabled, then the unit
                ' is resynced. FormClosed repeats this same sequence.
                frmMain.rbCaptureAll.Checked = False
                frmMain.ckbMonitorSIP.Checked = False
                frmMain.btRCStart.Enabled = False
                frmMain.btRCCancel.Enabled = False
                frmMain.btRCStop.Enabled = False
                sync(True)
            Else
                ' Reached when the capture never started after four tries. It replaces the message
                ' set just before the label.
                rtbMessage.Text = "Trouble connecting to Vertex."
                showInstruction("If problem continues, contact FenmeMex.")
                failConnection = False
            End If

        Else

            ' Reached when four syncs in a row found no connection.
            rtbMessage.Text = "Failed to connect to the Vertex unit"
            showInstruction("Confirm the 'Data Out' port on the Vertex is connected to your network switch." & vbNewLine & "Re-power the Veretx, wait until the power light stops blinking, and select 'Retry'.")
            btNext.Text = "Retry"
            failConnection = False
        End If
        Return failConnection
    End Function


    ''' <summary>
    ''' Forces the unit to Static and then to DHCP, reboots it, and waits for it to return. Its
    ''' settings are then downloaded to see whether DHCP supplied a data gateway MAC. If not, it
    ''' retries DHCP once, then falls back to a gateway the computer uses, with its MAC read from
    ''' the ARP table. A manually typed MAC is the last resort. It ends by saving the SIP gateway
    ''' MAC found during the connections capture.
    ''' </summary>
    Private Sub checkGateways()
        Dim gatewayStatic = False
        ' One counter is shared by the gateway, SIP MAC and manual-entry save loops. It is reset
        ' to 0 before each one, and each loop allows four saves in all.
        Dim errorCountSave As Integer
        rtbInstruction.Text = ""
        pbProgress.Value = 0
        rtbMessage.Text = "Step 1 of 5 (Preparing)" & vbNewLine & "Preparing Vertex for Gateway Setup."
        showInstruction("Please wait...")
        pbProgress.Visible = True
        ' 147 is 3 x 49, so each failed save attempt moves the bar a third: 49, 98, 147.
        pbProgress.Maximum = 147
        pbProgress.Value = 0
        ' This records whether the unit was Static before the wizard forces Static below. It is
        ' used only for the summary and step numbering.
        Dim wasStatic As Boolean = frmMain.rbStatic.Checked
        Dim errorCountSetStatic As Integer = 0
SetStatic2:
        ' The flag is cleared before each save and read back right after the main form's save
        ' handler returns. A save that does not set it counts as failed.
        wizSaveConfirmed = False
        ' All-F MAC means "no data gateway known". Writing it first lets the DHCP wait loop and
        ' the checks after downloadAll detect whether DHCP supplied a real gateway MAC.
        frmMain.miGatewayMACAddress.Text = "FF-FF-FF-FF-FF-FF"
        frmMain.rbStatic.Checked = True
        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
        If wizSaveConfirmed Then
            GoTo setStaticSuccess
        End If
        ' The first failure moves the bar to 49, the second to 98 and the third to 147. A fourth
        ' failure exits with Retry.
        If errorCountSetStatic >= 3 Then
            rtbMessage.Text = "Trouble connecting to Vertex."
            showInstruction("If problem continues, contact FenmeMex.")
            pbProgress.Value = 0
            pbProgress.Visible = False
            btNext.Text = "Retry"
            Exit Sub
        Else
            errorCountSetStatic += 1
            pbProgress.Value = (errorCountSetStatic * 49)
            GoTo SetStatic2
        End If

setStaticSuccess:
        pbProgress.Value = pbProgress.Maximum
        waitFor(500)
        bootUpFinished = False

        udpConnect("", "")
        udpDisconnect()
        rtbMessage.Text = "Step 2 of 5 (Rebooting)" & vbNewLine & "Rebooting to load configuration."
        showInstruction("Please wait...")

        pbProgress.Value = pbProgress.Maximum
        waitFor(500)

        rtbMessage.Text = "Step 3 of 5 (Preparing)" & vbNewLine & "Prepare for DHCP negotiation."
        showInstruction("Please wait...")
        pbProgress.Value = 0
        ' The same counter is reused for the DHCP save loop, so it is reset here.
        errorCountSetStatic = 0

SetDHCP:
        wizSaveConfirmed = False
        frmMain.rbDHCP.Checked = True
        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
        If wizSaveConfirmed Then
            GoTo setDHCPSuccess
        End If
        If errorCountSetStatic >= 3 Then
            rtbMessage.Text = "Trouble connecting to Vertex."
            showInstruction("If problem continues, contact FenmeMex.")
            pbProgress.Value = 0
            pbProgress.Visible = False
            btNext.Text = "Retry"
            Exit Sub
        Else
            errorCountSetStatic += 1
            pbProgress.Value = (errorCountSetStatic * 49)
            GoTo SetDHCP
        End If

setDHCPSuccess:
        pbProgress.Value = pbProgress.Maximum
        waitFor(700)


        pbProgress.Value = 0
        rtbMessage.Text = "Step 4 of 5 (Rebooting)" & vbNewLine & "Rebooting to check if DHCP is negotiated."
        showInstruction("Please wait...")

        ' bootUpFinished is cleared before the reboot command is sent, so the wait loop below can
        ' only be ended by the new boot, a new connection or a new gateway MAC.
        bootUpFinished = False
        udpConnect("", "")

        udpSendMessage("^^VxWBOOT")
        udpDisconnect()
        ' These 10 pauses of 500 ms give about 5 s for the reboot and move the bar from 0 to 50.
        For i As Integer = 0 To 9
            waitFor(500)
            pbProgress.Value += 5
        Next

        Dim errorCountDHCP1 As Integer = 0
        ' overallConnected is cleared for the same reason. A connection left over from before the
        ' reboot would otherwise end the wait at once.
        overallConnected = False
        ' This waits up to 30 syncs, 2 s apart, and stops early on boot-finished, a connection, or
        ' a gateway MAC other than all F.
        While Not bootUpFinished And errorCountDHCP1 < 30 And Not overallConnected And frmMain.miGatewayMACAddress.Text = "FF-FF-FF-FF-FF-FF"
            sync(True)
            waitFor(2000)
            errorCountDHCP1 += 1
            ' The bar runs 51 + 4n. For n = 1 it is 55, for n = 23 it is 143, and from n = 24
            ' (147) it is no longer set, so it stays below the maximum.
            If (errorCountDHCP1 * 4) + 51 < pbProgress.Maximum - 1 Then pbProgress.Value = (errorCountDHCP1 * 4) + 51
        End While


        pbProgress.Value = pbProgress.Maximum
        waitFor(1000)
        ' The wait can end because the gateway MAC changed alone. This counts as failure only when
        ' the unit neither booted nor reconnected. Thirty syncs 2 s apart allow about 60 s.
        If Not overallConnected And Not bootUpFinished Then
            rtbMessage.Text = "Trouble connecting to Vertex."
            showInstruction("If problem continues, contact FenmeMex.")
            pbProgress.Value = 0
            pbProgress.Visible = False
            btNext.Text = "Retry"
            Exit Sub
        End If
        pbProgress.Value = pbProgress.Maximum
        waitFor(1000)


        pbProgress.Value = 0
        waitFor(500)
        ' downloadAll refreshes the main form's fields from the unit, including
        ' miGatewayMACAddress. The checks that follow read that field.
        downloadAll()

        waitFor(2500)
        pbProgress.Visible = False

        If frmMain.miGatewayMACAddress.Text = "FF-FF-FF-FF-FF-FF" Then
            ' The first pass of this loop sets the bar back to 0, and each sync adds 10 until it
            ' reaches 97.
            Dim attempts As Integer = 1
            ' attempts starts at 1 and the loop leaves when attempts >= 1, so the body runs once.
            ' The label reads "Attempt 2 of 2" because the DHCP try above is attempt 1.
            Do
                pbProgress.Visible = True
                rtbMessage.Text = "DHCP was not negotiated."
                showInstruction("Retrying DHCP (Attempt " & (attempts + 1).ToString & " of 2)" & vbNewLine & "Rebooting, please wait...")
                finalResults &= "-- ERROR : DHCP failed" & vbNewLine
                bootUpFinished = False
                waitFor(1500)
                udpConnect("", "")

                udpSendMessage("^^VxWBOOT")
                udpDisconnect()
                errorCountDHCP1 = 0
                overallConnected = False
                ' The second reboot allows up to 15 syncs, about 30 s, with no test on the gateway
                ' MAC.
                While Not bootUpFinished And errorCountDHCP1 < 15 And Not overallConnected
                    sync(True)
                    waitFor(2000)
                    errorCountDHCP1 += 1
                    ' Each sync adds 10 until the bar reaches 97 (maximum minus 50).
                    If pbProgress.Value < (pbProgress.Maximum - 50) Then
                        pbProgress.Value += 10
                    End If
                End While

                downloadAll()

                waitFor(600)
                ' This comparison is case-insensitive. The other checks against the all-F value
                ' compare the text exactly as written.
                If frmMain.miGatewayMACAddress.Text.ToLower <> "ff-ff-ff-ff-ff-ff" Then
                    Exit Do
                End If
                If attempts >= 1 Then
                    Exit Do
                Else
                    attempts += 1
                    pbProgress.Value = 0
                End If

            Loop
            pbProgress.Value = 60
            ' If the unit never came back after the retry, this whole fallback is skipped. The
            ' download below then finds the all-F MAC and jumps to the failure label.
            If bootUpFinished Or overallConnected Then
                If frmMain.miGatewayMACAddress.Text = "FF-FF-FF-FF-FF-FF" Then
                    rtbMessage.Text = "Vertex did not obtain an IP address via DHCP. Setup Wizard will proceed with Static IP setup."
                    finalResults &= "-- ERROR : DHCP failed. Acquiring gateway IP." & vbNewLine

                    pbProgress.Value = pbProgress.Maximum - 48
                    showInstruction("Acquiring Gateway IP from ARP table in computer.")

                    '-----Acquire the PC Gateway IP
                    Dim gatewayArpTableIp As String = ""
                    Dim gatewayArpMatchList As New List(Of String)
                    Dim networkInterfaces As System.Net.NetworkInformation.NetworkInterface() = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                    Dim computerIPs As System.Net.NetworkInformation.GatewayIPAddressInformationCollection = Nothing
                    ' This collects default gateways from every network interface, skipping
                    ' 0.0.0.0. A single gateway is offered for confirmation. Several gateways open
                    ' the picker form.
                    For Each nic As System.Net.NetworkInformation.NetworkInterface In networkInterfaces
                        computerIPs = nic.GetIPProperties.GatewayAddresses
                        For Each Address As System.Net.NetworkInformation.GatewayIPAddressInformation In computerIPs
                            gatewayArpTableIp = Address.Address.ToString
                            If gatewayArpTableIp <> "0.0.0.0" Then gatewayArpMatchList.Add(gatewayArpTableIp)
                        Next
                    Next
                    Dim gotGateway As Boolean = False
                    If gatewayArpMatchList.Count > 0 Then
                        If gatewayArpMatchList.Count = 1 Then
                            If MsgBox("Vertex found one Gateway being used by computer: " & gatewayArpMatchList(0) & vbNewLine & "Use this Gateway? (recommended if not VPN)", MsgBoxStyle.YesNo, "Gateway") = MsgBoxResult.Yes Then
                                gatewayArpTableIp = gatewayArpMatchList(0)
                                showInstruction("Gateway IP found at: " & gatewayArpTableIp)
                                finalResults &= "-- Gateway chosen: " & gatewayArpTableIp & vbNewLine
                                waitFor(2000)
                                gotGateway = True
                            Else
                                gotGateway = False
                            End If
                        End If

                        ' If the user declines the only gateway, Count is 1, so the picker is
                        ' skipped and gotGateway stays False.
                        If Not gotGateway And gatewayArpMatchList.Count > 1 Then
                            frmWizStaticGateway.Show()
                            frmWizStaticGateway.loadGateways(gatewayArpMatchList)
                            frmWizStaticGateway.Focus()
                            ' This polls every 500 ms until the picker closes. wizStaticGateway
                            ' then holds the chosen IP, or "cancel".
                            While frmWizStaticGateway.Visible
                                waitFor(500)
                            End While
                            If wizStaticGateway = "cancel" Then
                                gotGateway = False
                            Else
                                gatewayArpTableIp = wizStaticGateway
                                showInstruction("Gateway IP found at: " & gatewayArpTableIp)
                                finalResults &= "-- Gateway chosen: " & gatewayArpTableIp & vbNewLine
                                waitFor(2000)
                                gotGateway = True
                            End If
                        End If

                    Else
                        showInstruction("No Gateway IP in ARP table.")
                        finalResults &= "-- ERROR : Could not find Gateway IP in ARP table"
                        waitFor(2000)
                        gotGateway = False
                    End If

                    pbProgress.Value = pbProgress.Maximum - 45
                    Dim cmdOutput As String = ""
                    Dim gatewayMac As String = "FF-FF-FF-FF-FF-FF"
                    Dim l_process As New Process()
                    Dim l_processStartInfo As New ProcessStartInfo()

                    '-----Acquire the Gateway MAC
                    If gotGateway Then
                        showInstruction("Acquiring Gateway MAC")
                        waitFor(2000)
                        l_processStartInfo.FileName = "cmd.exe"
                        l_processStartInfo.Arguments = " /C arp -a"
                        l_process.StartInfo = l_processStartInfo
                        l_process.StartInfo.Verb = "runas"
                        l_process.StartInfo.CreateNoWindow = True
                        l_process.StartInfo.UseShellExecute = False
                        l_process.StartInfo.RedirectStandardOutput = True
                        ' The output is read to the end before WaitForExit is called, then used as
                        ' one block of text.
                        l_process.Start()
                        Dim cmdOutputReadToEnd As String = l_process.StandardOutput.ReadToEnd()
                        l_process.WaitForExit()
                        l_process.Dispose()
                        cmdOutput = cmdOutputReadToEnd

                        pbProgress.Value = pbProgress.Maximum - 40
                        ' This plain substring test is a fast check that the chosen IP appears in
                        ' the ARP output at all, before the lines are parsed.
                        If cmdOutput.Contains(gatewayArpTableIp) Then
                            Dim aList As New List(Of String)
                            ' This pairs each IPv4 address with the dash-separated MAC that
                            ' follows it in the arp -a output.
                            For Each mm As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(cmdOutput, "([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})\s*([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
                                aList.Add(mm.Value)
                            Next
                            ' Regex.Match on two empty strings succeeds with an empty value. If no
                            ' entry matches the gateway, ipResult therefore still reports success,
                            ' and the empty-value test below is what keeps gatewayMac at the all-F
                            ' value.
                            Dim ipResult As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match("", "")
                            Dim matchingGatewayIP As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match("", "")
                            For i As Integer = 0 To aList.Count - 1
                                If aList(i).Contains(gatewayArpTableIp) Then
                                    matchingGatewayIP = System.Text.RegularExpressions.Regex.Match(aList(i), "([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})")
                                    If matchingGatewayIP.Success Then
                                        If matchingGatewayIP.Value = gatewayArpTableIp Then
                                            ipResult = System.Text.RegularExpressions.Regex.Match(aList(i), "([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            pbProgress.Value = pbProgress.Maximum - 35
                            If ipResult.Success Then
                                If ipResult.Value IsNot Nothing And ipResult.Value <> "" Then
                                    ' Upper-casing lets the later comparisons, against the all-F
                                    ' value and the SIP gateway MAC, work on uppercase text.
                                    gatewayMac = ipResult.Value.ToUpper
                                    showInstruction("Found Gateway MAC: " & gatewayMac)
                                    waitFor(2000)
                                End If
                            Else
                                gatewayMac = "FF-FF-FF-FF-FF-FF"
                            End If
                        Else
                            gatewayMac = "FF-FF-FF-FF-FF-FF"
                        End If

                    End If

                    If gatewayMac = "FF-FF-FF-FF-FF-FF" Then
                        showInstruction("Acquiring Gateway MAC failed.")
                        finalResults &= "-- ERROR : Acquiring of Gateway IP and MAC failed." & vbNewLine
                    Else
                        finalResults &= "-- Gateway MAC set to: " & gatewayMac & vbNewLine
                        errorCountSave = 0
SetGatewayMacAndIP:
                        wizSaveConfirmed = False
                        frmMain.rbStatic.Checked = True
                        frmMain.ipGatewayAddress.Text = gatewayArpTableIp
                        frmMain.miGatewayMACAddress.Text = gatewayMac
                        Dim gatewayIPdots() As String = gatewayArpTableIp.Split(".")
                        Dim unitIp As String = "192.168.1.90"
                        Dim myIP() As String = getMyIP.split(".")
                        Dim x As Integer = 90
                        If myIP.Length > 3 Then
                            If Integer.Parse(myIP(3)) < 70 Or Integer.Parse(myIP(3)) > 99 Then
                                x = 90
                            Else
                                x = 190
                            End If
                        End If

                        If gatewayIPdots.Length > 2 Then

                            unitIp = gatewayIPdots(0) & "." & gatewayIPdots(1) & "." & gatewayIPdots(2) & "." & x.ToString
                        End If

                        frmMain.ipUnitIPAddress.Text = unitIp

                        showInstruction("Sending aquired Gateway IP and MAC to Vertex" & vbNewLine & "IP: " & gatewayArpTableIp & vbNewLine & "Gateway MAC: " & gatewayMac & vbNewLine & "Unit IP: " & unitIp)
                        finalResults &= "-- Unit IP set to: " & unitIp & vbNewLine

                        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
                        If wizSaveConfirmed Then
                            GoTo setStaticAndGatewaySuccess
                        Else
                            ' Each save is tried up to 4 times in all (first try plus 3 retries)
                            ' before the step asks for Retry.
                            If errorCountSave >= 3 Then
                                rtbMessage.Text = "Trouble connecting to Vertex."
                                showInstruction("If problem continues, contact FenmeMex.")
                                pbProgress.Value = 0
                                pbProgress.Visible = False
                                btNext.Text = "Retry"
                                Exit Sub
                            Else
                                errorCountSave += 1
                                GoTo SetGatewayMacAndIP
                            End If
                        End If

setStaticAndGatewaySuccess:
                        ' Reached only after the fallback static save is confirmed. The flag
                        ' chooses the "set to Static" summary line instead of the DHCP line.
                        gatewayStatic = True


                        waitFor(1000)

                        pbProgress.Value = pbProgress.Maximum - 20
                    End If
                    pbProgress.Value = pbProgress.Maximum - 20
                End If
            End If

        End If

        ' Every path that has not already exited reads the unit's settings once more. The gateway
        ' MAC test that follows is based on what the unit reports, not on what was typed into the
        ' fields.
        downloadAll()
        waitFor(1000)
        waitFor(1000)
        If frmMain.miGatewayMACAddress.Text = "FF-FF-FF-FF-FF-FF" Then
            GoTo noGatewayMAConDHCP
        End If


        If wasStatic Then
            finalResults &= "-- Vertex already set to Static - no changes" & vbNewLine
        Else
            If Not gatewayStatic Then
                finalResults &= "-- DHCP negotiated correctly" & vbNewLine
            Else
                finalResults &= "-- Vertex set to Static IP correctly" & vbNewLine
            End If
        End If
' This label is entered again after a manual data gateway has been saved and the unit rebooted.
' The SIP gateway part below then runs again, using the new data gateway.
setGateways:

        Dim rtbGatewayText As String
        rtbGatewayText = "Step 5 of 5:" & vbNewLine & "Attempting to determine your SIP Gateway."
        ' When the unit was already Static, the step is labelled as the only one.
        If wasStatic Then
            rtbGatewayText = "Step 1 of 1:" & vbNewLine & "Attempting to determine your SIP Gateway."
        End If

        rtbMessage.Text = rtbGatewayText
        showInstruction("Please wait...")

        waitFor(2000)
        pbProgress.Value = pbProgress.Maximum - 10


        ' possibleGatewayMac comes from the capture in checkConnections. The reset value means no
        ' SIP gateway was seen, and that leads straight to the manual data gateway prompt.
        If possibleGatewayMac <> "00-00-00-00-00-00" Then
            ' If the SIP gateway seen during capture is the same device as the data gateway, the
            ' SIP host MAC is written as all zeros instead of a copy.
            If possibleGatewayMac.ToUpper = frmMain.miGatewayMACAddress.Text.ToUpper Then
                rtbMessage.Text = "SIP Gateway matches Data Gateway: " & frmMain.miGatewayMACAddress.Text & vbNewLine & vbNewLine & "Gateway MACs set correctly in Vertex."
                finalResults = finalResults & "-- SIP Gateway matches Data Gateway: " & frmMain.miGatewayMACAddress.Text & vbNewLine
                finalResults = finalResults & "-- SIP Gateway set to 00-00-00-00-00-00" & vbNewLine
                frmMain.miSIPHostMAC.Text = "00-00-00-00-00-00"
                frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
                waitFor(1000)
                showInstruction("Select 'Next' to continue.")
                btNext.Text = "Next"
                ' A matching gateway is one of the two success exits. currentStep moves from 1 to
                ' 2.
                currentStep += 1
                pbProgress.Value = 0
                pbProgress.Visible = False
                Exit Sub
            End If
            rtbMessage.Text = "-- SIP Gateway Found: " & possibleGatewayMac & vbNewLine
            showInstruction("Setting SIP Gateway in Vertex. Please wait...")
            finalResults = finalResults & "-- SIP Gateway Found: " & possibleGatewayMac & vbNewLine
            errorCountSave = 0
SetSIPMac:
            ' Up to four saves are tried for the SIP host MAC before the step asks for Retry.
            wizSaveConfirmed = False
            frmMain.miSIPHostMAC.Text = possibleGatewayMac
            frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
            If wizSaveConfirmed Then
                GoTo deterSIPgatewaySuccess
            Else
                If errorCountSave >= 3 Then
                    rtbMessage.Text = "Trouble connecting to Vertex."
                    showInstruction("If problem continues, contact FenmeMex.")
                    pbProgress.Value = 0
                    pbProgress.Visible = False
                    btNext.Text = "Retry"
                    Exit Sub
                Else
                    errorCountSave += 1
                    GoTo SetSIPMac
                End If
            End If
deterSIPgatewaySuccess:
            waitFor(2000)
            rtbMessage.Text &= vbNewLine & "Gateway MACs set correctly in Vertex."
            showInstruction("Click 'Next' to continue.")
            finalResults &= "-- SIP/Data Gateways setup correctly." & vbNewLine
            btNext.Text = "Next"
            ' The second success exit. currentStep moves from 1 to 2 here as well.
            currentStep += 1
            pbProgress.Value = 0
            pbProgress.Visible = False
            Exit Sub
        Else
            GoTo dataGatewayNotSeen '1 chance here to input gateway.
        End If

dataGatewayNotSeen:

        rtbMessage.Text = "Gateway cannot be determined."
        finalResults &= "-- ERROR : Setup of gateways failed." & vbNewLine
        If MsgBox("Gateway MAC was not obtained due to failure of DHCP. The MAC will need to be entered manually or Wizard cannot proceed. Enter the Data Gateway MAC now?", MsgBoxStyle.YesNo, "Data Gateway") = MsgBoxResult.Yes Then
            Dim leaveLoop As Boolean = False
            ' The loop repeats until a save is confirmed, which jumps out to the reboot and back
            ' to setGateways, or until the user declines a retry after a bad format.
            While leaveLoop = False
                ' The input box is pre-filled with the expected pattern. A MAC that does not match
                ' the six dash-separated hex pairs offers a retry or exit.
                Dim macVariable As String = InputBox("Enter MAC address in format shown below.", "Data Gateway", "XX-XX-XX-XX-XX-XX")
                ' The match is not anchored, so any input that contains six dash-separated hex
                ' pairs passes, and macVariable is stored exactly as typed. A cancelled input box
                ' returns an empty string, which fails the match and leads to the format prompt.
                Dim ipResult As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(macVariable, "([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
                If ipResult.Success Then
                    errorCountSave = 0
SetGatewayMacAndIP2:
                    wizSaveConfirmed = False
                    finalResults &= "-- Data Gateway MAC set manually to: " & macVariable & vbNewLine
                    frmMain.miGatewayMACAddress.Text = macVariable
                    frmMain.rbStatic.Checked = True
                    ' This placeholder is replaced in both branches below, either by the
                    ' computer's own IP parts or by locationManagerIP.
                    Dim dataGateway() As String = {"1", "1", "1", "1"}
                    Dim x As Integer = 90
                    ' Without the location manager, the PC's own first three octets are used with
                    ' .90 or .190, chosen by the same 70 to 99 rule. With it, locationManagerIP is
                    ' used whole.
                    If usingLocationManager = False Then
                        dataGateway = getMyIP.split(".")
                        If dataGateway.Length > 3 Then
                            If Integer.Parse(dataGateway(3)) < 70 Or Integer.Parse(dataGateway(3)) > 99 Then
                                x = 90
                            Else
                                x = 190
                            End If
                        End If
                    Else
                        dataGateway = locationManagerIP.Split(".")
                    End If
                    ' Each branch saves once. The test of wizSaveConfirmed below decides whether
                    ' the whole block, including the log line, runs again.
                    If usingLocationManager = False Then
                        frmMain.ipUnitIPAddress.Text = dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & x.ToString
                        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
                        finalResults &= "-- IP SET TO: " & dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & x.ToString
                        showInstruction("IP set to:" & dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & x.ToString)
                    Else
                        frmMain.ipUnitIPAddress.Text = dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & dataGateway(3).ToString
                        frmMain.btSetIPSettings_Click(New Object, New System.EventArgs)
                        finalResults &= "-- IP SET TO: " & dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & dataGateway(3).ToString
                        showInstruction("IP set to:" & dataGateway(0).ToString & "." & dataGateway(1).ToString & "." & dataGateway(2).ToString & "." & dataGateway(3).ToString)
                    End If
                    If wizSaveConfirmed Then
                        GoTo setStaticAndGatewaySuccess2
                    Else
                        If errorCountSave >= 3 Then
                            rtbMessage.Text = "Trouble connecting to Vertex."
                            showInstruction("If problem continues, contact FenmeMex.")
                            pbProgress.Value = 0
                            pbProgress.Visible = False
                            btNext.Text = "Retry"
                            Exit Sub
                        Else
                            errorCountSave += 1
                            GoTo SetGatewayMacAndIP2
                        End If
                    End If

setStaticAndGatewaySuccess2:
                    showInstruction("Please wait. Changing Gateways...")
                    waitFor(2000)
                    leaveLoop = True
                    ' The unit is rebooted after the manual save. The loop below allows up to 60
                    ' syncs 500 ms apart, about 30 s, and moves the bar in steps of 10.
                    bootUpFinished = False
                    udpConnect("", "")
                    udpSendMessage("^^VxWBOOT")
                    udpDisconnect()
                    pbProgress.Visible = True
                    pbProgress.Value = 0
                    errorCountDHCP1 = 0
                    overallConnected = False
                    ' This waits up to 60 syncs, 500 ms apart, for the reboot after the gateway
                    ' change, then redoes SIP gateway setup with the new data gateway.
                    While Not bootUpFinished And errorCountDHCP1 < 60 And Not overallConnected
                        waitFor(500)
                        sync(True)
                        errorCountDHCP1 += 1
                        If pbProgress.Value < (pbProgress.Maximum - 20) Then
                            pbProgress.Value += 10
                        End If
                    End While
                    gatewayChanges = True
                    rtbMessage.Text = "Gateway changed."
                    showInstruction("Please wait...continuing process.")
                    waitFor(2000)
                    ' possibleGatewayMac is not changed along this path. If it is still the reset
                    ' value, setGateways comes straight back to this prompt, and the user is asked
                    ' for a MAC again.
                    GoTo setGateways
                Else
                    ' Answering Yes shows the input box again. Answering No ends the loop with
                    ' Retry.
                    If MsgBox("MAC did not match format. Retry? Select 'No' to exit", MsgBoxStyle.YesNo, "Format Incorrect") = MsgBoxResult.No Then
                        leaveLoop = True
                        rtbMessage.Text = "Gateway setup failed. Click 'Retry' to start step over."
                        btNext.Text = "Retry"
                    End If
                End If
            End While
        End If
        ' This is reached when the user declines manual entry or gives up on the format. The step
        ' stays on the same number, so Retry reruns checkGateways.
        btNext.Text = "Retry"
        pbProgress.Value = 0
        Exit Sub
' Reached only when the unit still reports the all-F gateway MAC after the final download.
noGatewayMAConDHCP:
        rtbMessage.Text = "Gateway setup failed."
        showInstruction("Select 'Retry' to restart process.")
        finalResults &= "-- ERROR : Gateways setup failed." & vbNewLine
        btNext.Text = "Retry"

    End Sub

    ''' <summary>
    ''' Downloads the unit's settings, opens the time dialog, and blocks with the wizard's controls
    ''' disabled until the dialog closes. The result is then read from wizCorrectTime, which the
    ''' dialog is left to set.
    ''' </summary>
    Private Sub checkTimeAndDate()
        rtbInstruction.Text = ""
        pbProgress.Visible = True
        pbProgress.Value = 0

        waitFor(500)
        downloadAll()

        waitFor(1000)
        frmWizTimeSelect2.Show()
        frmWizTimeSelect2.Focus()
        ' All top-level controls are disabled during the time dialog. Re-enabling turns every one
        ' of them on, whatever its earlier state.
        everythingEnabled(False)
        ' The wait lasts while either time form is open, so the step continues only after both are
        ' closed.
        While frmWizTimeSelect.Visible Or frmWizTimeSelect2.Visible
            waitFor(500)
        End While
        everythingEnabled(True)
        If wizCorrectTime Then
            rtbMessage.Text = "Time set correctly."
            showInstruction("Select 'Next' to continue.")
            finalResults &= "-- Time set correctly." & vbNewLine
        Else
            rtbMessage.Text = "Time not set correctly."
            showInstruction("Select 'Next' to skip.")
            finalResults &= "-- ERROR : Time not setup correctly." & vbNewLine
        End If
        pbProgress.Value = 0
        pbProgress.Visible = False
        ' The step always moves from 2 to 3 here, whatever the time result.
        currentStep += 1
        btNext.Text = "Next"

    End Sub

    ''' <summary>
    ''' The dialog is opened without a modal wait and polled every 100 ms. The method returns only
    ''' once it has closed.
    ''' </summary>
    Private Sub checkTestCalls()
        rtbInstruction.Text = ""
        ' The flags are cleared before the dialog opens so results from an earlier run cannot
        ' carry into this one. The dialog sets them.
        wizInboundCall = False
        wizOutboundCall = False
        wizInboundCallCorrect = False
        wizOutboundCallCorrect = False
        wizCallFrom = "unknown"
        ' The dialog is opened right after wizCallFrom is reset to "unknown" along with the four
        ' call flags.
        frmWizTestCalls.Show()
        frmWizTestCalls.Focus()
        While frmWizTestCalls.Visible
            waitFor(100)
        End While

    End Sub

    ''' <summary>
    ''' Opens the known-formats window only after a correct inbound call and waits for it to close.
    ''' Whether a format was applied is then read from wizFormatSet.
    ''' </summary>
    Private Sub selectingSoftware()
        rtbInstruction.Text = ""
        If wizInboundCall And wizInboundCallCorrect Then
            dataFormatDatabase.Show()
            ' The window is moved 245 px down. Its cancel button is resized and relabelled, so
            ' that closing it means the software is not listed. The format is then logged as not
            ' set.
            dataFormatDatabase.Location = New Point(dataFormatDatabase.Location.X, dataFormatDatabase.Location.Y + 245)
            dataFormatDatabase.btnCancel.Size = New Size(111, 23)
            dataFormatDatabase.btnCancel.Location = New Point(108, 316)
            dataFormatDatabase.btnCancel.Text = "Software not Listed"
            ' This polls every 100 ms until the format database window closes. wizFormatSet then
            ' tells whether a known format was applied.
            While dataFormatDatabase.Visible
                waitFor(100)
            End While
            If Not wizFormatSet Then
                rtbMessage.Text = "Data output format was not set using the Known Formats Database."
                finalResults &= "-- ERROR : Data output format was not set using Known Formats."
            Else
                rtbMessage.Text = "Data output format was set correctly."
                finalResults &= "-- Data output format using Known Database set." & vbNewLine
            End If
        Else
            rtbMessage.Text = "The Vertex was unable to capture Caller ID correctly during the Inbound test call. The Wizard will skip the software section and exit."
            currentStep += 1
        End If
        showInstruction("Select 'Next'.")
        btNext.Text = "Next"
        ' Whatever happened above, the step is set to 7, so the next click runs the serial-port
        ' check.
        currentStep = 7


    End Sub
    ''' <summary>
    ''' Declared as Object and compared with True. Case 5 and Case 6 set it so that Cancel closes at
    ''' once without the confirmation prompt.
    ''' </summary>
    Private SkipExitWarning As Object = False
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' The visible progress bar doubles as the "step in progress" flag. Cancel refuses to close
        ' while any step shows it, so a step that exits without hiding the bar blocks Cancel until
        ' a later step hides it.
        If Not pbProgress.Visible Then
            ' Both closing paths clear wizDone, save the settings and add an ending to the log
            ' before the form closes. FormClosed then does the rest of the cleanup.
            If SkipExitWarning = True Then
                My.Settings.wizDone = False
                My.Settings.Save()
                finalResults &= vbNewLine & vbNewLine & "Wizard Failed."
                Me.Close()
            Else
                Dim ans As MsgBoxResult = MsgBox("Vertex configuration is not complete. Do you wish to cancel?", MsgBoxStyle.YesNo, "Warning")
                If ans = MsgBoxResult.Yes Then
                    My.Settings.wizDone = False
                    My.Settings.Save()
                    finalResults &= vbNewLine & vbNewLine & "Wizard Cancelled."
                    Me.Close()
                End If
            End If

        Else
            MsgBox("Testing in progress. Please 'Stop Test' or wait until the completion of this step before exiting.")
        End If
    End Sub
    ''' <summary>
    ''' Holds the number exactly as typed, dashes included. The instruction and the failure message
    ''' in checkConnections both show it.
    ''' </summary>
    Private DialOutNumber As String = ""
    Private Sub btnStopTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopTest.Click
        ' Stop Test clears checkingConnections, which ends the wait loop in checkConnections.
        ' Restart sends the Running then Off clicks one second apart and sets the flag again.
        If btnStopTest.Text = "Stop Test" Then
            ' The label's text is set before its click handler is called, so the handler runs from
            ' the state given by that text.
            frmMain.lbDumpStatus.Text = "Running"
            frmMain.lbDumpStatus_Click(sender, e)
            btnStopTest.Visible = False
            checkingConnections = False
            searchingForSIPGateway = False
        ElseIf btnStopTest.Text = "Restart" Then
            frmMain.lbDumpStatus.Text = "Running"
            frmMain.lbDumpStatus_Click(sender, e)
            btnStopTest.Visible = False
            waitFor(1000)
            frmMain.lbDumpStatus.Text = "Off"
            frmMain.lbDumpStatus_Click(sender, e)
            btnStopTest.Visible = False
            checkingConnections = True
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' The exact size comparison decides the direction. After Case 5 or Case 8 set the width to
        ' 1064, the size no longer equals smallSize, so the next click shrinks the form.
        If Me.Size = smallSize Then
            Me.Size = originalSize
            Label1.Text = "Hide Log"
        Else
            Me.Size = smallSize
            Label1.Text = "Show Log"
        End If
    End Sub

    Private Sub timeResultWatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timeResultWatch.Tick
        ' The log is refreshed once a second from finalResults. The comparison avoids rewriting
        ' identical text, which would reset the scroll position.
        If finalResults <> rtbLog.Text Then
            rtbLog.Text = finalResults
        End If
    End Sub


    Private Sub everythingEnabled(ByVal setAs As Boolean)
        ' Only the form's top-level controls are switched. Controls inside panels and group boxes
        ' follow their container's Enabled state.
        For Each b As Control In Me.Controls
            b.Enabled = setAs
        Next
    End Sub

    Private Sub frmSetupWizard_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Alt+M reopens the main form whichever control has focus.
        If e.Alt And e.KeyCode = Keys.M Then
            frmMain.Show()
        End If
    End Sub


    Private Sub tbDialNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Backspace (8), the digits 48 to 57 and the dash (45) are let through. Every other key is
        ' marked handled and does not reach the box.
        If (Asc(e.KeyChar) <> 8) Then
            If Not (Asc(e.KeyChar) >= 48 And (Asc(e.KeyChar) <= 57) Or (Asc(e.KeyChar) = 45)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub lbConnectionDiagrams_Click(sender As System.Object, e As System.EventArgs) Handles lbConnectionDiagrams.Click
        ' The help page opens in the system's default handler for links.
        Process.Start("https://fenmemex/installation_diagrams.php?tab=vertex")
    End Sub


    ''' <summary>
    ''' The checklist unfolds one box at a time. Unchecking a box clears every box after it.
    ''' </summary>
    Private Sub ckbWorkingPhones_CheckedChanged(sender As Object, e As EventArgs) Handles ckbWorkingPhones.CheckedChanged
        ckbRePowered.Visible = ckbWorkingPhones.Checked
        ' Clearing the later boxes raises their own CheckedChanged handlers in turn, so each one
        ' also hides or clears what follows it.
        If ckbWorkingPhones.Checked = False Then
            ckbRePowered.Checked = False
            ckb3Amber.Checked = False
            ckb4Dip.Checked = False
        End If
        CheckValidNextStart()
    End Sub

    ''' <summary>
    ''' Hides the whole welcome checklist together with the amber-light links and the help panel.
    ''' selectStep calls it whenever a step other than the welcome is shown.
    ''' </summary>
    Private Sub HideCheckboxes()
        lbVerify.Visible = False
        ckbWorkingPhones.Visible = False
        ckbRePowered.Visible = False
        ckb3Amber.Visible = False
        ckb4Dip.Visible = False
        lbConnectionDiagrams.Visible = False

        lbAmberLights.Visible = False
        lbAmberLightsBtn.Visible = False
        panAmberHelp.Visible = False
    End Sub

    Private Sub ckbRePowered_CheckedChanged(sender As Object, e As EventArgs) Handles ckbRePowered.CheckedChanged

        ' The amber box appears only once the re-power box is ticked.
        ckb3Amber.Visible = ckbRePowered.Checked

        ' With this firmware the amber box reflects the lights the unit reports and cannot be
        ' ticked by hand. Without it, the user ticks it.
        If AmberDipsFirmware Then
            If AmbersLit Then
                ckb3Amber.Checked = True
                ckb3Amber.Enabled = False
                panAmberHelp.Visible = False
            Else
                ckb3Amber.Checked = False
                ckb3Amber.Enabled = False
                ckb3Amber.ForeColor = Color.Black
                ckb3Amber.Text = "One (Two) amber LEDs are not on. Refer to Link to resolve ->"
                panAmberHelp.Visible = True

            End If
        Else
            ckb3Amber.Checked = False
            ckb3Amber.Enabled = True
            panAmberHelp.Visible = True
        End If

        ' Unticking re-power clears the amber and DIP boxes. Each change then runs
        ' CheckValidNextStart.
        If ckbRePowered.Checked = False Then
            ckb3Amber.Checked = False
            ckb4Dip.Checked = False
        End If
        CheckValidNextStart()
    End Sub

    ''' <summary>
    ''' This only ever ticks and locks the boxes when the reported state is good. It never unticks
    ''' them.
    ''' </summary>
    Public Sub UpdateAmberDips()
        ' Setting Checked to True raises ckb3Amber_CheckedChanged only when the box was not
        ' already checked. That handler also reveals the DIP box and rechecks whether dial entry
        ' can open.
        If ckb3Amber.Visible Then
            If AmbersLit Then
                ckb3Amber.Checked = True
                ckb3Amber.Enabled = False
                ckb3Amber.ForeColor = Color.Black
                panAmberHelp.Visible = False
                ckb3Amber.Text = "The Power LED is steady on. All 3 amber LEDs are steady on"

                ' The DIP box is revealed here as well, so it appears even when the amber box was
                ' already checked and no change event fires.
                ckb4Dip.Visible = ckb3Amber.Checked

            End If
        End If
        If ckb4Dip.Visible Then
            If DipsDown Then
                ckb4Dip.Checked = True
                ckb4Dip.Enabled = False
                ckb4Dip.ForeColor = Color.Black
                ckb4Dip.Text = "All 4 DIP switches on the back of the unit are in the DOWN position"
            End If
        End If
    End Sub


    Private Sub ckb3Amber_CheckedChanged(sender As Object, e As EventArgs) Handles ckb3Amber.CheckedChanged
        ' The DIP box is shown only while the amber box is checked.
        ckb4Dip.Visible = ckb3Amber.Checked


        ' With this firmware the DIP box follows the reported switch state and stays locked.
        If AmberDipsFirmware Then
            If DipsDown Then
                ckb4Dip.Checked = True
                ckb4Dip.Enabled = False
            Else
                ckb4Dip.Checked = False
                ckb4Dip.Enabled = False
                ckb4Dip.ForeColor = Color.Black
                ckb4Dip.Text = "On the back of the Vertex, set all 4 DIP switches to the DOWN position and re-power."

            End If
        Else
            ckb4Dip.Checked = False
            ckb4Dip.Enabled = True
        End If

        ' Unticking the amber box also hides dial entry directly, without waiting for
        ' CheckValidNextStart.
        If ckb3Amber.Checked = False Then
            ckb4Dip.Checked = False
            panDialNumber.Visible = False
        End If

        CheckValidNextStart()
    End Sub

    Private Sub ckb4Dip_CheckedChanged(sender As Object, e As EventArgs) Handles ckb4Dip.CheckedChanged
        ' The dial panel is rechecked first. An unticked DIP box then hides it in any case.
        CheckValidNextStart()
        If ckb4Dip.Checked = False Then
            panDialNumber.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The amber help panel follows the visibility of the amber box. Dial entry opens only when
    ''' phones and amber are confirmed, and either re-power plus DIP are ticked or the unit reports
    ''' both lights and switches good.
    ''' </summary>
    Private Sub CheckValidNextStart()

        panAmberHelp.Visible = ckb3Amber.Visible

        ' For example, with phones and amber ticked but the DIP box not ticked, dial entry still
        ' opens when the unit reports both DipsDown and AmbersLit.
        If ckbWorkingPhones.Checked And ckb3Amber.Checked And ((ckbRePowered.Checked And ckb4Dip.Checked) Or (DipsDown And AmbersLit)) Then
            panDialNumber.Visible = True
        Else
            panDialNumber.Visible = False
        End If

    End Sub


    Private Sub tbDialNumber_TextChanged(sender As Object, e As EventArgs) Handles tbDialNumber.TextChanged
        ' DialOutNumber keeps the raw text. The length tests use only its digits, so "555-123"
        ' counts as 6 digits: Next is enabled, but the hint stays hidden.
        DialOutNumber = tbDialNumber.Text
        PossibleDialOutNumber = OnlyDigitsRemain(tbDialNumber.Text)

        lbSelectNext.Visible = (PossibleDialOutNumber.Length >= 10)

        CheckValidNextStart()
        ' Next needs at least 6 digits. The "Select Next" hint appears at 10 or more.
        If PossibleDialOutNumber.Length >= 6 Then
            ' Next is switched on or off here by digit count alone, separately from whether the
            ' dial panel is visible.
            btNext.Enabled = True
        Else
            btNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each tick asks the unit for its light and DIP state. The answers feed UpdateAmberDips.
    ''' </summary>
    Private Sub timerDCommand_Tick(sender As Object, e As EventArgs) Handles timerDCommand.Tick
        SendDIPLightsCommand()
    End Sub

    ''' <summary>
    ''' Both the link label and its button open the same amber-light help popup.
    ''' </summary>
    Private Sub lbAmberLightsBtn_Click(sender As Object, e As EventArgs) Handles lbAmberLightsBtn.Click
        FrmAmberLightsWizPopup.Show()
    End Sub

    Private Sub lbAmberLights_Click(sender As Object, e As EventArgs) Handles lbAmberLights.Click
        FrmAmberLightsWizPopup.Show()
    End Sub
End Class
End Namespace
