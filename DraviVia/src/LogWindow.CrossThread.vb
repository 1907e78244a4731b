' Moves updates from background threads onto this form's UI thread and applies them to controls on
' frmMain. Each setter follows the same pattern: when InvokeRequired is true it wraps itself in a
' delegate matching its own signature and calls Invoke. Invoke blocks the caller until the same
' method runs again on the UI thread, where InvokeRequired is false and the Else branch changes
' the controls. Device settings arrive as one-letter codes, byte arrays and digit strings and are
' mapped to radio buttons, checkboxes and text. The rebootingFromBadBoot flag, set by rebootError,
' makes disableButtons and setLocation stop updating anything.
Imports System.IO

Namespace DraviVia
Partial Public Class LogWindow
    Inherits System.Windows.Forms.Form


#Region "Setting Display Values"

    ''' <summary>
    ''' Prepares call for error notice on the display.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Public Sub showErrorView(ByVal message As String)

        'If InvokeRequired, then ...
        If Me.InvokeRequired Then
            'Setup a callback to ...
            Dim d As New showErrorViewCallback(AddressOf showErrorView)
            'Invoke this method again, but from the control's thread
            Invoke(d, New Object() {message})
        End If

    End Sub

#End Region


#Region "Monitoring Call Processing"

    ''' <summary>
    ''' The menu item is unchecked when monitoring is "Y" and checked for any other value.
    ''' </summary>
    Public Sub setMonitoringCkb(ByVal monitoring As String)

        'Helps prevent cross-threading problems
        If Me.InvokeRequired Then

            Dim d As New SetMonitoringCkbCallback(AddressOf setMonitoringCkb)
            ' Invoke is synchronous: the worker thread waits here until the UI thread has run the
            ' Else branch, so the menu state is already set when this call returns.
            Invoke(d, New Object() {monitoring})

        Else

            ' Only the exact, case-sensitive string "Y" takes this branch.
            If monitoring = "Y" Then
                frmMain.CallMonitoringToolStripMenuItem.Checked = False
            Else
                frmMain.CallMonitoringToolStripMenuItem.Checked = True
            End If

        End If

    End Sub


#End Region

    ''' <summary>
    ''' Saves faulty command data to logs to review at a later time. 
    ''' Prevents bad display, device reboot.
    ''' </summary>
    ''' <param name="myBytes"></param>
    ''' <remarks></remarks>
    Public Sub writeReadError(ByVal myBytes() As Byte)

        If Me.InvokeRequired Then

            Dim d As New writeReadErrorCallback(AddressOf writeReadError)

            Invoke(d, New Object() {myBytes})

        Else

            ' Creates the errors folder under My Documents on first use; CreateDirectory also
            ' builds any missing parent folders, so the whole chain is created in one call.
            If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\errors") = False Then
                Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\errors")
            End If

            ' WriteAllBytes replaces an existing file, so under this fixed name only the bytes
            ' from the most recent failed read are kept.
            File.WriteAllBytes(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\errors\xCommandReadError.hex", myBytes)

        End If

    End Sub

#Region "crossThread Setting of controls found on Configuration tab of frmMain"

    ''' <summary>
    ''' Checks the extra SIP fields box only for "Y"; any other value unchecks it.
    ''' </summary>
    Public Sub setSipExtra(ByVal myValue As String)

        If InvokeRequired Then
            Dim d As New SetSIPExtraCallback(AddressOf setSipExtra)
            Invoke(d, New Object() {myValue})
        Else
            If myValue = "Y" Then
                frmMain.ckbExtraSipFields.Checked = True
            Else
                frmMain.ckbExtraSipFields.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Provides a way to set the Data Formatting for the raw dump back to the default state without slamming the boot and initial section with cross-threading.
    ''' </summary>
    ''' <param name="mode"></param>
    ''' <param name="baud"></param>
    ''' <param name="bcIP"></param>
    ''' <param name="oput"></param>
    ''' <param name="outbound"></param>
    ''' <param name="detailed"></param>
    ''' <param name="leading"></param>
    ''' <remarks></remarks>
    Public Sub setFormats(ByVal mode As String, ByVal bcIP() As Byte, ByVal baud As String, ByVal caIP() As Byte, ByVal serialLimitedFormat As String, ByVal oput As String, ByVal outbound As String, ByVal detailed As String, ByVal leading As String, ByVal extDigits As String)

        'This Routine is Thread Safe
        If Me.InvokeRequired Then

            Dim d As New SetFormatsCallback(AddressOf setFormats)

            ' The ten arguments are packed in parameter order; the array must match the parameter
            ' list of setFormats exactly, or the re-invoked call receives the values in the wrong
            ' parameters or fails.
            Invoke(d, New Object() {mode, bcIP, baud, caIP, serialLimitedFormat, oput, outbound, detailed, leading, extDigits})

        Else

            With frmMain.ipDestination

                Dim tempBC As String() = {Integer.Parse(CStr(bcIP(0))).ToString, ".", Integer.Parse(CStr(bcIP(1))).ToString, ".", Integer.Parse(CStr(bcIP(2))).ToString, ".", Integer.Parse(CStr(bcIP(3))).ToString}
                .Text = String.Concat(tempBC)

            End With


            ' load broadcast mode (incompatible with silent running)
            Select Case mode

                ' "I" selects broadcast with an editable destination; "G" selects rbSR and locks
                ' both the destination and the limited-format box; "S" selects serial and is the
                ' only branch that enables the limited-format box and the baud buttons.
                Case "I"
                    frmMain.rbBroadcast.Checked = True
                    frmMain.ipDestination.Enabled = True
                    frmMain.ckbLimitedFormat.Enabled = False
                Case "G"
                    frmMain.rbSR.Checked = True
                    frmMain.ipDestination.Enabled = False
                    frmMain.ckbLimitedFormat.Enabled = False
                Case "S"
                    frmMain.rbSerial.Checked = True
                    frmMain.ipDestination.Enabled = False
                    frmMain.ckbLimitedFormat.Enabled = True

                    ' The baud buttons are enabled only here; the other mode branches leave their
                    ' Enabled state as it was.
                    frmMain.rb1200.Enabled = True
                    frmMain.rb9600.Enabled = True
                    frmMain.rb38400.Enabled = True

                    ' Baud codes: "1" gives 1200, "3" gives 38400 and "9" gives 9600. Any other
                    ' code keeps the previous selection and shows a modal message box, which holds
                    ' the UI thread and the waiting worker until the user dismisses it.
                    Select Case baud

                        Case "1"
                            frmMain.rb1200.Checked = True
                        Case "3"
                            frmMain.rb38400.Checked = True
                        Case "9"
                            frmMain.rb9600.Checked = True
                        Case Else
                            MsgBox("Error loading baud rate, please retry.")

                    End Select

                    ' Only "L" checks limited format; the box keeps the Enabled state that the
                    ' serial branch set.
                    If serialLimitedFormat = "L" Then
                        frmMain.ckbLimitedFormat.Checked = True
                    Else
                        frmMain.ckbLimitedFormat.Checked = False
                    End If

                ' An unknown mode shows a message and leaves the mode buttons unchanged, but every
                ' setting below is still applied.
                Case Else
                    MsgBox("Load error mode, please retry.")
            End Select

            ' set Call Accounting checkbox & address
            If Not (caIP(0) = 0 And caIP(1) = 0 And caIP(2) = 0 And caIP(3) = 0) Then
                ' Any non-zero byte among the first four counts as a configured address, so
                ' {0,0,0,1} enables call accounting while {0,0,0,0} takes the Else branch.
                frmMain.ckbCallAccounting.Checked = True
                Dim tempCA As String() = {Integer.Parse(CStr(caIP(0))).ToString, ".", Integer.Parse(CStr(caIP(1))).ToString, ".", Integer.Parse(CStr(caIP(2))).ToString, ".", Integer.Parse(CStr(caIP(3))).ToString}
                frmMain.ipCallAccounting.Text = String.Concat(tempCA)
            Else
                ' With all four bytes zero, call accounting is unchecked and the address text is
                ' reset.
                frmMain.ckbCallAccounting.Checked = False
                frmMain.ipCallAccounting.Text = "0.0.0.0"
            End If

            ' load output type (Detail Level)
            If oput = "S" Then
                ' Output type: "S" selects rbDLStart, "E" selects rbDLEnd, and every other value
                ' falls through to rbDLBoth.
                frmMain.rbDLStart.Checked = True
            ElseIf oput = "E" Then
                frmMain.rbDLEnd.Checked = True
            Else
                frmMain.rbDLBoth.Checked = True
            End If

            ' The outbound, detailed and leading flags below all follow one rule: only "Y" checks
            ' the box.
            If outbound = "Y" Then
                frmMain.ckbOutbound.Checked = True
            Else
                frmMain.ckbOutbound.Checked = False

            End If


            'Set the detailed setting control on frmMain
            If detailed = "Y" Then
                frmMain.ckbDetailed.Checked = True
            Else
                frmMain.ckbDetailed.Checked = False
            End If


            'Set leading 1 checkbox.
            If leading = "Y" Then
                frmMain.ckbDollar.Checked = True
            Else
                frmMain.ckbDollar.Checked = False
            End If

            'Extension Digits
            If (CDbl(extDigits) > 0) And (CDbl(extDigits) < 7) Then
                ' CDbl throws on non-numeric text. Values from 1 to 6 set the digit count and
                ' check the box; for example, "4" sets 4. Negative values and values of 7 or more
                ' change nothing.
                frmMain.ndExtDigits.Value = Integer.Parse(extDigits)
                ' The checkbox is enabled only while call parking is unchecked, but it is checked
                ' in either case.
                If Not frmMain.ckbCallParking.Checked = True Then
                    frmMain.ckbExtDigits.Enabled = True
                End If
                frmMain.ckbExtDigits.Checked = True
            ElseIf CDbl(extDigits) = 0 Then
                ' A count of zero restores the default of 5, unchecks the box and disables the
                ' numeric input.
                frmMain.ndExtDigits.Value = 5
                frmMain.ckbExtDigits.Checked = False
                frmMain.ndExtDigits.Enabled = False
            End If

        End If

    End Sub

#End Region

    'I don't think this is necessary anymore.
    Public Sub rebootError()

        If Me.InvokeRequired Then

            Dim d As New RebootErrorCallback(AddressOf rebootError)
            Invoke(d, New Object() {}) ' this invokes itself on the control's thread

        Else
            'These are used to cancel previous Mode set, etc, as well as prevent any reboot from running twice.
            If Not rebootingFromBadBoot Then
                ' The flag is set before anything else, so a repeated call, and every later
                ' disableButtons or setLocation call, does nothing. This method never clears it.
                rebootingFromBadBoot = True

                'Only call if tMsgBox routine is not already running.
                If Not timerMsgbox.Visible Then

                    ' The cancel button's click handler runs first, and only when no timed message
                    ' box is already showing.
                    frmMain.btRCCancel.PerformClick()

                    tMsgBox("An error has occurred on the raw data dump. Please reboot hardware by disconnecting" & _
                  " and reconnecting power cord on back of Vertex. Click 'Ok' after power light has become solid. ", False, 100, True, False)

                    ' Pumps the message loop until the prompt is closed. The UI keeps responding
                    ' while this call, and any worker blocked in Invoke, waits.
                    Do While timerMsgbox.Visible = True

                        Application.DoEvents()
                    Loop

                End If

            End If

        End If

    End Sub

#Region "Working with Enabling and Disabling buttons"
    ''' <summary>
    ''' Enables or disables each Set button by comparing an slData entry's now and old values. When
    ''' they differ, the button is enabled and tinted pale yellow; when they are equal, it is made
    ''' transparent and disabled.
    ''' </summary>
    Public Sub disableButtons()

        If Me.InvokeRequired Then

            Dim d As New DisableButtonsCallback(AddressOf disableButtons)
            Invoke(d, New Object() {}) ' this invokes itself on the control's thread

        Else

            ' Once a bad-boot reboot has started, no button state is touched.
            If Not rebootingFromBadBoot Then

                'Control buttons. 
                'This will enable buttons during boot process unless they're disabled by an error. 

                'Set Time Determination checkbox from data module
                If slData(23).now = slData(23).old Then
                    frmMain.btSetTimeOffset.BackColor = Color.Transparent
                    frmMain.btSetTimeOffset.Enabled = False
                Else
                    frmMain.btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetTimeOffset.Enabled = True

                End If

                If slData(2).now = slData(2).old Then
                    frmMain.btSetUnitNumber.BackColor = Color.Transparent
                    frmMain.btSetUnitNumber.Enabled = False
                Else
                    frmMain.btSetUnitNumber.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetUnitNumber.Enabled = True

                End If

                If slData(26).now = slData(26).old Then
                    frmMain.btnSaveLnOffset.BackColor = Color.Transparent
                    frmMain.btnSaveLnOffset.Enabled = False
                Else
                    frmMain.btnSaveLnOffset.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btnSaveLnOffset.Enabled = True

                End If

                ' Entry 19 drives three buttons at once: signal format, duplicates and data
                ' formatting.
                If slData(19).now = slData(19).old Then
                    frmMain.btnSetSigFormat.BackColor = Color.Transparent
                    frmMain.btnSetSigFormat.Enabled = False

                    frmMain.btnSetDups.BackColor = Color.Transparent
                    frmMain.btnSetDups.Enabled = False

                    frmMain.btSetDataFormatting.BackColor = Color.Transparent
                    frmMain.btSetDataFormatting.Enabled = False
                Else
                    frmMain.btnSetSigFormat.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btnSetSigFormat.Enabled = True

                    frmMain.btnSetDups.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btnSetDups.Enabled = True

                    frmMain.btSetDataFormatting.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetDataFormatting.Enabled = True

                End If

                If slData(28).now = slData(28).old Then
                    frmMain.btSetDST.BackColor = Color.Transparent
                    frmMain.btSetDST.Enabled = False
                Else
                    frmMain.btSetDST.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetDST.Enabled = True

                End If


                ' IP settings depend on five entries (31, 9, 6, 10 and 11), and a difference in
                ' any one of them enables the button. Or does not short-circuit, so all five
                ' comparisons run every time.
                If slData(31).now <> slData(31).old Or _
                slData(9).now <> slData(9).old Or _
                slData(6).now <> slData(6).old Or _
                slData(10).now <> slData(10).old Or _
                slData(11).now <> slData(11).old Then

                    frmMain.btSetIPSettings.Enabled = True
                    frmMain.btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192)

                Else
                    frmMain.btSetIPSettings.Enabled = False
                    frmMain.btSetIPSettings.BackColor = Color.Transparent

                End If

                ' Ports and DNS use the negated form of the same test, with the two branches
                ' swapped.
                If Not slData(7).now = slData(7).old Then
                    frmMain.btSetPorts.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetPorts.Enabled = True
                Else
                    frmMain.btSetPorts.BackColor = Color.Transparent
                    frmMain.btSetPorts.Enabled = False


                End If

                If Not slData(12).now = slData(12).old Then
                    frmMain.btSetDNSAddress.BackColor = Color.FromArgb(255, 255, 192)
                    frmMain.btSetDNSAddress.Enabled = True
                Else
                    frmMain.btSetDNSAddress.BackColor = Color.Transparent
                    frmMain.btSetDNSAddress.Enabled = False


                End If

                ' These follow the per-button checks, run on the UI thread, and are skipped
                ' together with them during a bad-boot reboot.
                checkSR()

                ckDataFormattingForChanges()

            End If

        End If


    End Sub

#End Region

#Region "Setting Location Label Text"

    Public Sub setLocation(ByVal location As String, ByVal lastCommand As String, Optional ByVal onlyPort As Boolean = False)

        'Helps prevent cross-threading problems
        If Me.InvokeRequired Then

            Dim d As New SetLocationCallback(AddressOf setLocation)
            Invoke(d, New Object() {location, lastCommand, onlyPort})

        Else
            'If not active, then display text

            If Not rebootingFromBadBoot Then

                ' With onlyPort set, only the port label is refreshed; location, last command and
                ' the status colour are left as they were.
                If onlyPort Then

                    ' The port comes from activeReceiver when one exists; otherwise it is read
                    ' from UdpReceiver.boundPort through the type.
                    If activeReceiver IsNot Nothing Then

                        frmMain.tsPort.Text = "Port: " & activeReceiver.boundPort.ToString
                        Exit Sub
                    Else

                        frmMain.tsPort.Text = "Port: " & UdpReceiver.boundPort.ToString
                        Exit Sub
                    End If

                End If

                frmMain.tsLocation.Text = location
                frmMain.tsLastCommand.Text = lastCommand

                If Not activeReceiver Is Nothing Then
                    frmMain.tsPort.Text = "Port: " & activeReceiver.boundPort.ToString
                Else
                    frmMain.tsPort.Text = "Port: " & UdpReceiver.boundPort.ToString
                End If

                ' Contains is an ordinal, case-sensitive match, so a lowercase "error" still gives
                ' green. Any of the three exact markers turns the status strip light coral.
                If lastCommand.Contains("No Response") Or lastCommand.Contains("failed") Or lastCommand.Contains("Error") Then
                    frmMain.ssMain.BackColor = Color.LightCoral
                Else
                    frmMain.ssMain.BackColor = Color.LightGreen
                End If

            End If

        End If

    End Sub

#End Region

#Region "Set Time Server Addresses on frmMain"

    ''' <summary>
    ''' Fills the four time-server boxes in order with trimmed text; every argument must be
    ''' non-null, because Trim is called on each one.
    ''' </summary>
    Private Sub setTimeServers(ByVal ts1 As String, ByVal ts2 As String, ByVal ts3 As String, ByVal ts4 As String)

        'Helps prevent cross-threading problems
        If Me.InvokeRequired Then

            Dim d As New SetTimeServersCallback(AddressOf setTimeServers)
            Invoke(d, New Object() {ts1, ts2, ts3, ts4})

        Else

            'If not active, then display text
            frmMain.tbTimeServer1.Text = ts1.Trim
            frmMain.tbTimeServer2.Text = ts2.Trim
            frmMain.tbTimeServer3.Text = ts3.Trim
            frmMain.tbTimeServer4.Text = ts4.Trim


        End If

    End Sub

#End Region

#Region "Set TO Hours, Minutes, Selector from TO Value, and sets rbTOEnter button as true"

    Private Sub SetTOEnterAsTrue(ByVal hrs As Integer, ByVal mins As Integer)


        If Me.InvokeRequired Then

            Dim d As New SetTOEnterAsTrueCallback(AddressOf SetTOEnterAsTrue)
            Invoke(d, New Object() {hrs, mins})

        Else
            frmMain.rbTOList.Checked = False
            ' Switches the time offset to manual entry and enables both combo boxes before their
            ' items are selected.
            frmMain.rbTOEnter.Checked = True
            frmMain.cbTOHours.Enabled = True
            frmMain.cbTOMins.Enabled = True
            ' Minutes 0, 15, 30 and 45 map to indices 0 to 3; any other value leaves the minute
            ' selection unchanged.
            Select Case mins

                Case Is = 0
                    frmMain.cbTOMins.SelectedIndex = 0
                Case Is = 15
                    frmMain.cbTOMins.SelectedIndex = 1
                Case Is = 30
                    frmMain.cbTOMins.SelectedIndex = 2
                Case Is = 45
                    frmMain.cbTOMins.SelectedIndex = 3
            End Select
            ' Hours run from 12 down to -12 across indices 0 to 24, so index = 12 - hrs; for
            ' example, hrs -5 gives index 17. Values outside that range leave the hour selection
            ' unchanged.
            Select Case hrs

                Case Is = 12
                    frmMain.cbTOHours.SelectedIndex = 0
                Case Is = 11
                    frmMain.cbTOHours.SelectedIndex = 1
                Case Is = 10
                    frmMain.cbTOHours.SelectedIndex = 2
                Case Is = 9
                    frmMain.cbTOHours.SelectedIndex = 3
                Case Is = 8
                    frmMain.cbTOHours.SelectedIndex = 4
                Case Is = 7
                    frmMain.cbTOHours.SelectedIndex = 5
                Case Is = 6
                    frmMain.cbTOHours.SelectedIndex = 6
                Case Is = 5
                    frmMain.cbTOHours.SelectedIndex = 7
                Case Is = 4
                    frmMain.cbTOHours.SelectedIndex = 8
                Case Is = 3
                    frmMain.cbTOHours.SelectedIndex = 9
                Case Is = 2
                    frmMain.cbTOHours.SelectedIndex = 10
                Case Is = 1
                    frmMain.cbTOHours.SelectedIndex = 11
                Case Is = 0
                    frmMain.cbTOHours.SelectedIndex = 12
                Case Is = -1
                    frmMain.cbTOHours.SelectedIndex = 13
                Case Is = -2
                    frmMain.cbTOHours.SelectedIndex = 14
                Case Is = -3
                    frmMain.cbTOHours.SelectedIndex = 15
                Case Is = -4
                    frmMain.cbTOHours.SelectedIndex = 16
                Case Is = -5
                    frmMain.cbTOHours.SelectedIndex = 17
                Case Is = -6
                    frmMain.cbTOHours.SelectedIndex = 18
                Case Is = -7
                    frmMain.cbTOHours.SelectedIndex = 19
                Case Is = -8
                    frmMain.cbTOHours.SelectedIndex = 20
                Case Is = -9
                    frmMain.cbTOHours.SelectedIndex = 21
                Case Is = -10
                    frmMain.cbTOHours.SelectedIndex = 22
                Case Is = -11
                    frmMain.cbTOHours.SelectedIndex = 23
                Case Is = -12
                    frmMain.cbTOHours.SelectedIndex = 24
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Selects list mode. Unlike SetTOEnterAsTrue, it leaves the hour and minute boxes' Enabled
    ''' state and selections untouched.
    ''' </summary>
    Private Sub SetTOListAsTrue()


        If Me.InvokeRequired Then

            Dim d As New SetTOListAsTrueCallback(AddressOf SetTOListAsTrue)
            Invoke(d, New Object() {}) ' this invokes itself on the control's thread

        Else
            frmMain.rbTOList.Checked = True
            frmMain.rbTOEnter.Checked = False
        End If


    End Sub

#End Region


End Class
End Namespace
