' Wizard step for the daylight saving rule, opening shrunk to a single question and reshowing
' frmWizTimeSelect whenever it closes. Yes expands it to show six combo boxes holding start and
' end settings. No clears frmMain's ckbDLST and runs its btSetDST_Click. Okay either closes at
' once or sends the combo values through setDST and then calls downloadAll. Each save path checks
' wizSaveConfirmed after every attempt and retries up to three times.
Namespace DraviVia
Public Class frmWizTimeSelect2
    Dim formLoaded As Boolean = False
    Dim originalSize As New Size(0, 0)

    Private Sub frmWizTimeSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmWizTimeSelect.Show()
        frmWizTimeSelect.Focus()
    End Sub

    Private Sub frmWizTimeSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Location = New Point(Me.Location.X + 75, Me.Location.Y + 42)
        ' Saves the designed size before shrinking, so btnYesFirst_Click can restore it.
        originalSize = Me.Size
        ' Keeps the width but cuts the height to 73 pixels, leaving only the first question
        ' visible.
        Me.Size = New Size(Me.Width, 73)

        ' Default selections; each index is later turned into a 1-based value, e.g. cbDSTS3 index
        ' 2 becomes month1 = 3.
        cbDSTS1.SelectedIndex = 1
        cbDSTS2.SelectedIndex = 0
        cbDSTS3.SelectedIndex = 2

        cbDSTE1.SelectedIndex = 0
        cbDSTE2.SelectedIndex = 0
        cbDSTE3.SelectedIndex = 10

        ' Set only after the defaults, so those assignments don't trigger the change handler's
        ' edits.
        formLoaded = True

    End Sub

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        ' After any combo change the text becomes "Use These Settings", which lacks uppercase
        ' "US", so this shortcut only applies to the unchanged text.
        If btnOkay.Text.Contains("US") Then
            wizCorrectTime = True
            Me.Close()
            Exit Sub
        End If

        Dim successInt As Integer = 0
StartOver:
        ' Reset before every attempt, and the result is read after setDST returns. The counter
        ' allows four attempts in all (successInt 0 to 3) before the message.
        wizSaveConfirmed = False
        Dim month1 As Integer = (cbDSTS3.SelectedIndex + 1)
        Dim dayOfTheWeek As Integer = (cbDSTS2.SelectedIndex + 1)
        Dim after As Integer = (cbDSTS1.SelectedIndex + 1)

        Dim month2 As Integer = (cbDSTE3.SelectedIndex + 1)
        Dim dayOfTheWeek2 As Integer = (cbDSTE2.SelectedIndex + 1)
        Dim after2 As Integer = (cbDSTE1.SelectedIndex + 1)
        setDST(month1, dayOfTheWeek, after, month2, dayOfTheWeek2, after2, True)
        If wizSaveConfirmed = False Then
            If successInt < 3 Then
                successInt += 1
                GoTo StartOver
            Else
                MsgBox("Unable to save changes. Please check connections to Vertex and retry.")
                Exit Sub

            End If
        End If
        waitFor(1000)
        downloadAll()
        waitFor(1000)
        ' Set on both save paths, but btnSkip_Click closes without it.
        wizCorrectTime = True
        Me.Close()


    End Sub

    Private Sub btnYesFirst_Click(sender As Object, e As EventArgs) Handles btnYesFirst.Click
        Me.Size = originalSize
        btnYesFirst.Visible = False
        btnNoFirst.Visible = False
        lbFirstQuestion.Visible = False
    End Sub

    Private Sub btnNoFirst_Click(sender As Object, e As EventArgs) Handles btnNoFirst.Click
        Dim successInt As Integer = 0
StartOver:
        wizSaveConfirmed = False
        frmMain.ckbDLST.Checked = False
        frmMain.btSetDST_Click(sender, e)
        If wizSaveConfirmed = False Then
            If successInt < 3 Then
                successInt += 1
                GoTo StartOver
            Else
                MsgBox("Unable to advanced. Please check connections to Vertex and retry.")
                Exit Sub

            End If
        End If
        waitFor(1000)
        wizCorrectTime = True
        Me.Close()

    End Sub

    Private Sub cbDSTS1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDSTS3.SelectedIndexChanged, cbDSTS2.SelectedIndexChanged, cbDSTS1.SelectedIndexChanged, cbDSTE3.SelectedIndexChanged, cbDSTE2.SelectedIndexChanged, cbDSTE1.SelectedIndexChanged
        If formLoaded = True Then
            lbDefaults.Visible = False
            btnOkay.Text = "Use These Settings"
        End If
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        Me.Close()
    End Sub
End Class
End Namespace
