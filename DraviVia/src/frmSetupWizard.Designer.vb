Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupWizard))
        Me.btNext = New System.Windows.Forms.Button()
        Me.stepWelcome = New System.Windows.Forms.CheckBox()
        Me.stepConnections = New System.Windows.Forms.CheckBox()
        Me.stepGateways = New System.Windows.Forms.CheckBox()
        Me.stepTimeAndDate = New System.Windows.Forms.CheckBox()
        Me.stepTestCalls = New System.Windows.Forms.CheckBox()
        Me.stepSoftware = New System.Windows.Forms.CheckBox()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btnStopTest = New System.Windows.Forms.Button()
        Me.lbDATAlb = New System.Windows.Forms.Label()
        Me.lbSIPlb = New System.Windows.Forms.Label()
        Me.lbDATA = New System.Windows.Forms.Label()
        Me.lbSIP = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbVerify = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.panAmberHelp = New System.Windows.Forms.Panel()
        Me.lbAmberLightsBtn = New System.Windows.Forms.PictureBox()
        Me.lbAmberLights = New System.Windows.Forms.Label()
        Me.panDialNumber = New System.Windows.Forms.Panel()
        Me.lbDialOutNumber = New System.Windows.Forms.Label()
        Me.lbSelectNext = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbDialNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ckb4Dip = New System.Windows.Forms.CheckBox()
        Me.rtbMessage = New System.Windows.Forms.RichTextBox()
        Me.ckb3Amber = New System.Windows.Forms.CheckBox()
        Me.ckbRePowered = New System.Windows.Forms.CheckBox()
        Me.ckbWorkingPhones = New System.Windows.Forms.CheckBox()
        Me.lbConnectionDiagrams = New System.Windows.Forms.Label()
        Me.rtbInstruction = New System.Windows.Forms.RichTextBox()
        Me.panConnections = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.panWelcome = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.panGateways = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.panTimeAndDate = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.panTestCalls = New System.Windows.Forms.Panel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.panSoftware = New System.Windows.Forms.Panel()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.stepMisc = New System.Windows.Forms.CheckBox()
        Me.panMisc = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.gbLogWindow = New System.Windows.Forms.GroupBox()
        Me.rtbLog = New System.Windows.Forms.RichTextBox()
        Me.timeResultWatch = New System.Windows.Forms.Timer(Me.components)
        Me.timerDCommand = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panAmberHelp.SuspendLayout()
        CType(Me.lbAmberLightsBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDialNumber.SuspendLayout()
        Me.panConnections.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.panWelcome.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.panGateways.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.panTimeAndDate.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.panTestCalls.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.panSoftware.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.panMisc.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.gbLogWindow.SuspendLayout()
        Me.SuspendLayout()
        '
        'btNext
        '
        Me.btNext.BackColor = System.Drawing.Color.AliceBlue
        Me.btNext.Enabled = False
        Me.btNext.Location = New System.Drawing.Point(671, 260)
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(58, 23)
        Me.btNext.TabIndex = 1
        Me.btNext.Text = "Next"
        Me.btNext.UseVisualStyleBackColor = False
        '
        'stepWelcome
        '
        Me.stepWelcome.AutoCheck = False
        Me.stepWelcome.AutoSize = True
        Me.stepWelcome.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepWelcome.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepWelcome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepWelcome.ForeColor = System.Drawing.Color.AliceBlue
        Me.stepWelcome.Location = New System.Drawing.Point(16, 12)
        Me.stepWelcome.Name = "stepWelcome"
        Me.stepWelcome.Size = New System.Drawing.Size(120, 17)
        Me.stepWelcome.TabIndex = 5
        Me.stepWelcome.Text = "1. Status Checks"
        Me.stepWelcome.UseVisualStyleBackColor = True
        '
        'stepConnections
        '
        Me.stepConnections.AutoCheck = False
        Me.stepConnections.AutoSize = True
        Me.stepConnections.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepConnections.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepConnections.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepConnections.ForeColor = System.Drawing.Color.White
        Me.stepConnections.Location = New System.Drawing.Point(16, 38)
        Me.stepConnections.Name = "stepConnections"
        Me.stepConnections.Size = New System.Drawing.Size(126, 17)
        Me.stepConnections.TabIndex = 7
        Me.stepConnections.Text = "2. SIP Verification"
        Me.stepConnections.UseVisualStyleBackColor = True
        '
        'stepGateways
        '
        Me.stepGateways.AutoCheck = False
        Me.stepGateways.AutoSize = True
        Me.stepGateways.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepGateways.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepGateways.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepGateways.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepGateways.ForeColor = System.Drawing.Color.White
        Me.stepGateways.Location = New System.Drawing.Point(16, 64)
        Me.stepGateways.Name = "stepGateways"
        Me.stepGateways.Size = New System.Drawing.Size(93, 17)
        Me.stepGateways.TabIndex = 8
        Me.stepGateways.Text = "3. Gateways"
        Me.stepGateways.UseVisualStyleBackColor = True
        '
        'stepTimeAndDate
        '
        Me.stepTimeAndDate.AutoCheck = False
        Me.stepTimeAndDate.AutoSize = True
        Me.stepTimeAndDate.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepTimeAndDate.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepTimeAndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepTimeAndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepTimeAndDate.ForeColor = System.Drawing.Color.White
        Me.stepTimeAndDate.Location = New System.Drawing.Point(16, 90)
        Me.stepTimeAndDate.Name = "stepTimeAndDate"
        Me.stepTimeAndDate.Size = New System.Drawing.Size(121, 17)
        Me.stepTimeAndDate.TabIndex = 9
        Me.stepTimeAndDate.Text = "4. Time and Date"
        Me.stepTimeAndDate.UseVisualStyleBackColor = True
        '
        'stepTestCalls
        '
        Me.stepTestCalls.AutoCheck = False
        Me.stepTestCalls.AutoSize = True
        Me.stepTestCalls.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepTestCalls.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepTestCalls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepTestCalls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepTestCalls.ForeColor = System.Drawing.Color.White
        Me.stepTestCalls.Location = New System.Drawing.Point(16, 116)
        Me.stepTestCalls.Name = "stepTestCalls"
        Me.stepTestCalls.Size = New System.Drawing.Size(88, 17)
        Me.stepTestCalls.TabIndex = 10
        Me.stepTestCalls.Text = "5. Test Call"
        Me.stepTestCalls.UseVisualStyleBackColor = True
        '
        'stepSoftware
        '
        Me.stepSoftware.AutoCheck = False
        Me.stepSoftware.AutoSize = True
        Me.stepSoftware.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepSoftware.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepSoftware.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepSoftware.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepSoftware.ForeColor = System.Drawing.Color.White
        Me.stepSoftware.Location = New System.Drawing.Point(16, 142)
        Me.stepSoftware.Name = "stepSoftware"
        Me.stepSoftware.Size = New System.Drawing.Size(88, 17)
        Me.stepSoftware.TabIndex = 11
        Me.stepSoftware.Text = "6. Software"
        Me.stepSoftware.UseVisualStyleBackColor = True
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(17, 225)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(553, 19)
        Me.pbProgress.TabIndex = 13
        Me.pbProgress.Visible = False
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.AliceBlue
        Me.btCancel.Location = New System.Drawing.Point(8, 260)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 17
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = False
        '
        'btnStopTest
        '
        Me.btnStopTest.BackColor = System.Drawing.Color.AliceBlue
        Me.btnStopTest.Location = New System.Drawing.Point(154, 260)
        Me.btnStopTest.Name = "btnStopTest"
        Me.btnStopTest.Size = New System.Drawing.Size(75, 23)
        Me.btnStopTest.TabIndex = 19
        Me.btnStopTest.Text = "Stop Test"
        Me.btnStopTest.UseVisualStyleBackColor = False
        Me.btnStopTest.Visible = False
        '
        'lbDATAlb
        '
        Me.lbDATAlb.AutoSize = True
        Me.lbDATAlb.ForeColor = System.Drawing.Color.White
        Me.lbDATAlb.Location = New System.Drawing.Point(240, 265)
        Me.lbDATAlb.Name = "lbDATAlb"
        Me.lbDATAlb.Size = New System.Drawing.Size(33, 13)
        Me.lbDATAlb.TabIndex = 20
        Me.lbDATAlb.Text = "Data:"
        Me.lbDATAlb.Visible = False
        '
        'lbSIPlb
        '
        Me.lbSIPlb.AutoSize = True
        Me.lbSIPlb.ForeColor = System.Drawing.Color.White
        Me.lbSIPlb.Location = New System.Drawing.Point(312, 265)
        Me.lbSIPlb.Name = "lbSIPlb"
        Me.lbSIPlb.Size = New System.Drawing.Size(56, 13)
        Me.lbSIPlb.TabIndex = 21
        Me.lbSIPlb.Text = "VoIP (SIP)"
        Me.lbSIPlb.Visible = False
        '
        'lbDATA
        '
        Me.lbDATA.AutoSize = True
        Me.lbDATA.ForeColor = System.Drawing.Color.White
        Me.lbDATA.Location = New System.Drawing.Point(279, 265)
        Me.lbDATA.Name = "lbDATA"
        Me.lbDATA.Size = New System.Drawing.Size(13, 13)
        Me.lbDATA.TabIndex = 22
        Me.lbDATA.Text = "0"
        Me.lbDATA.Visible = False
        '
        'lbSIP
        '
        Me.lbSIP.AutoSize = True
        Me.lbSIP.ForeColor = System.Drawing.Color.White
        Me.lbSIP.Location = New System.Drawing.Point(374, 265)
        Me.lbSIP.Name = "lbSIP"
        Me.lbSIP.Size = New System.Drawing.Size(13, 13)
        Me.lbSIP.TabIndex = 23
        Me.lbSIP.Text = "0"
        Me.lbSIP.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lbVerify)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.pbProgress)
        Me.Panel1.Location = New System.Drawing.Point(154, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 249)
        Me.Panel1.TabIndex = 24
        '
        'lbVerify
        '
        Me.lbVerify.AutoSize = True
        Me.lbVerify.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lbVerify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVerify.Location = New System.Drawing.Point(21, 8)
        Me.lbVerify.Name = "lbVerify"
        Me.lbVerify.Size = New System.Drawing.Size(266, 13)
        Me.lbVerify.TabIndex = 119
        Me.lbVerify.Text = "Verify the following and check the selections."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel2.Controls.Add(Me.panAmberHelp)
        Me.Panel2.Controls.Add(Me.panDialNumber)
        Me.Panel2.Controls.Add(Me.ckb4Dip)
        Me.Panel2.Controls.Add(Me.rtbMessage)
        Me.Panel2.Controls.Add(Me.ckb3Amber)
        Me.Panel2.Controls.Add(Me.ckbRePowered)
        Me.Panel2.Controls.Add(Me.ckbWorkingPhones)
        Me.Panel2.Controls.Add(Me.lbConnectionDiagrams)
        Me.Panel2.Controls.Add(Me.rtbInstruction)
        Me.Panel2.Location = New System.Drawing.Point(9, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 193)
        Me.Panel2.TabIndex = 107
        '
        'panAmberHelp
        '
        Me.panAmberHelp.Controls.Add(Me.lbAmberLightsBtn)
        Me.panAmberHelp.Controls.Add(Me.lbAmberLights)
        Me.panAmberHelp.Location = New System.Drawing.Point(412, 52)
        Me.panAmberHelp.Name = "panAmberHelp"
        Me.panAmberHelp.Size = New System.Drawing.Size(144, 47)
        Me.panAmberHelp.TabIndex = 120
        Me.panAmberHelp.Visible = False
        '
        'lbAmberLightsBtn
        '
        Me.lbAmberLightsBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbAmberLightsBtn.Image = My.Resources.Resources.Help
        Me.lbAmberLightsBtn.Location = New System.Drawing.Point(7, 9)
        Me.lbAmberLightsBtn.Name = "lbAmberLightsBtn"
        Me.lbAmberLightsBtn.Size = New System.Drawing.Size(19, 20)
        Me.lbAmberLightsBtn.TabIndex = 111
        Me.lbAmberLightsBtn.TabStop = False
        '
        'lbAmberLights
        '
        Me.lbAmberLights.AutoSize = True
        Me.lbAmberLights.BackColor = System.Drawing.Color.AliceBlue
        Me.lbAmberLights.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbAmberLights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAmberLights.Location = New System.Drawing.Point(30, 6)
        Me.lbAmberLights.Name = "lbAmberLights"
        Me.lbAmberLights.Size = New System.Drawing.Size(97, 26)
        Me.lbAmberLights.TabIndex = 110
        Me.lbAmberLights.Text = "One or more amber" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LED(s) are not on"
        '
        'panDialNumber
        '
        Me.panDialNumber.Controls.Add(Me.lbDialOutNumber)
        Me.panDialNumber.Controls.Add(Me.lbSelectNext)
        Me.panDialNumber.Controls.Add(Me.Label3)
        Me.panDialNumber.Controls.Add(Me.tbDialNumber)
        Me.panDialNumber.Controls.Add(Me.Label2)
        Me.panDialNumber.Location = New System.Drawing.Point(10, 118)
        Me.panDialNumber.Name = "panDialNumber"
        Me.panDialNumber.Size = New System.Drawing.Size(537, 71)
        Me.panDialNumber.TabIndex = 119
        Me.panDialNumber.Visible = False
        '
        'lbDialOutNumber
        '
        Me.lbDialOutNumber.AutoSize = True
        Me.lbDialOutNumber.ForeColor = System.Drawing.Color.Black
        Me.lbDialOutNumber.Location = New System.Drawing.Point(30, 50)
        Me.lbDialOutNumber.Name = "lbDialOutNumber"
        Me.lbDialOutNumber.Size = New System.Drawing.Size(88, 13)
        Me.lbDialOutNumber.TabIndex = 39
        Me.lbDialOutNumber.Text = "Dial Out Number:"
        '
        'lbSelectNext
        '
        Me.lbSelectNext.AutoSize = True
        Me.lbSelectNext.BackColor = System.Drawing.Color.AliceBlue
        Me.lbSelectNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSelectNext.Location = New System.Drawing.Point(265, 50)
        Me.lbSelectNext.Name = "lbSelectNext"
        Me.lbSelectNext.Size = New System.Drawing.Size(62, 13)
        Me.lbSelectNext.TabIndex = 118
        Me.lbSelectNext.Text = "Select Next"
        Me.lbSelectNext.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.AliceBlue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(312, 13)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Enter the number that will be dialed (Ex: your cell phone number):"
        '
        'tbDialNumber
        '
        Me.tbDialNumber.Location = New System.Drawing.Point(124, 47)
        Me.tbDialNumber.MaxLength = 14
        Me.tbDialNumber.Name = "tbDialNumber"
        Me.tbDialNumber.Size = New System.Drawing.Size(131, 20)
        Me.tbDialNumber.TabIndex = 107
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.AliceBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(500, 13)
        Me.Label2.TabIndex = 116
        Me.Label2.Text = "On the next screen, you will dial out from a VoIP phone to a number you specify b" & _
    "elow."
        '
        'ckb4Dip
        '
        Me.ckb4Dip.AutoSize = True
        Me.ckb4Dip.BackColor = System.Drawing.Color.AliceBlue
        Me.ckb4Dip.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ckb4Dip.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.ckb4Dip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckb4Dip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckb4Dip.ForeColor = System.Drawing.Color.Black
        Me.ckb4Dip.Location = New System.Drawing.Point(15, 91)
        Me.ckb4Dip.Name = "ckb4Dip"
        Me.ckb4Dip.Size = New System.Drawing.Size(382, 19)
        Me.ckb4Dip.TabIndex = 115
        Me.ckb4Dip.Text = "All 4 DIP switches on the back of the unit are in the DOWN position"
        Me.ckb4Dip.UseVisualStyleBackColor = False
        Me.ckb4Dip.Visible = False
        '
        'rtbMessage
        '
        Me.rtbMessage.BackColor = System.Drawing.Color.AliceBlue
        Me.rtbMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbMessage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.rtbMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbMessage.Location = New System.Drawing.Point(43, 91)
        Me.rtbMessage.Name = "rtbMessage"
        Me.rtbMessage.ReadOnly = True
        Me.rtbMessage.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbMessage.Size = New System.Drawing.Size(487, 92)
        Me.rtbMessage.TabIndex = 112
        Me.rtbMessage.Text = ""
        '
        'ckb3Amber
        '
        Me.ckb3Amber.AutoSize = True
        Me.ckb3Amber.BackColor = System.Drawing.Color.AliceBlue
        Me.ckb3Amber.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ckb3Amber.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.ckb3Amber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckb3Amber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckb3Amber.ForeColor = System.Drawing.Color.Black
        Me.ckb3Amber.Location = New System.Drawing.Point(15, 66)
        Me.ckb3Amber.Name = "ckb3Amber"
        Me.ckb3Amber.Size = New System.Drawing.Size(353, 19)
        Me.ckb3Amber.TabIndex = 114
        Me.ckb3Amber.Text = "The Power LED is steady on. All 3 amber LEDs are steady on"
        Me.ckb3Amber.UseVisualStyleBackColor = False
        Me.ckb3Amber.Visible = False
        '
        'ckbRePowered
        '
        Me.ckbRePowered.AutoSize = True
        Me.ckbRePowered.BackColor = System.Drawing.Color.AliceBlue
        Me.ckbRePowered.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ckbRePowered.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.ckbRePowered.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbRePowered.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRePowered.ForeColor = System.Drawing.Color.Black
        Me.ckbRePowered.Location = New System.Drawing.Point(15, 41)
        Me.ckbRePowered.Name = "ckbRePowered"
        Me.ckbRePowered.Size = New System.Drawing.Size(349, 19)
        Me.ckbRePowered.TabIndex = 113
        Me.ckbRePowered.Text = "The Vertex was re-powered after all connections were made"
        Me.ckbRePowered.UseVisualStyleBackColor = False
        Me.ckbRePowered.Visible = False
        '
        'ckbWorkingPhones
        '
        Me.ckbWorkingPhones.AutoSize = True
        Me.ckbWorkingPhones.BackColor = System.Drawing.Color.AliceBlue
        Me.ckbWorkingPhones.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ckbWorkingPhones.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.ckbWorkingPhones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbWorkingPhones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbWorkingPhones.ForeColor = System.Drawing.Color.Black
        Me.ckbWorkingPhones.Location = New System.Drawing.Point(15, 16)
        Me.ckbWorkingPhones.Name = "ckbWorkingPhones"
        Me.ckbWorkingPhones.Size = New System.Drawing.Size(227, 19)
        Me.ckbWorkingPhones.TabIndex = 108
        Me.ckbWorkingPhones.Text = "VoIP phones and Internet are working"
        Me.ckbWorkingPhones.UseVisualStyleBackColor = False
        '
        'lbConnectionDiagrams
        '
        Me.lbConnectionDiagrams.AutoSize = True
        Me.lbConnectionDiagrams.BackColor = System.Drawing.Color.AliceBlue
        Me.lbConnectionDiagrams.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbConnectionDiagrams.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbConnectionDiagrams.ForeColor = System.Drawing.Color.Black
        Me.lbConnectionDiagrams.Location = New System.Drawing.Point(416, 20)
        Me.lbConnectionDiagrams.Name = "lbConnectionDiagrams"
        Me.lbConnectionDiagrams.Size = New System.Drawing.Size(108, 13)
        Me.lbConnectionDiagrams.TabIndex = 109
        Me.lbConnectionDiagrams.Text = "Connection Diagrams"
        '
        'rtbInstruction
        '
        Me.rtbInstruction.BackColor = System.Drawing.Color.AliceBlue
        Me.rtbInstruction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtbInstruction.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.rtbInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbInstruction.Location = New System.Drawing.Point(3, 3)
        Me.rtbInstruction.Name = "rtbInstruction"
        Me.rtbInstruction.ReadOnly = True
        Me.rtbInstruction.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbInstruction.Size = New System.Drawing.Size(554, 187)
        Me.rtbInstruction.TabIndex = 100
        Me.rtbInstruction.Text = ""
        Me.rtbInstruction.Visible = False
        '
        'panConnections
        '
        Me.panConnections.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panConnections.Controls.Add(Me.Panel8)
        Me.panConnections.Controls.Add(Me.Panel9)
        Me.panConnections.Location = New System.Drawing.Point(8, 31)
        Me.panConnections.Name = "panConnections"
        Me.panConnections.Size = New System.Drawing.Size(147, 27)
        Me.panConnections.TabIndex = 29
        '
        'Panel8
        '
        Me.Panel8.Location = New System.Drawing.Point(0, 26)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(117, 27)
        Me.Panel8.TabIndex = 27
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Panel10)
        Me.Panel9.Location = New System.Drawing.Point(0, 26)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(117, 27)
        Me.Panel9.TabIndex = 28
        '
        'Panel10
        '
        Me.Panel10.Location = New System.Drawing.Point(0, 26)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(117, 27)
        Me.Panel10.TabIndex = 27
        '
        'panWelcome
        '
        Me.panWelcome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panWelcome.Controls.Add(Me.Panel4)
        Me.panWelcome.Controls.Add(Me.Panel5)
        Me.panWelcome.Location = New System.Drawing.Point(8, 5)
        Me.panWelcome.Name = "panWelcome"
        Me.panWelcome.Size = New System.Drawing.Size(147, 27)
        Me.panWelcome.TabIndex = 26
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(0, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(117, 27)
        Me.Panel4.TabIndex = 27
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Location = New System.Drawing.Point(0, 26)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(117, 27)
        Me.Panel5.TabIndex = 28
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(0, 26)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(117, 27)
        Me.Panel6.TabIndex = 27
        '
        'panGateways
        '
        Me.panGateways.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panGateways.Controls.Add(Me.Panel12)
        Me.panGateways.Controls.Add(Me.Panel13)
        Me.panGateways.Location = New System.Drawing.Point(8, 57)
        Me.panGateways.Name = "panGateways"
        Me.panGateways.Size = New System.Drawing.Size(147, 27)
        Me.panGateways.TabIndex = 30
        '
        'Panel12
        '
        Me.Panel12.Location = New System.Drawing.Point(0, 26)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(117, 27)
        Me.Panel12.TabIndex = 27
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Location = New System.Drawing.Point(0, 26)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(117, 27)
        Me.Panel13.TabIndex = 28
        '
        'Panel14
        '
        Me.Panel14.Location = New System.Drawing.Point(0, 26)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(117, 27)
        Me.Panel14.TabIndex = 27
        '
        'panTimeAndDate
        '
        Me.panTimeAndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTimeAndDate.Controls.Add(Me.Panel16)
        Me.panTimeAndDate.Controls.Add(Me.Panel17)
        Me.panTimeAndDate.Location = New System.Drawing.Point(8, 83)
        Me.panTimeAndDate.Name = "panTimeAndDate"
        Me.panTimeAndDate.Size = New System.Drawing.Size(147, 27)
        Me.panTimeAndDate.TabIndex = 31
        '
        'Panel16
        '
        Me.Panel16.Location = New System.Drawing.Point(0, 26)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(117, 27)
        Me.Panel16.TabIndex = 27
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.Panel18)
        Me.Panel17.Location = New System.Drawing.Point(0, 26)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(117, 27)
        Me.Panel17.TabIndex = 28
        '
        'Panel18
        '
        Me.Panel18.Location = New System.Drawing.Point(0, 26)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(117, 27)
        Me.Panel18.TabIndex = 27
        '
        'panTestCalls
        '
        Me.panTestCalls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTestCalls.Controls.Add(Me.Panel20)
        Me.panTestCalls.Controls.Add(Me.Panel21)
        Me.panTestCalls.Location = New System.Drawing.Point(8, 109)
        Me.panTestCalls.Name = "panTestCalls"
        Me.panTestCalls.Size = New System.Drawing.Size(147, 27)
        Me.panTestCalls.TabIndex = 32
        '
        'Panel20
        '
        Me.Panel20.Location = New System.Drawing.Point(0, 26)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(117, 27)
        Me.Panel20.TabIndex = 27
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.Panel22)
        Me.Panel21.Location = New System.Drawing.Point(0, 26)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(117, 27)
        Me.Panel21.TabIndex = 28
        '
        'Panel22
        '
        Me.Panel22.Location = New System.Drawing.Point(0, 26)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(117, 27)
        Me.Panel22.TabIndex = 27
        '
        'panSoftware
        '
        Me.panSoftware.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSoftware.Controls.Add(Me.Panel24)
        Me.panSoftware.Controls.Add(Me.Panel25)
        Me.panSoftware.Location = New System.Drawing.Point(8, 135)
        Me.panSoftware.Name = "panSoftware"
        Me.panSoftware.Size = New System.Drawing.Size(147, 27)
        Me.panSoftware.TabIndex = 33
        '
        'Panel24
        '
        Me.Panel24.Location = New System.Drawing.Point(0, 26)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(117, 27)
        Me.Panel24.TabIndex = 27
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.Panel26)
        Me.Panel25.Location = New System.Drawing.Point(0, 26)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(117, 27)
        Me.Panel25.TabIndex = 28
        '
        'Panel26
        '
        Me.Panel26.Location = New System.Drawing.Point(0, 26)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(117, 27)
        Me.Panel26.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(93, 203)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Show Log"
        '
        'stepMisc
        '
        Me.stepMisc.AutoCheck = False
        Me.stepMisc.AutoSize = True
        Me.stepMisc.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.stepMisc.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSlateGray
        Me.stepMisc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.stepMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stepMisc.ForeColor = System.Drawing.Color.White
        Me.stepMisc.Location = New System.Drawing.Point(16, 169)
        Me.stepMisc.Name = "stepMisc"
        Me.stepMisc.Size = New System.Drawing.Size(97, 17)
        Me.stepMisc.TabIndex = 35
        Me.stepMisc.Text = "7. Serial Port"
        Me.stepMisc.UseVisualStyleBackColor = True
        '
        'panMisc
        '
        Me.panMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMisc.Controls.Add(Me.Panel3)
        Me.panMisc.Controls.Add(Me.Panel7)
        Me.panMisc.Location = New System.Drawing.Point(8, 162)
        Me.panMisc.Name = "panMisc"
        Me.panMisc.Size = New System.Drawing.Size(147, 27)
        Me.panMisc.TabIndex = 36
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(117, 27)
        Me.Panel3.TabIndex = 27
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel11)
        Me.Panel7.Location = New System.Drawing.Point(0, 26)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(117, 27)
        Me.Panel7.TabIndex = 28
        '
        'Panel11
        '
        Me.Panel11.Location = New System.Drawing.Point(0, 26)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(117, 27)
        Me.Panel11.TabIndex = 27
        '
        'gbLogWindow
        '
        Me.gbLogWindow.Controls.Add(Me.rtbLog)
        Me.gbLogWindow.ForeColor = System.Drawing.Color.White
        Me.gbLogWindow.Location = New System.Drawing.Point(735, 7)
        Me.gbLogWindow.Name = "gbLogWindow"
        Me.gbLogWindow.Size = New System.Drawing.Size(306, 276)
        Me.gbLogWindow.TabIndex = 37
        Me.gbLogWindow.TabStop = False
        Me.gbLogWindow.Text = "Setup Wizard Log"
        '
        'rtbLog
        '
        Me.rtbLog.BackColor = System.Drawing.Color.AliceBlue
        Me.rtbLog.ForeColor = System.Drawing.Color.Black
        Me.rtbLog.Location = New System.Drawing.Point(6, 19)
        Me.rtbLog.Name = "rtbLog"
        Me.rtbLog.ReadOnly = True
        Me.rtbLog.Size = New System.Drawing.Size(294, 251)
        Me.rtbLog.TabIndex = 0
        Me.rtbLog.Text = ""
        '
        'timeResultWatch
        '
        Me.timeResultWatch.Enabled = True
        Me.timeResultWatch.Interval = 1000
        '
        'timerDCommand
        '
        Me.timerDCommand.Interval = 5000
        '
        'frmSetupWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1047, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbLogWindow)
        Me.Controls.Add(Me.stepMisc)
        Me.Controls.Add(Me.panMisc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbSIP)
        Me.Controls.Add(Me.lbDATA)
        Me.Controls.Add(Me.lbSIPlb)
        Me.Controls.Add(Me.lbDATAlb)
        Me.Controls.Add(Me.btnStopTest)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.stepSoftware)
        Me.Controls.Add(Me.stepTestCalls)
        Me.Controls.Add(Me.stepTimeAndDate)
        Me.Controls.Add(Me.stepGateways)
        Me.Controls.Add(Me.stepConnections)
        Me.Controls.Add(Me.stepWelcome)
        Me.Controls.Add(Me.btNext)
        Me.Controls.Add(Me.panWelcome)
        Me.Controls.Add(Me.panConnections)
        Me.Controls.Add(Me.panGateways)
        Me.Controls.Add(Me.panTimeAndDate)
        Me.Controls.Add(Me.panTestCalls)
        Me.Controls.Add(Me.panSoftware)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmSetupWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vertex Configuration Wizard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panAmberHelp.ResumeLayout(False)
        Me.panAmberHelp.PerformLayout()
        CType(Me.lbAmberLightsBtn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDialNumber.ResumeLayout(False)
        Me.panDialNumber.PerformLayout()
        Me.panConnections.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.panWelcome.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.panGateways.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.panTimeAndDate.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.panTestCalls.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.panSoftware.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.panMisc.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.gbLogWindow.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btNext As System.Windows.Forms.Button
    Friend WithEvents stepWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents stepConnections As System.Windows.Forms.CheckBox
    Friend WithEvents stepGateways As System.Windows.Forms.CheckBox
    Friend WithEvents stepTimeAndDate As System.Windows.Forms.CheckBox
    Friend WithEvents stepTestCalls As System.Windows.Forms.CheckBox
    Friend WithEvents stepSoftware As System.Windows.Forms.CheckBox
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btnStopTest As System.Windows.Forms.Button
    Friend WithEvents lbDATAlb As System.Windows.Forms.Label
    Friend WithEvents lbSIPlb As System.Windows.Forms.Label
    Friend WithEvents lbDATA As System.Windows.Forms.Label
    Friend WithEvents lbSIP As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panConnections As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents panWelcome As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents panGateways As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents panTimeAndDate As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents panTestCalls As System.Windows.Forms.Panel
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents panSoftware As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents rtbInstruction As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents stepMisc As System.Windows.Forms.CheckBox
    Friend WithEvents panMisc As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents gbLogWindow As System.Windows.Forms.GroupBox
    Friend WithEvents rtbLog As System.Windows.Forms.RichTextBox
    Friend WithEvents timeResultWatch As System.Windows.Forms.Timer
    Friend WithEvents lbDialOutNumber As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbSelectNext As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbDialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ckb4Dip As System.Windows.Forms.CheckBox
    Friend WithEvents ckb3Amber As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRePowered As System.Windows.Forms.CheckBox
    Friend WithEvents ckbWorkingPhones As System.Windows.Forms.CheckBox
    Friend WithEvents lbAmberLightsBtn As System.Windows.Forms.PictureBox
    Friend WithEvents lbAmberLights As System.Windows.Forms.Label
    Friend WithEvents lbConnectionDiagrams As System.Windows.Forms.Label
    Friend WithEvents rtbMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents panDialNumber As System.Windows.Forms.Panel
    Friend WithEvents panAmberHelp As System.Windows.Forms.Panel
    Friend WithEvents lbVerify As System.Windows.Forms.Label
    Friend WithEvents timerDCommand As System.Windows.Forms.Timer
End Class
End Namespace
