Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class splashScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(splashScreen))
        Me.btLoadFromBox = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btContinueLoadDefaults = New System.Windows.Forms.Button()
        Me.btNoLoadDefaults = New System.Windows.Forms.Button()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbMessage = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btLoadFromBox
        '
        Me.btLoadFromBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btLoadFromBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLoadFromBox.ForeColor = System.Drawing.Color.Black
        Me.btLoadFromBox.Location = New System.Drawing.Point(12, 281)
        Me.btLoadFromBox.Name = "btLoadFromBox"
        Me.btLoadFromBox.Size = New System.Drawing.Size(89, 35)
        Me.btLoadFromBox.TabIndex = 1
        Me.btLoadFromBox.Text = "Yes"
        Me.btLoadFromBox.UseVisualStyleBackColor = True
        Me.btLoadFromBox.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.splashScreenJPG
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(246, 96)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'btContinueLoadDefaults
        '
        Me.btContinueLoadDefaults.BackColor = System.Drawing.Color.Gainsboro
        Me.btContinueLoadDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btContinueLoadDefaults.Location = New System.Drawing.Point(85, 281)
        Me.btContinueLoadDefaults.Name = "btContinueLoadDefaults"
        Me.btContinueLoadDefaults.Size = New System.Drawing.Size(104, 35)
        Me.btContinueLoadDefaults.TabIndex = 7
        Me.btContinueLoadDefaults.Text = "Continue"
        Me.btContinueLoadDefaults.UseVisualStyleBackColor = False
        Me.btContinueLoadDefaults.Visible = False
        '
        'btNoLoadDefaults
        '
        Me.btNoLoadDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNoLoadDefaults.Location = New System.Drawing.Point(169, 281)
        Me.btNoLoadDefaults.Name = "btNoLoadDefaults"
        Me.btNoLoadDefaults.Size = New System.Drawing.Size(89, 35)
        Me.btNoLoadDefaults.TabIndex = 8
        Me.btNoLoadDefaults.Text = "No"
        Me.btNoLoadDefaults.UseVisualStyleBackColor = False
        Me.btNoLoadDefaults.Visible = False
        '
        'lbVersion
        '
        Me.lbVersion.AutoSize = True
        Me.lbVersion.Location = New System.Drawing.Point(361, 322)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(40, 13)
        Me.lbVersion.TabIndex = 9
        Me.lbVersion.Text = "1.0.0.0"
        Me.lbVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbMessage
        '
        Me.lbMessage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbMessage.Location = New System.Drawing.Point(12, 114)
        Me.lbMessage.Multiline = True
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.ReadOnly = True
        Me.lbMessage.Size = New System.Drawing.Size(246, 161)
        Me.lbMessage.TabIndex = 100
        Me.lbMessage.TabStop = False
        Me.lbMessage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'splashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(273, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbMessage)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.btNoLoadDefaults)
        Me.Controls.Add(Me.btContinueLoadDefaults)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btLoadFromBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "splashScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btLoadFromBox As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btContinueLoadDefaults As System.Windows.Forms.Button
    Friend WithEvents btNoLoadDefaults As System.Windows.Forms.Button
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbMessage As System.Windows.Forms.TextBox
End Class
End Namespace
