' Runs a search for the SIP gateway. The user enters a number to dial, and Start makes sure the
' connection is up, starts a capture on frmMain with SIP monitoring on, then polls shared flags
' until a gateway MAC is found or the capture stops. The found MAC is compared with frmMain's data
' gateway and SIP host MACs to set the labels and decide whether to show frmFoundGateway. While
' running, the same button reads Cancel; Cancel and closing the form both stop the capture through
' frmMain's stop handler and call sync(True).
Namespace DraviVia
Public Class FrmSIPGatewayType
    ''' <summary>
    ''' Set True by the Cancel branch and read after the polling loop, so a cancelled run shows no
    ''' result labels and no follow-up dialogs.
    ''' </summary>
    Public cancelClicked As Boolean = False
    ''' <summary>
    ''' Full designed height, saved in Load before the form is shrunk; Start restores it so the
    ''' progress bar and result labels show.
    ''' </summary>
    Public totalHeight As Integer
    ''' <summary>
    ''' Set by FormClosing and checked after a run, so the reconnect and found-gateway steps are
    ''' skipped once the form is closing.
    ''' </summary>
    Dim closing As Boolean = False

    Private Sub btnStart_Click(sender As System.Object, e As System.EventArgs) Handles btnStart.Click
        ' The digit check applies only when the button reads Start, so Cancel works even with an
        ' empty number box.
        If btnStart.Text.Contains("Start") Then
            If OnlyDigitsRemain(tbDialNumber.Text).Length = 0 Then
                MsgBox("Please enter number to dial.", , "Cannot Start")
                Exit Sub
            End If
        End If

        Dim i As Integer = 0
        ' At most three sync calls; i counts them, so i <> 0 below means the connection was not up
        ' at the first check.
        While overallConnected = False And i < 3
            sync(True)
            i += 1
        End While
        If Not overallConnected Then
            MsgBox("Could not connect to Vertex.", , "No Connection")
            Exit Sub
        End If

        ' Unit data is reloaded only when a reconnect was needed.
        If i <> 0 Then
            frmMain.btLoadFromUnit.PerformClick()
            waitFor(250)
        End If

        Not800 = False
        PossibleDialOutNumber = OnlyDigitsRemain(tbDialNumber.Text)
        SIPGatewayDiscovering = True

        pbProgress.Visible = True
        Me.Size = New Size(Me.Size.Width, totalHeight)

        ' Start already required digits, so this fallback is reached only from the Cancel path.
        If String.IsNullOrEmpty(PossibleDialOutNumber) Then
            PossibleDialOutNumber = "n/a"
        End If

        ' The button caption is the run state: "Cancel" means a capture started by this form is
        ' running.
        If Me.btnStart.Text = "Cancel" Then
            lbSIP.Visible = False
            lbSIPCount.Visible = False
            lbSIPGateway.Visible = False
            lbType.Visible = False
            tbInfo.Visible = False

            cancelClicked = True
            btnStart.Text = "Start Procedure"
            frmMain.btRCStop.Enabled = True
            frmMain.btRCStop_Click(frmMain.macSearch, e)
            If Not advancedMode = True Then
                frmMain.btRCStart.Enabled = False
                frmMain.btRCCancel.Enabled = False
                frmMain.btRCStop.Enabled = False
            End If

            sync(True)

            ' lbSIPCount was set to "0" when the run began; if it is still "0", no SIP packet was
            ' counted.
            If lbSIPCount.Text = "0" Then
                MsgBox("No SIP packets found." & Chr(13) & Chr(10) & "Cannot determine gateway.", , "Cannot Determine Gateway")
                Me.Close()
                Exit Sub
            End If

            Me.Close()
        Else
            i = 0

            ' Tries i = 0, 1 and 2 give three sync attempts before the retry message at i = 3.
            While True   'wait for connection
                If i > 2 Then
                    MsgBox("Could not establish connection. Please retry.", , "Retry")
                    Exit Sub
                End If
                sync(True)
                If overallConnected Then Exit While
                i += 1
            End While

            cancelClicked = False
            btnStart.Text = "Cancel"
            lbSIPCount.Text = "0"
            lbSIP.Visible = True
            lbSIPCount.Visible = True
            lbSIPGateway.Visible = True
            lbType.Visible = True

            ' The all-zero MAC is the "not found" marker, and every later comparison checks
            ' against this exact string.
            possibleGatewayMac = "00-00-00-00-00-00"
            frmMain.rbCaptureAll.Checked = True
            frmMain.ckbMonitorSIP.Checked = True
            frmMain.btRCStart.Enabled = True
            possibleSipGatewayDetermined = False
            frmMain.btRCStart_Click(sender, e)
            waitFor(1000)

            lbNumber.Text = tbDialNumber.Text

            ' Polls every 100 ms until a gateway is determined or the capture stops; if it stops
            ' first, the MAC may still be the zero marker.
            While Not possibleSipGatewayDetermined And sipDumpRunning = True
                waitFor(100)
            End While

            If Not cancelClicked Then
                If possibleGatewayMac = "00-00-00-00-00-00" Then
                    If timerMsgbox.Visible Then timerMsgbox.Close()
                    lbSIPGateway.Text = "SIP Gateway Not Detected"
                    lbSIPGateway.ForeColor = Color.Crimson
                Else
                    If timerMsgbox.Visible Then timerMsgbox.Close()
                    lbSIPGateway.Text = "SIP Gateway: " & possibleGatewayMac
                    ' If the found MAC matches the data gateway, the label reports the SIP MAC as
                    ' all zeros; otherwise it reports the found MAC.
                    If possibleGatewayMac = frmMain.miGatewayMACAddress.Text Then
                        lbSIPGateway.ForeColor = Color.Green
                        lbType.ForeColor = Color.Green
                        lbType.Text = "Gateway Type: Same as Data Gateway"
                        lbSIPGateway.Text = "SIP MAC set to: 00-00-00-00-00-00"
                        tbInfo.Visible = True
                    Else
                        lbSIPGateway.ForeColor = Color.Green
                        lbType.ForeColor = Color.Green
                        lbType.Text = "Gateway Type: Different than Data Gateway"
                        lbSIPGateway.Text = "SIP MAC set to: " & possibleGatewayMac
                    End If

                End If

                ' The same stop sequence as in the Cancel branch and FormClosing, so the capture
                ' is stopped before the result is handled.
                frmMain.btRCStop.Enabled = True
                frmMain.btRCStop_Click(frmMain.macSearch, e)
                If Not advancedMode = True Then
                    frmMain.btRCStart.Enabled = False
                    frmMain.btRCCancel.Enabled = False
                    frmMain.btRCStop.Enabled = False
                End If

                sync(True)

                If Not closing Then


                    ' The reconnect makes up to three sync attempts 150 ms apart; either way the
                    ' run ends without the found-gateway step.
                    If overallConnected = False Then
                        MsgBox("Lost connection. Reconnecting...", , "Reconnecting")
                        i = 0
                        While i < 3 And overallConnected = False
                            sync(True)
                            waitFor(150)
                            i += 1
                        End While

                        If overallConnected Then
                            MsgBox("Reconnected. Please retry.", , "Connected.")
                            Exit Sub
                        Else
                            MsgBox("Failed to reconnect. Please retry.", , "Failed to Reconnect")
                            Exit Sub
                        End If
                    End If

                    If possibleGatewayMac <> "00-00-00-00-00-00" Then
                        ' Shown when the MAC matches the data gateway but the SIP host MAC is not
                        ' zero, or when it differs from both; not shown when it already matches
                        ' the stored setting.
                        If possibleGatewayMac = frmMain.miGatewayMACAddress.Text And frmMain.miSIPHostMAC.Text <> "00-00-00-00-00-00" Then
                            frmFoundGateway.Show()
                            frmFoundGateway.Focus()
                        ElseIf possibleGatewayMac <> frmMain.miGatewayMACAddress.Text And possibleGatewayMac <> frmMain.miSIPHostMAC.Text Then
                            frmFoundGateway.Show()
                            frmFoundGateway.Focus()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub FrmSIPGatewayType_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Set first so a Start handler still running sees it after its polling loop.
        closing = True
        ' The capture is stopped only if it is still running.
        If sipDumpRunning = True Then
            frmMain.btRCStop.Enabled = True
            frmMain.btRCStop_Click(frmMain.macSearch, e)
            If Not advancedMode = True Then
                frmMain.btRCStart.Enabled = False
                frmMain.btRCCancel.Enabled = False
                frmMain.btRCStop.Enabled = False
            End If

            sync(True)
        End If
    End Sub

    Private Sub tbDialNumber_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbDialNumber.TextChanged
        lbNumber.Text = tbDialNumber.Text
        ' Kept in step with the box so PossibleDialOutNumber always holds only the digits, for
        ' example "1 (800) 555" gives "1800555".
        PossibleDialOutNumber = OnlyDigitsRemain(tbDialNumber.Text)
    End Sub

    Private Sub FrmSIPGatewayType_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        totalHeight = Me.Size.Height
        ' The form shrinks to 180 pixels until Start restores totalHeight.
        Me.Size = New Size(Me.Size.Width, 180)
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
