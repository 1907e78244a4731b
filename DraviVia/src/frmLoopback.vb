Imports System.IO.Ports

Namespace DraviVia
Public Class frmLoopback
    Public WithEvents comPort As clsSerialPort = frmSerialMonitoring.comPort
    Private Sub frmLoopback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 1 selects 9600 baud.
        cbBaud.SelectedIndex = 1
    End Sub


    Private Sub Scan_ports()
        ' Clearing first keeps a rescan from appending duplicate rows.
        dgvComList.Rows.Clear()
        dgvComList.Refresh()
        ' Text typed into the editable combo box may not be a number; no scan is made then.
        Dim baud As Integer
        If Not Integer.TryParse(cbBaud.Text, baud) Then Return
        Dim results = comPort.Scan(baud)
        'int value of enum VertexModemsSDK.ConnCode
        'No Response = 1,
        'Port in Use = 0,
        'Ok = 2,
        'NOk = 3,
        'UsCom_Detected = 4, //us com detected
        'UnknownError = 99

        'Get each com port and connection code from the dictionary
        For Each kvp In results
            'Add con code "desciption" to com port in DGV
            ' add comProt 
            ' add enum name
            Select Case kvp.Value
                Case clsSerialPort.CID_UNIT
                    dgvComList.Rows.Add(kvp.Key, "FenmeMex Unit Detected")
                Case clsSerialPort.DENIED
                    dgvComList.Rows.Add(kvp.Key, "Port in use")
                Case clsSerialPort.LOOPBACK
                    dgvComList.Rows.Add(kvp.Key, "Loopback Detected")
                Case clsSerialPort.MODEM
                    dgvComList.Rows.Add(kvp.Key, "Modem Detected")
                Case clsSerialPort.NO_RESPONSE
                    dgvComList.Rows.Add(kvp.Key, "No Response")
                ' Covers 99 and any unlisted code.
                Case Else
                    dgvComList.Rows.Add(kvp.Key, "Unknown Error")
            End Select
        Next

    End Sub

    Private Sub btnScan_Click(sender As Object, e As EventArgs) Handles btnScan.Click
        Call Scan_ports()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLoopback_Click(sender As Object, e As EventArgs) Handles btnLoopback.Click
        ' The explanation group box sits at x=363, beyond the 359-wide client area, so enlarging
        ' the form reveals it, and both buttons move beneath it.
        btnScan.Location = New Point(506, 367)
        btnClose.Location = New Point(587, 367)
        Me.Size = New Size(689, 433) ' display extra control
    End Sub

End Class
End Namespace
