Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizBegin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizBegin))
        Me.ckbLights = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbManaged = New System.Windows.Forms.RadioButton()
        Me.rbSeparate = New System.Windows.Forms.RadioButton()
        Me.rbSimple = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ckbConnected = New System.Windows.Forms.CheckBox()
        Me.ckbWorking = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rtbConfig = New System.Windows.Forms.RichTextBox()
        Me.ckbPowered = New System.Windows.Forms.CheckBox()
        Me.ckbDIP = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbSignalFormat = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnUnlock = New System.Windows.Forms.Button()
        Me.rbAuxSwitch = New System.Windows.Forms.RadioButton()
        Me.pbNetwork = New System.Windows.Forms.PictureBox()
        Me.MainHelp = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbNetwork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckbLights
        '
        Me.ckbLights.AutoSize = True
        Me.ckbLights.Location = New System.Drawing.Point(29, 325)
        Me.ckbLights.Name = "ckbLights"
        Me.ckbLights.Size = New System.Drawing.Size(15, 14)
        Me.ckbLights.TabIndex = 116
        Me.ckbLights.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 20)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Verify Following Steps"
        '
        'rbManaged
        '
        Me.rbManaged.AutoSize = True
        Me.rbManaged.Location = New System.Drawing.Point(31, 127)
        Me.rbManaged.Name = "rbManaged"
        Me.rbManaged.Size = New System.Drawing.Size(182, 17)
        Me.rbManaged.TabIndex = 114
        Me.rbManaged.Text = "Managed VoIP and SIP Gateway"
        Me.rbManaged.UseVisualStyleBackColor = True
        '
        'rbSeparate
        '
        Me.rbSeparate.AutoSize = True
        Me.rbSeparate.Location = New System.Drawing.Point(31, 104)
        Me.rbSeparate.Name = "rbSeparate"
        Me.rbSeparate.Size = New System.Drawing.Size(144, 17)
        Me.rbSeparate.TabIndex = 113
        Me.rbSeparate.Text = "Separate VoIP and Data "
        Me.rbSeparate.UseVisualStyleBackColor = True
        '
        'rbSimple
        '
        Me.rbSimple.AutoSize = True
        Me.rbSimple.Checked = True
        Me.rbSimple.Location = New System.Drawing.Point(31, 58)
        Me.rbSimple.Name = "rbSimple"
        Me.rbSimple.Size = New System.Drawing.Size(93, 17)
        Me.rbSimple.TabIndex = 112
        Me.rbSimple.TabStop = True
        Me.rbSimple.Text = "Simple Hosted"
        Me.rbSimple.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 20)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "Select Your Type of Network"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 563)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 18)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Check all boxes to continue"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(34, 584)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(110, 23)
        Me.btnClose.TabIndex = 118
        Me.btnClose.Text = "Do Not Continue"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Location = New System.Drawing.Point(150, 584)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(110, 23)
        Me.btnContinue.TabIndex = 119
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        Me.btnContinue.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.DarkRed
        Me.Label4.Location = New System.Drawing.Point(52, 425)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(264, 52)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "The Vertex will NOT pass a Gigabit connection." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If the Vertex is placed between two Gigabit endpoints, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reboot each d" & _
    "evice to allow automatic negotiation " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to 100BaseT."
        '
        'ckbConnected
        '
        Me.ckbConnected.AutoSize = True
        Me.ckbConnected.Location = New System.Drawing.Point(29, 199)
        Me.ckbConnected.Name = "ckbConnected"
        Me.ckbConnected.Size = New System.Drawing.Size(15, 14)
        Me.ckbConnected.TabIndex = 121
        Me.ckbConnected.UseVisualStyleBackColor = True
        '
        'ckbWorking
        '
        Me.ckbWorking.AutoSize = True
        Me.ckbWorking.Location = New System.Drawing.Point(29, 406)
        Me.ckbWorking.Name = "ckbWorking"
        Me.ckbWorking.Size = New System.Drawing.Size(15, 14)
        Me.ckbWorking.TabIndex = 123
        Me.ckbWorking.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(275, 13)
        Me.Label6.TabIndex = 124
        Me.Label6.Text = "( image on right will show the configuration type selected)"
        '
        'rtbConfig
        '
        Me.rtbConfig.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.rtbConfig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbConfig.Location = New System.Drawing.Point(13, 8)
        Me.rtbConfig.Name = "rtbConfig"
        Me.rtbConfig.ReadOnly = True
        Me.rtbConfig.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbConfig.Size = New System.Drawing.Size(475, 140)
        Me.rtbConfig.TabIndex = 125
        Me.rtbConfig.Text = ""
        '
        'ckbPowered
        '
        Me.ckbPowered.AutoSize = True
        Me.ckbPowered.Location = New System.Drawing.Point(29, 258)
        Me.ckbPowered.Name = "ckbPowered"
        Me.ckbPowered.Size = New System.Drawing.Size(15, 14)
        Me.ckbPowered.TabIndex = 126
        Me.ckbPowered.UseVisualStyleBackColor = True
        '
        'ckbDIP
        '
        Me.ckbDIP.AutoSize = True
        Me.ckbDIP.Location = New System.Drawing.Point(29, 297)
        Me.ckbDIP.Name = "ckbDIP"
        Me.ckbDIP.Size = New System.Drawing.Size(15, 14)
        Me.ckbDIP.TabIndex = 127
        Me.ckbDIP.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.DarkRed
        Me.Label5.Location = New System.Drawing.Point(52, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(229, 26)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "If the diagram on the right does not match your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "network, choose another above."
        '
        'cbSignalFormat
        '
        Me.cbSignalFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSignalFormat.Enabled = False
        Me.cbSignalFormat.FormattingEnabled = True
        Me.cbSignalFormat.Items.AddRange(New Object() {"Standard", "Slow Start SDP & Frag. TCP"})
        Me.cbSignalFormat.Location = New System.Drawing.Point(6, 19)
        Me.cbSignalFormat.Name = "cbSignalFormat"
        Me.cbSignalFormat.Size = New System.Drawing.Size(229, 21)
        Me.cbSignalFormat.TabIndex = 129
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnUnlock)
        Me.GroupBox1.Controls.Add(Me.cbSignalFormat)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 497)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 52)
        Me.GroupBox1.TabIndex = 130
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Singal Format"
        '
        'btnUnlock
        '
        Me.btnUnlock.Location = New System.Drawing.Point(241, 18)
        Me.btnUnlock.Name = "btnUnlock"
        Me.btnUnlock.Size = New System.Drawing.Size(53, 23)
        Me.btnUnlock.TabIndex = 140
        Me.btnUnlock.Text = "Unlock"
        Me.btnUnlock.UseVisualStyleBackColor = True
        '
        'rbAuxSwitch
        '
        Me.rbAuxSwitch.AutoSize = True
        Me.rbAuxSwitch.Location = New System.Drawing.Point(32, 81)
        Me.rbAuxSwitch.Name = "rbAuxSwitch"
        Me.rbAuxSwitch.Size = New System.Drawing.Size(157, 17)
        Me.rbAuxSwitch.TabIndex = 131
        Me.rbAuxSwitch.Text = "Hosted with Auxiliary Switch"
        Me.rbAuxSwitch.UseVisualStyleBackColor = True
        '
        'pbNetwork
        '
        Me.pbNetwork.Image = CType(resources.GetObject("pbNetwork.Image"), System.Drawing.Image)
        Me.pbNetwork.Location = New System.Drawing.Point(335, 12)
        Me.pbNetwork.Name = "pbNetwork"
        Me.pbNetwork.Size = New System.Drawing.Size(502, 448)
        Me.pbNetwork.TabIndex = 110
        Me.pbNetwork.TabStop = False
        '
        'MainHelp
        '
        Me.MainHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainHelp.Image = Global.My.Resources.Resources.Help
        Me.MainHelp.Location = New System.Drawing.Point(52, 371)
        Me.MainHelp.Name = "MainHelp"
        Me.MainHelp.Size = New System.Drawing.Size(19, 20)
        Me.MainHelp.TabIndex = 132
        Me.MainHelp.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(77, 375)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 13)
        Me.Label7.TabIndex = 133
        Me.Label7.Text = "One or more Amber Light is not on"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(52, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(254, 26)
        Me.Label8.TabIndex = 134
        Me.Label8.Text = "The Vertex was powered on (or re-powered) after all " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "connections were made."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(52, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(239, 13)
        Me.Label9.TabIndex = 135
        Me.Label9.Text = "The Vertex is connected similar to the diagram on"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(52, 297)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(212, 13)
        Me.Label10.TabIndex = 136
        Me.Label10.Text = "All 4 DIP switches are in the Down position."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(52, 325)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(240, 39)
        Me.Label11.TabIndex = 137
        Me.Label11.Text = "The Power Light is steady on.  All 3 Amber Lights " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "are steady on.  Green lights are flashing on the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 " & _
    "Network channels."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(52, 407)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(189, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "VoIP phones and Internet are working."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rtbConfig)
        Me.Panel1.Location = New System.Drawing.Point(335, 466)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(502, 158)
        Me.Panel1.TabIndex = 139
        '
        'frmWizBegin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(849, 636)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.MainHelp)
        Me.Controls.Add(Me.rbAuxSwitch)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ckbDIP)
        Me.Controls.Add(Me.ckbPowered)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ckbWorking)
        Me.Controls.Add(Me.ckbConnected)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ckbLights)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rbManaged)
        Me.Controls.Add(Me.rbSeparate)
        Me.Controls.Add(Me.rbSimple)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbNetwork)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizBegin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verification of Connections"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pbNetwork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckbLights As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbManaged As System.Windows.Forms.RadioButton
    Friend WithEvents rbSeparate As System.Windows.Forms.RadioButton
    Friend WithEvents rbSimple As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbNetwork As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ckbConnected As System.Windows.Forms.CheckBox
    Friend WithEvents ckbWorking As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rtbConfig As System.Windows.Forms.RichTextBox
    Friend WithEvents ckbPowered As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDIP As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbSignalFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAuxSwitch As System.Windows.Forms.RadioButton
    Friend WithEvents MainHelp As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnUnlock As System.Windows.Forms.Button
End Class
End Namespace
