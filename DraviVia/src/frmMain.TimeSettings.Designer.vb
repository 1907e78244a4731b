Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadMeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpGroupRouting As System.Windows.Forms.TabPage
    Friend WithEvents tpAdvancedOptions As System.Windows.Forms.TabPage
    Friend WithEvents tpDataFormat As System.Windows.Forms.TabPage
    Friend WithEvents lbFormat1 As System.Windows.Forms.Label
    Friend WithEvents tpTimeSettings As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lbTimeServer4 As System.Windows.Forms.Label
    Friend WithEvents lbTimeServer3 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btSetDST As System.Windows.Forms.Button
    Friend WithEvents lbDSTEnd As System.Windows.Forms.Label
    Friend WithEvents cbDSTE1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTE2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTE3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbDSTS3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTS1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTS2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTOList As System.Windows.Forms.RadioButton
    Friend WithEvents btSetTimeOffset As System.Windows.Forms.Button
    Friend WithEvents cbTimeOffset As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbTOMins As System.Windows.Forms.ComboBox
    Friend WithEvents rbTOEnter As System.Windows.Forms.RadioButton
    Friend WithEvents cbTOHours As System.Windows.Forms.ComboBox
    Friend WithEvents lbTimeAndDate As System.Windows.Forms.Label
    Friend WithEvents tpMainSettings As System.Windows.Forms.TabPage
    Friend WithEvents btSetIPSettings As System.Windows.Forms.Button
    Friend WithEvents lbIPSetting As System.Windows.Forms.Label
    Friend WithEvents miGatewayMACAddress As IPControlsClass.MACInput
    Friend WithEvents rbDHCP As System.Windows.Forms.RadioButton
    Friend WithEvents ipGatewayAddress As IPControlsClass.IPInput
    Friend WithEvents rbStatic As System.Windows.Forms.RadioButton
    Friend WithEvents lbUnitMacAdd As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ipUnitIPAddress As IPControlsClass.IPInput
    Friend WithEvents lbUnitIPAddress As System.Windows.Forms.Label
    Friend WithEvents lbGatewatIpAddress As System.Windows.Forms.Label
    Friend WithEvents btChangeVoiceChannels As System.Windows.Forms.Button
    Friend WithEvents lbUnitVersion As System.Windows.Forms.Label

End Class
End Namespace
