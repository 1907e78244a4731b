Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ckbDollar As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ckbDLST As System.Windows.Forms.CheckBox
    Friend WithEvents FromBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ipDestination As IPControlsClass.IPInput
    Friend WithEvents loadFileDialogConfigSettings As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbUnitMAC As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbDLBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rbDLEnd As System.Windows.Forms.RadioButton
    Friend WithEvents rbDLStart As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pbSipDump As System.Windows.Forms.ProgressBar
    Friend WithEvents DefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoteLocationManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btUpdate As System.Windows.Forms.Button
    Friend WithEvents FiltersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CallRecordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllRawDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btLoadFromUnit As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btSaveAllToUnit As System.Windows.Forms.Button
    Friend WithEvents MainHelp As System.Windows.Forms.PictureBox
    Friend WithEvents TimeHelp As System.Windows.Forms.PictureBox
    Friend WithEvents DataOutputHelp As System.Windows.Forms.PictureBox
    Friend WithEvents StationRoutingHelp As System.Windows.Forms.PictureBox
    Friend WithEvents AdvancedHelp As System.Windows.Forms.PictureBox
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableAllButtonsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PINGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbRawCapture As System.Windows.Forms.GroupBox
    Friend WithEvents btRCStop As System.Windows.Forms.Button
    Friend WithEvents btRCCancel As System.Windows.Forms.Button
    Friend WithEvents btRCStart As System.Windows.Forms.Button
    Friend WithEvents ofdZipUpload As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btSIPCallData As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btVoipPhonesDevices As System.Windows.Forms.Button
    Friend WithEvents MyComputerIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RebootUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btSetPorts As System.Windows.Forms.Button
    Friend WithEvents btSetDNSAddress As System.Windows.Forms.Button
End Class
End Namespace
