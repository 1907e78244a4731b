Namespace DraviVia
Public Class FrmVertexPCLogs
    ''' <summary>
    ''' Keeps every listed log record as filename, month and length. The column order set in the
    ''' Load handler must match the order used by LogFiles.Rows.Add in GetBytes.
    ''' </summary>
    Dim LogFiles As New DataTable
    Dim Reception As New List(Of String)
    Dim ReceptionParts As Byte()
    Dim TabPages(13) As TabPage
    Dim RtbLogs(13) As RichTextBox
    ''' <summary>
    ''' Column positions in dgvFiles that GetBytes fills and the cell-click handler reads.
    ''' </summary>
    Dim DGV_MONTH As Integer = 0
    Dim DGV_FILENAME As Integer = 1
    Dim DGV_LENGTH As Integer = 2
    ''' <summary>
    ''' -1 means no transfer has started. Otherwise it holds the part countdown that GetBytesPart
    ''' lowers with each later part.
    ''' </summary>
    Dim Building As Integer = -1
    Dim Downloading As Boolean = False
    ''' <summary>
    ''' The next write position in ReceptionParts, carried across calls to GetBytesPart.
    ''' </summary>
    Dim ReceptIndex As Integer = 0

    ''' <summary>
    ''' Turns a listing reply into grid rows. The first 21 bytes are a header and are skipped.
    ''' </summary>
    Public Sub GetBytes(ByVal bytes As Byte())
        Console.WriteLine(System.Text.Encoding.ASCII.GetString(bytes))
        If bytes.Length < 21 Then Exit Sub
        Dim result As Byte() = New Byte(bytes.Length - 21) {}
        Array.Copy(bytes, 21, result, 0, bytes.Length - 21)
        Console.WriteLine(System.Text.Encoding.ASCII.GetString(result))

        Reception.Clear()
        Dim rstr As String = System.Text.Encoding.ASCII.GetString(result)
        ' Each record is 26 characters plus one separator. For example, 80 characters give
        ' (80+1)\27 = 3 records, at offsets 0, 27 and 54.
        For X As Integer = 0 To (((rstr.Length + 1) \ 27) - 1) Step 1
            Dim file_rec As String = rstr.Substring(X * 27, 26)
            Reception.Add(file_rec)
        Next
        dgvFiles.Rows.Clear()
        For Each file_rec As String In Reception
            ' Fixed fields inside a record: the name is at 0–12, the month starts at 14, and the
            ' length starts at 17 and runs 9 characters.
            Dim file_name As String = file_rec.Substring(0, 13).Trim()
            Dim file_month As String = file_rec.Substring(14, 4).Trim()
            Dim file_length As String = file_rec.Substring(17, 9).Trim()
            LogFiles.Rows.Add(file_name, file_month, file_length)
            dgvFiles.Rows.Add()
            dgvFiles.Rows(dgvFiles.Rows.Count - 1).Cells(DGV_MONTH).Value = file_month.ToString()
            dgvFiles.Rows(dgvFiles.Rows.Count - 1).Cells(DGV_FILENAME).Value = file_name.ToString()
            dgvFiles.Rows(dgvFiles.Rows.Count - 1).Cells(DGV_LENGTH).Value = file_length.ToString()
        Next
    End Sub
    ''' <summary>
    ''' Adds one part of a requested file to ReceptionParts. Parts are only accepted while GetLog is
    ''' set by SendGetLog or SendGetFile.
    ''' </summary>
    Public Sub GetBytesPart(ByVal bytes As Byte())
        If Not GetLog Then Exit Sub
        If bytes Is Nothing OrElse bytes.Length < 21 Then Exit Sub
        Dim bStr As String = System.Text.Encoding.ASCII.GetString(bytes).Substring(21)
        Console.WriteLine(bStr)
        'Verificar si la respuesta es que el fichero no se pudo encontrar.
        If bStr.Contains("File not found") Then
            rtbLog.Text = "File: [" + tbPath.Text + "] not found on VertexGB."
            Exit Sub
        End If
        If bStr.Length = 0 Or bStr.Length < 8 Then Exit Sub
        Dim filelength As Integer = 0
        Try
            ' The first 8 characters after the header give the total file size. ReceptionParts is
            ' sized from this value when the first part arrives.
            filelength = Integer.Parse(bStr.Substring(0, 8))
        Catch ex As Exception
            filelength = -1
        End Try
        If filelength < 0 Then Exit Sub
        If bStr.Length < 18 Then Exit Sub

        Dim building_index As Integer = 0
        Dim real_length As Integer = 0
        ' Characters 13–17 hold the part count, and characters 9–13 hold the payload length of
        ' this part.
        If Not Integer.TryParse(bStr.Substring(13, 5), building_index) Then Exit Sub
        If Not Integer.TryParse(bStr.Substring(9, 5), real_length) Then Exit Sub
        If real_length < 0 Then Exit Sub
        ' The payload starts right after the second "$". ASCII decoding maps one byte to one
        ' character, so this string index is also a byte offset past the 21-byte header.
        Dim init_bucle As Integer = bStr.IndexOf("$") + 1
        Dim last_part As Integer = bStr.Substring(init_bucle).IndexOf("$") + init_bucle + 1
        ' The sum is done in Long so a large real_length cannot overflow before the bounds check.
        If CLng(21) + last_part + real_length > bytes.Length Then Exit Sub
        Dim receptbytes(real_length) As Byte

        For X As Integer = 0 To real_length - 1 Step 1
            receptbytes(X) = bytes(X + 21 + last_part)
        Next
        ' The first part starts a new buffer. Each later part appends at ReceptIndex. Writes stop
        ' at the buffer end, so extra bytes are dropped.
        If Building = -1 Then
            ReceptIndex = 0
            Building = building_index
            ReceptionParts = New Byte(filelength - 1) {}
            For X As Integer = 0 To real_length - 1 Step 1
                If X > ReceptionParts.Length - 1 Then Exit For
                ReceptionParts(X) = receptbytes(X)
                ReceptIndex += 1
            Next
        Else
            Building -= 1
            For X As Integer = 0 To real_length - 1 Step 1
                If ReceptIndex > ReceptionParts.Length - 1 Then Exit For
                ReceptionParts(ReceptIndex) = receptbytes(X)
                ReceptIndex += 1
            Next
        End If

        ' The transfer is complete when the countdown reaches 1. For example, a first part with
        ' index 3 sets Building to 3, the second part makes it 2, and the third makes it 1. A
        ' first part with index 1 completes at once.
        If Building = 1 Then
            GetLog = False
            ' Downloading is set by the download button. When it is set, the finished bytes are
            ' also offered for saving here.
            If Downloading Then
                Downloading = False
                Dim sfdFileDialog As New SaveFileDialog
                If sfdFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    IO.File.WriteAllBytes(sfdFileDialog.FileName, ReceptionParts)
                End If
                rtbLog.Text = "Decoded file string of downloaded file: " + Environment.NewLine + Environment.NewLine + System.Text.Encoding.ASCII.GetString(ReceptionParts)
            Else
                rtbLog.Text = System.Text.Encoding.ASCII.GetString(ReceptionParts)
            End If
        End If
    End Sub
    Public Sub SendGetLogs()
        GetLogs = True
        udpConnect(boxPort, boxIP)
        udpSendMessage("^^VxD")
        udpDisconnect()
    End Sub


    ''' <summary>
    ''' Requests a file from the fixed logs folder. The path is sent in double quotes. Building is
    ''' reset so the next reply part starts a new buffer.
    ''' </summary>
    Public Sub SendGetLog(ByVal log_name As String)
        GetLog = True
        Building = -1
        udpConnect(boxPort, boxIP)
        udpSendMessage("^^VxU" + Chr(34) + "/home/vertex/vertexg/logs/" + log_name + Chr(34))
        udpDisconnect()
    End Sub

    Public Sub SendGetFile(ByVal file_path As String)
        GetLog = True
        Building = -1
        udpConnect(boxPort, boxIP)
        udpSendMessage("^^VxU" + Chr(34) + file_path + Chr(34))
        udpDisconnect()
    End Sub

    Private Sub FrmVertexPCLogs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LogFiles.Columns.Add("filename")
        LogFiles.Columns.Add("month")
        LogFiles.Columns.Add("length")
        ' The columns must be added before the listing reply arrives and GetBytes adds rows.
        SendGetLogs()
    End Sub

    Private Sub DGVNewRowClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFiles.CellClick
        If e.RowIndex <> -1 Then
            Dim file_name As String = dgvFiles.Rows(e.RowIndex).Cells(DGV_FILENAME).Value.ToString
            ' Clicking a row only shows the log, so Downloading is cleared before the request.
            Downloading = False
            SendGetLog(file_name)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SendGetLogs()
    End Sub

    Private Sub btnGetFile_Click(sender As Object, e As EventArgs) Handles btnGetFile.Click
        Downloading = False
        SendGetFile(tbPath.Text)
    End Sub

    Private Sub bntDownload_Click(sender As Object, e As EventArgs) Handles bntDownload.Click
        sfdDownloadFile.Filter = "Text Files|*.txt"
        If sfdDownloadFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Downloading = True
            ' Raw bytes are saved only when a received buffer exists and no transfer is in
            ' progress. Otherwise the visible text is written. Downloading is still set, so a
            ' transfer that is still running will prompt again when it completes.
            If ReceptionParts IsNot Nothing AndAlso Not GetLog Then
                IO.File.WriteAllBytes(sfdDownloadFile.FileName, ReceptionParts)
            Else
                IO.File.WriteAllText(sfdDownloadFile.FileName, rtbLog.Text)
            End If
        End If
    End Sub
End Class
End Namespace
