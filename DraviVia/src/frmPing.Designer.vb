Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ipPingAddress = New IPControlsClass.IPInput()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rtbPingResponse = New System.Windows.Forms.RichTextBox()
        Me.btnPing = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ipPingAddress
        '
        Me.ipPingAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipPingAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipPingAddress.HexIP = "FFFFFFFF"
        Me.ipPingAddress.Location = New System.Drawing.Point(15, 37)
        Me.ipPingAddress.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipPingAddress.Name = "ipPingAddress"
        Me.ipPingAddress.Size = New System.Drawing.Size(126, 20)
        Me.ipPingAddress.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter IP to Ping"
        '
        'rtbPingResponse
        '
        Me.rtbPingResponse.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.rtbPingResponse.Location = New System.Drawing.Point(12, 63)
        Me.rtbPingResponse.Name = "rtbPingResponse"
        Me.rtbPingResponse.ReadOnly = True
        Me.rtbPingResponse.Size = New System.Drawing.Size(628, 364)
        Me.rtbPingResponse.TabIndex = 2
        Me.rtbPingResponse.Text = ""
        '
        'btnPing
        '
        Me.btnPing.Location = New System.Drawing.Point(147, 34)
        Me.btnPing.Name = "btnPing"
        Me.btnPing.Size = New System.Drawing.Size(75, 23)
        Me.btnPing.TabIndex = 3
        Me.btnPing.Text = "Ping"
        Me.btnPing.UseVisualStyleBackColor = True
        '
        'frmPing
        '
        Me.AcceptButton = Me.btnPing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(652, 439)
        Me.Controls.Add(Me.btnPing)
        Me.Controls.Add(Me.rtbPingResponse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ipPingAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ping IP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ipPingAddress As IPControlsClass.IPInput
    Friend WithEvents Label1 As Label
    Friend WithEvents rtbPingResponse As RichTextBox
    Friend WithEvents btnPing As Button
End Class
End Namespace
