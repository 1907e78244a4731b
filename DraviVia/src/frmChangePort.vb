' Changes the UDP port behind a password. The port list comes from appPort, a correct password
' enables it, leaving it clamps the number, and the change button restarts the UDP thread, saves
' the port and reloads from the unit.
Namespace DraviVia
Public Class frmChangePort
    Private Sub tbPort_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Backspace (8) always passes; any other key outside '0' to '9' (48 to 57) is swallowed by
        ' setting Handled.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btChange_Click(sender As Object, e As EventArgs) Handles btChange.Click
        ' Nothing happens for an empty entry or for the port already recorded in boxPort, so the
        ' UDP thread is not restarted for an unchanged port.
        If cbPort.Text <> "" And cbPort.Text <> boxPort Then
            boxPort = cbPort.Text     'Keep track of what port is selected for reference
            LogWindow.restartUDPThread(Integer.Parse(boxPort))
            My.Settings.vertexPort = CInt(boxPort)
            My.Settings.Save()     'Save port selection
            frmMain.btLoadFromUnit.PerformClick()
            Me.Close()
        End If
    End Sub

    Private Sub tbPassword_TextChanged(sender As Object, e As EventArgs) Handles tbPassword.TextChanged
        ' The text is compared only once it reaches the password's length, so a wrong entry is
        ' reported once and then fully selected for retyping.
        If tbPassword.TextLength = globalPassword.Length Then
            If tbPassword.Text = globalPassword Then
                tMsgBox("Unlocked.", True, 1000, True, False)

                cbPort.Enabled = True
            Else
                tMsgBox("Incorrect password.", True, 1000, True, False)

                tbPassword.Focus()
                tbPassword.SelectAll()
            End If
        End If
    End Sub

    Private Sub frmChangePort_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbPort.Items.Clear()
        For i = 0 To appPort.Length - 1
            cbPort.Items.Add(appPort(i))
        Next

        cbPort.SelectedIndex = 0
    End Sub

    Private Sub cbPort_Leave(sender As Object, e As EventArgs) Handles cbPort.Leave
        If cbPort.Text = "" Then Exit Sub
        Dim port As Integer
        If Not Integer.TryParse(cbPort.Text, port) Then
            ' Text that fails to parse but is all digits has overflowed Integer and becomes 65535,
            ' while other text is cleared; "70000" parses, exceeds 65534 and is also set to 65535.
            cbPort.Text = If(System.Text.RegularExpressions.Regex.IsMatch(cbPort.Text, "^[0-9]+$"), "65535", "")
        ElseIf port > 65534 Then
            cbPort.Text = "65535"
        End If
    End Sub

    Private Sub cbPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbPort.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
End Namespace
