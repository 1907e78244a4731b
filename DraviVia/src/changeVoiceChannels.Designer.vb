Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class changeVoiceChannels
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbVoiceChannels = New System.Windows.Forms.Label()
        Me.ndVoiceChannels = New System.Windows.Forms.NumericUpDown()
        Me.btSet = New System.Windows.Forms.Button()
        CType(Me.ndVoiceChannels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Voice Channels Permitted"
        '
        'lbVoiceChannels
        '
        Me.lbVoiceChannels.AutoSize = True
        Me.lbVoiceChannels.Location = New System.Drawing.Point(160, 15)
        Me.lbVoiceChannels.Name = "lbVoiceChannels"
        Me.lbVoiceChannels.Text = "n/a"
        '
        'ndVoiceChannels
        '
        Me.ndVoiceChannels.Location = New System.Drawing.Point(12, 42)
        Me.ndVoiceChannels.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ndVoiceChannels.Name = "ndVoiceChannels"
        Me.ndVoiceChannels.Size = New System.Drawing.Size(60, 20)
        '
        'btSet
        '
        Me.btSet.Location = New System.Drawing.Point(80, 40)
        Me.btSet.Name = "btSet"
        Me.btSet.Size = New System.Drawing.Size(129, 23)
        Me.btSet.Text = "Change Voice Channels"
        Me.btSet.UseVisualStyleBackColor = True
        '
        'changeVoiceChannels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(224, 78)
        Me.Controls.Add(Me.btSet)
        Me.Controls.Add(Me.ndVoiceChannels)
        Me.Controls.Add(Me.lbVoiceChannels)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "changeVoiceChannels"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Voice Channels"
        CType(Me.ndVoiceChannels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbVoiceChannels As System.Windows.Forms.Label
    Friend WithEvents ndVoiceChannels As System.Windows.Forms.NumericUpDown
    Friend WithEvents btSet As System.Windows.Forms.Button
End Class
End Namespace
