' Lets the user set a time offset, either from hour and minute lists or from a list of named zones
' taken from myTimeZones, and then checks the result. It sends the choice with setTimeOffset,
' re-downloads, and shows the resulting time for the user to confirm. Closing the form by any path
' brings frmSetupWizard back to the front.
Namespace DraviVia
Public Class frmWizTimeSelect

    Private Sub frmWizTimeSelect_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmSetupWizard.Show()
        frmSetupWizard.Focus()
    End Sub

    Private Sub frmWizTimeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens 116 high, which shows only the first question; btnNoFirst_Click grows it
        ' to 342 to show the offset controls.
        Me.Location = New Point(Me.Location.X + 75, Me.Location.Y + 42)
        Me.Size = New Size(Me.Size.Width, 116)

        ' lets update these options to match the Vertex
        downloadAll()
        ' Downloads first and then pauses, so that frmMain.lbTime holds the current time before it
        ' is copied here.
        waitFor(500)

        lbTime.Text = frmMain.lbTime.Text
        cbTOHours.SelectedIndex = 17
        cbTOMins.SelectedIndex = 0

        ' Adds 31 names, for myTimeZones indices 0 to 30, so that list index and myTimeZones index
        ' match; SelectedIndex 7 has to be set after this fill.
        For x As Integer = 0 To 30
            cbTimeOffset.Items.Add(myTimeZones(x).name)
        Next

        cbTimeOffset.SelectedIndex = 7

    End Sub

    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click

        Dim nAttempts As Integer = 0
        Dim theHours As Integer
        Dim theMins As Integer

        ' wizSaveConfirmed is cleared before each try, and only a True value set outside this loop
        ' ends the retries with success.
        Do
            wizSaveConfirmed = False

            If rbTOEnter.Checked Then
                theHours = Integer.Parse(CStr(cbTOHours.SelectedItem))
                theMins = Integer.Parse(CStr(cbTOMins.SelectedItem))
                setTimeOffset(theHours, theMins, True)
            Else
                theHours = myTimeZones(cbTimeOffset.SelectedIndex).offsetHrs
                theMins = myTimeZones(cbTimeOffset.SelectedIndex).offsetMins
                setTimeOffset(theHours, theMins, True)
            End If

            If wizSaveConfirmed Then
                Exit Do
            End If

            ' The counter is checked before it goes up. A try that fails at nAttempts 0, 1 and 2
            ' runs again, so setTimeOffset is called four times before the message appears and the
            ' handler exits.
            If nAttempts >= 3 Then
                MsgBox("Unable to save changes. Please check Vertex connections and retry.")
                Exit Sub
            End If

            nAttempts = nAttempts + 1
        Loop


        If timerMsgbox.Visible Then
            timerMsgbox.Close()
        End If

        ' Waits, re-downloads and waits again so that lbTime shows the time read back after the
        ' save.
        waitFor(500)
        downloadAll()
        waitFor(1000)
        lbTime.Text = frmMain.lbTime.Text

        ' Switches to confirm mode and locks the inputs; btnNo_Click restores the editing state.
        lbConfirm.Visible = True
        btnOkay.Visible = False
        btnSkip.Visible = False
        btnYes.Visible = True
        btnNo.Visible = True

        cbTimeOffset.Enabled = False
        cbTOHours.Enabled = False
        cbTOMins.Enabled = False
        rbTOEnter.Enabled = False
        rbTOList.Enabled = False

    End Sub

    Private Sub rbTOList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTOList.CheckedChanged
        ' rbTOEnter decides which input is enabled: the hour and minute lists in entry mode, the
        ' zone list otherwise.
        If rbTOEnter.Checked Then
            cbTimeOffset.Enabled = False
            cbTOHours.Enabled = True
            cbTOMins.Enabled = True
        Else
            cbTimeOffset.Enabled = True
            cbTOHours.Enabled = False
            cbTOMins.Enabled = False
        End If
    End Sub


    Private Sub rbTOEnter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTOEnter.CheckedChanged
        If rbTOEnter.Checked Then
            lbDisplay.Visible = True
            lbDisplay2.Visible = True
            cbTOHours.Visible = True
            cbTOMins.Visible = True
            lbDisplay3.Visible = True
            lbDisplay4.Visible = True
        Else
            lbDisplay.Visible = False
            lbDisplay2.Visible = False
            cbTOHours.Visible = False
            cbTOMins.Visible = False
            lbDisplay3.Visible = False
            lbDisplay4.Visible = False
        End If
    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        ' Marks the time as correct without sending any offset.
        wizCorrectTime = True

        Me.Close()
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        cbTimeOffset.Enabled = True
        cbTOHours.Enabled = True
        cbTOMins.Enabled = True
        rbTOEnter.Enabled = True
        rbTOList.Enabled = True

        lbConfirm.Visible = False
        btnOkay.Visible = True
        btnYes.Visible = False
        btnNo.Visible = False
        btnSkip.Visible = True
    End Sub

    Private Sub btnNoFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoFirst.Click
        btnNoFirst.Visible = False
        btnYesFirst.Visible = False
        lbFirstQuestion.Visible = False
        Me.Size = New Size(Me.Size.Width, 342)

        lbConfirm.Visible = False
        btnOkay.Visible = True
        btnYes.Visible = False
        btnNo.Visible = False
        btnSkip.Visible = True
    End Sub

    Private Sub btnYesFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYesFirst.Click
        Me.Close()
    End Sub

End Class
End Namespace
