' Searches the saved transfer logs for one chosen data item and shows each match it finds in the
' TransfersLogView form. On load, the combo box is filled from Mod1.slData. Clicking search reads
' every .dat log into memory and cuts each match out up to the next dashed separator. Each block
' gets that log's date line in front, and the joined results go into the view's text box while its
' progress bar steps along. The form closes itself once the view is shown.
Imports System.IO



Namespace DraviVia
Public Class frmTLSearch
    Private Sub frmTLSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
        For i As Integer = 0 To Mod1.slData.Length - 1
            If (Mod1.slData(i).name IsNot Nothing) And Mod1.slData(i).name IsNot "" And Mod1.slData(i).name IsNot "xxxx" Then
                ' Each item reads "name : detailed"; the search later strips a fixed
                ' seven-character prefix from this text.
                cbSearchItem.Items.Add(Mod1.slData(i).name & " : " & Mod1.slData(i).detailed)
            End If
        Next
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click

        If cbSearchItem.SelectedItem Is Nothing Then Exit Sub

        TransfersLogView.ssSearchLabel.Text = "Searching..."


        Dim allTheLogs As New Collections.Generic.List(Of String)

        ' Logs are read from a fixed folder under the user's Documents directory, and only *.dat
        ' files there are searched.
        Dim theSearchDirectory As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs\"
        Dim dirInfo As New IO.DirectoryInfo(theSearchDirectory)
        Dim logFiles() As IO.FileInfo

        'get all files in log directory
        logFiles = dirInfo.GetFiles("*.dat")

        ' Maximum is one less than the file count (zero when there are none), and each step below
        ' is capped at it.
        TransfersLogView.pbSearching.Maximum = Math.Max(0, logFiles.Length - 1)


        For Each log As IO.FileInfo In logFiles
            Select Case log.Name
                Case Else
                    Dim logData As String = ""
                    Try
                        Using sRead As New StreamReader(theSearchDirectory & log.Name)
                            logData = sRead.ReadToEnd
                        End Using
                        allTheLogs.Add(logData)
                    Catch ex As Exception
                        ' A file that fails to read is reported and skipped, and the remaining
                        ' files are still searched.
                        MsgBox("Error reading files...", MsgBoxStyle.OkOnly, "Error")
                    End Try
            End Select
        Next

        'do the search

        Dim stringToSearch As String
        ' Drops the first seven characters, so a four-character name such as "AB12 : Pump on"
        ' leaves "Pump on" and the search matches the detailed text.
        stringToSearch = cbSearchItem.SelectedItem.ToString.Substring(7, cbSearchItem.SelectedItem.ToString.Length - 7)

        Dim resultList As New Collections.Generic.List(Of String)
        resultList.Clear()

        For i As Integer = 0 To allTheLogs.Count - 1
            Dim theDate As String

            ' The date header runs from "Date:" up to the first carriage return after it, and it
            ' is repeated in front of every match from this log.
            Dim intIndex As Integer = allTheLogs(i).IndexOf("Date:")
            Dim cutString As String = allTheLogs(i).Substring(intIndex, allTheLogs(i).Length - intIndex)
            Dim intDateEndIndex As Integer = cutString.IndexOf(Chr(13))
            theDate = cutString.Substring(0, intDateEndIndex)


            If allTheLogs(i).Contains(stringToSearch) Then

                cutString = allTheLogs(i)

                ' Each pass cuts from the next match to the following dashed separator, stores
                ' that block, then continues from the separator, so several matches in one log
                ' give several results.
                While cutString.Contains(stringToSearch)
                    Dim strIndex As Integer = cutString.IndexOf(stringToSearch)
                    cutString = cutString.Substring(strIndex, cutString.Length - strIndex)
                    Dim strLogEnd As Integer = cutString.IndexOf("-----------------")

                    resultList.Add(theDate & Environment.NewLine & cutString.Substring(0, strLogEnd))
                    cutString = cutString.Substring(strLogEnd, cutString.Length - strLogEnd)
                End While

            End If

            If TransfersLogView.pbSearching.Value < TransfersLogView.pbSearching.Maximum Then
                TransfersLogView.pbSearching.Value += 1
            End If
        Next

        ' Each result block is followed by a line of equals signs.
        TransfersLogView.rtbTransfersLog.Text = ""
        For i As Integer = 0 To resultList.Count - 1
            TransfersLogView.rtbTransfersLog.Text &= resultList(i)
            TransfersLogView.rtbTransfersLog.Text &= "========================" & Environment.NewLine
        Next

        TransfersLogView.pbSearching.Value = 0

        TransfersLogView.ssSearchLabel.Text = "Complete."

        ' Restores and raises the log view so the results are visible before this form closes.
        TransfersLogView.WindowState = FormWindowState.Normal
        TransfersLogView.ShowInTaskbar = True
        TransfersLogView.Show()
        TransfersLogView.BringToFront()
        TransfersLogView.Focus()

        Me.Close()
    End Sub

End Class
End Namespace
