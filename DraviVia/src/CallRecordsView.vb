Imports System.Drawing.Printing

Namespace DraviVia
Public Class CallRecordsView

    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        LoadFileDialogCallRecords.Filter = "SIP device files (*.dat)|*.dat|All files(*.*)|*.*"

        Dim Abort As Boolean = False 'used to detect if the user cancelled a dialog
        Dim strData As String = ""   'variable to store the contents of the file

        'define filepath string for the default program path to store the saved data
        Dim strFilePath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\CalleRio.com\VCT\MyFiles\"

        'if the directory doesn't exist create it
        If System.IO.Directory.Exists(strFilePath) = False Then
            System.IO.Directory.CreateDirectory(strFilePath)
        End If

        'Change the working directory
        System.IO.Directory.SetCurrentDirectory(strFilePath)
        LoadFileDialogCallRecords.InitialDirectory = strFilePath

        If LoadFileDialogCallRecords.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Abort = True
        End If

        If Abort = False Then

            Try 'try to load all of the data into a string
                Using sr As New System.IO.StreamReader(LoadFileDialogCallRecords.FileName)
                    strData = sr.ReadToEnd
                End Using
            Catch ex As Exception
                MsgBox("The file could not be loaded:" & ex.ToString)
            End Try

            'if the file is the right type, strip the <callRecords> away and display the data.
            If strData.Length >= 13 AndAlso strData.Substring(0, 13) = "<callRecords>" Then
                ' Replace removes every occurrence of the tag in the text, not only the leading
                ' one.
                strData = strData.Replace("<callRecords>", "").Replace("</callRecords>", "") 'remove the <CallRecords> tags

                rtbCallRecords.Text = strData

            Else
                MsgBox("Incorrect file type.")
            End If

        End If

    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Dim dlgPrintPreview As New PrintPreviewDialog
        dlgPrintPreview.Document = PreparePrintDocument()
        dlgPrintPreview.WindowState = FormWindowState.Maximized
        dlgPrintPreview.ShowDialog()
        dlgPrintPreview.Document.Dispose()
        dlgPrintPreview.Dispose()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Dim dlgPrint As New PrintDialog

        dlgPrint.Document = PreparePrintDocument()
        If dlgPrint.ShowDialog() = DialogResult.OK Then
            dlgPrint.Document.Print()
        End If
        dlgPrint.Document.Dispose()
        dlgPrint.Dispose()
    End Sub

    ''' <summary>
    ''' Preview and print each build a new document, so each gets its own PrintPage handler and
    ''' landscape setting.
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim pd As New PrintDocument
        intPrintOffset = 0
        AddHandler pd.PrintPage, AddressOf Print_PrintPage
        pd.DefaultPageSettings.Landscape = True
        Return pd
    End Function


    Private intPrintOffset As Integer = 0 'character position where the next printed page starts

    ''' <summary>
    ''' The text is drawn from the current offset at 50,50 within the page, and HasMorePages stays
    ''' True while text remains, so output spans as many pages as needed.
    ''' </summary>
    Private Sub Print_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim drawString As String = rtbCallRecords.Text.Substring(intPrintOffset)
        Dim area As New System.Drawing.RectangleF(50, 50, e.PageBounds.Width - 100, e.PageBounds.Height - 100)
        Dim charsFitted As Integer = 0
        Dim linesFilled As Integer = 0
        Using fmt As New System.Drawing.StringFormat()
            fmt.FormatFlags = System.Drawing.StringFormatFlags.LineLimit
            e.Graphics.MeasureString(drawString, rtbCallRecords.Font, area.Size, fmt, charsFitted, linesFilled)
            e.Graphics.DrawString(drawString, rtbCallRecords.Font, System.Drawing.Brushes.Black, area, fmt)
        End Using
        intPrintOffset += charsFitted
        e.HasMorePages = charsFitted > 0 AndAlso intPrintOffset < rtbCallRecords.Text.Length
        If Not e.HasMorePages Then intPrintOffset = 0
    End Sub

End Class
End Namespace
