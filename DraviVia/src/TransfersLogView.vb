Imports System.Drawing.Printing

Namespace DraviVia
Public Class TransfersLogView

    ' Index of the first character of the log text still to be printed.
    Private printOffset As Integer

    Private Sub TransfersLogView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close by the user is cancelled and turned into a hide, so the same instance can
        ' be shown again; closes for other reasons, such as the application exiting, still go
        ' through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ' Replaces the box contents, dropping any edits.
        rtbTransfersLog.Text = transfersLog
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub LoadPreviousLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadPreviousLogToolStripMenuItem.Click
        ' transfersLogOpen runs first so the box gets loadedTransfersLog as it stands after that
        ' call.
        Call transfersLogOpen()
        rtbTransfersLog.Text = loadedTransfersLog
    End Sub

    'Private sub Print Button
    'displays the dialog box and sends the text to the default printer after clicking on the Print button
    'Called by:  PrintToolStripMenuItem_Click
    'Calls:      PreparePrintDocument
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim PrintDialog1 As PrintDialog = New PrintDialog()

        PrintDialog1.Document = PreparePrintDocument()
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDialog1.Document.Print()
        End If
        PrintDialog1.Document.Dispose()
        PrintDialog1.Dispose()
    End Sub

    'Private function Prepare Print Document
    'This creates a PrintDocument object that we are able to use in setting up
    'a PrintDialog to print our form. Note the addhadler statement, this code is 
    'necessary to assign an event handler or else your program may throw an exception
    'This event handler will handle the printing.
    'Called by:  PrintToolStripMenuItem_Click
    '            PrintPreviewToolStripMenuItem_Click
    Private Function PreparePrintDocument() As PrintDocument
        Dim Printdoc As New PrintDocument()
        ' Each call builds a new document with its own handler.
        AddHandler Printdoc.PrintPage, AddressOf Print_PrintPage
        AddHandler Printdoc.BeginPrint, Sub(s As Object, a As PrintEventArgs) printOffset = 0
        Return Printdoc
    End Function

    'Private Sub Print Page
    'Prints the text to the printer
    'Called by:  PreparePrintDocument
    Private Sub Print_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The text is read when the page is drawn, so print and preview show whatever the box
        ' holds at that moment, including unsaved edits.
        Dim strReport As String = rtbTransfersLog.Text
        ' Text is wrapped within the page margins and continued on further pages as needed.
        Dim strRemaining As String = strReport.Substring(Math.Min(printOffset, strReport.Length))
        Dim charsFitted As Integer
        Dim linesFilled As Integer
        e.Graphics.MeasureString(strRemaining, rtbTransfersLog.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, charsFitted, linesFilled)
        e.Graphics.DrawString(strRemaining, rtbTransfersLog.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        printOffset += charsFitted
        e.HasMorePages = (charsFitted > 0 AndAlso printOffset < strReport.Length)
        If Not e.HasMorePages Then printOffset = 0
    End Sub

    'Private Subrountine PrintPreviewButton 
    'Displays the Print Preview dialog based upon the text that is in the rtbTransfersLog RichTextBox
    'Called by:  PrintPreviewToolStripMenuItem_Click
    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Dim PrintPreviewDialog1 As PrintPreviewDialog = _
        New PrintPreviewDialog() With _
        {
            .Document = PreparePrintDocument(),
            .WindowState = FormWindowState.Maximized
        }
        PrintPreviewDialog1.ShowDialog()
        PrintPreviewDialog1.Document.Dispose()
        PrintPreviewDialog1.Dispose()
    End Sub

    Private Sub SearchAllLogsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchAllLogsToolStripMenuItem.Click
        frmTLSearch.Show()
        frmTLSearch.Focus()
    End Sub

    Private Sub TransfersLogView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CenterToScreen()
    End Sub
End Class
End Namespace
