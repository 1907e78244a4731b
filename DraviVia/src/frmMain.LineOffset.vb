' Handles several main-form buttons and menu items: copying the newest capture file to the
' clipboard, saving a line offset over UDP, opening other forms and sending a fixed sample
' message. The offset spinner and its save button work as a pair. The ValueChanged handler writes
' the spinner value into slData(26).now and enables saving only when it differs from .old. Saving
' is allowed in advanced or safe mode, or after a matching password. It then opens a UDP
' connection, sends the value, disconnects and syncs.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.IO.Ports
Imports System.Collections.Generic

Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub btnCopyRecent_Click(sender As Object, e As EventArgs) Handles btnCopyRecent.Click
        Dim path As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & "CalleRio.com\VCT\MyRAWCapture"
        Dim di As New DirectoryInfo(path)
        If Not di.Exists Then
            tMsgBox("Nothing Copied.", True, 2000, True, False)
            Exit Sub
        End If
        ' Only .cap files directly in this folder are considered, because EnumerateFiles without a
        ' search option does not search subfolders.
        Dim aryFi As IEnumerable(Of FileInfo) = di.EnumerateFiles("*.cap")
        ' Sorting newest-first by LastWriteTime puts the latest capture first. FirstOrDefault
        ' returns Nothing for an empty folder, which leads to the final "Nothing Copied." message.
        Dim LastModified As FileInfo = aryFi.OrderByDescending(Function(f) f.LastWriteTime).FirstOrDefault()
        If LastModified IsNot Nothing Then
            Dim cb As String = LastModified.FullName
            Dim x As String() = {cb}

            ' The FileDrop format lets the file be pasted into Explorer as a file, not as its path
            ' text.
            Dim ClipData As New DataObject(DataFormats.FileDrop, x)

            ' Passing True keeps the data on the clipboard after the application exits.
            Clipboard.SetDataObject(ClipData, True)

            tMsgBox("Copied: " & LastModified.Name, True, 2000, True, False)
            Exit Sub
        End If

        tMsgBox("Nothing Copied.", True, 2000, True, False)

    End Sub
    Private Sub btnSaveLnOffset_Click(sender As Object, e As EventArgs) Handles btnSaveLnOffset.Click
        Dim ntry As String = ""
        Dim bolDoIT As Boolean = False
        ' Either mode skips the prompt. Otherwise, a cancelled or empty InputBox and a wrong entry
        ' both leave bolDoIT False.
        If advancedMode Or mySafeMode Then
            bolDoIT = True
        Else
            ntry = InputBox("Password: ", "Locked")
            If ntry <> "" Then
                If ntry = globalPassword Then
                    bolDoIT = True
                Else
                    MsgBox("Incorrect password.")
                    bolDoIT = False
                End If
            Else
                bolDoIT = False
            End If
        End If
        ' Jumping to the label skips the whole connect, send and sync sequence.
        If Not bolDoIT Then GoTo NoSaverino
        udpConnect("", "")

        Dim myVar As Integer
        ' Convert.ToInt32 rounds a fractional Decimal to the nearest integer, with ties going to
        ' the even value.
        myVar = Convert.ToInt32(ndLineOffset.Value)
        slData(26).sent = myVar

        settingThis = "OFST"
        udpSendMessageWByte("^^VxWOFST", myVar)

        udpDisconnect()

        sync(True)
        waitFor(250)

        isSaved()
NoSaverino:
    End Sub

    Private Sub ndLineOffset_ValueChanged(sender As Object, e As EventArgs) Handles ndLineOffset.ValueChanged
        With slData(26)
            ' The value is stored as a string, so it is compared with .old as text.
            .now = Convert.ToInt32(ndLineOffset.Value).ToString
        End With

        ' When the value matches .old, the button is disabled and cleared, so Save is clickable
        ' only after a real change.
        If slData(26).now = slData(26).old Then
            btnSaveLnOffset.BackColor = Color.Transparent
            btnSaveLnOffset.Enabled = False
        Else
            btnSaveLnOffset.BackColor = Color.FromArgb(255, 255, 192)
            btnSaveLnOffset.Enabled = True
        End If
    End Sub

    Private Sub btSuggestGatewayMACs_Click_1(sender As Object, e As EventArgs) Handles btSuggestGatewayMACs.Click
        FrmSIPGatewayType.Show()
    End Sub

    Private Sub UpdateFirmwareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateFirmwareToolStripMenuItem.Click
        frmFirmwareMain.Show()
    End Sub

    Private Sub SendSampleCallToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSampleCallToolStripMenuItem.Click
        udpConnect("", "")
        udpSendMessage("^^<U>000001<S>!$00001$01 I S 0000 G A0 01/01 00:00 PM 777-000-0000   Sample Call    ")
        udpDisconnect()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if components.Dispose throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
