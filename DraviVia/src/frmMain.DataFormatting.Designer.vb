Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents lb33 As Label
    Friend WithEvents lbVoiceChPermitted As Label
    Friend WithEvents lb12 As Label
    Friend WithEvents tcMainControl As TabControl
    Friend WithEvents btGetGatewayIP As Button
    Friend WithEvents btGetGatewayMAC As Button
    Friend WithEvents tbTimeServer4 As TextBox
    Friend WithEvents tbTimeServer3 As TextBox
    Friend WithEvents tbTimeServer2 As TextBox
    Friend WithEvents tbTimeServer1 As TextBox
    Friend WithEvents lbSerialPortFormat As Label
    Friend WithEvents btSetDataFormatting As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label39 As Label
    Friend WithEvents tbSIPDumpPassword As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents lbGroupRoutingHelp As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents dgvMainRoutingTable As DataGridView
    Friend WithEvents btEditRoutingTable As Button
    Friend WithEvents btSendGRData As Button
    Friend WithEvents btGetGRData As Button
    Friend WithEvents btSetUnitNumber As Button
    Friend WithEvents tbUnitNumber As TextBox
    Friend WithEvents lbFirmwareVersion As Label
    Friend WithEvents rb38400 As RadioButton
    Friend WithEvents rb9600 As RadioButton
    Friend WithEvents rb1200 As RadioButton
    Friend WithEvents Label62 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents SaveConfigurationSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mySipTimer As Timer
    Friend WithEvents btUnlockTimeServers As Button
    Friend WithEvents btSetTimeServers As Button
    Friend WithEvents lbTime As Label
    Friend WithEvents lbVoiceChannels As Label
    Friend WithEvents saveFileDialogConfigSettings As SaveFileDialog
    Friend WithEvents ckbCallAccounting As CheckBox
    Friend WithEvents rbSerial As RadioButton
    Friend WithEvents rbBroadcast As RadioButton
    Friend WithEvents rbSR As RadioButton
    Friend WithEvents ipCallAccounting As IPControlsClass.IPInput
    Friend WithEvents ckbDetailed As CheckBox
    Friend WithEvents ckbOutbound As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ckbLimitedFormat As CheckBox
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
