Namespace DraviVia
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ipDNSAddress As IPControlsClass.IPInput
    Friend WithEvents lbDNSAddress As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TransfersLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewTodaysLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewPreviousLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label13 As Label
    Friend WithEvents SerialDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label14 As Label
    Friend WithEvents miSIPHostMAC As IPControlsClass.MACInput
    Friend WithEvents ResetToDefaultsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BroadcastConnectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CallMonitoringToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbCallProcessing As Label
    Friend WithEvents ckbExtraSipFields As System.Windows.Forms.CheckBox
    Friend WithEvents LastKnownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cbDestPort As System.Windows.Forms.ComboBox
    Friend WithEvents SearchForChangesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents rbCaptureBootup As System.Windows.Forms.RadioButton
    Friend WithEvents rbCaptureAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbCaptureSIP As System.Windows.Forms.RadioButton
    Friend WithEvents FindVertexPortToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SIPFieldsHelp As PictureBox
    Friend WithEvents ARPTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbAdvancedMode As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lbPacketCountAll As Label
    Friend WithEvents CheckForUpdatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetVertexToComputerTimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label18 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lbDumpStatus As Label
    Friend WithEvents AppendixCHelp As PictureBox
    Friend WithEvents ckbMonitorSIP As System.Windows.Forms.CheckBox
    Friend WithEvents helpSIPGateway As PictureBox
    Friend WithEvents lbPacketCountSIP As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents btSuggestGatewayMACs As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents PortTestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetupWizardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Label23 As Label
    Friend WithEvents ndExtDigits As NumericUpDown
    Friend WithEvents Label22 As Label
End Class
End Namespace
