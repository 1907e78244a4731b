Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WizardLogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveConfigurationSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastKnownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoteLocationManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransfersLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTodaysLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewPreviousLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchForChangesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyComputerIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PINGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RebootUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableAllButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BroadcastConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CallMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindVertexPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ARPTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetVertexToComputerTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VPNSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbVPN = New System.Windows.Forms.ToolStripComboBox()
        Me.UpdateFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CallRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllRawDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallationGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrequentlyAskedQuestionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StationRoutingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpGroupRouting = New System.Windows.Forms.TabPage()
        Me.StationRoutingHelp = New System.Windows.Forms.PictureBox()
        Me.btSendGRData = New System.Windows.Forms.Button()
        Me.btGetGRData = New System.Windows.Forms.Button()
        Me.btEditRoutingTable = New System.Windows.Forms.Button()
        Me.dgvMainRoutingTable = New System.Windows.Forms.DataGridView()
        Me.stationName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.computerIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneMac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbGroupRoutingHelp = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.tpAdvancedOptions = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnSaveLnOffset = New System.Windows.Forms.Button()
        Me.lbLineOffset = New System.Windows.Forms.Label()
        Me.ndLineOffset = New System.Windows.Forms.NumericUpDown()
        Me.btnSetDups = New System.Windows.Forms.Button()
        Me.lbDups = New System.Windows.Forms.Label()
        Me.ndMultiPackets = New System.Windows.Forms.NumericUpDown()
        Me.btVoipPhonesDevices = New System.Windows.Forms.Button()
        Me.btSIPCallData = New System.Windows.Forms.Button()
        Me.gbRawCapture = New System.Windows.Forms.GroupBox()
        Me.btnCopyRecent = New System.Windows.Forms.Button()
        Me.btnViewWiresharkFiles = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lbPacketCountRTP = New System.Windows.Forms.Label()
        Me.ckbDebug = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbPacketCountSIP = New System.Windows.Forms.Label()
        Me.tbSIPDumpPassword = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbDumpStatus = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ckbMonitorSIP = New System.Windows.Forms.CheckBox()
        Me.rbCaptureSIP = New System.Windows.Forms.RadioButton()
        Me.AppendixCHelp = New System.Windows.Forms.PictureBox()
        Me.rbCaptureBootup = New System.Windows.Forms.RadioButton()
        Me.rbCaptureAll = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pbSipDump = New System.Windows.Forms.ProgressBar()
        Me.lbPacketCountAll = New System.Windows.Forms.Label()
        Me.btRCStop = New System.Windows.Forms.Button()
        Me.btRCCancel = New System.Windows.Forms.Button()
        Me.btRCStart = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnSetSigFormat = New System.Windows.Forms.Button()
        Me.cbSigFormat = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.AdvancedHelp = New System.Windows.Forms.PictureBox()
        Me.tpDataFormat = New System.Windows.Forms.TabPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbOmitLeadingChars = New System.Windows.Forms.Label()
        Me.ndOmitLeadingChars = New System.Windows.Forms.NumericUpDown()
        Me.lbOmitLeadingDigits = New System.Windows.Forms.Label()
        Me.ndOmitLeadingDigits = New System.Windows.Forms.NumericUpDown()
        Me.ckbCallParking = New System.Windows.Forms.CheckBox()
        Me.ckbPJFormat = New System.Windows.Forms.CheckBox()
        Me.ckbExtDigits = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ndExtDigits = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ckbExtraSipFields = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbDLBoth = New System.Windows.Forms.RadioButton()
        Me.rbDLEnd = New System.Windows.Forms.RadioButton()
        Me.rbDLStart = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ipDestination = New IPControlsClass.IPInput()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckbDollar = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb1200 = New System.Windows.Forms.RadioButton()
        Me.rb9600 = New System.Windows.Forms.RadioButton()
        Me.rb38400 = New System.Windows.Forms.RadioButton()
        Me.ckbDetailed = New System.Windows.Forms.CheckBox()
        Me.ckbOutbound = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ckbLimitedFormat = New System.Windows.Forms.CheckBox()
        Me.ipCallAccounting = New IPControlsClass.IPInput()
        Me.ckbCallAccounting = New System.Windows.Forms.CheckBox()
        Me.rbSerial = New System.Windows.Forms.RadioButton()
        Me.rbBroadcast = New System.Windows.Forms.RadioButton()
        Me.rbSR = New System.Windows.Forms.RadioButton()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.btSetDataFormatting = New System.Windows.Forms.Button()
        Me.lbSerialPortFormat = New System.Windows.Forms.Label()
        Me.lbFormat1 = New System.Windows.Forms.Label()
        Me.picCallParkingHelp = New System.Windows.Forms.PictureBox()
        Me.SIPFieldsHelp = New System.Windows.Forms.PictureBox()
        Me.DataOutputHelp = New System.Windows.Forms.PictureBox()
        Me.tpTimeSettings = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btUpdate = New System.Windows.Forms.Button()
        Me.lbTime = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btSetTimeServers = New System.Windows.Forms.Button()
        Me.btUnlockTimeServers = New System.Windows.Forms.Button()
        Me.tbTimeServer4 = New System.Windows.Forms.TextBox()
        Me.tbTimeServer3 = New System.Windows.Forms.TextBox()
        Me.tbTimeServer2 = New System.Windows.Forms.TextBox()
        Me.tbTimeServer1 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbTimeServer4 = New System.Windows.Forms.Label()
        Me.lbTimeServer3 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckbDLST = New System.Windows.Forms.CheckBox()
        Me.btSetDST = New System.Windows.Forms.Button()
        Me.lbDSTEnd = New System.Windows.Forms.Label()
        Me.cbDSTE1 = New System.Windows.Forms.ComboBox()
        Me.cbDSTE2 = New System.Windows.Forms.ComboBox()
        Me.cbDSTE3 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbDSTS3 = New System.Windows.Forms.ComboBox()
        Me.cbDSTS1 = New System.Windows.Forms.ComboBox()
        Me.cbDSTS2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.rbTOList = New System.Windows.Forms.RadioButton()
        Me.btSetTimeOffset = New System.Windows.Forms.Button()
        Me.cbTimeOffset = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbTOMins = New System.Windows.Forms.ComboBox()
        Me.rbTOEnter = New System.Windows.Forms.RadioButton()
        Me.cbTOHours = New System.Windows.Forms.ComboBox()
        Me.lbTimeAndDate = New System.Windows.Forms.Label()
        Me.TimeHelp = New System.Windows.Forms.PictureBox()
        Me.tpMainSettings = New System.Windows.Forms.TabPage()
        Me.btnPasteDataMac = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.panDCommand = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbDips = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lbGoodDips = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.rbAmber1 = New System.Windows.Forms.RadioButton()
        Me.lbGoodLights = New System.Windows.Forms.Label()
        Me.rbAmber2 = New System.Windows.Forms.RadioButton()
        Me.rbAmber3 = New System.Windows.Forms.RadioButton()
        Me.lbSerialNumber = New System.Windows.Forms.TextBox()
        Me.lbPJ = New System.Windows.Forms.Button()
        Me.lbSDP = New System.Windows.Forms.Label()
        Me.btnPasteSIPGateway = New System.Windows.Forms.Button()
        Me.cbDestPort = New System.Windows.Forms.ComboBox()
        Me.btnCopySIPGateway = New System.Windows.Forms.Button()
        Me.btSetPorts = New System.Windows.Forms.Button()
        Me.btnCheckPJIps = New System.Windows.Forms.Button()
        Me.btSetDNSAddress = New System.Windows.Forms.Button()
        Me.btSuggestGatewayMACs = New System.Windows.Forms.Button()
        Me.ipDNSAddress = New IPControlsClass.IPInput()
        Me.helpSIPGateway = New System.Windows.Forms.PictureBox()
        Me.lbDNSAddress = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.miSIPHostMAC = New IPControlsClass.MACInput()
        Me.MainHelp = New System.Windows.Forms.PictureBox()
        Me.lbUnitMAC = New System.Windows.Forms.Label()
        Me.btSaveAllToUnit = New System.Windows.Forms.Button()
        Me.btGetGatewayMAC = New System.Windows.Forms.Button()
        Me.btLoadFromUnit = New System.Windows.Forms.Button()
        Me.btGetGatewayIP = New System.Windows.Forms.Button()
        Me.lbVoiceChannels = New System.Windows.Forms.Label()
        Me.btSetIPSettings = New System.Windows.Forms.Button()
        Me.lbFirmwareVersion = New System.Windows.Forms.Label()
        Me.lbIPSetting = New System.Windows.Forms.Label()
        Me.miGatewayMACAddress = New IPControlsClass.MACInput()
        Me.btSetUnitNumber = New System.Windows.Forms.Button()
        Me.rbDHCP = New System.Windows.Forms.RadioButton()
        Me.tbUnitNumber = New System.Windows.Forms.TextBox()
        Me.ipGatewayAddress = New IPControlsClass.IPInput()
        Me.btChangeVoiceChannels = New System.Windows.Forms.Button()
        Me.rbStatic = New System.Windows.Forms.RadioButton()
        Me.lbUnitVersion = New System.Windows.Forms.Label()
        Me.lbUnitMacAdd = New System.Windows.Forms.Label()
        Me.lb33 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbVoiceChPermitted = New System.Windows.Forms.Label()
        Me.ipUnitIPAddress = New IPControlsClass.IPInput()
        Me.lb12 = New System.Windows.Forms.Label()
        Me.lbUnitIPAddress = New System.Windows.Forms.Label()
        Me.lbGatewatIpAddress = New System.Windows.Forms.Label()
        Me.tcMainControl = New System.Windows.Forms.TabControl()
        Me.mySipTimer = New System.Windows.Forms.Timer(Me.components)
        Me.saveFileDialogConfigSettings = New System.Windows.Forms.SaveFileDialog()
        Me.loadFileDialogConfigSettings = New System.Windows.Forms.OpenFileDialog()
        Me.ofdZipUpload = New System.Windows.Forms.OpenFileDialog()
        Me.lbCallProcessing = New System.Windows.Forms.Label()
        Me.lbAdvancedMode = New System.Windows.Forms.Label()
        Me.ofdWizardLogs = New System.Windows.Forms.OpenFileDialog()
        Me.timerUpdatingScroll = New System.Windows.Forms.Timer(Me.components)
        Me.lbBadBoot = New System.Windows.Forms.Label()
        Me.timerBlinkBadBoot = New System.Windows.Forms.Timer(Me.components)
        Me.cbNetworkAdapters = New System.Windows.Forms.ComboBox()
        Me.timerNicCheck = New System.Windows.Forms.Timer(Me.components)
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tsLocation = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLastCommand = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsPort = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SendSampleCallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.tpGroupRouting.SuspendLayout()
        CType(Me.StationRoutingHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMainRoutingTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvancedOptions.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.ndLineOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMultiPackets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRawCapture.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.AppendixCHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.AdvancedHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDataFormat.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndOmitLeadingChars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndOmitLeadingDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndExtDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picCallParkingHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SIPFieldsHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataOutputHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTimeSettings.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TimeHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMainSettings.SuspendLayout()
        Me.panDCommand.SuspendLayout()
        CType(Me.helpSIPGateway, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMainControl.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.FiltersToolStripMenuItem, Me.HelpToolStripMenuItem, Me.DebugToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(595, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupWizardToolStripMenuItem, Me.WizardLogsToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveConfigurationSettingsToolStripMenuItem, Me.RemoteLocationManagerToolStripMenuItem, Me.TransfersLogToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SetupWizardToolStripMenuItem
        '
        Me.SetupWizardToolStripMenuItem.Name = "SetupWizardToolStripMenuItem"
        Me.SetupWizardToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.SetupWizardToolStripMenuItem.Text = "&Setup Wizard"
        '
        'WizardLogsToolStripMenuItem
        '
        Me.WizardLogsToolStripMenuItem.Name = "WizardLogsToolStripMenuItem"
        Me.WizardLogsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.WizardLogsToolStripMenuItem.Text = "Wizard &Logs"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(190, 6)
        '
        'SaveConfigurationSettingsToolStripMenuItem
        '
        Me.SaveConfigurationSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.LoadToolStripMenuItem})
        Me.SaveConfigurationSettingsToolStripMenuItem.Name = "SaveConfigurationSettingsToolStripMenuItem"
        Me.SaveConfigurationSettingsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.SaveConfigurationSettingsToolStripMenuItem.Text = "&Configuration Settings"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromBoxToolStripMenuItem, Me.FromFileToolStripMenuItem, Me.DefaultsToolStripMenuItem, Me.LastKnownToolStripMenuItem})
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.LoadToolStripMenuItem.Text = "&Load"
        '
        'FromBoxToolStripMenuItem
        '
        Me.FromBoxToolStripMenuItem.Name = "FromBoxToolStripMenuItem"
        Me.FromBoxToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.FromBoxToolStripMenuItem.Text = "From Unit"
        '
        'FromFileToolStripMenuItem
        '
        Me.FromFileToolStripMenuItem.Name = "FromFileToolStripMenuItem"
        Me.FromFileToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.FromFileToolStripMenuItem.Text = "From File"
        '
        'DefaultsToolStripMenuItem
        '
        Me.DefaultsToolStripMenuItem.Name = "DefaultsToolStripMenuItem"
        Me.DefaultsToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.DefaultsToolStripMenuItem.Text = "Defaults"
        '
        'LastKnownToolStripMenuItem
        '
        Me.LastKnownToolStripMenuItem.Name = "LastKnownToolStripMenuItem"
        Me.LastKnownToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.LastKnownToolStripMenuItem.Text = "Backup"
        '
        'RemoteLocationManagerToolStripMenuItem
        '
        Me.RemoteLocationManagerToolStripMenuItem.Name = "RemoteLocationManagerToolStripMenuItem"
        Me.RemoteLocationManagerToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.RemoteLocationManagerToolStripMenuItem.Text = "&Location Manager"
        '
        'TransfersLogToolStripMenuItem
        '
        Me.TransfersLogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewTodaysLogToolStripMenuItem, Me.ViewPreviousLogToolStripMenuItem, Me.SearchForChangesToolStripMenuItem})
        Me.TransfersLogToolStripMenuItem.Name = "TransfersLogToolStripMenuItem"
        Me.TransfersLogToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.TransfersLogToolStripMenuItem.Text = "&Transfer Logs"
        '
        'ViewTodaysLogToolStripMenuItem
        '
        Me.ViewTodaysLogToolStripMenuItem.Name = "ViewTodaysLogToolStripMenuItem"
        Me.ViewTodaysLogToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ViewTodaysLogToolStripMenuItem.Text = "View Today's Log"
        '
        'ViewPreviousLogToolStripMenuItem
        '
        Me.ViewPreviousLogToolStripMenuItem.Name = "ViewPreviousLogToolStripMenuItem"
        Me.ViewPreviousLogToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ViewPreviousLogToolStripMenuItem.Text = "Load Previous Log"
        '
        'SearchForChangesToolStripMenuItem
        '
        Me.SearchForChangesToolStripMenuItem.Name = "SearchForChangesToolStripMenuItem"
        Me.SearchForChangesToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SearchForChangesToolStripMenuItem.Text = "Search for Changes"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MyComputerIPToolStripMenuItem, Me.PINGToolStripMenuItem, Me.SendSampleCallToolStripMenuItem, Me.RebootUnitToolStripMenuItem, Me.EnableAllButtonsToolStripMenuItem, Me.ResetToDefaultsToolStripMenuItem, Me.BroadcastConnectionToolStripMenuItem, Me.CallMonitoringToolStripMenuItem, Me.FindVertexPortToolStripMenuItem, Me.ARPTableToolStripMenuItem, Me.PortTestToolStripMenuItem, Me.SetVertexToComputerTimeToolStripMenuItem, Me.VPNSettingsToolStripMenuItem, Me.UpdateFirmwareToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'MyComputerIPToolStripMenuItem
        '
        Me.MyComputerIPToolStripMenuItem.Name = "MyComputerIPToolStripMenuItem"
        Me.MyComputerIPToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.MyComputerIPToolStripMenuItem.Text = "My Computer &IP"
        '
        'PINGToolStripMenuItem
        '
        Me.PINGToolStripMenuItem.Name = "PINGToolStripMenuItem"
        Me.PINGToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PINGToolStripMenuItem.Text = "&PING"
        '
        'RebootUnitToolStripMenuItem
        '
        Me.RebootUnitToolStripMenuItem.Name = "RebootUnitToolStripMenuItem"
        Me.RebootUnitToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.RebootUnitToolStripMenuItem.Text = "&Reboot Unit"
        '
        'EnableAllButtonsToolStripMenuItem
        '
        Me.EnableAllButtonsToolStripMenuItem.Name = "EnableAllButtonsToolStripMenuItem"
        Me.EnableAllButtonsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.EnableAllButtonsToolStripMenuItem.Text = "E&nable All Buttons"
        Me.EnableAllButtonsToolStripMenuItem.Visible = False
        '
        'ResetToDefaultsToolStripMenuItem
        '
        Me.ResetToDefaultsToolStripMenuItem.Name = "ResetToDefaultsToolStripMenuItem"
        Me.ResetToDefaultsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ResetToDefaultsToolStripMenuItem.Text = "Reset Hardware To &Defaults"
        '
        'BroadcastConnectionToolStripMenuItem
        '
        Me.BroadcastConnectionToolStripMenuItem.Name = "BroadcastConnectionToolStripMenuItem"
        Me.BroadcastConnectionToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.BroadcastConnectionToolStripMenuItem.Text = "&Broadcast Connection"
        '
        'CallMonitoringToolStripMenuItem
        '
        Me.CallMonitoringToolStripMenuItem.Name = "CallMonitoringToolStripMenuItem"
        Me.CallMonitoringToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.CallMonitoringToolStripMenuItem.Text = "&Call Processing"
        '
        'FindVertexPortToolStripMenuItem
        '
        Me.FindVertexPortToolStripMenuItem.Name = "FindVertexPortToolStripMenuItem"
        Me.FindVertexPortToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.FindVertexPortToolStripMenuItem.Text = "&Find Vertex Port"
        '
        'ARPTableToolStripMenuItem
        '
        Me.ARPTableToolStripMenuItem.Name = "ARPTableToolStripMenuItem"
        Me.ARPTableToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ARPTableToolStripMenuItem.Text = "ARP Table"
        '
        'PortTestToolStripMenuItem
        '
        Me.PortTestToolStripMenuItem.Name = "PortTestToolStripMenuItem"
        Me.PortTestToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PortTestToolStripMenuItem.Text = "P&ort Test"
        '
        'SetVertexToComputerTimeToolStripMenuItem
        '
        Me.SetVertexToComputerTimeToolStripMenuItem.Name = "SetVertexToComputerTimeToolStripMenuItem"
        Me.SetVertexToComputerTimeToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SetVertexToComputerTimeToolStripMenuItem.Text = "Set Vertex to PC Time"
        '
        'VPNSettingsToolStripMenuItem
        '
        Me.VPNSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbVPN})
        Me.VPNSettingsToolStripMenuItem.Name = "VPNSettingsToolStripMenuItem"
        Me.VPNSettingsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.VPNSettingsToolStripMenuItem.Text = "VPN Call Records"
        Me.VPNSettingsToolStripMenuItem.Visible = False
        '
        'cbVPN
        '
        Me.cbVPN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVPN.Items.AddRange(New Object() {"VPN OFF", "VPN ON"})
        Me.cbVPN.Name = "cbVPN"
        Me.cbVPN.Size = New System.Drawing.Size(121, 23)
        '
        'UpdateFirmwareToolStripMenuItem
        '
        Me.UpdateFirmwareToolStripMenuItem.Name = "UpdateFirmwareToolStripMenuItem"
        Me.UpdateFirmwareToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.UpdateFirmwareToolStripMenuItem.Text = "Update &Firmware"
        '
        'FiltersToolStripMenuItem
        '
        Me.FiltersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CallRecordsToolStripMenuItem, Me.SerialDataToolStripMenuItem, Me.ToolStripSeparator1, Me.AllRawDataToolStripMenuItem})
        Me.FiltersToolStripMenuItem.Name = "FiltersToolStripMenuItem"
        Me.FiltersToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.FiltersToolStripMenuItem.Text = "&Monitor"
        '
        'CallRecordsToolStripMenuItem
        '
        Me.CallRecordsToolStripMenuItem.Name = "CallRecordsToolStripMenuItem"
        Me.CallRecordsToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.CallRecordsToolStripMenuItem.Text = "&Call Records"
        '
        'SerialDataToolStripMenuItem
        '
        Me.SerialDataToolStripMenuItem.Enabled = False
        Me.SerialDataToolStripMenuItem.Name = "SerialDataToolStripMenuItem"
        Me.SerialDataToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.SerialDataToolStripMenuItem.Text = "&Serial Data"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(136, 6)
        '
        'AllRawDataToolStripMenuItem
        '
        Me.AllRawDataToolStripMenuItem.Name = "AllRawDataToolStripMenuItem"
        Me.AllRawDataToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.AllRawDataToolStripMenuItem.Text = "&Raw Data"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadMeToolStripMenuItem, Me.InstallationGuideToolStripMenuItem, Me.FrequentlyAskedQuestionsToolStripMenuItem, Me.ToolStripSeparator3, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ReadMeToolStripMenuItem
        '
        Me.ReadMeToolStripMenuItem.Name = "ReadMeToolStripMenuItem"
        Me.ReadMeToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ReadMeToolStripMenuItem.Text = "&Manual"
        '
        'InstallationGuideToolStripMenuItem
        '
        Me.InstallationGuideToolStripMenuItem.Name = "InstallationGuideToolStripMenuItem"
        Me.InstallationGuideToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.InstallationGuideToolStripMenuItem.Text = "&Installation Guide"
        '
        'FrequentlyAskedQuestionsToolStripMenuItem
        '
        Me.FrequentlyAskedQuestionsToolStripMenuItem.Name = "FrequentlyAskedQuestionsToolStripMenuItem"
        Me.FrequentlyAskedQuestionsToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.FrequentlyAskedQuestionsToolStripMenuItem.Text = "Common Tech Support Questions"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(250, 6)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "&Check For Updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StationRoutingToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.DebugToolStripMenuItem.Text = "Debug"
        Me.DebugToolStripMenuItem.Visible = False
        '
        'StationRoutingToolStripMenuItem
        '
        Me.StationRoutingToolStripMenuItem.Name = "StationRoutingToolStripMenuItem"
        Me.StationRoutingToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.StationRoutingToolStripMenuItem.Text = "Station Routing"
        '
        'tpGroupRouting
        '
        Me.tpGroupRouting.Controls.Add(Me.StationRoutingHelp)
        Me.tpGroupRouting.Controls.Add(Me.btSendGRData)
        Me.tpGroupRouting.Controls.Add(Me.btGetGRData)
        Me.tpGroupRouting.Controls.Add(Me.btEditRoutingTable)
        Me.tpGroupRouting.Controls.Add(Me.dgvMainRoutingTable)
        Me.tpGroupRouting.Controls.Add(Me.lbGroupRoutingHelp)
        Me.tpGroupRouting.Controls.Add(Me.Label50)
        Me.tpGroupRouting.Location = New System.Drawing.Point(4, 22)
        Me.tpGroupRouting.Name = "tpGroupRouting"
        Me.tpGroupRouting.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGroupRouting.Size = New System.Drawing.Size(563, 457)
        Me.tpGroupRouting.TabIndex = 3
        Me.tpGroupRouting.Text = "Station Routing"
        Me.tpGroupRouting.UseVisualStyleBackColor = True
        '
        'StationRoutingHelp
        '
        Me.StationRoutingHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.StationRoutingHelp.Image = Global.My.Resources.Resources.Help
        Me.StationRoutingHelp.Location = New System.Drawing.Point(185, 3)
        Me.StationRoutingHelp.Name = "StationRoutingHelp"
        Me.StationRoutingHelp.Size = New System.Drawing.Size(19, 20)
        Me.StationRoutingHelp.TabIndex = 120
        Me.StationRoutingHelp.TabStop = False
        '
        'btSendGRData
        '
        Me.btSendGRData.Enabled = False
        Me.btSendGRData.Location = New System.Drawing.Point(475, 179)
        Me.btSendGRData.Name = "btSendGRData"
        Me.btSendGRData.Size = New System.Drawing.Size(82, 45)
        Me.btSendGRData.TabIndex = 18
        Me.btSendGRData.Text = "Save to Vertex"
        Me.btSendGRData.UseVisualStyleBackColor = True
        '
        'btGetGRData
        '
        Me.btGetGRData.Location = New System.Drawing.Point(476, 384)
        Me.btGetGRData.Name = "btGetGRData"
        Me.btGetGRData.Size = New System.Drawing.Size(82, 45)
        Me.btGetGRData.TabIndex = 17
        Me.btGetGRData.Text = "Get from Vertex"
        Me.btGetGRData.UseVisualStyleBackColor = True
        '
        'btEditRoutingTable
        '
        Me.btEditRoutingTable.Location = New System.Drawing.Point(475, 100)
        Me.btEditRoutingTable.Name = "btEditRoutingTable"
        Me.btEditRoutingTable.Size = New System.Drawing.Size(82, 50)
        Me.btEditRoutingTable.TabIndex = 16
        Me.btEditRoutingTable.Text = "Create/Edit Routing Table"
        Me.btEditRoutingTable.UseVisualStyleBackColor = True
        '
        'dgvMainRoutingTable
        '
        Me.dgvMainRoutingTable.AllowUserToAddRows = False
        Me.dgvMainRoutingTable.AllowUserToDeleteRows = False
        Me.dgvMainRoutingTable.AllowUserToResizeColumns = False
        Me.dgvMainRoutingTable.AllowUserToResizeRows = False
        Me.dgvMainRoutingTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMainRoutingTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stationName, Me.computerIP, Me.phoneMac, Me.phoneId})
        Me.dgvMainRoutingTable.Location = New System.Drawing.Point(6, 100)
        Me.dgvMainRoutingTable.Name = "dgvMainRoutingTable"
        Me.dgvMainRoutingTable.ReadOnly = True
        Me.dgvMainRoutingTable.RowHeadersVisible = False
        Me.dgvMainRoutingTable.Size = New System.Drawing.Size(463, 341)
        Me.dgvMainRoutingTable.TabIndex = 15
        '
        'stationName
        '
        Me.stationName.Frozen = True
        Me.stationName.HeaderText = "Name"
        Me.stationName.Name = "stationName"
        Me.stationName.ReadOnly = True
        Me.stationName.Width = 80
        '
        'computerIP
        '
        Me.computerIP.Frozen = True
        Me.computerIP.HeaderText = "Computer IP"
        Me.computerIP.Name = "computerIP"
        Me.computerIP.ReadOnly = True
        '
        'phoneMac
        '
        Me.phoneMac.Frozen = True
        Me.phoneMac.HeaderText = "Phone MAC"
        Me.phoneMac.Name = "phoneMac"
        Me.phoneMac.ReadOnly = True
        Me.phoneMac.Width = 110
        '
        'phoneId
        '
        Me.phoneId.Frozen = True
        Me.phoneId.HeaderText = "Phone ID"
        Me.phoneId.Name = "phoneId"
        Me.phoneId.ReadOnly = True
        Me.phoneId.Width = 125
        '
        'lbGroupRoutingHelp
        '
        Me.lbGroupRoutingHelp.AutoSize = True
        Me.lbGroupRoutingHelp.Location = New System.Drawing.Point(13, 22)
        Me.lbGroupRoutingHelp.Name = "lbGroupRoutingHelp"
        Me.lbGroupRoutingHelp.Size = New System.Drawing.Size(158, 13)
        Me.lbGroupRoutingHelp.TabIndex = 12
        Me.lbGroupRoutingHelp.Text = "Form Load Event holds this text."
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(13, 79)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(239, 13)
        Me.Label50.TabIndex = 11
        Me.Label50.Text = "Computers must use Static IP Addresses."
        '
        'tpAdvancedOptions
        '
        Me.tpAdvancedOptions.Controls.Add(Me.GroupBox6)
        Me.tpAdvancedOptions.Controls.Add(Me.gbRawCapture)
        Me.tpAdvancedOptions.Controls.Add(Me.GroupBox5)
        Me.tpAdvancedOptions.Controls.Add(Me.AdvancedHelp)
        Me.tpAdvancedOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpAdvancedOptions.Name = "tpAdvancedOptions"
        Me.tpAdvancedOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdvancedOptions.Size = New System.Drawing.Size(563, 457)
        Me.tpAdvancedOptions.TabIndex = 4
        Me.tpAdvancedOptions.Text = "Advanced"
        Me.tpAdvancedOptions.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnSaveLnOffset)
        Me.GroupBox6.Controls.Add(Me.lbLineOffset)
        Me.GroupBox6.Controls.Add(Me.ndLineOffset)
        Me.GroupBox6.Controls.Add(Me.btnSetDups)
        Me.GroupBox6.Controls.Add(Me.lbDups)
        Me.GroupBox6.Controls.Add(Me.ndMultiPackets)
        Me.GroupBox6.Controls.Add(Me.btVoipPhonesDevices)
        Me.GroupBox6.Controls.Add(Me.btSIPCallData)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(9, 388)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(548, 63)
        Me.GroupBox6.TabIndex = 124
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Other Tools"
        '
        'btnSaveLnOffset
        '
        Me.btnSaveLnOffset.Enabled = False
        Me.btnSaveLnOffset.Location = New System.Drawing.Point(317, 23)
        Me.btnSaveLnOffset.Name = "btnSaveLnOffset"
        Me.btnSaveLnOffset.Size = New System.Drawing.Size(65, 23)
        Me.btnSaveLnOffset.TabIndex = 130
        Me.btnSaveLnOffset.Text = "Set Offset"
        Me.btnSaveLnOffset.UseVisualStyleBackColor = True
        '
        'lbLineOffset
        '
        Me.lbLineOffset.AutoSize = True
        Me.lbLineOffset.Enabled = False
        Me.lbLineOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLineOffset.Location = New System.Drawing.Point(202, 28)
        Me.lbLineOffset.Name = "lbLineOffset"
        Me.lbLineOffset.Size = New System.Drawing.Size(68, 13)
        Me.lbLineOffset.TabIndex = 131
        Me.lbLineOffset.Text = "Starting Ln #"
        '
        'ndLineOffset
        '
        Me.ndLineOffset.Enabled = False
        Me.ndLineOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ndLineOffset.Location = New System.Drawing.Point(276, 25)
        Me.ndLineOffset.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ndLineOffset.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndLineOffset.Name = "ndLineOffset"
        Me.ndLineOffset.Size = New System.Drawing.Size(35, 20)
        Me.ndLineOffset.TabIndex = 132
        Me.ndLineOffset.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnSetDups
        '
        Me.btnSetDups.Enabled = False
        Me.btnSetDups.Location = New System.Drawing.Point(472, 23)
        Me.btnSetDups.Name = "btnSetDups"
        Me.btnSetDups.Size = New System.Drawing.Size(70, 23)
        Me.btnSetDups.TabIndex = 3
        Me.btnSetDups.Text = "Set Dups"
        Me.btnSetDups.UseVisualStyleBackColor = True
        '
        'lbDups
        '
        Me.lbDups.AutoSize = True
        Me.lbDups.Enabled = False
        Me.lbDups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDups.Location = New System.Drawing.Point(401, 27)
        Me.lbDups.Name = "lbDups"
        Me.lbDups.Size = New System.Drawing.Size(32, 13)
        Me.lbDups.TabIndex = 128
        Me.lbDups.Text = "Dups"
        '
        'ndMultiPackets
        '
        Me.ndMultiPackets.Enabled = False
        Me.ndMultiPackets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ndMultiPackets.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ndMultiPackets.Location = New System.Drawing.Point(438, 25)
        Me.ndMultiPackets.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ndMultiPackets.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ndMultiPackets.Name = "ndMultiPackets"
        Me.ndMultiPackets.Size = New System.Drawing.Size(28, 20)
        Me.ndMultiPackets.TabIndex = 128
        Me.ndMultiPackets.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'btVoipPhonesDevices
        '
        Me.btVoipPhonesDevices.Enabled = False
        Me.btVoipPhonesDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVoipPhonesDevices.Location = New System.Drawing.Point(6, 24)
        Me.btVoipPhonesDevices.Name = "btVoipPhonesDevices"
        Me.btVoipPhonesDevices.Size = New System.Drawing.Size(61, 23)
        Me.btVoipPhonesDevices.TabIndex = 124
        Me.btVoipPhonesDevices.Text = "Phones"
        Me.btVoipPhonesDevices.UseVisualStyleBackColor = True
        '
        'btSIPCallData
        '
        Me.btSIPCallData.Enabled = False
        Me.btSIPCallData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSIPCallData.Location = New System.Drawing.Point(73, 24)
        Me.btSIPCallData.Name = "btSIPCallData"
        Me.btSIPCallData.Size = New System.Drawing.Size(61, 23)
        Me.btSIPCallData.TabIndex = 123
        Me.btSIPCallData.Text = "Call Flow"
        Me.btSIPCallData.UseVisualStyleBackColor = True
        '
        'gbRawCapture
        '
        Me.gbRawCapture.Controls.Add(Me.btnCopyRecent)
        Me.gbRawCapture.Controls.Add(Me.btnViewWiresharkFiles)
        Me.gbRawCapture.Controls.Add(Me.Label21)
        Me.gbRawCapture.Controls.Add(Me.lbPacketCountRTP)
        Me.gbRawCapture.Controls.Add(Me.ckbDebug)
        Me.gbRawCapture.Controls.Add(Me.Label39)
        Me.gbRawCapture.Controls.Add(Me.lbPacketCountSIP)
        Me.gbRawCapture.Controls.Add(Me.tbSIPDumpPassword)
        Me.gbRawCapture.Controls.Add(Me.Label19)
        Me.gbRawCapture.Controls.Add(Me.Label37)
        Me.gbRawCapture.Controls.Add(Me.Label16)
        Me.gbRawCapture.Controls.Add(Me.lbDumpStatus)
        Me.gbRawCapture.Controls.Add(Me.Panel3)
        Me.gbRawCapture.Controls.Add(Me.Label18)
        Me.gbRawCapture.Controls.Add(Me.pbSipDump)
        Me.gbRawCapture.Controls.Add(Me.lbPacketCountAll)
        Me.gbRawCapture.Controls.Add(Me.btRCStop)
        Me.gbRawCapture.Controls.Add(Me.btRCCancel)
        Me.gbRawCapture.Controls.Add(Me.btRCStart)
        Me.gbRawCapture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRawCapture.Location = New System.Drawing.Point(9, 99)
        Me.gbRawCapture.Name = "gbRawCapture"
        Me.gbRawCapture.Size = New System.Drawing.Size(548, 283)
        Me.gbRawCapture.TabIndex = 122
        Me.gbRawCapture.TabStop = False
        Me.gbRawCapture.Text = " Network Packet Capture       "
        '
        'btnCopyRecent
        '
        Me.btnCopyRecent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyRecent.Location = New System.Drawing.Point(149, 209)
        Me.btnCopyRecent.Name = "btnCopyRecent"
        Me.btnCopyRecent.Size = New System.Drawing.Size(118, 23)
        Me.btnCopyRecent.TabIndex = 132
        Me.btnCopyRecent.Text = "Copy Recent Capture"
        Me.btnCopyRecent.UseVisualStyleBackColor = True
        '
        'btnViewWiresharkFiles
        '
        Me.btnViewWiresharkFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewWiresharkFiles.Location = New System.Drawing.Point(25, 209)
        Me.btnViewWiresharkFiles.Name = "btnViewWiresharkFiles"
        Me.btnViewWiresharkFiles.Size = New System.Drawing.Size(118, 23)
        Me.btnViewWiresharkFiles.TabIndex = 131
        Me.btnViewWiresharkFiles.Text = "View Captures"
        Me.btnViewWiresharkFiles.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(222, 146)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 129
        Me.Label21.Text = "RTP"
        '
        'lbPacketCountRTP
        '
        Me.lbPacketCountRTP.AutoSize = True
        Me.lbPacketCountRTP.BackColor = System.Drawing.Color.Transparent
        Me.lbPacketCountRTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPacketCountRTP.ForeColor = System.Drawing.Color.DarkRed
        Me.lbPacketCountRTP.Location = New System.Drawing.Point(260, 144)
        Me.lbPacketCountRTP.Name = "lbPacketCountRTP"
        Me.lbPacketCountRTP.Size = New System.Drawing.Size(15, 16)
        Me.lbPacketCountRTP.TabIndex = 128
        Me.lbPacketCountRTP.Text = "0"
        '
        'ckbDebug
        '
        Me.ckbDebug.AutoSize = True
        Me.ckbDebug.Location = New System.Drawing.Point(477, 116)
        Me.ckbDebug.Name = "ckbDebug"
        Me.ckbDebug.Size = New System.Drawing.Size(58, 17)
        Me.ckbDebug.TabIndex = 127
        Me.ckbDebug.Text = "Debug"
        Me.ckbDebug.UseVisualStyleBackColor = True
        Me.ckbDebug.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(22, 47)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(56, 13)
        Me.Label39.TabIndex = 5
        Me.Label39.Text = "Password:"
        '
        'lbPacketCountSIP
        '
        Me.lbPacketCountSIP.AutoSize = True
        Me.lbPacketCountSIP.BackColor = System.Drawing.Color.Transparent
        Me.lbPacketCountSIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPacketCountSIP.ForeColor = System.Drawing.Color.DarkRed
        Me.lbPacketCountSIP.Location = New System.Drawing.Point(153, 144)
        Me.lbPacketCountSIP.Name = "lbPacketCountSIP"
        Me.lbPacketCountSIP.Size = New System.Drawing.Size(15, 16)
        Me.lbPacketCountSIP.TabIndex = 36
        Me.lbPacketCountSIP.Text = "0"
        '
        'tbSIPDumpPassword
        '
        Me.tbSIPDumpPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSIPDumpPassword.Location = New System.Drawing.Point(84, 44)
        Me.tbSIPDumpPassword.MaxLength = 32
        Me.tbSIPDumpPassword.Name = "tbSIPDumpPassword"
        Me.tbSIPDumpPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbSIPDumpPassword.Size = New System.Drawing.Size(80, 20)
        Me.tbSIPDumpPassword.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(342, 146)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "Other"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(22, 23)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(344, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "This should only be used with the help of a FenmeMex representative."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(123, 146)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 13)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "SIP"
        '
        'lbDumpStatus
        '
        Me.lbDumpStatus.AutoSize = True
        Me.lbDumpStatus.Enabled = False
        Me.lbDumpStatus.Location = New System.Drawing.Point(474, 185)
        Me.lbDumpStatus.Name = "lbDumpStatus"
        Me.lbDumpStatus.Size = New System.Drawing.Size(21, 13)
        Me.lbDumpStatus.TabIndex = 6
        Me.lbDumpStatus.Text = "Off"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ckbMonitorSIP)
        Me.Panel3.Controls.Add(Me.rbCaptureSIP)
        Me.Panel3.Controls.Add(Me.AppendixCHelp)
        Me.Panel3.Controls.Add(Me.rbCaptureBootup)
        Me.Panel3.Controls.Add(Me.rbCaptureAll)
        Me.Panel3.Location = New System.Drawing.Point(0, 67)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(511, 31)
        Me.Panel3.TabIndex = 32
        '
        'ckbMonitorSIP
        '
        Me.ckbMonitorSIP.AutoSize = True
        Me.ckbMonitorSIP.Checked = True
        Me.ckbMonitorSIP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbMonitorSIP.Enabled = False
        Me.ckbMonitorSIP.Location = New System.Drawing.Point(55, 11)
        Me.ckbMonitorSIP.Name = "ckbMonitorSIP"
        Me.ckbMonitorSIP.Size = New System.Drawing.Size(111, 17)
        Me.ckbMonitorSIP.TabIndex = 126
        Me.ckbMonitorSIP.Text = "Monitor SIP w/ All"
        Me.ckbMonitorSIP.UseVisualStyleBackColor = True
        '
        'rbCaptureSIP
        '
        Me.rbCaptureSIP.AutoSize = True
        Me.rbCaptureSIP.Enabled = False
        Me.rbCaptureSIP.Location = New System.Drawing.Point(172, 10)
        Me.rbCaptureSIP.Name = "rbCaptureSIP"
        Me.rbCaptureSIP.Size = New System.Drawing.Size(102, 17)
        Me.rbCaptureSIP.TabIndex = 21
        Me.rbCaptureSIP.Text = "SIP/RTP Export"
        Me.rbCaptureSIP.UseVisualStyleBackColor = True
        '
        'AppendixCHelp
        '
        Me.AppendixCHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AppendixCHelp.Image = Global.My.Resources.Resources.Help
        Me.AppendixCHelp.Location = New System.Drawing.Point(487, 10)
        Me.AppendixCHelp.Name = "AppendixCHelp"
        Me.AppendixCHelp.Size = New System.Drawing.Size(19, 20)
        Me.AppendixCHelp.TabIndex = 125
        Me.AppendixCHelp.TabStop = False
        '
        'rbCaptureBootup
        '
        Me.rbCaptureBootup.AutoSize = True
        Me.rbCaptureBootup.Enabled = False
        Me.rbCaptureBootup.Location = New System.Drawing.Point(280, 10)
        Me.rbCaptureBootup.Name = "rbCaptureBootup"
        Me.rbCaptureBootup.Size = New System.Drawing.Size(205, 17)
        Me.rbCaptureBootup.TabIndex = 23
        Me.rbCaptureBootup.Text = "Bootup (requires special configuration)"
        Me.rbCaptureBootup.UseVisualStyleBackColor = True
        '
        'rbCaptureAll
        '
        Me.rbCaptureAll.AutoSize = True
        Me.rbCaptureAll.Checked = True
        Me.rbCaptureAll.Enabled = False
        Me.rbCaptureAll.Location = New System.Drawing.Point(13, 10)
        Me.rbCaptureAll.Name = "rbCaptureAll"
        Me.rbCaptureAll.Size = New System.Drawing.Size(36, 17)
        Me.rbCaptureAll.TabIndex = 22
        Me.rbCaptureAll.TabStop = True
        Me.rbCaptureAll.Text = "All"
        Me.rbCaptureAll.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(22, 146)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Packets Captured:"
        '
        'pbSipDump
        '
        Me.pbSipDump.Location = New System.Drawing.Point(25, 180)
        Me.pbSipDump.Name = "pbSipDump"
        Me.pbSipDump.Size = New System.Drawing.Size(445, 23)
        Me.pbSipDump.TabIndex = 13
        '
        'lbPacketCountAll
        '
        Me.lbPacketCountAll.AutoSize = True
        Me.lbPacketCountAll.BackColor = System.Drawing.Color.Transparent
        Me.lbPacketCountAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPacketCountAll.ForeColor = System.Drawing.Color.DarkRed
        Me.lbPacketCountAll.Location = New System.Drawing.Point(386, 144)
        Me.lbPacketCountAll.Name = "lbPacketCountAll"
        Me.lbPacketCountAll.Size = New System.Drawing.Size(15, 16)
        Me.lbPacketCountAll.TabIndex = 24
        Me.lbPacketCountAll.Text = "0"
        '
        'btRCStop
        '
        Me.btRCStop.Enabled = False
        Me.btRCStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRCStop.Location = New System.Drawing.Point(135, 112)
        Me.btRCStop.Name = "btRCStop"
        Me.btRCStop.Size = New System.Drawing.Size(119, 23)
        Me.btRCStop.TabIndex = 16
        Me.btRCStop.Text = "Stop and Save"
        Me.btRCStop.UseVisualStyleBackColor = True
        '
        'btRCCancel
        '
        Me.btRCCancel.Enabled = False
        Me.btRCCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRCCancel.Location = New System.Drawing.Point(260, 112)
        Me.btRCCancel.Name = "btRCCancel"
        Me.btRCCancel.Size = New System.Drawing.Size(93, 23)
        Me.btRCCancel.TabIndex = 15
        Me.btRCCancel.Text = "Cancel"
        Me.btRCCancel.UseVisualStyleBackColor = True
        '
        'btRCStart
        '
        Me.btRCStart.Enabled = False
        Me.btRCStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRCStart.Location = New System.Drawing.Point(25, 112)
        Me.btRCStart.Name = "btRCStart"
        Me.btRCStart.Size = New System.Drawing.Size(104, 23)
        Me.btRCStart.TabIndex = 14
        Me.btRCStart.Text = "Start"
        Me.btRCStart.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnSetSigFormat)
        Me.GroupBox5.Controls.Add(Me.cbSigFormat)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(9, 26)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(548, 67)
        Me.GroupBox5.TabIndex = 48
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Diagnostic Mode"
        '
        'btnSetSigFormat
        '
        Me.btnSetSigFormat.Location = New System.Drawing.Point(404, 25)
        Me.btnSetSigFormat.Name = "btnSetSigFormat"
        Me.btnSetSigFormat.Size = New System.Drawing.Size(101, 23)
        Me.btnSetSigFormat.TabIndex = 2
        Me.btnSetSigFormat.Text = "Set Format"
        Me.btnSetSigFormat.UseVisualStyleBackColor = True
        '
        'cbSigFormat
        '
        Me.cbSigFormat.FormattingEnabled = True
        Me.cbSigFormat.Items.AddRange(New Object() {"Standard", "Slow Start SDP & Frag. TCP"})
        Me.cbSigFormat.Location = New System.Drawing.Point(135, 27)
        Me.cbSigFormat.Name = "cbSigFormat"
        Me.cbSigFormat.Size = New System.Drawing.Size(260, 21)
        Me.cbSigFormat.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(111, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "VoIP Signaling Format"
        '
        'AdvancedHelp
        '
        Me.AdvancedHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AdvancedHelp.Image = Global.My.Resources.Resources.Help
        Me.AdvancedHelp.Location = New System.Drawing.Point(257, 6)
        Me.AdvancedHelp.Name = "AdvancedHelp"
        Me.AdvancedHelp.Size = New System.Drawing.Size(19, 20)
        Me.AdvancedHelp.TabIndex = 121
        Me.AdvancedHelp.TabStop = False
        '
        'tpDataFormat
        '
        Me.tpDataFormat.Controls.Add(Me.PictureBox2)
        Me.tpDataFormat.Controls.Add(Me.PictureBox1)
        Me.tpDataFormat.Controls.Add(Me.lbOmitLeadingChars)
        Me.tpDataFormat.Controls.Add(Me.ndOmitLeadingChars)
        Me.tpDataFormat.Controls.Add(Me.lbOmitLeadingDigits)
        Me.tpDataFormat.Controls.Add(Me.ndOmitLeadingDigits)
        Me.tpDataFormat.Controls.Add(Me.ckbCallParking)
        Me.tpDataFormat.Controls.Add(Me.ckbPJFormat)
        Me.tpDataFormat.Controls.Add(Me.ckbExtDigits)
        Me.tpDataFormat.Controls.Add(Me.Label23)
        Me.tpDataFormat.Controls.Add(Me.ndExtDigits)
        Me.tpDataFormat.Controls.Add(Me.Label22)
        Me.tpDataFormat.Controls.Add(Me.Button1)
        Me.tpDataFormat.Controls.Add(Me.ckbExtraSipFields)
        Me.tpDataFormat.Controls.Add(Me.Label11)
        Me.tpDataFormat.Controls.Add(Me.Panel2)
        Me.tpDataFormat.Controls.Add(Me.ipDestination)
        Me.tpDataFormat.Controls.Add(Me.Label8)
        Me.tpDataFormat.Controls.Add(Me.Label7)
        Me.tpDataFormat.Controls.Add(Me.Label6)
        Me.tpDataFormat.Controls.Add(Me.Label5)
        Me.tpDataFormat.Controls.Add(Me.ckbDollar)
        Me.tpDataFormat.Controls.Add(Me.Panel1)
        Me.tpDataFormat.Controls.Add(Me.ckbDetailed)
        Me.tpDataFormat.Controls.Add(Me.ckbOutbound)
        Me.tpDataFormat.Controls.Add(Me.Label4)
        Me.tpDataFormat.Controls.Add(Me.ckbLimitedFormat)
        Me.tpDataFormat.Controls.Add(Me.ipCallAccounting)
        Me.tpDataFormat.Controls.Add(Me.ckbCallAccounting)
        Me.tpDataFormat.Controls.Add(Me.rbSerial)
        Me.tpDataFormat.Controls.Add(Me.rbBroadcast)
        Me.tpDataFormat.Controls.Add(Me.rbSR)
        Me.tpDataFormat.Controls.Add(Me.Label62)
        Me.tpDataFormat.Controls.Add(Me.Label56)
        Me.tpDataFormat.Controls.Add(Me.btSetDataFormatting)
        Me.tpDataFormat.Controls.Add(Me.lbSerialPortFormat)
        Me.tpDataFormat.Controls.Add(Me.lbFormat1)
        Me.tpDataFormat.Controls.Add(Me.picCallParkingHelp)
        Me.tpDataFormat.Controls.Add(Me.SIPFieldsHelp)
        Me.tpDataFormat.Controls.Add(Me.DataOutputHelp)
        Me.tpDataFormat.Location = New System.Drawing.Point(4, 22)
        Me.tpDataFormat.Name = "tpDataFormat"
        Me.tpDataFormat.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDataFormat.Size = New System.Drawing.Size(563, 457)
        Me.tpDataFormat.TabIndex = 2
        Me.tpDataFormat.Text = "Data Output"
        Me.tpDataFormat.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = Global.My.Resources.Resources.Help_Small
        Me.PictureBox2.Location = New System.Drawing.Point(476, 341)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(17, 21)
        Me.PictureBox2.TabIndex = 137
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = Global.My.Resources.Resources.Help_Small
        Me.PictureBox1.Location = New System.Drawing.Point(480, 385)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 21)
        Me.PictureBox1.TabIndex = 136
        Me.PictureBox1.TabStop = False
        '
        'lbOmitLeadingChars
        '
        Me.lbOmitLeadingChars.AutoSize = True
        Me.lbOmitLeadingChars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbOmitLeadingChars.Location = New System.Drawing.Point(367, 371)
        Me.lbOmitLeadingChars.Name = "lbOmitLeadingChars"
        Me.lbOmitLeadingChars.Size = New System.Drawing.Size(132, 26)
        Me.lbOmitLeadingChars.TabIndex = 134
        Me.lbOmitLeadingChars.Text = "Ignore Leading Characters" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Caller ID Name Field"
        '
        'ndOmitLeadingChars
        '
        Me.ndOmitLeadingChars.Enabled = False
        Me.ndOmitLeadingChars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ndOmitLeadingChars.Location = New System.Drawing.Point(321, 375)
        Me.ndOmitLeadingChars.Maximum = New Decimal(New Integer() {29, 0, 0, 0})
        Me.ndOmitLeadingChars.Name = "ndOmitLeadingChars"
        Me.ndOmitLeadingChars.Size = New System.Drawing.Size(40, 20)
        Me.ndOmitLeadingChars.TabIndex = 135
        Me.ndOmitLeadingChars.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbOmitLeadingDigits
        '
        Me.lbOmitLeadingDigits.AutoSize = True
        Me.lbOmitLeadingDigits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbOmitLeadingDigits.Location = New System.Drawing.Point(367, 334)
        Me.lbOmitLeadingDigits.Name = "lbOmitLeadingDigits"
        Me.lbOmitLeadingDigits.Size = New System.Drawing.Size(107, 26)
        Me.lbOmitLeadingDigits.TabIndex = 132
        Me.lbOmitLeadingDigits.Text = "Ignore Leading Digits" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Phone Number"
        '
        'ndOmitLeadingDigits
        '
        Me.ndOmitLeadingDigits.Enabled = False
        Me.ndOmitLeadingDigits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ndOmitLeadingDigits.Location = New System.Drawing.Point(321, 338)
        Me.ndOmitLeadingDigits.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.ndOmitLeadingDigits.Name = "ndOmitLeadingDigits"
        Me.ndOmitLeadingDigits.Size = New System.Drawing.Size(40, 20)
        Me.ndOmitLeadingDigits.TabIndex = 133
        Me.ndOmitLeadingDigits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbCallParking
        '
        Me.ckbCallParking.AutoSize = True
        Me.ckbCallParking.Location = New System.Drawing.Point(24, 380)
        Me.ckbCallParking.Name = "ckbCallParking"
        Me.ckbCallParking.Size = New System.Drawing.Size(105, 17)
        Me.ckbCallParking.TabIndex = 130
        Me.ckbCallParking.Text = "Call Parking Flag"
        Me.ckbCallParking.UseVisualStyleBackColor = True
        '
        'ckbPJFormat
        '
        Me.ckbPJFormat.AutoCheck = False
        Me.ckbPJFormat.AutoSize = True
        Me.ckbPJFormat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbPJFormat.Location = New System.Drawing.Point(219, 416)
        Me.ckbPJFormat.Name = "ckbPJFormat"
        Me.ckbPJFormat.Size = New System.Drawing.Size(80, 17)
        Me.ckbPJFormat.TabIndex = 129
        Me.ckbPJFormat.Text = "PJ's Format"
        Me.ckbPJFormat.UseVisualStyleBackColor = True
        Me.ckbPJFormat.Visible = False
        '
        'ckbExtDigits
        '
        Me.ckbExtDigits.AutoCheck = False
        Me.ckbExtDigits.AutoSize = True
        Me.ckbExtDigits.Location = New System.Drawing.Point(24, 333)
        Me.ckbExtDigits.Name = "ckbExtDigits"
        Me.ckbExtDigits.Size = New System.Drawing.Size(166, 17)
        Me.ckbExtDigits.TabIndex = 128
        Me.ckbExtDigits.Text = "Do not report Ext. to Ext. calls"
        Me.ckbExtDigits.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(173, 354)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 13)
        Me.Label23.TabIndex = 127
        Me.Label23.Text = "digit(s)"
        '
        'ndExtDigits
        '
        Me.ndExtDigits.Location = New System.Drawing.Point(129, 352)
        Me.ndExtDigits.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ndExtDigits.Name = "ndExtDigits"
        Me.ndExtDigits.Size = New System.Drawing.Size(38, 20)
        Me.ndExtDigits.TabIndex = 126
        Me.ndExtDigits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ndExtDigits.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(19, 354)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(105, 13)
        Me.Label22.TabIndex = 125
        Me.Label22.Text = "Length of extensions"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(373, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 123
        Me.Button1.Text = "Software Format Selector"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ckbExtraSipFields
        '
        Me.ckbExtraSipFields.AutoCheck = False
        Me.ckbExtraSipFields.AutoSize = True
        Me.ckbExtraSipFields.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbExtraSipFields.Location = New System.Drawing.Point(321, 416)
        Me.ckbExtraSipFields.Name = "ckbExtraSipFields"
        Me.ckbExtraSipFields.Size = New System.Drawing.Size(100, 17)
        Me.ckbExtraSipFields.TabIndex = 121
        Me.ckbExtraSipFields.Text = "Extra SIP Fields"
        Me.ckbExtraSipFields.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(318, 77)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(147, 13)
        Me.Label11.TabIndex = 120
        Me.Label11.Text = "(Only available via Serial Port)"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbDLBoth)
        Me.Panel2.Controls.Add(Me.rbDLEnd)
        Me.Panel2.Controls.Add(Me.rbDLStart)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Location = New System.Drawing.Point(306, 122)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(212, 94)
        Me.Panel2.TabIndex = 118
        '
        'rbDLBoth
        '
        Me.rbDLBoth.AutoSize = True
        Me.rbDLBoth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDLBoth.Location = New System.Drawing.Point(28, 72)
        Me.rbDLBoth.Name = "rbDLBoth"
        Me.rbDLBoth.Size = New System.Drawing.Size(155, 17)
        Me.rbDLBoth.TabIndex = 3
        Me.rbDLBoth.TabStop = True
        Me.rbDLBoth.Text = "Send at Both Start and End"
        Me.rbDLBoth.UseVisualStyleBackColor = True
        '
        'rbDLEnd
        '
        Me.rbDLEnd.AutoSize = True
        Me.rbDLEnd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDLEnd.Location = New System.Drawing.Point(28, 49)
        Me.rbDLEnd.Name = "rbDLEnd"
        Me.rbDLEnd.Size = New System.Drawing.Size(116, 17)
        Me.rbDLEnd.TabIndex = 2
        Me.rbDLEnd.TabStop = True
        Me.rbDLEnd.Text = "Send at End of Call"
        Me.rbDLEnd.UseVisualStyleBackColor = True
        '
        'rbDLStart
        '
        Me.rbDLStart.AutoSize = True
        Me.rbDLStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDLStart.Location = New System.Drawing.Point(28, 26)
        Me.rbDLStart.Name = "rbDLStart"
        Me.rbDLStart.Size = New System.Drawing.Size(119, 17)
        Me.rbDLStart.TabIndex = 1
        Me.rbDLStart.TabStop = True
        Me.rbDLStart.Text = "Send at Start of Call"
        Me.rbDLStart.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Data Stream Delivery"
        '
        'ipDestination
        '
        Me.ipDestination.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipDestination.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipDestination.HexIP = "FFFFFFFF"
        Me.ipDestination.Location = New System.Drawing.Point(109, 77)
        Me.ipDestination.Margin = New System.Windows.Forms.Padding(4)
        Me.ipDestination.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipDestination.Name = "ipDestination"
        Me.ipDestination.Size = New System.Drawing.Size(126, 20)
        Me.ipDestination.TabIndex = 117
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(46, 300)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "IP address"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(46, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "IP address"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(48, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 13)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "to VoIP phones in Station Routing Tab."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(207, 13)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "Static computer IP addresses are matched"
        '
        'ckbDollar
        '
        Me.ckbDollar.AutoSize = True
        Me.ckbDollar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbDollar.Location = New System.Drawing.Point(320, 292)
        Me.ckbDollar.Name = "ckbDollar"
        Me.ckbDollar.Size = New System.Drawing.Size(194, 30)
        Me.ckbDollar.TabIndex = 111
        Me.ckbDollar.Text = " Place ""$"" before data and remove " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " dashes fr" &
    "om phone number"
        Me.ckbDollar.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb1200)
        Me.Panel1.Controls.Add(Me.rb9600)
        Me.Panel1.Controls.Add(Me.rb38400)
        Me.Panel1.Location = New System.Drawing.Point(43, 196)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(79, 73)
        Me.Panel1.TabIndex = 110
        '
        'rb1200
        '
        Me.rb1200.AutoSize = True
        Me.rb1200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb1200.Enabled = False
        Me.rb1200.Location = New System.Drawing.Point(6, 3)
        Me.rb1200.Name = "rb1200"
        Me.rb1200.Size = New System.Drawing.Size(49, 17)
        Me.rb1200.TabIndex = 92
        Me.rb1200.Text = "1200"
        Me.rb1200.UseVisualStyleBackColor = True
        '
        'rb9600
        '
        Me.rb9600.AutoSize = True
        Me.rb9600.Checked = True
        Me.rb9600.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb9600.Enabled = False
        Me.rb9600.Location = New System.Drawing.Point(6, 26)
        Me.rb9600.Name = "rb9600"
        Me.rb9600.Size = New System.Drawing.Size(49, 17)
        Me.rb9600.TabIndex = 93
        Me.rb9600.TabStop = True
        Me.rb9600.Text = "9600"
        Me.rb9600.UseVisualStyleBackColor = True
        '
        'rb38400
        '
        Me.rb38400.AutoSize = True
        Me.rb38400.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb38400.Enabled = False
        Me.rb38400.Location = New System.Drawing.Point(6, 49)
        Me.rb38400.Name = "rb38400"
        Me.rb38400.Size = New System.Drawing.Size(55, 17)
        Me.rb38400.TabIndex = 94
        Me.rb38400.Text = "38400"
        Me.rb38400.UseVisualStyleBackColor = True
        '
        'ckbDetailed
        '
        Me.ckbDetailed.AutoSize = True
        Me.ckbDetailed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbDetailed.Location = New System.Drawing.Point(320, 261)
        Me.ckbDetailed.Name = "ckbDetailed"
        Me.ckbDetailed.Size = New System.Drawing.Size(119, 17)
        Me.ckbDetailed.TabIndex = 109
        Me.ckbDetailed.Text = "Send Detailed Data"
        Me.ckbDetailed.UseVisualStyleBackColor = True
        '
        'ckbOutbound
        '
        Me.ckbOutbound.AutoSize = True
        Me.ckbOutbound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbOutbound.Location = New System.Drawing.Point(320, 228)
        Me.ckbOutbound.Name = "ckbOutbound"
        Me.ckbOutbound.Size = New System.Drawing.Size(141, 17)
        Me.ckbOutbound.TabIndex = 108
        Me.ckbOutbound.Text = "Send Outgoing Call Info."
        Me.ckbOutbound.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(299, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 13)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Comprehensive Options"
        '
        'ckbLimitedFormat
        '
        Me.ckbLimitedFormat.AutoSize = True
        Me.ckbLimitedFormat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbLimitedFormat.Enabled = False
        Me.ckbLimitedFormat.Location = New System.Drawing.Point(301, 57)
        Me.ckbLimitedFormat.Name = "ckbLimitedFormat"
        Me.ckbLimitedFormat.Size = New System.Drawing.Size(94, 17)
        Me.ckbLimitedFormat.TabIndex = 104
        Me.ckbLimitedFormat.Text = "Limited Format"
        Me.ckbLimitedFormat.UseVisualStyleBackColor = True
        '
        'ipCallAccounting
        '
        Me.ipCallAccounting.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipCallAccounting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipCallAccounting.Enabled = False
        Me.ipCallAccounting.HexIP = "FFFFFFFF"
        Me.ipCallAccounting.Location = New System.Drawing.Point(109, 296)
        Me.ipCallAccounting.Margin = New System.Windows.Forms.Padding(4)
        Me.ipCallAccounting.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipCallAccounting.Name = "ipCallAccounting"
        Me.ipCallAccounting.Size = New System.Drawing.Size(126, 20)
        Me.ipCallAccounting.TabIndex = 103
        '
        'ckbCallAccounting
        '
        Me.ckbCallAccounting.AutoSize = True
        Me.ckbCallAccounting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ckbCallAccounting.Location = New System.Drawing.Point(24, 273)
        Me.ckbCallAccounting.Name = "ckbCallAccounting"
        Me.ckbCallAccounting.Size = New System.Drawing.Size(100, 17)
        Me.ckbCallAccounting.TabIndex = 102
        Me.ckbCallAccounting.Text = "Call Accounting"
        Me.ckbCallAccounting.UseVisualStyleBackColor = True
        '
        'rbSerial
        '
        Me.rbSerial.AutoSize = True
        Me.rbSerial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSerial.Location = New System.Drawing.Point(24, 160)
        Me.rbSerial.Name = "rbSerial"
        Me.rbSerial.Size = New System.Drawing.Size(73, 17)
        Me.rbSerial.TabIndex = 101
        Me.rbSerial.Text = "Serial Port"
        Me.rbSerial.UseVisualStyleBackColor = True
        '
        'rbBroadcast
        '
        Me.rbBroadcast.AutoSize = True
        Me.rbBroadcast.Checked = True
        Me.rbBroadcast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbBroadcast.Location = New System.Drawing.Point(24, 56)
        Me.rbBroadcast.Name = "rbBroadcast"
        Me.rbBroadcast.Size = New System.Drawing.Size(73, 17)
        Me.rbBroadcast.TabIndex = 100
        Me.rbBroadcast.TabStop = True
        Me.rbBroadcast.Text = "Broadcast"
        Me.rbBroadcast.UseVisualStyleBackColor = True
        '
        'rbSR
        '
        Me.rbSR.AutoSize = True
        Me.rbSR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSR.Location = New System.Drawing.Point(24, 106)
        Me.rbSR.Name = "rbSR"
        Me.rbSR.Size = New System.Drawing.Size(98, 17)
        Me.rbSR.TabIndex = 99
        Me.rbSR.Text = "Station Routing"
        Me.rbSR.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(128, 206)
        Me.Label62.MaximumSize = New System.Drawing.Size(135, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(135, 39)
        Me.Label62.TabIndex = 96
        Me.Label62.Text = "Most applications designed for FenmeMex serial devices use 9600 Baud."
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(46, 180)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(58, 13)
        Me.Label56.TabIndex = 95
        Me.Label56.Text = "Baud Rate"
        '
        'btSetDataFormatting
        '
        Me.btSetDataFormatting.Location = New System.Drawing.Point(51, 412)
        Me.btSetDataFormatting.Name = "btSetDataFormatting"
        Me.btSetDataFormatting.Size = New System.Drawing.Size(150, 23)
        Me.btSetDataFormatting.TabIndex = 88
        Me.btSetDataFormatting.Text = "Write Changes to Vertex Unit"
        Me.btSetDataFormatting.UseVisualStyleBackColor = True
        '
        'lbSerialPortFormat
        '
        Me.lbSerialPortFormat.AutoSize = True
        Me.lbSerialPortFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSerialPortFormat.Location = New System.Drawing.Point(299, 28)
        Me.lbSerialPortFormat.Name = "lbSerialPortFormat"
        Me.lbSerialPortFormat.Size = New System.Drawing.Size(55, 16)
        Me.lbSerialPortFormat.TabIndex = 61
        Me.lbSerialPortFormat.Text = "Format"
        '
        'lbFormat1
        '
        Me.lbFormat1.AutoSize = True
        Me.lbFormat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFormat1.Location = New System.Drawing.Point(21, 28)
        Me.lbFormat1.Name = "lbFormat1"
        Me.lbFormat1.Size = New System.Drawing.Size(85, 16)
        Me.lbFormat1.TabIndex = 27
        Me.lbFormat1.Text = "Destination"
        '
        'picCallParkingHelp
        '
        Me.picCallParkingHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCallParkingHelp.Image = Global.My.Resources.Resources.Help
        Me.picCallParkingHelp.Location = New System.Drawing.Point(131, 378)
        Me.picCallParkingHelp.Name = "picCallParkingHelp"
        Me.picCallParkingHelp.Size = New System.Drawing.Size(19, 20)
        Me.picCallParkingHelp.TabIndex = 131
        Me.picCallParkingHelp.TabStop = False
        '
        'SIPFieldsHelp
        '
        Me.SIPFieldsHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SIPFieldsHelp.Image = Global.My.Resources.Resources.Help
        Me.SIPFieldsHelp.Location = New System.Drawing.Point(427, 412)
        Me.SIPFieldsHelp.Name = "SIPFieldsHelp"
        Me.SIPFieldsHelp.Size = New System.Drawing.Size(19, 20)
        Me.SIPFieldsHelp.TabIndex = 122
        Me.SIPFieldsHelp.TabStop = False
        '
        'DataOutputHelp
        '
        Me.DataOutputHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DataOutputHelp.Image = Global.My.Resources.Resources.Help
        Me.DataOutputHelp.Location = New System.Drawing.Point(106, 4)
        Me.DataOutputHelp.Name = "DataOutputHelp"
        Me.DataOutputHelp.Size = New System.Drawing.Size(19, 20)
        Me.DataOutputHelp.TabIndex = 119
        Me.DataOutputHelp.TabStop = False
        '
        'tpTimeSettings
        '
        Me.tpTimeSettings.Controls.Add(Me.Label20)
        Me.tpTimeSettings.Controls.Add(Me.btUpdate)
        Me.tpTimeSettings.Controls.Add(Me.lbTime)
        Me.tpTimeSettings.Controls.Add(Me.GroupBox4)
        Me.tpTimeSettings.Controls.Add(Me.GroupBox2)
        Me.tpTimeSettings.Controls.Add(Me.GroupBox1)
        Me.tpTimeSettings.Controls.Add(Me.lbTimeAndDate)
        Me.tpTimeSettings.Controls.Add(Me.TimeHelp)
        Me.tpTimeSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpTimeSettings.Name = "tpTimeSettings"
        Me.tpTimeSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTimeSettings.Size = New System.Drawing.Size(563, 457)
        Me.tpTimeSettings.TabIndex = 5
        Me.tpTimeSettings.Text = "Time"
        Me.tpTimeSettings.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(57, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(126, 13)
        Me.Label20.TabIndex = 68
        Me.Label20.Text = "Last Date/Time from Unit"
        '
        'btUpdate
        '
        Me.btUpdate.Location = New System.Drawing.Point(390, 29)
        Me.btUpdate.Name = "btUpdate"
        Me.btUpdate.Size = New System.Drawing.Size(126, 23)
        Me.btUpdate.TabIndex = 62
        Me.btUpdate.Text = "Read Time from Vertex"
        Me.btUpdate.UseVisualStyleBackColor = True
        '
        'lbTime
        '
        Me.lbTime.AutoSize = True
        Me.lbTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTime.ForeColor = System.Drawing.Color.Black
        Me.lbTime.Location = New System.Drawing.Point(189, 34)
        Me.lbTime.Name = "lbTime"
        Me.lbTime.Size = New System.Drawing.Size(27, 13)
        Me.lbTime.TabIndex = 61
        Me.lbTime.Text = "n/a"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btSetTimeServers)
        Me.GroupBox4.Controls.Add(Me.btUnlockTimeServers)
        Me.GroupBox4.Controls.Add(Me.tbTimeServer4)
        Me.GroupBox4.Controls.Add(Me.tbTimeServer3)
        Me.GroupBox4.Controls.Add(Me.tbTimeServer2)
        Me.GroupBox4.Controls.Add(Me.tbTimeServer1)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.lbTimeServer4)
        Me.GroupBox4.Controls.Add(Me.lbTimeServer3)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 307)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(514, 144)
        Me.GroupBox4.TabIndex = 60
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Time Servers"
        '
        'btSetTimeServers
        '
        Me.btSetTimeServers.Enabled = False
        Me.btSetTimeServers.Location = New System.Drawing.Point(425, 85)
        Me.btSetTimeServers.Name = "btSetTimeServers"
        Me.btSetTimeServers.Size = New System.Drawing.Size(70, 48)
        Me.btSetTimeServers.TabIndex = 65
        Me.btSetTimeServers.Text = "Set Time Servers"
        Me.btSetTimeServers.UseVisualStyleBackColor = True
        '
        'btUnlockTimeServers
        '
        Me.btUnlockTimeServers.Location = New System.Drawing.Point(425, 26)
        Me.btUnlockTimeServers.Name = "btUnlockTimeServers"
        Me.btUnlockTimeServers.Size = New System.Drawing.Size(70, 49)
        Me.btUnlockTimeServers.TabIndex = 64
        Me.btUnlockTimeServers.Text = "Unlock"
        Me.btUnlockTimeServers.UseVisualStyleBackColor = True
        '
        'tbTimeServer4
        '
        Me.tbTimeServer4.Enabled = False
        Me.tbTimeServer4.Location = New System.Drawing.Point(88, 110)
        Me.tbTimeServer4.MaxLength = 20
        Me.tbTimeServer4.Name = "tbTimeServer4"
        Me.tbTimeServer4.Size = New System.Drawing.Size(150, 20)
        Me.tbTimeServer4.TabIndex = 63
        Me.tbTimeServer4.Text = "time-b.nist.gov"
        '
        'tbTimeServer3
        '
        Me.tbTimeServer3.Enabled = False
        Me.tbTimeServer3.Location = New System.Drawing.Point(88, 82)
        Me.tbTimeServer3.MaxLength = 20
        Me.tbTimeServer3.Name = "tbTimeServer3"
        Me.tbTimeServer3.Size = New System.Drawing.Size(150, 20)
        Me.tbTimeServer3.TabIndex = 62
        Me.tbTimeServer3.Text = "time-a.nist.gov"
        '
        'tbTimeServer2
        '
        Me.tbTimeServer2.Enabled = False
        Me.tbTimeServer2.Location = New System.Drawing.Point(88, 52)
        Me.tbTimeServer2.MaxLength = 20
        Me.tbTimeServer2.Name = "tbTimeServer2"
        Me.tbTimeServer2.Size = New System.Drawing.Size(150, 20)
        Me.tbTimeServer2.TabIndex = 61
        Me.tbTimeServer2.Text = "time-nw.nist.gov"
        '
        'tbTimeServer1
        '
        Me.tbTimeServer1.Enabled = False
        Me.tbTimeServer1.Location = New System.Drawing.Point(88, 23)
        Me.tbTimeServer1.MaxLength = 20
        Me.tbTimeServer1.Name = "tbTimeServer1"
        Me.tbTimeServer1.Size = New System.Drawing.Size(150, 20)
        Me.tbTimeServer1.TabIndex = 60
        Me.tbTimeServer1.Text = "time.nist.gov"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(22, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 13)
        Me.Label31.TabIndex = 56
        Me.Label31.Text = "Server #1 :"
        '
        'lbTimeServer4
        '
        Me.lbTimeServer4.AutoSize = True
        Me.lbTimeServer4.Location = New System.Drawing.Point(22, 113)
        Me.lbTimeServer4.Name = "lbTimeServer4"
        Me.lbTimeServer4.Size = New System.Drawing.Size(60, 13)
        Me.lbTimeServer4.TabIndex = 59
        Me.lbTimeServer4.Text = "Server #4 :"
        '
        'lbTimeServer3
        '
        Me.lbTimeServer3.AutoSize = True
        Me.lbTimeServer3.Location = New System.Drawing.Point(22, 85)
        Me.lbTimeServer3.Name = "lbTimeServer3"
        Me.lbTimeServer3.Size = New System.Drawing.Size(60, 13)
        Me.lbTimeServer3.TabIndex = 58
        Me.lbTimeServer3.Text = "Server #3 :"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(22, 55)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 13)
        Me.Label32.TabIndex = 57
        Me.Label32.Text = "Server #2 :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ckbDLST)
        Me.GroupBox2.Controls.Add(Me.btSetDST)
        Me.GroupBox2.Controls.Add(Me.lbDSTEnd)
        Me.GroupBox2.Controls.Add(Me.cbDSTE1)
        Me.GroupBox2.Controls.Add(Me.cbDSTE2)
        Me.GroupBox2.Controls.Add(Me.cbDSTE3)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cbDSTS3)
        Me.GroupBox2.Controls.Add(Me.cbDSTS1)
        Me.GroupBox2.Controls.Add(Me.cbDSTS2)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 209)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(514, 92)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Daylight Saving Time"
        '
        'ckbDLST
        '
        Me.ckbDLST.AutoSize = True
        Me.ckbDLST.Checked = True
        Me.ckbDLST.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbDLST.Location = New System.Drawing.Point(25, 42)
        Me.ckbDLST.Name = "ckbDLST"
        Me.ckbDLST.Size = New System.Drawing.Size(65, 17)
        Me.ckbDLST.TabIndex = 33
        Me.ckbDLST.Text = "Enabled"
        Me.ckbDLST.UseVisualStyleBackColor = True
        '
        'btSetDST
        '
        Me.btSetDST.Location = New System.Drawing.Point(418, 42)
        Me.btSetDST.Name = "btSetDST"
        Me.btSetDST.Size = New System.Drawing.Size(89, 23)
        Me.btSetDST.TabIndex = 32
        Me.btSetDST.Text = "Set DST"
        Me.btSetDST.UseVisualStyleBackColor = True
        '
        'lbDSTEnd
        '
        Me.lbDSTEnd.AutoSize = True
        Me.lbDSTEnd.Location = New System.Drawing.Point(105, 62)
        Me.lbDSTEnd.Name = "lbDSTEnd"
        Me.lbDSTEnd.Size = New System.Drawing.Size(51, 13)
        Me.lbDSTEnd.TabIndex = 16
        Me.lbDSTEnd.Text = "DST End"
        '
        'cbDSTE1
        '
        Me.cbDSTE1.FormattingEnabled = True
        Me.cbDSTE1.Items.AddRange(New Object() {"1st", "2nd", "3rd", "4th", "Last"})
        Me.cbDSTE1.Location = New System.Drawing.Point(184, 59)
        Me.cbDSTE1.Name = "cbDSTE1"
        Me.cbDSTE1.Size = New System.Drawing.Size(49, 21)
        Me.cbDSTE1.TabIndex = 17
        '
        'cbDSTE2
        '
        Me.cbDSTE2.FormattingEnabled = True
        Me.cbDSTE2.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday"})
        Me.cbDSTE2.Location = New System.Drawing.Point(242, 59)
        Me.cbDSTE2.Name = "cbDSTE2"
        Me.cbDSTE2.Size = New System.Drawing.Size(79, 21)
        Me.cbDSTE2.TabIndex = 18
        '
        'cbDSTE3
        '
        Me.cbDSTE3.FormattingEnabled = True
        Me.cbDSTE3.Items.AddRange(New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "July", "Aug", "Sept", "Oct", "Nov", "Dec"})
        Me.cbDSTE3.Location = New System.Drawing.Point(349, 59)
        Me.cbDSTE3.Name = "cbDSTE3"
        Me.cbDSTE3.Size = New System.Drawing.Size(48, 21)
        Me.cbDSTE3.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(327, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(16, 13)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "of"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(327, 29)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 13)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "of"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "DST Start"
        '
        'cbDSTS3
        '
        Me.cbDSTS3.FormattingEnabled = True
        Me.cbDSTS3.Items.AddRange(New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "July", "Aug", "Sept", "Oct", "Nov", "Dec"})
        Me.cbDSTS3.Location = New System.Drawing.Point(349, 26)
        Me.cbDSTS3.Name = "cbDSTS3"
        Me.cbDSTS3.Size = New System.Drawing.Size(48, 21)
        Me.cbDSTS3.TabIndex = 15
        '
        'cbDSTS1
        '
        Me.cbDSTS1.FormattingEnabled = True
        Me.cbDSTS1.Items.AddRange(New Object() {"1st", "2nd", "3rd", "4th", "Last"})
        Me.cbDSTS1.Location = New System.Drawing.Point(184, 26)
        Me.cbDSTS1.Name = "cbDSTS1"
        Me.cbDSTS1.Size = New System.Drawing.Size(49, 21)
        Me.cbDSTS1.TabIndex = 13
        '
        'cbDSTS2
        '
        Me.cbDSTS2.FormattingEnabled = True
        Me.cbDSTS2.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday"})
        Me.cbDSTS2.Location = New System.Drawing.Point(242, 26)
        Me.cbDSTS2.Name = "cbDSTS2"
        Me.cbDSTS2.Size = New System.Drawing.Size(79, 21)
        Me.cbDSTS2.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.rbTOList)
        Me.GroupBox1.Controls.Add(Me.btSetTimeOffset)
        Me.GroupBox1.Controls.Add(Me.cbTimeOffset)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbTOMins)
        Me.GroupBox1.Controls.Add(Me.rbTOEnter)
        Me.GroupBox1.Controls.Add(Me.cbTOHours)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(514, 133)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Time Offset"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(22, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(270, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Select Time Zone above or manually enter offset below."
        '
        'rbTOList
        '
        Me.rbTOList.AutoSize = True
        Me.rbTOList.Checked = True
        Me.rbTOList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTOList.Location = New System.Drawing.Point(25, 26)
        Me.rbTOList.Name = "rbTOList"
        Me.rbTOList.Size = New System.Drawing.Size(55, 17)
        Me.rbTOList.TabIndex = 26
        Me.rbTOList.TabStop = True
        Me.rbTOList.Text = "Select"
        Me.rbTOList.UseVisualStyleBackColor = True
        '
        'btSetTimeOffset
        '
        Me.btSetTimeOffset.Location = New System.Drawing.Point(418, 59)
        Me.btSetTimeOffset.Name = "btSetTimeOffset"
        Me.btSetTimeOffset.Size = New System.Drawing.Size(89, 23)
        Me.btSetTimeOffset.TabIndex = 31
        Me.btSetTimeOffset.Text = "Set Time Offset"
        Me.btSetTimeOffset.UseVisualStyleBackColor = True
        '
        'cbTimeOffset
        '
        Me.cbTimeOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeOffset.FormattingEnabled = True
        Me.cbTimeOffset.Location = New System.Drawing.Point(82, 25)
        Me.cbTimeOffset.Name = "cbTimeOffset"
        Me.cbTimeOffset.Size = New System.Drawing.Size(306, 21)
        Me.cbTimeOffset.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(137, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = ":"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(225, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Enter in non Daylight Saving Time"
        '
        'cbTOMins
        '
        Me.cbTOMins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTOMins.Enabled = False
        Me.cbTOMins.FormattingEnabled = True
        Me.cbTOMins.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.cbTOMins.Location = New System.Drawing.Point(150, 92)
        Me.cbTOMins.Name = "cbTOMins"
        Me.cbTOMins.Size = New System.Drawing.Size(63, 21)
        Me.cbTOMins.TabIndex = 29
        '
        'rbTOEnter
        '
        Me.rbTOEnter.AutoSize = True
        Me.rbTOEnter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTOEnter.Location = New System.Drawing.Point(25, 93)
        Me.rbTOEnter.Name = "rbTOEnter"
        Me.rbTOEnter.Size = New System.Drawing.Size(50, 17)
        Me.rbTOEnter.TabIndex = 27
        Me.rbTOEnter.TabStop = True
        Me.rbTOEnter.Text = "Enter"
        Me.rbTOEnter.UseVisualStyleBackColor = True
        '
        'cbTOHours
        '
        Me.cbTOHours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTOHours.Enabled = False
        Me.cbTOHours.FormattingEnabled = True
        Me.cbTOHours.Items.AddRange(New Object() {"12", "11", "10", "9", "8", "7", "6", "5", "4", "3", "2", "1", "0", "-1", "-2", "-3", "-4", "-5", "-6", "-7", "-8", "-9", "-10", "-11", "-12"})
        Me.cbTOHours.Location = New System.Drawing.Point(82, 92)
        Me.cbTOHours.Name = "cbTOHours"
        Me.cbTOHours.Size = New System.Drawing.Size(49, 21)
        Me.cbTOHours.TabIndex = 28
        '
        'lbTimeAndDate
        '
        Me.lbTimeAndDate.AutoSize = True
        Me.lbTimeAndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTimeAndDate.Location = New System.Drawing.Point(18, 34)
        Me.lbTimeAndDate.Name = "lbTimeAndDate"
        Me.lbTimeAndDate.Size = New System.Drawing.Size(35, 13)
        Me.lbTimeAndDate.TabIndex = 34
        Me.lbTimeAndDate.Text = "(n/a)"
        '
        'TimeHelp
        '
        Me.TimeHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TimeHelp.Image = Global.My.Resources.Resources.Help
        Me.TimeHelp.Location = New System.Drawing.Point(51, 3)
        Me.TimeHelp.Name = "TimeHelp"
        Me.TimeHelp.Size = New System.Drawing.Size(19, 20)
        Me.TimeHelp.TabIndex = 67
        Me.TimeHelp.TabStop = False
        '
        'tpMainSettings
        '
        Me.tpMainSettings.Controls.Add(Me.btnPasteDataMac)
        Me.tpMainSettings.Controls.Add(Me.Label9)
        Me.tpMainSettings.Controls.Add(Me.panDCommand)
        Me.tpMainSettings.Controls.Add(Me.lbSerialNumber)
        Me.tpMainSettings.Controls.Add(Me.lbPJ)
        Me.tpMainSettings.Controls.Add(Me.lbSDP)
        Me.tpMainSettings.Controls.Add(Me.btnPasteSIPGateway)
        Me.tpMainSettings.Controls.Add(Me.cbDestPort)
        Me.tpMainSettings.Controls.Add(Me.btnCopySIPGateway)
        Me.tpMainSettings.Controls.Add(Me.btSetPorts)
        Me.tpMainSettings.Controls.Add(Me.btnCheckPJIps)
        Me.tpMainSettings.Controls.Add(Me.btSetDNSAddress)
        Me.tpMainSettings.Controls.Add(Me.btSuggestGatewayMACs)
        Me.tpMainSettings.Controls.Add(Me.ipDNSAddress)
        Me.tpMainSettings.Controls.Add(Me.helpSIPGateway)
        Me.tpMainSettings.Controls.Add(Me.lbDNSAddress)
        Me.tpMainSettings.Controls.Add(Me.Label14)
        Me.tpMainSettings.Controls.Add(Me.Label17)
        Me.tpMainSettings.Controls.Add(Me.miSIPHostMAC)
        Me.tpMainSettings.Controls.Add(Me.MainHelp)
        Me.tpMainSettings.Controls.Add(Me.lbUnitMAC)
        Me.tpMainSettings.Controls.Add(Me.btSaveAllToUnit)
        Me.tpMainSettings.Controls.Add(Me.btGetGatewayMAC)
        Me.tpMainSettings.Controls.Add(Me.btLoadFromUnit)
        Me.tpMainSettings.Controls.Add(Me.btGetGatewayIP)
        Me.tpMainSettings.Controls.Add(Me.lbVoiceChannels)
        Me.tpMainSettings.Controls.Add(Me.btSetIPSettings)
        Me.tpMainSettings.Controls.Add(Me.lbFirmwareVersion)
        Me.tpMainSettings.Controls.Add(Me.lbIPSetting)
        Me.tpMainSettings.Controls.Add(Me.miGatewayMACAddress)
        Me.tpMainSettings.Controls.Add(Me.btSetUnitNumber)
        Me.tpMainSettings.Controls.Add(Me.rbDHCP)
        Me.tpMainSettings.Controls.Add(Me.tbUnitNumber)
        Me.tpMainSettings.Controls.Add(Me.ipGatewayAddress)
        Me.tpMainSettings.Controls.Add(Me.btChangeVoiceChannels)
        Me.tpMainSettings.Controls.Add(Me.rbStatic)
        Me.tpMainSettings.Controls.Add(Me.lbUnitVersion)
        Me.tpMainSettings.Controls.Add(Me.lbUnitMacAdd)
        Me.tpMainSettings.Controls.Add(Me.lb33)
        Me.tpMainSettings.Controls.Add(Me.Label24)
        Me.tpMainSettings.Controls.Add(Me.lbVoiceChPermitted)
        Me.tpMainSettings.Controls.Add(Me.ipUnitIPAddress)
        Me.tpMainSettings.Controls.Add(Me.lb12)
        Me.tpMainSettings.Controls.Add(Me.lbUnitIPAddress)
        Me.tpMainSettings.Controls.Add(Me.lbGatewatIpAddress)
        Me.tpMainSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpMainSettings.Name = "tpMainSettings"
        Me.tpMainSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMainSettings.Size = New System.Drawing.Size(563, 457)
        Me.tpMainSettings.TabIndex = 0
        Me.tpMainSettings.Text = "Main"
        Me.tpMainSettings.UseVisualStyleBackColor = True
        '
        'btnPasteDataMac
        '
        Me.btnPasteDataMac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasteDataMac.Location = New System.Drawing.Point(277, 335)
        Me.btnPasteDataMac.Name = "btnPasteDataMac"
        Me.btnPasteDataMac.Size = New System.Drawing.Size(97, 23)
        Me.btnPasteDataMac.TabIndex = 84
        Me.btnPasteDataMac.Text = "Paste Data MAC"
        Me.btnPasteDataMac.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 151)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "Network Settings"
        '
        'panDCommand
        '
        Me.panDCommand.Controls.Add(Me.Label12)
        Me.panDCommand.Controls.Add(Me.Label30)
        Me.panDCommand.Controls.Add(Me.lbDips)
        Me.panDCommand.Controls.Add(Me.Label29)
        Me.panDCommand.Controls.Add(Me.lbGoodDips)
        Me.panDCommand.Controls.Add(Me.Label27)
        Me.panDCommand.Controls.Add(Me.rbAmber1)
        Me.panDCommand.Controls.Add(Me.lbGoodLights)
        Me.panDCommand.Controls.Add(Me.rbAmber2)
        Me.panDCommand.Controls.Add(Me.rbAmber3)
        Me.panDCommand.Location = New System.Drawing.Point(380, 140)
        Me.panDCommand.Name = "panDCommand"
        Me.panDCommand.Size = New System.Drawing.Size(127, 91)
        Me.panDCommand.TabIndex = 82
        Me.panDCommand.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 73)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 12)
        Me.Label12.TabIndex = 89
        Me.Label12.Text = "Updated: 12:00pm"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(79, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(25, 13)
        Me.Label30.TabIndex = 88
        Me.Label30.Text = "Mgt"
        '
        'lbDips
        '
        Me.lbDips.AutoSize = True
        Me.lbDips.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDips.Location = New System.Drawing.Point(33, 20)
        Me.lbDips.Name = "lbDips"
        Me.lbDips.Size = New System.Drawing.Size(57, 15)
        Me.lbDips.TabIndex = 81
        Me.lbDips.Text = "D  D  D  D"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(44, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(13, 13)
        Me.Label29.TabIndex = 87
        Me.Label29.Text = "2"
        '
        'lbGoodDips
        '
        Me.lbGoodDips.AutoSize = True
        Me.lbGoodDips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGoodDips.Location = New System.Drawing.Point(29, 5)
        Me.lbGoodDips.Name = "lbGoodDips"
        Me.lbGoodDips.Size = New System.Drawing.Size(71, 13)
        Me.lbGoodDips.TabIndex = 80
        Me.lbGoodDips.Text = "DIP Switches"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(9, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 13)
        Me.Label27.TabIndex = 86
        Me.Label27.Text = "3"
        '
        'rbAmber1
        '
        Me.rbAmber1.AutoCheck = False
        Me.rbAmber1.AutoSize = True
        Me.rbAmber1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAmber1.Location = New System.Drawing.Point(104, 56)
        Me.rbAmber1.Name = "rbAmber1"
        Me.rbAmber1.Size = New System.Drawing.Size(14, 13)
        Me.rbAmber1.TabIndex = 85
        Me.rbAmber1.UseVisualStyleBackColor = True
        '
        'lbGoodLights
        '
        Me.lbGoodLights.AutoSize = True
        Me.lbGoodLights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGoodLights.Location = New System.Drawing.Point(27, 39)
        Me.lbGoodLights.Name = "lbGoodLights"
        Me.lbGoodLights.Size = New System.Drawing.Size(68, 13)
        Me.lbGoodLights.TabIndex = 83
        Me.lbGoodLights.Text = "Amber Lights"
        '
        'rbAmber2
        '
        Me.rbAmber2.AutoCheck = False
        Me.rbAmber2.AutoSize = True
        Me.rbAmber2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmber2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAmber2.Location = New System.Drawing.Point(59, 56)
        Me.rbAmber2.Name = "rbAmber2"
        Me.rbAmber2.Size = New System.Drawing.Size(14, 13)
        Me.rbAmber2.TabIndex = 84
        Me.rbAmber2.UseVisualStyleBackColor = True
        '
        'rbAmber3
        '
        Me.rbAmber3.AutoCheck = False
        Me.rbAmber3.AutoSize = True
        Me.rbAmber3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmber3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAmber3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbAmber3.Location = New System.Drawing.Point(24, 56)
        Me.rbAmber3.Name = "rbAmber3"
        Me.rbAmber3.Size = New System.Drawing.Size(14, 13)
        Me.rbAmber3.TabIndex = 83
        Me.rbAmber3.UseVisualStyleBackColor = True
        '
        'lbSerialNumber
        '
        Me.lbSerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbSerialNumber.Location = New System.Drawing.Point(206, 19)
        Me.lbSerialNumber.MaxLength = 6
        Me.lbSerialNumber.Name = "lbSerialNumber"
        Me.lbSerialNumber.Size = New System.Drawing.Size(102, 13)
        Me.lbSerialNumber.TabIndex = 75
        '
        'lbPJ
        '
        Me.lbPJ.Location = New System.Drawing.Point(315, 225)
        Me.lbPJ.Name = "lbPJ"
        Me.lbPJ.Size = New System.Drawing.Size(36, 23)
        Me.lbPJ.TabIndex = 79
        Me.lbPJ.Text = "PJs"
        Me.lbPJ.UseVisualStyleBackColor = True
        '
        'lbSDP
        '
        Me.lbSDP.AutoSize = True
        Me.lbSDP.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSDP.ForeColor = System.Drawing.Color.ForestGreen
        Me.lbSDP.Location = New System.Drawing.Point(8, 50)
        Me.lbSDP.Name = "lbSDP"
        Me.lbSDP.Size = New System.Drawing.Size(49, 15)
        Me.lbSDP.TabIndex = 74
        Me.lbSDP.Text = "SS-SDP"
        Me.lbSDP.Visible = False
        '
        'btnPasteSIPGateway
        '
        Me.btnPasteSIPGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasteSIPGateway.Location = New System.Drawing.Point(228, 335)
        Me.btnPasteSIPGateway.Name = "btnPasteSIPGateway"
        Me.btnPasteSIPGateway.Size = New System.Drawing.Size(43, 23)
        Me.btnPasteSIPGateway.TabIndex = 78
        Me.btnPasteSIPGateway.Text = "Paste"
        Me.btnPasteSIPGateway.UseVisualStyleBackColor = True
        '
        'cbDestPort
        '
        Me.cbDestPort.FormattingEnabled = True
        Me.cbDestPort.Location = New System.Drawing.Point(182, 384)
        Me.cbDestPort.MaxLength = 6
        Me.cbDestPort.Name = "cbDestPort"
        Me.cbDestPort.Size = New System.Drawing.Size(68, 21)
        Me.cbDestPort.TabIndex = 73
        '
        'btnCopySIPGateway
        '
        Me.btnCopySIPGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopySIPGateway.Location = New System.Drawing.Point(182, 335)
        Me.btnCopySIPGateway.Name = "btnCopySIPGateway"
        Me.btnCopySIPGateway.Size = New System.Drawing.Size(40, 23)
        Me.btnCopySIPGateway.TabIndex = 77
        Me.btnCopySIPGateway.Text = "Copy"
        Me.btnCopySIPGateway.UseVisualStyleBackColor = True
        '
        'btSetPorts
        '
        Me.btSetPorts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSetPorts.Location = New System.Drawing.Point(380, 382)
        Me.btSetPorts.Name = "btSetPorts"
        Me.btSetPorts.Size = New System.Drawing.Size(129, 23)
        Me.btSetPorts.TabIndex = 72
        Me.btSetPorts.Text = "Set Ports"
        Me.btSetPorts.UseVisualStyleBackColor = True
        '
        'btnCheckPJIps
        '
        Me.btnCheckPJIps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckPJIps.Location = New System.Drawing.Point(12, 335)
        Me.btnCheckPJIps.Name = "btnCheckPJIps"
        Me.btnCheckPJIps.Size = New System.Drawing.Size(164, 23)
        Me.btnCheckPJIps.TabIndex = 76
        Me.btnCheckPJIps.Text = "View PJ's Network Info"
        Me.btnCheckPJIps.UseVisualStyleBackColor = True
        Me.btnCheckPJIps.Visible = False
        '
        'btSetDNSAddress
        '
        Me.btSetDNSAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSetDNSAddress.Location = New System.Drawing.Point(380, 411)
        Me.btSetDNSAddress.Name = "btSetDNSAddress"
        Me.btSetDNSAddress.Size = New System.Drawing.Size(129, 23)
        Me.btSetDNSAddress.TabIndex = 71
        Me.btSetDNSAddress.Text = "Set DNS Address"
        Me.btSetDNSAddress.UseVisualStyleBackColor = True
        '
        'btSuggestGatewayMACs
        '
        Me.btSuggestGatewayMACs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSuggestGatewayMACs.Location = New System.Drawing.Point(380, 307)
        Me.btSuggestGatewayMACs.Name = "btSuggestGatewayMACs"
        Me.btSuggestGatewayMACs.Size = New System.Drawing.Size(128, 23)
        Me.btSuggestGatewayMACs.TabIndex = 75
        Me.btSuggestGatewayMACs.Text = "Get SIP Gateway MAC"
        Me.btSuggestGatewayMACs.UseVisualStyleBackColor = True
        '
        'ipDNSAddress
        '
        Me.ipDNSAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipDNSAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipDNSAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ipDNSAddress.HexIP = "FFFFFFFF"
        Me.ipDNSAddress.Location = New System.Drawing.Point(182, 414)
        Me.ipDNSAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.ipDNSAddress.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipDNSAddress.Name = "ipDNSAddress"
        Me.ipDNSAddress.Size = New System.Drawing.Size(126, 20)
        Me.ipDNSAddress.TabIndex = 69
        '
        'helpSIPGateway
        '
        Me.helpSIPGateway.Cursor = System.Windows.Forms.Cursors.Hand
        Me.helpSIPGateway.Image = Global.My.Resources.Resources.Help
        Me.helpSIPGateway.Location = New System.Drawing.Point(36, 307)
        Me.helpSIPGateway.Name = "helpSIPGateway"
        Me.helpSIPGateway.Size = New System.Drawing.Size(19, 20)
        Me.helpSIPGateway.TabIndex = 74
        Me.helpSIPGateway.TabStop = False
        '
        'lbDNSAddress
        '
        Me.lbDNSAddress.AutoSize = True
        Me.lbDNSAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDNSAddress.Location = New System.Drawing.Point(60, 418)
        Me.lbDNSAddress.Name = "lbDNSAddress"
        Me.lbDNSAddress.Size = New System.Drawing.Size(71, 13)
        Me.lbDNSAddress.TabIndex = 70
        Me.lbDNSAddress.Text = "DNS Address"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(60, 310)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "SIP Gateway MAC"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(60, 387)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 13)
        Me.Label17.TabIndex = 68
        Me.Label17.Text = "Network Port"
        '
        'miSIPHostMAC
        '
        Me.miSIPHostMAC.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.miSIPHostMAC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.miSIPHostMAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.miSIPHostMAC.Location = New System.Drawing.Point(182, 307)
        Me.miSIPHostMAC.Margin = New System.Windows.Forms.Padding(4)
        Me.miSIPHostMAC.Name = "miSIPHostMAC"
        Me.miSIPHostMAC.SemiLock = False
        Me.miSIPHostMAC.Size = New System.Drawing.Size(160, 22)
        Me.miSIPHostMAC.TabIndex = 64
        '
        'MainHelp
        '
        Me.MainHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainHelp.Image = Global.My.Resources.Resources.Help
        Me.MainHelp.Location = New System.Drawing.Point(9, 5)
        Me.MainHelp.Name = "MainHelp"
        Me.MainHelp.Size = New System.Drawing.Size(19, 20)
        Me.MainHelp.TabIndex = 66
        Me.MainHelp.TabStop = False
        '
        'lbUnitMAC
        '
        Me.lbUnitMAC.AutoSize = True
        Me.lbUnitMAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnitMAC.Location = New System.Drawing.Point(179, 204)
        Me.lbUnitMAC.Name = "lbUnitMAC"
        Me.lbUnitMAC.Size = New System.Drawing.Size(24, 13)
        Me.lbUnitMAC.TabIndex = 63
        Me.lbUnitMAC.Text = "n/a"
        '
        'btSaveAllToUnit
        '
        Me.btSaveAllToUnit.BackColor = System.Drawing.Color.Transparent
        Me.btSaveAllToUnit.Location = New System.Drawing.Point(380, 43)
        Me.btSaveAllToUnit.Name = "btSaveAllToUnit"
        Me.btSaveAllToUnit.Size = New System.Drawing.Size(129, 23)
        Me.btSaveAllToUnit.TabIndex = 65
        Me.btSaveAllToUnit.Text = "Save all to Vertex"
        Me.btSaveAllToUnit.UseVisualStyleBackColor = False
        '
        'btGetGatewayMAC
        '
        Me.btGetGatewayMAC.Enabled = False
        Me.btGetGatewayMAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGetGatewayMAC.Location = New System.Drawing.Point(380, 279)
        Me.btGetGatewayMAC.Name = "btGetGatewayMAC"
        Me.btGetGatewayMAC.Size = New System.Drawing.Size(129, 23)
        Me.btGetGatewayMAC.TabIndex = 50
        Me.btGetGatewayMAC.Text = "Get Gateway MAC"
        Me.btGetGatewayMAC.UseVisualStyleBackColor = True
        '
        'btLoadFromUnit
        '
        Me.btLoadFromUnit.BackColor = System.Drawing.Color.Transparent
        Me.btLoadFromUnit.Location = New System.Drawing.Point(380, 14)
        Me.btLoadFromUnit.Name = "btLoadFromUnit"
        Me.btLoadFromUnit.Size = New System.Drawing.Size(129, 23)
        Me.btLoadFromUnit.TabIndex = 64
        Me.btLoadFromUnit.Text = "Load all from Vertex"
        Me.btLoadFromUnit.UseVisualStyleBackColor = False
        '
        'btGetGatewayIP
        '
        Me.btGetGatewayIP.Enabled = False
        Me.btGetGatewayIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGetGatewayIP.Location = New System.Drawing.Point(380, 250)
        Me.btGetGatewayIP.Name = "btGetGatewayIP"
        Me.btGetGatewayIP.Size = New System.Drawing.Size(129, 23)
        Me.btGetGatewayIP.TabIndex = 49
        Me.btGetGatewayIP.Text = "Get Gateway Address"
        Me.btGetGatewayIP.UseVisualStyleBackColor = True
        '
        'lbVoiceChannels
        '
        Me.lbVoiceChannels.AutoSize = True
        Me.lbVoiceChannels.Location = New System.Drawing.Point(207, 78)
        Me.lbVoiceChannels.Name = "lbVoiceChannels"
        Me.lbVoiceChannels.Size = New System.Drawing.Size(24, 13)
        Me.lbVoiceChannels.TabIndex = 62
        Me.lbVoiceChannels.Text = "n/a"
        '
        'btSetIPSettings
        '
        Me.btSetIPSettings.Enabled = False
        Me.btSetIPSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSetIPSettings.Location = New System.Drawing.Point(380, 337)
        Me.btSetIPSettings.Name = "btSetIPSettings"
        Me.btSetIPSettings.Size = New System.Drawing.Size(129, 23)
        Me.btSetIPSettings.TabIndex = 48
        Me.btSetIPSettings.Text = "Save Network Settings"
        Me.btSetIPSettings.UseVisualStyleBackColor = True
        '
        'lbFirmwareVersion
        '
        Me.lbFirmwareVersion.AutoSize = True
        Me.lbFirmwareVersion.Location = New System.Drawing.Point(207, 50)
        Me.lbFirmwareVersion.Name = "lbFirmwareVersion"
        Me.lbFirmwareVersion.Size = New System.Drawing.Size(24, 13)
        Me.lbFirmwareVersion.TabIndex = 61
        Me.lbFirmwareVersion.Text = "n/a"
        '
        'lbIPSetting
        '
        Me.lbIPSetting.AutoSize = True
        Me.lbIPSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPSetting.Location = New System.Drawing.Point(60, 178)
        Me.lbIPSetting.Name = "lbIPSetting"
        Me.lbIPSetting.Size = New System.Drawing.Size(53, 13)
        Me.lbIPSetting.TabIndex = 0
        Me.lbIPSetting.Text = "IP Setting"
        '
        'miGatewayMACAddress
        '
        Me.miGatewayMACAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.miGatewayMACAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.miGatewayMACAddress.Enabled = False
        Me.miGatewayMACAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.miGatewayMACAddress.Location = New System.Drawing.Point(182, 278)
        Me.miGatewayMACAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.miGatewayMACAddress.Name = "miGatewayMACAddress"
        Me.miGatewayMACAddress.SemiLock = False
        Me.miGatewayMACAddress.Size = New System.Drawing.Size(160, 22)
        Me.miGatewayMACAddress.TabIndex = 9
        '
        'btSetUnitNumber
        '
        Me.btSetUnitNumber.Enabled = False
        Me.btSetUnitNumber.Location = New System.Drawing.Point(380, 101)
        Me.btSetUnitNumber.Name = "btSetUnitNumber"
        Me.btSetUnitNumber.Size = New System.Drawing.Size(129, 23)
        Me.btSetUnitNumber.TabIndex = 60
        Me.btSetUnitNumber.Text = "Set Unit Number"
        Me.btSetUnitNumber.UseVisualStyleBackColor = True
        '
        'rbDHCP
        '
        Me.rbDHCP.AutoSize = True
        Me.rbDHCP.Checked = True
        Me.rbDHCP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDHCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDHCP.Location = New System.Drawing.Point(176, 176)
        Me.rbDHCP.Name = "rbDHCP"
        Me.rbDHCP.Size = New System.Drawing.Size(55, 17)
        Me.rbDHCP.TabIndex = 1
        Me.rbDHCP.TabStop = True
        Me.rbDHCP.Text = "DHCP"
        Me.rbDHCP.UseVisualStyleBackColor = True
        '
        'tbUnitNumber
        '
        Me.tbUnitNumber.Location = New System.Drawing.Point(206, 103)
        Me.tbUnitNumber.MaxLength = 6
        Me.tbUnitNumber.Name = "tbUnitNumber"
        Me.tbUnitNumber.Size = New System.Drawing.Size(44, 20)
        Me.tbUnitNumber.TabIndex = 59
        '
        'ipGatewayAddress
        '
        Me.ipGatewayAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipGatewayAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipGatewayAddress.Enabled = False
        Me.ipGatewayAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ipGatewayAddress.HexIP = "FFFFFFFF"
        Me.ipGatewayAddress.Location = New System.Drawing.Point(182, 252)
        Me.ipGatewayAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.ipGatewayAddress.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipGatewayAddress.Name = "ipGatewayAddress"
        Me.ipGatewayAddress.Size = New System.Drawing.Size(126, 20)
        Me.ipGatewayAddress.TabIndex = 8
        '
        'btChangeVoiceChannels
        '
        Me.btChangeVoiceChannels.Location = New System.Drawing.Point(380, 72)
        Me.btChangeVoiceChannels.Name = "btChangeVoiceChannels"
        Me.btChangeVoiceChannels.Size = New System.Drawing.Size(129, 23)
        Me.btChangeVoiceChannels.TabIndex = 24
        Me.btChangeVoiceChannels.Text = "Change Voice Channels"
        Me.btChangeVoiceChannels.UseVisualStyleBackColor = True
        '
        'rbStatic
        '
        Me.rbStatic.AutoSize = True
        Me.rbStatic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbStatic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStatic.Location = New System.Drawing.Point(237, 176)
        Me.rbStatic.Name = "rbStatic"
        Me.rbStatic.Size = New System.Drawing.Size(52, 17)
        Me.rbStatic.TabIndex = 2
        Me.rbStatic.Text = "Static"
        Me.rbStatic.UseVisualStyleBackColor = True
        '
        'lbUnitVersion
        '
        Me.lbUnitVersion.AutoSize = True
        Me.lbUnitVersion.Location = New System.Drawing.Point(60, 50)
        Me.lbUnitVersion.Name = "lbUnitVersion"
        Me.lbUnitVersion.Size = New System.Drawing.Size(87, 13)
        Me.lbUnitVersion.TabIndex = 6
        Me.lbUnitVersion.Text = "Firmware Version"
        '
        'lbUnitMacAdd
        '
        Me.lbUnitMacAdd.AutoSize = True
        Me.lbUnitMacAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnitMacAdd.Location = New System.Drawing.Point(60, 204)
        Me.lbUnitMacAdd.Name = "lbUnitMacAdd"
        Me.lbUnitMacAdd.Size = New System.Drawing.Size(93, 13)
        Me.lbUnitMacAdd.TabIndex = 3
        Me.lbUnitMacAdd.Text = "Unit MAC Address"
        '
        'lb33
        '
        Me.lb33.AutoSize = True
        Me.lb33.Location = New System.Drawing.Point(60, 107)
        Me.lb33.Name = "lb33"
        Me.lb33.Size = New System.Drawing.Size(66, 13)
        Me.lb33.TabIndex = 4
        Me.lb33.Text = "Unit Number"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(60, 282)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 13)
        Me.Label24.TabIndex = 32
        Me.Label24.Text = "Data Gateway MAC"
        '
        'lbVoiceChPermitted
        '
        Me.lbVoiceChPermitted.AutoSize = True
        Me.lbVoiceChPermitted.Location = New System.Drawing.Point(60, 78)
        Me.lbVoiceChPermitted.Name = "lbVoiceChPermitted"
        Me.lbVoiceChPermitted.Size = New System.Drawing.Size(128, 13)
        Me.lbVoiceChPermitted.TabIndex = 2
        Me.lbVoiceChPermitted.Text = "Voice Channels Permitted"
        '
        'ipUnitIPAddress
        '
        Me.ipUnitIPAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipUnitIPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipUnitIPAddress.Enabled = False
        Me.ipUnitIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ipUnitIPAddress.HexIP = "FFFFFFFF"
        Me.ipUnitIPAddress.Location = New System.Drawing.Point(182, 226)
        Me.ipUnitIPAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.ipUnitIPAddress.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipUnitIPAddress.Name = "ipUnitIPAddress"
        Me.ipUnitIPAddress.Size = New System.Drawing.Size(126, 20)
        Me.ipUnitIPAddress.TabIndex = 4
        '
        'lb12
        '
        Me.lb12.AutoSize = True
        Me.lb12.Location = New System.Drawing.Point(60, 22)
        Me.lb12.Name = "lb12"
        Me.lb12.Size = New System.Drawing.Size(73, 13)
        Me.lb12.TabIndex = 0
        Me.lb12.Text = "Serial Number"
        '
        'lbUnitIPAddress
        '
        Me.lbUnitIPAddress.AutoSize = True
        Me.lbUnitIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnitIPAddress.Location = New System.Drawing.Point(60, 230)
        Me.lbUnitIPAddress.Name = "lbUnitIPAddress"
        Me.lbUnitIPAddress.Size = New System.Drawing.Size(74, 13)
        Me.lbUnitIPAddress.TabIndex = 13
        Me.lbUnitIPAddress.Text = "UnitIPAddress"
        '
        'lbGatewatIpAddress
        '
        Me.lbGatewatIpAddress.AutoSize = True
        Me.lbGatewatIpAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGatewatIpAddress.Location = New System.Drawing.Point(60, 255)
        Me.lbGatewatIpAddress.Name = "lbGatewatIpAddress"
        Me.lbGatewatIpAddress.Size = New System.Drawing.Size(103, 13)
        Me.lbGatewatIpAddress.TabIndex = 47
        Me.lbGatewatIpAddress.Text = "Gateway IP Address"
        '
        'tcMainControl
        '
        Me.tcMainControl.Controls.Add(Me.tpMainSettings)
        Me.tcMainControl.Controls.Add(Me.tpTimeSettings)
        Me.tcMainControl.Controls.Add(Me.tpDataFormat)
        Me.tcMainControl.Controls.Add(Me.tpGroupRouting)
        Me.tcMainControl.Controls.Add(Me.tpAdvancedOptions)
        Me.tcMainControl.Location = New System.Drawing.Point(12, 27)
        Me.tcMainControl.Name = "tcMainControl"
        Me.tcMainControl.SelectedIndex = 0
        Me.tcMainControl.Size = New System.Drawing.Size(571, 483)
        Me.tcMainControl.TabIndex = 0
        '
        'mySipTimer
        '
        Me.mySipTimer.Interval = 1000
        '
        'saveFileDialogConfigSettings
        '
        Me.saveFileDialogConfigSettings.FileName = "configSettings.dat"
        Me.saveFileDialogConfigSettings.Title = "Save File"
        '
        'loadFileDialogConfigSettings
        '
        Me.loadFileDialogConfigSettings.Title = "Load File"
        '
        'ofdZipUpload
        '
        Me.ofdZipUpload.Title = "Select File to Send"
        '
        'lbCallProcessing
        '
        Me.lbCallProcessing.AutoSize = True
        Me.lbCallProcessing.ForeColor = System.Drawing.Color.Red
        Me.lbCallProcessing.Location = New System.Drawing.Point(441, 9)
        Me.lbCallProcessing.Name = "lbCallProcessing"
        Me.lbCallProcessing.Size = New System.Drawing.Size(0, 13)
        Me.lbCallProcessing.TabIndex = 4
        '
        'lbAdvancedMode
        '
        Me.lbAdvancedMode.AutoSize = True
        Me.lbAdvancedMode.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lbAdvancedMode.Location = New System.Drawing.Point(563, 32)
        Me.lbAdvancedMode.Name = "lbAdvancedMode"
        Me.lbAdvancedMode.Size = New System.Drawing.Size(13, 13)
        Me.lbAdvancedMode.TabIndex = 74
        Me.lbAdvancedMode.Text = "L"
        '
        'ofdWizardLogs
        '
        Me.ofdWizardLogs.Title = "Select Log"
        '
        'timerUpdatingScroll
        '
        Me.timerUpdatingScroll.Enabled = True
        Me.timerUpdatingScroll.Interval = 1500
        '
        'lbBadBoot
        '
        Me.lbBadBoot.AutoSize = True
        Me.lbBadBoot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbBadBoot.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBadBoot.ForeColor = System.Drawing.Color.Firebrick
        Me.lbBadBoot.Location = New System.Drawing.Point(320, 32)
        Me.lbBadBoot.Name = "lbBadBoot"
        Me.lbBadBoot.Size = New System.Drawing.Size(126, 14)
        Me.lbBadBoot.TabIndex = 75
        Me.lbBadBoot.Text = "Vertex Has Issues"
        Me.lbBadBoot.Visible = False
        '
        'timerBlinkBadBoot
        '
        Me.timerBlinkBadBoot.Enabled = True
        Me.timerBlinkBadBoot.Interval = 1000
        '
        'cbNetworkAdapters
        '
        Me.cbNetworkAdapters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNetworkAdapters.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNetworkAdapters.FormattingEnabled = True
        Me.cbNetworkAdapters.Location = New System.Drawing.Point(282, 4)
        Me.cbNetworkAdapters.Name = "cbNetworkAdapters"
        Me.cbNetworkAdapters.Size = New System.Drawing.Size(97, 20)
        Me.cbNetworkAdapters.TabIndex = 77
        Me.cbNetworkAdapters.Visible = False
        '
        'timerNicCheck
        '
        Me.timerNicCheck.Interval = 500
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLocation, Me.tsLastCommand, Me.tsPort})
        Me.ssMain.Location = New System.Drawing.Point(0, 515)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(595, 22)
        Me.ssMain.SizingGrip = False
        Me.ssMain.TabIndex = 78
        Me.ssMain.Text = "Status Strip"
        '
        'tsLocation
        '
        Me.tsLocation.Name = "tsLocation"
        Me.tsLocation.Size = New System.Drawing.Size(53, 17)
        Me.tsLocation.Text = "Location"
        '
        'tsLastCommand
        '
        Me.tsLastCommand.Name = "tsLastCommand"
        Me.tsLastCommand.Size = New System.Drawing.Size(495, 17)
        Me.tsLastCommand.Spring = True
        Me.tsLastCommand.Text = "Last Command"
        '
        'tsPort
        '
        Me.tsPort.Name = "tsPort"
        Me.tsPort.Size = New System.Drawing.Size(32, 17)
        Me.tsPort.Text = "Port:"
        '
        'SendSampleCallToolStripMenuItem
        '
        Me.SendSampleCallToolStripMenuItem.Name = "SendSampleCallToolStripMenuItem"
        Me.SendSampleCallToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SendSampleCallToolStripMenuItem.Text = "&Send Sample Call"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(595, 537)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.cbNetworkAdapters)
        Me.Controls.Add(Me.lbBadBoot)
        Me.Controls.Add(Me.lbAdvancedMode)
        Me.Controls.Add(Me.lbCallProcessing)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.tcMainControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vertex Configuration Tool"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tpGroupRouting.ResumeLayout(False)
        Me.tpGroupRouting.PerformLayout()
        CType(Me.StationRoutingHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMainRoutingTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvancedOptions.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.ndLineOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMultiPackets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRawCapture.ResumeLayout(False)
        Me.gbRawCapture.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.AppendixCHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.AdvancedHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDataFormat.ResumeLayout(False)
        Me.tpDataFormat.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndOmitLeadingChars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndOmitLeadingDigits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndExtDigits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picCallParkingHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SIPFieldsHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataOutputHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTimeSettings.ResumeLayout(False)
        Me.tpTimeSettings.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TimeHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMainSettings.ResumeLayout(False)
        Me.tpMainSettings.PerformLayout()
        Me.panDCommand.ResumeLayout(False)
        Me.panDCommand.PerformLayout()
        CType(Me.helpSIPGateway, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMainControl.ResumeLayout(False)
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
