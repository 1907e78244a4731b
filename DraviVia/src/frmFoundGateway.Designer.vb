Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoundGateway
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoundGateway))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbMAC = New System.Windows.Forms.Label()
        Me.btSetGateway = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VCT has determined your gateway MAC address based on outbound call." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbMAC
        '
        Me.lbMAC.AutoSize = True
        Me.lbMAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMAC.Location = New System.Drawing.Point(122, 37)
        Me.lbMAC.Name = "lbMAC"
        Me.lbMAC.Size = New System.Drawing.Size(142, 20)
        Me.lbMAC.TabIndex = 1
        Me.lbMAC.Text = "00-00-00-00-00-00"
        '
        'btSetGateway
        '
        Me.btSetGateway.Location = New System.Drawing.Point(122, 73)
        Me.btSetGateway.Name = "btSetGateway"
        Me.btSetGateway.Size = New System.Drawing.Size(142, 23)
        Me.btSetGateway.TabIndex = 2
        Me.btSetGateway.Text = "Set as Gateway MAC"
        Me.btSetGateway.UseVisualStyleBackColor = True
        '
        'frmFoundGateway
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(385, 107)
        Me.Controls.Add(Me.btSetGateway)
        Me.Controls.Add(Me.lbMAC)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFoundGateway"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Found Gateway"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbMAC As System.Windows.Forms.Label
    Friend WithEvents btSetGateway As System.Windows.Forms.Button
End Class
End Namespace
