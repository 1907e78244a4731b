Namespace DraviVia
Public Class simFilter

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearListToolStripMenuItem.Click
        If tvSIMFilter.Nodes.Count > 0 Then
            For i As Integer = tvSIMFilter.Nodes.Count - 1 To 0 Step -1
                tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                tvSIMFilter.SelectedNode.Remove()
            Next
        End If
        serials = 0
        For u As Integer = 0 To 3
            For v As Integer = 0 To 50
                simFilterData(u, v) = ""
            Next
        Next
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        If serials > 0 Then
            If tvSIMFilter.Nodes.Count > 0 Then
                For i As Integer = tvSIMFilter.Nodes.Count - 1 To 0 Step -1
                    tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                    tvSIMFilter.SelectedNode.Remove()
                Next
            End If

            For i As Integer = 0 To 3
                If simFilterData(i, 0) <> "" Then
                    tvSIMFilter.Nodes.Add(simFilterData(i, 0))
                    For ii As Integer = 1 To 50
                        If simFilterData(i, ii) <> "" Then
                            tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                            tvSIMFilter.SelectedNode.Nodes.Add(simFilterData(i, ii))
                        End If
                    Next
                End If
            Next

            If tvSIMFilter.Nodes.Count > 0 Then
                For i As Integer = 0 To tvSIMFilter.Nodes.Count - 1
                    tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                    tvSIMFilter.SelectedNode.Expand()
                Next
            End If

        End If
    End Sub

    Public Sub updateList()
        RefreshToolStripMenuItem.PerformClick()
    End Sub

    Private Sub simFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim writeText As String = "<sipDevices>" & vbCr & "SIP Phones/Devices     " & Date.Now.ToShortDateString & vbCr
        writeText &= "---------------------------" & vbCr
        Dim strTemp As String = ""

        If tvSIMFilter.Nodes.Count > 0 Then
            For i As Integer = 0 To tvSIMFilter.Nodes.Count - 1
                tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                strTemp = tvSIMFilter.SelectedNode.ToString & vbCr
                strTemp = strTemp.Replace("TreeNode:", "")
                writeText &= strTemp

                If tvSIMFilter.SelectedNode.Nodes.Count > 0 Then
                    For ii As Integer = 0 To tvSIMFilter.SelectedNode.Nodes.Count - 1
                        strTemp = "          " & tvSIMFilter.SelectedNode.Nodes(ii).ToString & vbCr
                        strTemp = strTemp.Replace("TreeNode:", "")
                        writeText &= strTemp
                    Next
                End If
            Next


            'dialog box variables
            SaveFileDialogDevices.Filter = "sip device files (*.dat)|*.dat|All files (*.*)|*.*"
            Dim intDialogCancel As Boolean = False
            Dim dirSave As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\"
            If Not (System.IO.Directory.Exists(dirSave)) Then
                System.IO.Directory.CreateDirectory(dirSave)
            End If
            SaveFileDialogDevices.InitialDirectory = dirSave

            'show save dialog box
            If SaveFileDialogDevices.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                intDialogCancel = True
            End If

            'save file
            If intDialogCancel = False Then
                If SaveFileDialogDevices.FileName.Length = 0 Or SaveFileDialogDevices.FileName = "" Then
                    MsgBox("No filename selected.", MsgBoxStyle.OkOnly, "Error. Not saved.")
                    Exit Sub
                Else
                    Dim objWriter As New System.IO.StreamWriter(SaveFileDialogDevices.FileName.ToString())
                    objWriter.Write(writeText)
                    objWriter.Close()
                    tMsgBox(SaveFileDialogDevices.FileName.ToString & " saved!", True, 1000, True, False)
                End If
            End If
        Else
            MsgBox("Nothing to save.", MsgBoxStyle.OkOnly, "Error")
        End If

    End Sub

    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem.Click
        SIMFilterView.Show()
        SIMFilterView.Focus()
        SIMFilterView.LoadToolStripMenuItem.PerformClick()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Dim writeText As String = "SIP Phones/Devices     " & Date.Now.ToShortDateString & vbCr
        writeText &= "---------------------------" & vbCr
        Dim strTemp As String = ""

        If tvSIMFilter.Nodes.Count > 0 Then
            For i As Integer = 0 To tvSIMFilter.Nodes.Count - 1
                tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                strTemp = tvSIMFilter.SelectedNode.ToString & vbCr
                strTemp = strTemp.Replace("TreeNode:", "")
                writeText &= strTemp

                If tvSIMFilter.SelectedNode.Nodes.Count > 0 Then
                    For ii As Integer = 0 To tvSIMFilter.SelectedNode.Nodes.Count - 1
                        strTemp = "          " & tvSIMFilter.SelectedNode.Nodes(ii).ToString & vbCr
                        strTemp = strTemp.Replace("TreeNode:", "")
                        writeText &= strTemp
                    Next
                End If
            Next

            SIMFilterView.Show()
            SIMFilterView.rtbDevices.Text = writeText
            SIMFilterView.Focus()
            SIMFilterView.PrintPreviewToolStripMenuItem.PerformClick()
            SIMFilterView.Hide()
        End If
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim writeText As String = "SIP Phones/Devices     " & Date.Now.ToShortDateString & vbCr
        writeText &= "---------------------------" & vbCr
        Dim strTemp As String = ""

        If tvSIMFilter.Nodes.Count > 0 Then
            For i As Integer = 0 To tvSIMFilter.Nodes.Count - 1
                tvSIMFilter.SelectedNode = tvSIMFilter.Nodes(i)
                strTemp = tvSIMFilter.SelectedNode.ToString & vbCr
                strTemp = strTemp.Replace("TreeNode:", "")
                writeText &= strTemp

                If tvSIMFilter.SelectedNode.Nodes.Count > 0 Then
                    For ii As Integer = 0 To tvSIMFilter.SelectedNode.Nodes.Count - 1
                        strTemp = "          " & tvSIMFilter.SelectedNode.Nodes(ii).ToString & vbCr
                        strTemp = strTemp.Replace("TreeNode:", "")
                        writeText &= strTemp
                    Next
                End If
            Next

            SIMFilterView.Show()
            SIMFilterView.rtbDevices.Text = writeText
            SIMFilterView.Focus()
            SIMFilterView.PrintToolStripMenuItem.PerformClick()
            SIMFilterView.Hide()
        End If
    End Sub

    Private Sub btStartSIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartSIP.Click
        simFilterActive = True
        frmMain.lbDumpStatus.Text = "Off"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    Private Sub btStopSIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStopSIP.Click
        frmMain.lbDumpStatus.Text = "Running"
        frmMain.lbDumpStatus_Click(sender, e)
    End Sub

    Private Sub tvSIMFilter_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tvSIMFilter.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right And tvSIMFilter.SelectedNode IsNot Nothing Then
            Dim cms As New ContextMenuStrip

            Dim cmCopy = cms.Items.Add("Copy MAC")
            cmCopy.Tag = "copy"
            AddHandler cmCopy.Click, AddressOf copySIMSelection
            Dim cmSendToHost = cms.Items.Add("Set MAC as SIP Host")
            cmSendToHost.Tag = "sendToHost"
            AddHandler cmSendToHost.Click, AddressOf copySIMSelection

            cms.Show(tvSIMFilter, e.Location)
        End If
    End Sub

    Private Sub copySIMSelection(sender As Object, e As EventArgs)
        If tvSIMFilter.SelectedNode.Level = 1 Then
            Dim macMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(tvSIMFilter.SelectedNode.Text, "([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
            If macMatch.Success = True Then
                If sender.tag = "copy" Then
                    Clipboard.SetText(macMatch.Value)
                    tMsgBox("Copied", True, 1000, True, False)
                ElseIf sender.tag = "sendToHost" Then
                    frmMain.miSIPHostMAC.Text = macMatch.Value
                    tMsgBox("Set", True, 1000, True, False)
                End If
            End If
        End If
    End Sub

    Private Sub simFilter_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CenterToScreen()
    End Sub

End Class
End Namespace
