Imports System.IO.Ports

Namespace DraviVia
''' <summary>
''' Monitor > Serial data: shows what the unit writes to a COM port, read at the baud chosen on
''' frmMain's data output tab.
''' </summary>
Public Class frmSerialMonitoring
    Public WithEvents comPort As New clsSerialPort

    Private Delegate Sub AddSerialDataCallback(data As String)

    Private Sub frmSerialMonitoring_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbPorts.Items.Clear()
        cbPorts.Items.AddRange(SerialPort.GetPortNames())
        If cbPorts.Items.Count > 0 Then cbPorts.SelectedIndex = 0
    End Sub

    Private Sub btConnect_Click(sender As Object, e As EventArgs) Handles btConnect.Click
        Dim baud As Integer = 9600
        If frmMain.rb1200.Checked Then
            baud = 1200
        ElseIf frmMain.rb38400.Checked Then
            baud = 38400
        End If
        comPort.Disconnect()
        comPort.Connect(cbPorts.Text, baud)
    End Sub

    Private Sub btDisconnect_Click(sender As Object, e As EventArgs) Handles btDisconnect.Click
        comPort.Disconnect()
    End Sub

    Private Sub AddSerialData(data As String) Handles comPort.ScanDataReceived
        If Me.InvokeRequired Then
            Me.BeginInvoke(New AddSerialDataCallback(AddressOf AddSerialData), data)
        Else
            rtbSerialData.AppendText(data)
        End If
    End Sub

    Private Sub frmSerialMonitoring_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            comPort.Disconnect()
            Me.Hide()
        End If
    End Sub

End Class
End Namespace
