' Offers the discovered possibleGatewayMac as the SIP gateway MAC on the main form and applies it
' by clicking the main form's set-IP button. If the data gateway MAC already equals it, the SIP
' MAC is set to all zeros and applied instead, and any close of this form clears
' gettingSipGateway.
Namespace DraviVia
Public Class frmFoundGateway

    Private Sub btSetGateway_Click(sender As Object, e As EventArgs) Handles btSetGateway.Click
        If FrmSIPGatewayType.Visible = True Then
            FrmSIPGatewayType.Close()
        End If

        ' An all-zero MAC is rejected with a message and the form stays open.
        If lbMAC.Text <> "00-00-00-00-00-00" Then

            frmMain.miSIPHostMAC.Text = lbMAC.Text

            waitFor(250)

            frmMain.btSetIPSettings.PerformClick()

            ' Checked again after the settings are applied, so the type form is closed before this
            ' one.
            If FrmSIPGatewayType.Visible = True Then
                FrmSIPGatewayType.Close()
            End If

            Me.Close()
        Else
            MsgBox("Cannot set SIP Gateway MAC to 00-00-00-00-00-00.", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    Private Sub frmFoundGateway_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If frmMain.miGatewayMACAddress.Text = possibleGatewayMac Then
            Label1.Text = "Since your SIP Gateway MAC matches your Data Gateway MAC, set your SIP Gateway MAC to:"

            MsgBox("Your SIP Gateway is the same as your Data Gateway. A separate SIP Gateway MAC is not required.", MsgBoxStyle.OkOnly, "SIP Gateway not required")
            frmMain.miSIPHostMAC.Text = "00-00-00-00-00-00"
            frmMain.btSetIPSettings.PerformClick()
            Me.Close()
        End If

        lbMAC.Text = possibleGatewayMac
    End Sub

    Private Sub moveButton(btn As Button, dir As String)
        ' Any dir other than "left" or "right" leaves the button unchanged.
        If dir = "left" Then
            btn.Location = New Point(12, 76)
            btn.BackColor = Color.FromArgb(255, 255, 192)
        ElseIf dir = "right" Then
            btn.Location = New Point(231, 76)
            btn.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub frmFoundGateway_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        gettingSipGateway = False
    End Sub
End Class
End Namespace
