' Walks a user through cabling the unit before the setup wizard starts. Every change to the
' architecture radio buttons or the five checklist boxes runs frmChanges. That method swaps the
' diagram and instructions, and it shows Continue only when every box is ticked. Continue checks a
' connection flag, passes the chosen signal format to frmMain, then opens frmSetupWizard. The
' signal format list stays disabled until btnUnlock accepts a password or finds a mode flag set.
Namespace DraviVia
Public Class frmWizBegin

    ''' <summary>
    ''' The branches are tested in order, so rbSeparate wins over the others. When none of the
    ''' listed options is checked, the hosted layout is the default. Sender and arguments are never
    ''' read, which lets Load call this directly.
    ''' </summary>
    Private Sub frmChanges(sender As Object, e As EventArgs) Handles rbSimple.CheckedChanged, rbSeparate.CheckedChanged, rbManaged.CheckedChanged, ckbConnected.CheckedChanged, ckbPowered.CheckedChanged, ckbLights.CheckedChanged, ckbDIP.CheckedChanged, ckbWorking.CheckedChanged
        If rbSeparate.Checked Then
            pbNetwork.Image = My.Resources.separate
            rtbConfig.Text = "This network architecture is seen with controlled POS systems that supply a separate router enabling all their equipment to reside within its own subnet.  Remove the original connection (Grey dotted line), and connect the Gateway Router to the Phone Network Switch via the Vertex 'VoIP Bridge Ports'" & Environment.NewLine & Environment.NewLine & "If the POS application collects CalleRio via Ethernet, connect the Vertex 'Management Port' and your PC running the MelroLor. Tool (VCT) to the Data Subnet Router.  If the POS obtains CalleRio data through a Serial Port, connect the Management Port and your PC running VCT to the VoIP network."
        ElseIf rbManaged.Checked Then
            pbNetwork.Image = My.Resources.managed
            rtbConfig.Text = "Managed VoIP service employs a SIP server device on site to process calls.  If the SIP server provides the Gateway for external VoIP traffic, refer to this diagram. The key to any Vertex installation is to route the network cable carrying all VoIP traffic through the two Vertex 'VoIP Bridge Ports'.  The Vertex Management port connects to the data network switch." & Environment.NewLine & Environment.NewLine & "Any on-site Asterisk switch deployed is technically a Managed VoIP system.  But, for Asterisk switches using the Data Gateway to route external VoIP traffic, refer to the Hosted VoIP diagrams for connections."
        ElseIf rbAuxSwitch.Checked Then
            pbNetwork.Image = My.Resources.aux_switch
            rtbConfig.Text = "When an auxiliary network switch is used for the phone connections, the Vertex would monitor VoIP traffic between the two switches.  Remove the original connection (Grey dotted line), and connect the Main switch to the Auxiliary Switch via the Vertex 'VoIP Bridge Ports'." & vbCrLf & vbCrLf & "The Vertex Management port connects to the network switch. Depending on your application software, the data output will be delivered via the Management Port connection or the serial port. All green lines above indicate new connections."
        Else
            pbNetwork.Image = My.Resources.hosted_simple
            rtbConfig.Text = "A typical Hosted VoIP network architecture is shown with a Vertex unit connected. If a separate gateway router and network switch is not present, you may need to install a network switch. Remove the original connection (Grey dotted line), and connect the gateway router to the network switch via the Vertex 'VoIP Bridge Ports'." & vbCrLf & vbCrLf & "The Vertex Management port connects to the network switch. Depending on your application software, the data output will be delivered via the Management Port connection or the serial port. All green lines above indicate new connections."
        End If
        rtbConfig.SelectionCharOffset = 20
        ' All five boxes must be ticked. Clearing any one of them hides Continue again.
        If ckbLights.Checked = True And ckbConnected.Checked = True And ckbWorking.Checked = True And ckbDIP.Checked = True And ckbPowered.Checked = True Then
            btnContinue.Visible = True
        Else
            btnContinue.Visible = False
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        frmMain.Focus()
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        ' The flag is cleared first, so the wizard goes on only if it becomes True during
        ' poleVertex(10).
        overallConnected = False
        poleVertex(10)
        If overallConnected Then

            ' The format is copied into frmMain's list and its button is clicked in code, so
            ' frmMain's own handler applies it.
            frmMain.cbSigFormat.SelectedItem = cbSignalFormat.SelectedItem
            frmMain.btnSetSigFormat.PerformClick()
            waitFor(200)
            frmSetupWizard.Show()
            frmSetupWizard.Focus()

            ' On failure this form stays open, so the user can recheck the cabling and press
            ' Continue again.
            Me.Close()
        Else
            MsgBox("Vertex 'Data Out' port is not connected properly. Double check connection to Switch/Router and try again.", MsgBoxStyle.OkOnly, "Lost Connection")
        End If

    End Sub

    Private Sub frmWizBegin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbSignalFormat.SelectedIndex = 0
        ' The dummy-argument call makes the diagram, text and Continue visibility match the
        ' initial control state.
        frmChanges(New Object, New EventArgs)
    End Sub

    Private Sub MainHelp_Click(sender As Object, e As EventArgs) Handles MainHelp.Click, Label7.Click
        Dim web = "http://support.vendor.example/vertex_website.php?tab=support&section=amberLights"
        ' Both the help icon and Label7 open the same support page.
        Process.Start(web)
    End Sub

    Private Sub btnUnlock_Click(sender As Object, e As EventArgs) Handles btnUnlock.Click
        Dim boxPass As String = ""
        Dim goodPass As Boolean = False

        ' Either mode flag skips the prompt entirely.
        If advancedMode = True Or mySafeMode = True Then
            goodPass = True
        Else

            boxPass = InputBox("Password: ", "Locked")
            ' InputBox also returns an empty string on Cancel. An empty reply skips "Incorrect
            ' password" but still reaches the warning below, while a wrong reply shows both
            ' messages.
            If boxPass = "" Then
                goodPass = False
            ElseIf boxPass = globalPassword Then

                goodPass = True
            Else
                MsgBox("Incorrect password.")
                goodPass = False
            End If

            If goodPass = False Then
                MsgBox("Password not entered or incorrect.", MsgBoxStyle.Exclamation, "Incorrect Password")
                Exit Sub
            End If
        End If
        ' This line is reached only when goodPass is True, because every failing path exits above.
        cbSignalFormat.Enabled = True
    End Sub

End Class
End Namespace
