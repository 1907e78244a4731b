' Shows call records in the grid dgvCalls and turns its rows into plain text, which is saved to a
' file or passed to CallRecordsView for print preview and printing. The column toggles store their
' state in My.Settings and then call hideShowCallRecords, which works out each row's visibility
' from four row-index collections and the serial filter combo box. When the user closes the form
' it is only hidden, so the grid rows and the collections are kept between showings. The capture
' checkbox picks a log file and puts a header into the shared callRecordCapture string;
' CaptureSave later writes that whole string to the chosen file. Keyboard shortcuts and status-bar
' labels run the menu items through PerformClick, so each action has only one handler.
Imports System.IO

Namespace DraviVia
Public Class CallRecords
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        ' Hide rather than Close, so the form instance, its grid rows and the index collections
        ' stay alive for the next Show.
        Me.Hide()
    End Sub

    Private Sub CallRecords_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'if closed by user cancel close and hide the form
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem.Click, ClearToolStripMenuItem1.Click
        ' The grid and all four collections are cleared together because the collections hold row
        ' indexes that hideShowCallRecords uses as dgvCalls.Rows(item); clearing only the grid
        ' would leave indexes pointing at rows that no longer exist.
        dgvCalls.Rows.Clear()
        accountingRecords.Clear()
        incomingRecords.Clear()
        outgoingRecords.Clear()
        detailedRecords.Clear()
    End Sub

    ''' <summary>
    ''' Handles both Save menu items: builds the full text first, then asks for a file name, and
    ''' writes only if the dialog was not cancelled. Each cell is read with .Value.ToString, so a
    ''' cell whose Value is Nothing raises NullReferenceException while the text is built.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripMenuItem1.Click
        Dim callRecord As String
        Dim strFilename As String
        Dim fileExists As Boolean
        Dim fileDirectory As String
        ' With an empty grid no text is built and no dialog opens; only the "Nothing to save."
        ' message appears.
        If dgvCalls.Rows.Count > 0 Then

            callRecord = ""
            ' Only the saved text starts with the <callRecords> marker, because the print paths
            ' build the same text without it. Lines end with vbCr alone, with no line feed.
            callRecord = "<callRecords>Call Records     " & Date.Now.ToShortDateString & vbCr

            ' The compact table layout is used only when both toggles are unchecked, and it reads
            ' only cells 0–10. If either toggle is checked, for example accounting off and extra
            ' SIP data on, the labelled layout is used with cells 0–17.
            If CallAccountingToolStripMenuItem.Checked = False And ShowExtraSIPDataToolStripMenuItem.Checked = False Then
                callRecord = callRecord & "Serial Number     Ln   I/O  S/E   Dur     CS   Ring   Date      Time         Number              Name" & vbCr

                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    ' Each value is followed by four spaces and is not padded, so the output lines
                    ' up under the header only when the values in a column all have the same
                    ' width.
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "      '-------dur
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & "    "      '-------CS
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "      '-------RingType
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "      '-------Date
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "      '-------Time
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "      '-------Number
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr         '-------Name 
                Next
            Else
                ' Each row becomes four text lines, broken after CS, Name, Time B4 Answer and
                ' Description, plus a dashed separator line. The grid must have at least 18
                ' columns, because indexes 11–17 are read here.
                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    callRecord = callRecord & "Serial #: " & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & "Ln: " & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & "I/O: " & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & "S/E: " & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & "Dur: " & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "   'dur
                    callRecord = callRecord & "CS: " & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & vbCr 'CS
                    callRecord = callRecord & "Ring: " & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "   'ring
                    callRecord = callRecord & "Date: " & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "   'date
                    callRecord = callRecord & "Time: " & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "   'time
                    callRecord = callRecord & "Number: " & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "    'number
                    callRecord = callRecord & "Name: " & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr    'callerid
                    callRecord = callRecord & "Phone IP: " & dgvCalls.Rows(i).Cells.Item(11).Value.ToString & "    "  '----- phoneIP
                    callRecord = callRecord & "Phone MAC: " & dgvCalls.Rows(i).Cells.Item(12).Value.ToString & "    "  '------phoneMAC
                    callRecord = callRecord & "Phone #: " & dgvCalls.Rows(i).Cells.Item(13).Value.ToString & "    "    '------phone number sip
                    callRecord = callRecord & "Time B4 Answer: " & dgvCalls.Rows(i).Cells.Item(14).Value.ToString & vbCr  '-----time before answer
                    callRecord = callRecord & "Time on Hold: " & dgvCalls.Rows(i).Cells.Item(15).Value.ToString & "    "  '------time on hold
                    callRecord = callRecord & "SIP Code: " & dgvCalls.Rows(i).Cells.Item(16).Value.ToString & "    "  '----- SIP code
                    callRecord = callRecord & "Description: " & dgvCalls.Rows(i).Cells.Item(17).Value.ToString & vbCr  '----- SIP description
                    callRecord = callRecord & "--------------------------------------------------------------------------------------" & vbCr
                Next

            End If

            ' The first filter entry (*.dat) is the default file type shown in the dialog.
            SaveFileDialogCallRecords.Filter = "sip record files (*.dat)|*.dat|All files (*.*)|*.*"
            fileExists = False
            ' A fixed folder under My Documents is created if it is missing, so InitialDirectory
            ' points at a folder that exists; CreateDirectory also creates any missing parent
            ' folders.
            fileDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\"
            If Not System.IO.Directory.Exists(fileDirectory) Then
                Directory.CreateDirectory(fileDirectory)
            End If
            SaveFileDialogCallRecords.InitialDirectory = fileDirectory

            ' fileExists is set True when the user presses Cancel, and that skips the write below.
            If SaveFileDialogCallRecords.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                fileExists = True
            End If

            If Not fileExists Then
                ' Both tests check for the same empty name; either one being true shows the error
                ' and nothing is written.
                If SaveFileDialogCallRecords.FileName.Length = 0 Or SaveFileDialogCallRecords.FileName = "" Then
                    MsgBox("No filename selected.", , "Error. Not saved.")
                Else
                    strFilename = SaveFileDialogCallRecords.FileName.ToString
                    ' This StreamWriter constructor overwrites any existing file at that path
                    ' instead of appending to it.
                    Dim objWriter As New System.IO.StreamWriter(strFilename)
                    objWriter.Write(callRecord)
                    objWriter.Close()
                    tMsgBox(SaveFileDialogCallRecords.FileName.ToString & " saved!", True, 1000, True, False)
                End If
            End If
        Else
            MsgBox("Nothing to save.")
        End If
    End Sub

    ''' <summary>
    ''' Loading is handed to CallRecordsView: the form is shown and focused, then its own Load menu
    ''' item is run through PerformClick, so the loading logic stays in that form.
    ''' </summary>
    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click

        CallRecordsView.Show()
        CallRecordsView.Focus()
        CallRecordsView.LoadToolStripMenuItem.PerformClick()

    End Sub

    ''' <summary>
    ''' Builds the same text as Save, without the &lt;callRecords&gt; prefix, and previews it
    ''' through CallRecordsView instead of writing a file.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Dim callRecord As String

        If dgvCalls.Rows.Count > 0 Then 'see if there are any call records to act upon

            callRecord = ""
            callRecord = "Call Records     " & Date.Now.ToShortDateString & vbCr

            If CallAccountingToolStripMenuItem.Checked = False And ShowExtraSIPDataToolStripMenuItem.Checked = False Then
                callRecord = callRecord & "Serial Number     Ln   I/O  S/E   Dur     CS   Ring   Date      Time         Number              Name" & vbCr

                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "       '-------dur
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & "    "       '-------CS
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "       '-------RingType
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "       '-------Date
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "      '-------Time
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "      '-------Number
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr         '-------Name 
                Next

            Else
                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    callRecord = callRecord & "Serial #: " & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & "Ln: " & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & "I/O: " & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & "S/E: " & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & "Dur: " & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "   'dur
                    callRecord = callRecord & "CS: " & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & vbCr 'CS
                    callRecord = callRecord & "Ring: " & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "   'ring
                    callRecord = callRecord & "Date: " & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "   'date
                    callRecord = callRecord & "Time: " & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "   'time
                    callRecord = callRecord & "Number: " & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "    'number
                    callRecord = callRecord & "Name: " & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr    'callerid
                    callRecord = callRecord & "Phone IP: " & dgvCalls.Rows(i).Cells.Item(11).Value.ToString & "    "  '----- phoneIP
                    callRecord = callRecord & "Phone MAC: " & dgvCalls.Rows(i).Cells.Item(12).Value.ToString & "    "  '------phoneMAC
                    callRecord = callRecord & "Phone #: " & dgvCalls.Rows(i).Cells.Item(13).Value.ToString & "    "    '------phone number sip
                    callRecord = callRecord & "Time B4 Answer: " & dgvCalls.Rows(i).Cells.Item(14).Value.ToString & vbCr  '-----time before answer
                    callRecord = callRecord & "Time on Hold: " & dgvCalls.Rows(i).Cells.Item(15).Value.ToString & "    "  '------time on hold
                    callRecord = callRecord & "SIP Code: " & dgvCalls.Rows(i).Cells.Item(16).Value.ToString & "    "  '----- SIP code
                    callRecord = callRecord & "Description: " & dgvCalls.Rows(i).Cells.Item(17).Value.ToString & vbCr  '----- SIP description
                    callRecord = callRecord & "--------------------------------------------------------------------------------------" & vbCr
                Next
            End If
            ' The order matters: the view is shown and its rich text box filled before
            ' PerformClick, so the view's preview command works on this text. The view is hidden
            ' again once that handler returns.
            CallRecordsView.Show()
            CallRecordsView.rtbCallRecords.Text = callRecord
            CallRecordsView.Focus()
            CallRecordsView.PrintPreviewToolStripMenuItem.PerformClick()
            CallRecordsView.Hide()
        Else
            MsgBox("Nothing to print")
        End If
    End Sub

    ''' <summary>
    ''' Same text build as print preview; only the last step differs, running the view's Print item
    ''' instead of Print Preview.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Dim callRecord As String

        If dgvCalls.Rows.Count > 0 Then 'see if there are any call records to act upon

            callRecord = ""
            callRecord = "Call Records     " & Date.Now.ToShortDateString & vbCr

            If CallAccountingToolStripMenuItem.Checked = False And ShowExtraSIPDataToolStripMenuItem.Checked = False Then
                callRecord = callRecord & "Serial Number     Ln   I/O  S/E   Dur     CS   Ring   Date      Time         Number              Name" & vbCr

                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "       '-------dur
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & "    "       '-------CS
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "       '-------RingType
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "       '-------Date
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "      '-------Time
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "      '-------Number
                    callRecord = callRecord & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr         '-------Name 
                Next
            Else
                For i As Integer = 0 To dgvCalls.Rows.Count - 1
                    callRecord = callRecord & "Serial #: " & dgvCalls.Rows(i).Cells.Item(0).Value.ToString & "    "      '-------serial
                    callRecord = callRecord & "Ln: " & dgvCalls.Rows(i).Cells.Item(1).Value.ToString & "    "      '-------ln
                    callRecord = callRecord & "I/O: " & dgvCalls.Rows(i).Cells.Item(2).Value.ToString & "    "      '-------I/O
                    callRecord = callRecord & "S/E: " & dgvCalls.Rows(i).Cells.Item(3).Value.ToString & "    "      '-------S/E
                    callRecord = callRecord & "Dur: " & dgvCalls.Rows(i).Cells.Item(4).Value.ToString & "    "   'dur
                    callRecord = callRecord & "CS: " & dgvCalls.Rows(i).Cells.Item(5).Value.ToString & vbCr 'CS
                    callRecord = callRecord & "Ring: " & dgvCalls.Rows(i).Cells.Item(6).Value.ToString & "    "   'ring
                    callRecord = callRecord & "Date: " & dgvCalls.Rows(i).Cells.Item(7).Value.ToString & "    "   'date
                    callRecord = callRecord & "Time: " & dgvCalls.Rows(i).Cells.Item(8).Value.ToString & "    "   'time
                    callRecord = callRecord & "Number: " & dgvCalls.Rows(i).Cells.Item(9).Value.ToString & "    "    'number
                    callRecord = callRecord & "Name: " & dgvCalls.Rows(i).Cells.Item(10).Value.ToString & vbCr    'callerid
                    callRecord = callRecord & "Phone IP: " & dgvCalls.Rows(i).Cells.Item(11).Value.ToString & "    "  '----- phoneIP
                    callRecord = callRecord & "Phone MAC: " & dgvCalls.Rows(i).Cells.Item(12).Value.ToString & "    "  '------phoneMAC
                    callRecord = callRecord & "Phone #: " & dgvCalls.Rows(i).Cells.Item(13).Value.ToString & "    "    '------phone number sip
                    callRecord = callRecord & "Time B4 Answer: " & dgvCalls.Rows(i).Cells.Item(14).Value.ToString & vbCr  '-----time before answer
                    callRecord = callRecord & "Time on Hold: " & dgvCalls.Rows(i).Cells.Item(15).Value.ToString & "    "  '------time on hold
                    callRecord = callRecord & "SIP Code: " & dgvCalls.Rows(i).Cells.Item(16).Value.ToString & "    "  '----- SIP code
                    callRecord = callRecord & "Description: " & dgvCalls.Rows(i).Cells.Item(17).Value.ToString & vbCr  '----- SIP description
                    callRecord = callRecord & "--------------------------------------------------------------------------------------" & vbCr
                Next
            End If
            CallRecordsView.Show()
            ' The text is placed in rtbCallRecords before the view's Print item runs, for the same
            ' reason as in print preview.
            CallRecordsView.rtbCallRecords.Text = callRecord
            CallRecordsView.Focus()
            CallRecordsView.PrintToolStripMenuItem.PerformClick()
            CallRecordsView.Hide()
        Else
            MsgBox("Nothing to print")
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole callRecordCapture string to the path in tbFilename.Text and replaces the
    ''' file's earlier contents each time, so the string must hold the complete capture log. If
    ''' tbFilename.Text is empty because capture is off, the StreamWriter constructor throws
    ''' ArgumentException.
    ''' </summary>
    Public Sub CaptureSave()

        Dim objWriter As New System.IO.StreamWriter(tbFilename.Text)
        objWriter.Write(callRecordCapture)
        objWriter.Close()

    End Sub
    ''' <summary>
    ''' Each time the form gets focus, the status label colour is refreshed from the saved setting:
    ''' green when call accounting is on, red when it is off.
    ''' </summary>
    Private Sub becomeVisible() Handles Me.GotFocus
        If My.Settings.showCallAccounting Then
            ssCallAccounting.ForeColor = Color.Green
        Else
            ssCallAccounting.ForeColor = Color.Red
        End If
    End Sub

    Private Sub CallRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The widths 1151 and 900 match the ones the accounting toggle sets, so the form opens at
        ' the size that fits the columns in use.
        Me.CenterToScreen()

        If My.Settings.showCallAccounting Then
            Me.Width = 1151
        Else
            Me.Width = 900
        End If

        'sort is set to nothing so icon isn't invasive and confusing
        For index = 0 To dgvCalls.Columns.Count - 1
            ' Every column, including any hidden one, is made not sortable.
            dgvCalls.Columns(index).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        If My.Settings.showCallAccounting Then
            ssCallAccounting.ForeColor = Color.Green
        Else
            ssCallAccounting.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Toggles the call-accounting columns. The handler treats Checked as the state before the
    ''' click and flips it itself, then updates the setting, the visibility of the four columns and
    ''' the form width to match.
    ''' </summary>
    Private Sub ShowCallAccountingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CallAccountingToolStripMenuItem.Click

        If CallAccountingToolStripMenuItem.Checked Then 'hide columns and size is at 900 
            'update settings
            My.Settings.showCallAccounting = False
            CallAccountingToolStripMenuItem.Checked = False
            ' These column names must match the names of the grid's columns; an unknown name makes
            ' Columns(name) return Nothing, and setting Visible on it then throws.
            dgvCalls.Columns("tbAnswer").Visible = False
            dgvCalls.Columns("tbHold").Visible = False
            dgvCalls.Columns("sipCode").Visible = False
            dgvCalls.Columns("description").Visible = False
            Me.Width = 900
        Else 'show columns and size is at 1151
            'update settings
            My.Settings.showCallAccounting = True
            CallAccountingToolStripMenuItem.Checked = True
            dgvCalls.Columns("tbAnswer").Visible = True
            dgvCalls.Columns("tbHold").Visible = True
            dgvCalls.Columns("sipCode").Visible = True
            dgvCalls.Columns("description").Visible = True
            Me.Width = 1151
        End If

        ' The setting is saved so that Load and becomeVisible read the new value next time, and
        ' the rows listed in accountingRecords are then hidden or shown to match.
        My.Settings.Save()
        Call hideShowCallRecords()

    End Sub

    ''' <summary>
    ''' Recomputes row visibility in a fixed order, where each later step overrides the earlier
    ''' ones: reset every row to visible when the filter is All, then hide or show the accounting
    ''' rows, then force the detailed, outgoing and incoming rows visible, then apply the serial
    ''' filter. A row in both accountingRecords and outgoingRecords therefore stays visible even
    ''' with accounting off. cbSerialFilter must have a selected item, or ToString throws.
    ''' </summary>
    Public Sub hideShowCallRecords()

        Dim strSerial As String
        Dim index As Integer

        strSerial = cbSerialFilter.SelectedItem.ToString

        ' Any item whose text contains "All" counts as no filter. Rows are reset to visible only
        ' in this case.
        If strSerial.Contains("All") Then
            For index = 0 To dgvCalls.Rows.Count - 1
                dgvCalls.Rows(index).Visible = True
            Next index
        End If

        If Not CallAccountingToolStripMenuItem.Checked Then
            'set visible=false for the items in records
            If accountingRecords Is Nothing Then
                'do nothing
            Else
                For Each item In accountingRecords
                    ' Each item is used as a row index, so an index at or beyond
                    ' dgvCalls.Rows.Count throws ArgumentOutOfRangeException; this is why the
                    ' Clear handler empties these collections along with the grid.
                    dgvCalls.Rows(item).Visible = False
                Next
            End If
            'update status bar text
            ssCallAccounting.ForeColor = Color.Red
        Else
            'set visible=true for the items in records
            If accountingRecords Is Nothing Then
                'do nothing
            Else
                For Each item In accountingRecords
                    dgvCalls.Rows(item).Visible = True
                Next
            End If
            'update status bar text
            ssCallAccounting.ForeColor = Color.Green
        End If

        If detailedRecords Is Nothing Then
        Else
            ' These three categories are made visible no matter how the toggles are set, and this
            ' happens after the accounting step, so it overrides that step.
            For Each item In detailedRecords
                dgvCalls.Rows(item).Visible = True
            Next
        End If

        If outgoingRecords Is Nothing Then
        Else
            For Each item In outgoingRecords
                dgvCalls.Rows(item).Visible = True
            Next
        End If

        If incomingRecords Is Nothing Then
        Else
            For Each item In incomingRecords
                dgvCalls.Rows(item).Visible = True
            Next
        End If

        ' The serial filter runs last, so it hides rows in every category. The match is on a
        ' substring of column 0: the serial "12" also keeps a row whose serial is "1234".
        If Not strSerial.Contains("All") Then
            For index = 0 To dgvCalls.Rows.Count - 1
                'hide callrecords selected
                If dgvCalls.Rows(index).Cells.Item(0).Value.Contains(strSerial) Then
                Else
                    dgvCalls.Rows(index).Visible = False
                End If
            Next index
        End If

        'update status bar text

        If Not ShowExtraSIPDataToolStripMenuItem.Checked Then
            ' Only the status label colour depends on the extra-SIP toggle here; no row's
            ' visibility depends on it.
            ssSIPFields.ForeColor = Color.Red
        Else
            ssSIPFields.ForeColor = Color.Green
        End If

    End Sub

    ''' <summary>
    ''' Handled on MouseClick, which fires after the checkbox has already toggled, so Checked holds
    ''' the new state. Toggling with the keyboard does not raise MouseClick, so in that case no file
    ''' is picked.
    ''' </summary>
    Private Sub ckbCapture_MouseClick(sender As Object, e As MouseEventArgs) Handles ckbCapture.MouseClick

        Dim fileExists As Boolean
        Dim fileDirectory As String

        If ckbCapture.Checked Then 'turn on capture

            ' A new file is asked for only when no usable name is recorded; "Error" marks a file
            ' choice that failed earlier.
            If tbFilename.Text = "Error" Or tbFilename.Text = "" Or tbFilename.Text Is Nothing Then
                'need to set callRecordCapture file   

                callRecordCapture = "Capture Call Records - " & Now.ToShortDateString() 'header of the capture file
                ' callRecordCapture is reset to just the header, which discards any earlier
                ' capture text, because CaptureSave writes this string as a whole.
                callRecordCapture = callRecordCapture & System.Environment.NewLine
                callRecordCapture = callRecordCapture & "-------------------------------------------------------------------------------------"
                callRecordCapture = callRecordCapture & System.Environment.NewLine
                SaveFileDialogCapture.Filter = "log text file (*.txt)|*.txt|All files (*.*)|*.*"
                fileExists = False
                fileDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyLogs\"
                If Not System.IO.Directory.Exists(fileDirectory) Then
                    Directory.CreateDirectory(fileDirectory)
                End If
                SaveFileDialogCapture.InitialDirectory = fileDirectory

                ' Cancel leaves capture off: the checkbox is unchecked and the file name is
                ' cleared.
                If SaveFileDialogCapture.ShowDialog() = DialogResult.Cancel Then
                    fileExists = True
                End If

                If Not fileExists Then

                    If SaveFileDialogCapture.FileName.Length = 0 Or SaveFileDialogCapture.FileName = "" Then
                        MsgBox("No filename selected.", , "Error. Not selected.")
                        ' "Error" is one of the values that start a new prompt, so the next time
                        ' capture is turned on the user is asked for a file again.
                        tbFilename.Text = "Error"
                        Return
                    Else

                        'save the capture file                    
                        Dim objWriter As New System.IO.StreamWriter(SaveFileDialogCapture.FileName.ToString)
                        ' The header is written straight away, which creates the file or
                        ' overwrites it, so the file exists before the first CaptureSave.
                        objWriter.Write(callRecordCapture)
                        objWriter.Close()

                        ' From here on, tbFilename.Text is the path that CaptureSave writes to.
                        tbFilename.Text = SaveFileDialogCapture.FileName
                        ckbCapture.Checked = True

                    End If
                Else
                    ckbCapture.Checked = False
                    tbFilename.Text = ""

                End If

            Else
                ckbCapture.Checked = True
            End If
        Else
            ' Turning capture off clears the file name, so turning it on again asks for a file and
            ' resets the header.
            ckbCapture.Checked = False
            tbFilename.Text = ""

        End If

    End Sub

    Private Sub CallRecords_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.Control = True And e.KeyCode = Keys.X Then
            ClearToolStripMenuItem.PerformClick()
        End If
        If e.Control = True And e.KeyCode = Keys.I Then
            InsertBreakerToolStripMenuItem.PerformClick()
        End If
        If e.Control = True And e.KeyCode = Keys.F Then
            ssCurrentSerial.PerformClick()
        End If


    End Sub

    ''' <summary>
    ''' Sends one fixed record line to the broadcast address. The shared boxIP and boxPort values
    ''' are saved first and restored after udpDisconnect, so later sends go to the configured box
    ''' again.
    ''' </summary>
    Private Sub InsertBreakerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertBreakerToolStripMenuItem.Click
        Dim strIPRestore As String
        Dim strPortRestore As String

        strIPRestore = boxIP
        strPortRestore = boxPort

        ' boxIP is replaced before udpConnect is called with empty arguments, so this connection
        ' uses the broadcast address instead of the configured one.
        boxIP = "255.255.255.255" 'set boxIP to BroadCast Address
        udpConnect("", "")
        udpSendMessage("^^<U>------<S>111111$-- - - ---- - -- --/-- --:---M ---------- --------------")
        udpDisconnect()

        boxIP = strIPRestore
        boxPort = strPortRestore

    End Sub

    Private Sub ssCallAccounting_Click(sender As Object, e As EventArgs) Handles ssCallAccounting.Click
        ' Clicking the status label runs the same toggle handler as the menu item.
        CallAccountingToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cbSerialFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSerialFilter.SelectedIndexChanged

        ' Every change of selection, including one set in code by ssCurrentSerial_Click, filters
        ' the rows again and updates the label.
        hideShowCallRecords()
        ssCurrentSerial.Text = "Current Serial: " & cbSerialFilter.SelectedItem.ToString

    End Sub

    Private Sub ssCurrentSerial_Click(sender As Object, e As EventArgs) Handles ssCurrentSerial.Click
        'procedure for going to the next selection in the combobox cbSerialFilter

        Dim index As Integer
        ' Moves to the next item and wraps to the first after the last. With 3 items, index 2
        ' becomes 0; with nothing selected (-1), it becomes 0. With no items at all the result is
        ' still 0, and setting it throws ArgumentOutOfRangeException.
        index = cbSerialFilter.SelectedIndex


        If index < cbSerialFilter.Items.Count - 1 Then
            index = index + 1
        Else
            index = 0
        End If
        ' Setting SelectedIndex raises SelectedIndexChanged, and that handler does the filtering.
        cbSerialFilter.SelectedIndex = index

    End Sub

    ''' <summary>
    ''' Toggles the three extra SIP columns the same way as the accounting toggle, but leaves the
    ''' form width unchanged. The Checked state also decides which text layout Save and Print use.
    ''' </summary>
    Private Sub ShowExtraSIPDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowExtraSIPDataToolStripMenuItem.Click

        If ShowExtraSIPDataToolStripMenuItem.Checked Then 'hide columns
            'update settings
            My.Settings.showSIPExtraFields = False
            ShowExtraSIPDataToolStripMenuItem.Checked = False
            dgvCalls.Columns("phoneIP").Visible = False
            dgvCalls.Columns("phoneMAC").Visible = False
            dgvCalls.Columns("phoneNumberSIP").Visible = False
        Else 'show columns
            'update settings
            My.Settings.showSIPExtraFields = True
            ShowExtraSIPDataToolStripMenuItem.Checked = True
            dgvCalls.Columns("phoneIP").Visible = True
            dgvCalls.Columns("phoneMAC").Visible = True
            dgvCalls.Columns("phoneNumberSIP").Visible = True
        End If

        ' The setting is saved so the choice is kept, then hideShowCallRecords runs to refresh the
        ' SIP status label colour.
        My.Settings.Save()
        Call hideShowCallRecords()

    End Sub

    Private Sub ssSIPFields_Click(sender As Object, e As EventArgs) Handles ssSIPFields.Click
        ' Clicking the status label runs the same toggle handler as the menu item.
        ShowExtraSIPDataToolStripMenuItem.PerformClick()
    End Sub
End Class
End Namespace
