' Lets the user choose a backup .dat file from the Backups folder under My Documents by unit
' number and date, then loads it. Load collects the six-digit unit numbers from the file names,
' fillDates lists the dates available for the selected unit newest first, and the load button
' rebuilds the file name from both selections.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace DraviVia
Public Class frmLastKnown

    Private Sub frmLastKnown_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbUnitNumber.Items.Clear()

        Dim baseDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\CalleRio.com\VCT\MyFiles\Backups"

        If Directory.Exists(baseDir) Then
            Dim d = New DirectoryInfo(baseDir)

            Dim Files() As System.IO.FileInfo

            Files = d.GetFiles("*.dat")
            For Each file In Files
                Dim fn As String = file.Name

                If fn Is Nothing Then
                    Continue For
                End If

                ' The unit number is the six characters before the four-character ".dat"
                ' extension; for "cs_LastKnown-3-7-2024--123456.dat" that is "123456".
                Dim unitNum As String = fn.Substring(fn.Length - 10, 6)

                If Not cbUnitNumber.Items.Contains(unitNum) Then cbUnitNumber.Items.Add(unitNum)
            Next
        Else
            ' A missing folder is created, so the list stays empty and the controls are disabled
            ' below.
            Directory.CreateDirectory(baseDir)
        End If

        If cbUnitNumber.Items.Count > 0 Then
            cbUnitNumber.Enabled = True
            cbDate.Enabled = True
            btLoad.Enabled = True

            cbUnitNumber.SelectedIndex = 0
            fillDates(cbUnitNumber.SelectedItem.ToString)
        Else
            cbUnitNumber.Enabled = False
            cbDate.Enabled = False
            btLoad.Enabled = False

            MsgBox("No files found.")
        End If
    End Sub

    Public Sub fillDates(ByVal unitNumber As String)
        cbDate.Items.Clear()

        Dim baseDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\CalleRio.com\VCT\MyFiles\Backups"

        If Directory.Exists(baseDir) Then
            Dim cbDates As New List(Of Date)
            Dim d = New DirectoryInfo(baseDir)

            Dim Files() As System.IO.FileInfo

            Files = d.GetFiles("*.dat")
            For Each file In Files
                Dim filename As String = file.Name

                If filename Is Nothing Then
                    Continue For
                End If

                ' Groups are month, day, four-digit year and six-digit unit; "3-7-2024--123456"
                ' gives 3, 7, 2024 and 123456.
                Dim thisMatch As Match = Regex.Match(filename, "(\d{1,2})-(\d{1,2})-(\d{4})--(\d{6})")

                If thisMatch.Success Then
                    Dim mm As String = thisMatch.Groups(1).ToString
                    Dim dd As String = thisMatch.Groups(2).ToString
                    Dim yyyy As String = thisMatch.Groups(3).ToString
                    Dim unitNum As String = thisMatch.Groups(4).ToString

                    Dim thisDate As String = mm & "/" & dd & "/" & yyyy

                    ' The date is parsed with the current culture and kept only for the unit
                    ' combo's current selection, so each date appears once.
                    If Not cbDates.Contains(Date.Parse(thisDate)) Then
                        If unitNum = cbUnitNumber.SelectedItem.ToString Then
                            cbDates.Add(Date.Parse(thisDate))
                        End If
                    End If
                Else
                    MsgBox("Files in wrong format.")
                    Continue For
                End If
            Next

            ' Sorting then reversing puts the newest date first, and that date is selected below.
            cbDates.Sort()
            cbDates.Reverse()

            For i = 0 To cbDates.Count - 1
                ' Slashes become dashes so the text matches the date part of the file name that
                ' btLoad_Click rebuilds, e.g. 3/7/2024 becomes 3-7-2024 under a month/day/year
                ' culture.
                cbDate.Items.Add(cbDates(i).ToShortDateString.Replace("/", "-"))
            Next
        End If

        If cbDate.Items.Count > 0 Then
            cbUnitNumber.Enabled = True
            cbDate.Enabled = True
            btLoad.Enabled = True
            cbDate.SelectedIndex = 0
        Else
            ' With units present but no dated files for the selected one, only the unit list stays
            ' usable.
            If cbUnitNumber.Items.Count > 0 Then
                cbUnitNumber.Enabled = True
                cbDate.Enabled = False
                btLoad.Enabled = False

                MsgBox("No dated files found.")
            End If
        End If
    End Sub

    Private Sub cbUnitNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUnitNumber.SelectedIndexChanged
        fillDates(cbUnitNumber.SelectedItem.ToString)
    End Sub

    Private Sub btLoad_Click(sender As Object, e As EventArgs) Handles btLoad.Click

        ' The name must follow the backup pattern: date "3-7-2024" and unit "123456" give
        ' "cs_LastKnown-3-7-2024--123456.dat".
        configSettingsLoadLastKnown("cs_LastKnown-" & cbDate.SelectedItem.ToString & "--" & cbUnitNumber.SelectedItem.ToString & ".dat")
        Me.Close()
    End Sub
End Class
End Namespace
