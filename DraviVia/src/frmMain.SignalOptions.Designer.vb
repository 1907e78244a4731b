Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ckbExtDigits As CheckBox
    Friend WithEvents WizardLogsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ofdWizardLogs As OpenFileDialog
    Friend WithEvents FrequentlyAskedQuestionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents cbSigFormat As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents btnSetSigFormat As Button
    Friend WithEvents VPNSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cbVPN As ToolStripComboBox
    Friend WithEvents ckbPJFormat As CheckBox
    Friend WithEvents btnCheckPJIps As Button
    Friend WithEvents timerUpdatingScroll As Timer
    Friend WithEvents lbSDP As Label
    Public WithEvents lbBadBoot As Label
    Friend WithEvents timerBlinkBadBoot As Timer
    Friend WithEvents InstallationGuideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ckbDebug As CheckBox
    Friend WithEvents ndMultiPackets As NumericUpDown
    Friend WithEvents lbDups As Label
    Friend WithEvents btnSetDups As Button
    Friend WithEvents ckbCallParking As CheckBox
    Friend WithEvents picCallParkingHelp As PictureBox
    Friend WithEvents lbSerialNumber As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents lbPacketCountRTP As Label
    Friend WithEvents lbOmitLeadingDigits As Label
    Friend WithEvents ndOmitLeadingDigits As NumericUpDown
    Friend WithEvents btnPasteSIPGateway As Button
    Friend WithEvents btnCopySIPGateway As Button
    Friend WithEvents lbOmitLeadingChars As Label
    Friend WithEvents ndOmitLeadingChars As NumericUpDown
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents cbNetworkAdapters As ComboBox
    Friend WithEvents timerNicCheck As Timer
    Friend WithEvents DebugToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StationRoutingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbPJ As Button
    Friend WithEvents lbGoodDips As Label
    Friend WithEvents panDCommand As Panel
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents rbAmber1 As RadioButton
    Friend WithEvents lbGoodLights As Label
    Friend WithEvents rbAmber2 As RadioButton
    Friend WithEvents rbAmber3 As RadioButton
    Friend WithEvents lbDips As Label
End Class
End Namespace
