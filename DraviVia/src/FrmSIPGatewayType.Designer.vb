Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSIPGatewayType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSIPGatewayType))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbDialNumber = New System.Windows.Forms.TextBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbNumber = New System.Windows.Forms.Label()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.lbSIP = New System.Windows.Forms.Label()
        Me.lbSIPCount = New System.Windows.Forms.Label()
        Me.lbSIPGateway = New System.Windows.Forms.Label()
        Me.lbType = New System.Windows.Forms.Label()
        Me.tbInfo = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(231, 65)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "You will need to make a call from one of your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VoIP phones to an o" & _
    "utside local phone number " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(i.e. you can dial your cell phone number" & _
    ")" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter the phone num" & _
    "ber you will be dialing."
        '
        'tbDialNumber
        '
        Me.tbDialNumber.Location = New System.Drawing.Point(15, 82)
        Me.tbDialNumber.Name = "tbDialNumber"
        Me.tbDialNumber.Size = New System.Drawing.Size(145, 20)
        Me.tbDialNumber.TabIndex = 4
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(15, 110)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(108, 23)
        Me.btnStart.TabIndex = 5
        Me.btnStart.Text = "Start Procedure"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "From one of your VoIP phones dial:"
        '
        'lbNumber
        '
        Me.lbNumber.AutoSize = True
        Me.lbNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNumber.Location = New System.Drawing.Point(12, 169)
        Me.lbNumber.Name = "lbNumber"
        Me.lbNumber.Size = New System.Drawing.Size(132, 16)
        Me.lbNumber.TabIndex = 8
        Me.lbNumber.Text = "<waiting for entry>"
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(12, 198)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(234, 12)
        Me.pbProgress.TabIndex = 9
        Me.pbProgress.Visible = False
        '
        'lbSIP
        '
        Me.lbSIP.AutoSize = True
        Me.lbSIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSIP.Location = New System.Drawing.Point(12, 218)
        Me.lbSIP.Name = "lbSIP"
        Me.lbSIP.Size = New System.Drawing.Size(69, 13)
        Me.lbSIP.TabIndex = 10
        Me.lbSIP.Text = "SIP Packets:"
        Me.lbSIP.Visible = False
        '
        'lbSIPCount
        '
        Me.lbSIPCount.AutoSize = True
        Me.lbSIPCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSIPCount.ForeColor = System.Drawing.Color.Crimson
        Me.lbSIPCount.Location = New System.Drawing.Point(87, 216)
        Me.lbSIPCount.Name = "lbSIPCount"
        Me.lbSIPCount.Size = New System.Drawing.Size(16, 16)
        Me.lbSIPCount.TabIndex = 11
        Me.lbSIPCount.Text = "0"
        Me.lbSIPCount.Visible = False
        '
        'lbSIPGateway
        '
        Me.lbSIPGateway.AutoSize = True
        Me.lbSIPGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSIPGateway.ForeColor = System.Drawing.Color.Crimson
        Me.lbSIPGateway.Location = New System.Drawing.Point(9, 273)
        Me.lbSIPGateway.Name = "lbSIPGateway"
        Me.lbSIPGateway.Size = New System.Drawing.Size(197, 16)
        Me.lbSIPGateway.TabIndex = 12
        Me.lbSIPGateway.Text = "SIP Gateway Undetermined"
        Me.lbSIPGateway.Visible = False
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbType.Location = New System.Drawing.Point(9, 252)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(126, 13)
        Me.lbType.TabIndex = 13
        Me.lbType.Text = "Gateway Type: unknown"
        Me.lbType.Visible = False
        '
        'tbInfo
        '
        Me.tbInfo.BackColor = System.Drawing.SystemColors.Control
        Me.tbInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbInfo.Location = New System.Drawing.Point(12, 303)
        Me.tbInfo.Multiline = True
        Me.tbInfo.Name = "tbInfo"
        Me.tbInfo.Size = New System.Drawing.Size(234, 42)
        Me.tbInfo.TabIndex = 14
        Me.tbInfo.Text = "The Data Gateway MAC is used when the SIP Gateway MAC is 00-00-00-00-00-00."
        Me.tbInfo.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(92, 351)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(73, 23)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'FrmSIPGatewayType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 401)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbInfo)
        Me.Controls.Add(Me.lbType)
        Me.Controls.Add(Me.lbSIPGateway)
        Me.Controls.Add(Me.lbSIPCount)
        Me.Controls.Add(Me.lbSIP)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.lbNumber)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.tbDialNumber)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSIPGatewayType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SIP Gateway Discovery"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbDialNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbNumber As System.Windows.Forms.Label
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lbSIP As System.Windows.Forms.Label
    Friend WithEvents lbSIPCount As System.Windows.Forms.Label
    Friend WithEvents lbSIPGateway As System.Windows.Forms.Label
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents tbInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace
