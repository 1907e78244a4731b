Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirmwareMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFirmwareMain))
        Me.btnUploadCancel = New System.Windows.Forms.Button()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.btFind = New System.Windows.Forms.Button()
        Me.cbFirmwares = New System.Windows.Forms.ComboBox()
        Me.btUploadFirmware = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ipBoxIP = New IPControlsClass.IPInput()
        Me.lbNewUnitDetection = New System.Windows.Forms.Label()
        Me.btDetect = New System.Windows.Forms.Button()
        Me.ofdBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.ckbBroadcast = New System.Windows.Forms.CheckBox()
        Me.lbWait = New System.Windows.Forms.Label()
        Me.firmwareMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.lblCurrentFirmware = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.tbBoxPort = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnUploadCancel
        '
        Me.btnUploadCancel.Enabled = False
        Me.btnUploadCancel.Location = New System.Drawing.Point(382, 93)
        Me.btnUploadCancel.Name = "btnUploadCancel"
        Me.btnUploadCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnUploadCancel.TabIndex = 7
        Me.btnUploadCancel.Text = "Cancel"
        Me.btnUploadCancel.UseVisualStyleBackColor = True
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(45, 93)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(331, 23)
        Me.pbProgress.TabIndex = 5
        '
        'btFind
        '
        Me.btFind.Location = New System.Drawing.Point(301, 64)
        Me.btFind.Name = "btFind"
        Me.btFind.Size = New System.Drawing.Size(75, 23)
        Me.btFind.TabIndex = 4
        Me.btFind.Text = "Find File"
        Me.btFind.UseVisualStyleBackColor = True
        '
        'cbFirmwares
        '
        Me.cbFirmwares.FormattingEnabled = True
        Me.cbFirmwares.Location = New System.Drawing.Point(45, 66)
        Me.cbFirmwares.Name = "cbFirmwares"
        Me.cbFirmwares.Size = New System.Drawing.Size(250, 21)
        Me.cbFirmwares.TabIndex = 3
        '
        'btUploadFirmware
        '
        Me.btUploadFirmware.Enabled = False
        Me.btUploadFirmware.Location = New System.Drawing.Point(382, 64)
        Me.btUploadFirmware.Name = "btUploadFirmware"
        Me.btUploadFirmware.Size = New System.Drawing.Size(75, 23)
        Me.btUploadFirmware.TabIndex = 2
        Me.btUploadFirmware.Text = "Upload"
        Me.btUploadFirmware.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "File:"
        '
        'ipBoxIP
        '
        Me.ipBoxIP.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipBoxIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipBoxIP.Enabled = False
        Me.ipBoxIP.HexIP = "FFFFFFFF"
        Me.ipBoxIP.Location = New System.Drawing.Point(332, 6)
        Me.ipBoxIP.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipBoxIP.Name = "ipBoxIP"
        Me.ipBoxIP.Size = New System.Drawing.Size(125, 20)
        Me.ipBoxIP.TabIndex = 4
        '
        'lbNewUnitDetection
        '
        Me.lbNewUnitDetection.AutoSize = True
        Me.lbNewUnitDetection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNewUnitDetection.Location = New System.Drawing.Point(12, 9)
        Me.lbNewUnitDetection.Name = "lbNewUnitDetection"
        Me.lbNewUnitDetection.Size = New System.Drawing.Size(112, 16)
        Me.lbNewUnitDetection.TabIndex = 9
        Me.lbNewUnitDetection.Text = "Unit Not Detected"
        '
        'btDetect
        '
        Me.btDetect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDetect.Location = New System.Drawing.Point(130, 6)
        Me.btDetect.Name = "btDetect"
        Me.btDetect.Size = New System.Drawing.Size(94, 23)
        Me.btDetect.TabIndex = 10
        Me.btDetect.Text = "Retry Detect"
        Me.btDetect.UseVisualStyleBackColor = True
        '
        'ckbBroadcast
        '
        Me.ckbBroadcast.AutoSize = True
        Me.ckbBroadcast.Checked = True
        Me.ckbBroadcast.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbBroadcast.Location = New System.Drawing.Point(230, 9)
        Me.ckbBroadcast.Name = "ckbBroadcast"
        Me.ckbBroadcast.Size = New System.Drawing.Size(96, 17)
        Me.ckbBroadcast.TabIndex = 12
        Me.ckbBroadcast.Text = "Use Broadcast"
        Me.ckbBroadcast.UseVisualStyleBackColor = True
        '
        'lbWait
        '
        Me.lbWait.AutoSize = True
        Me.lbWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWait.Location = New System.Drawing.Point(12, 135)
        Me.lbWait.Name = "lbWait"
        Me.lbWait.Size = New System.Drawing.Size(55, 20)
        Me.lbWait.TabIndex = 14
        Me.lbWait.Text = "Ready"
        '
        'lblCurrentFirmware
        '
        Me.lblCurrentFirmware.AutoSize = True
        Me.lblCurrentFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentFirmware.Location = New System.Drawing.Point(13, 38)
        Me.lblCurrentFirmware.Name = "lblCurrentFirmware"
        Me.lblCurrentFirmware.Size = New System.Drawing.Size(238, 15)
        Me.lblCurrentFirmware.TabIndex = 15
        Me.lblCurrentFirmware.Text = "Change Firmware - Current Firmware (n/a)"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(333, 40)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(124, 13)
        Me.LinkLabel1.TabIndex = 16
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Vertex Firmware Website"
        '
        'tbBoxPort
        '
        Me.tbBoxPort.Location = New System.Drawing.Point(277, 37)
        Me.tbBoxPort.Name = "tbBoxPort"
        Me.tbBoxPort.Size = New System.Drawing.Size(50, 20)
        Me.tbBoxPort.TabIndex = 17
        Me.tbBoxPort.Text = "3520"
        '
        'frmFirmwareMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(470, 173)
        Me.Controls.Add(Me.tbBoxPort)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblCurrentFirmware)
        Me.Controls.Add(Me.btnUploadCancel)
        Me.Controls.Add(Me.lbWait)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.btFind)
        Me.Controls.Add(Me.ckbBroadcast)
        Me.Controls.Add(Me.cbFirmwares)
        Me.Controls.Add(Me.btUploadFirmware)
        Me.Controls.Add(Me.btDetect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbNewUnitDetection)
        Me.Controls.Add(Me.ipBoxIP)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFirmwareMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firmware Uploader"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btUploadFirmware As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbFirmwares As System.Windows.Forms.ComboBox
    Friend WithEvents ipBoxIP As IPControlsClass.IPInput
    Friend WithEvents lbNewUnitDetection As System.Windows.Forms.Label
    Friend WithEvents btDetect As System.Windows.Forms.Button
    Friend WithEvents btFind As System.Windows.Forms.Button
    Friend WithEvents ofdBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ckbBroadcast As System.Windows.Forms.CheckBox
    Friend WithEvents lbWait As System.Windows.Forms.Label
    Friend WithEvents firmwareMonitor As System.Windows.Forms.Timer
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUploadCancel As System.Windows.Forms.Button
    Friend WithEvents lblCurrentFirmware As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents tbBoxPort As System.Windows.Forms.TextBox
End Class
End Namespace
