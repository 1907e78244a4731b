' A Windows form that loads a device list from a text file into a rich text box, then prints it or
' shows a print preview. Loading accepts a file only if it starts with a "<sipDevices>" marker,
' and shows the text with that marker removed. Each print or preview builds a new PrintDocument.
' Its BeginPrint handler resets a shared character offset, and its PrintPage handler draws the
' remaining text that fits on a page and advances that offset.
Imports System.IO
Namespace DraviVia
Public Class SIMFilterView

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem.Click
        LoadFileDialogDevices.Filter = "SIP device files (*.dat)|*.dat|All files(*.*)|*.*"
        Dim cancel As Boolean = False
        Dim strContents As String = ""


        ' The folder under My Documents is created if it is missing. It is also made the process's
        ' current directory and the dialog's starting folder.
        Dim devPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\MyFiles\"
        If System.IO.Directory.Exists(devPath) = False Then
            System.IO.Directory.CreateDirectory(devPath)
        End If
        System.IO.Directory.SetCurrentDirectory(devPath)
        LoadFileDialogDevices.InitialDirectory = devPath
        If LoadFileDialogDevices.ShowDialog() = DialogResult.Cancel Then

            cancel = True
        End If

        If cancel = False Then
            Try
                Using SR As New StreamReader(LoadFileDialogDevices.FileName)
                    strContents = SR.ReadToEnd()
                End Using
            Catch ex As Exception
                MsgBox("The file could not be loaded:" & ex.ToString)
            End Try

            ' If reading failed, strContents is still empty, so the user sees the error box and
            ' then "Incorrect file type." Replace removes every copy of the marker, not only the
            ' first one.
            If strContents.Length >= 12 AndAlso strContents.Substring(0, 12) = "<sipDevices>" Then
                strContents = strContents.Replace("<sipDevices>", "")
                rtbDevices.Text = strContents
            Else
                MsgBox("Incorrect file type.")
            End If


        End If


    End Sub

    ''' <summary>
    ''' The character index where the next page starts. BeginPrint resets it, so a preview followed
    ''' by a print starts again at character 0.
    ''' </summary>
    Private PrintOffset As Integer = 0

    Private Sub Print_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        PrintOffset = 0
    End Sub

    Private Function PreparePrintDocument() As System.Drawing.Printing.PrintDocument
        Dim pd As New System.Drawing.Printing.PrintDocument
        AddHandler pd.BeginPrint, AddressOf Print_BeginPrint
        AddHandler pd.PrintPage, AddressOf Print_PrintPage
        Return pd
    End Function

    Private Sub Print_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'Here is where we actually do the "printing"

        Dim DeviceText As String = rtbDevices.Text.Substring(Math.Min(PrintOffset, rtbDevices.Text.Length))
        ' Leaves a 50-unit margin on each side of the page.
        Dim area As New RectangleF(50, 50, e.PageBounds.Width - 100, e.PageBounds.Height - 100)
        Dim charsFitted As Integer = 0
        Dim linesFilled As Integer = 0
        ' charsFitted is how many characters fit in the area. For example, with 5000 characters
        ' where 2000 fit, the next page starts at offset 2000. If nothing fits, HasMorePages
        ' becomes false, which stops the pages.
        e.Graphics.MeasureString(DeviceText, rtbDevices.Font, area.Size, StringFormat.GenericDefault, charsFitted, linesFilled)

        e.Graphics.DrawString(DeviceText.Substring(0, charsFitted), rtbDevices.Font, Brushes.Black, area, StringFormat.GenericDefault)
        PrintOffset += charsFitted

        ' Further pages are produced until all of the text has been drawn.
        e.HasMorePages = charsFitted > 0 AndAlso PrintOffset < rtbDevices.Text.Length
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Using PPDialog As New PrintPreviewDialog
            PPDialog.Document = PreparePrintDocument()
            PPDialog.WindowState = FormWindowState.Maximized
            PPDialog.ShowDialog()
            PPDialog.Document.Dispose()
        End Using
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click


        Dim PrintDocument As New PrintDialog

        ' PreparePrintDocument is still called here even without parentheses.
        PrintDocument.Document = PreparePrintDocument
        If PrintDocument.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument.Document.Print()
        End If
        ' The document and dialog are disposed whether or not the user confirmed printing.
        PrintDocument.Document.Dispose()
        PrintDocument.Dispose()
    End Sub

End Class
End Namespace
