Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class gatewayIPSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gatewayIPSearch))
        Me.btYes = New System.Windows.Forms.Button()
        Me.btNo = New System.Windows.Forms.Button()
        Me.cbAddresses = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btYes
        '
        Me.btYes.Location = New System.Drawing.Point(30, 77)
        Me.btYes.Name = "btYes"
        Me.btYes.Size = New System.Drawing.Size(75, 23)
        Me.btYes.TabIndex = 2
        Me.btYes.Text = "Ok"
        Me.btYes.UseVisualStyleBackColor = True
        '
        'btNo
        '
        Me.btNo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btNo.Location = New System.Drawing.Point(168, 77)
        Me.btNo.Name = "btNo"
        Me.btNo.Size = New System.Drawing.Size(75, 23)
        Me.btNo.TabIndex = 3
        Me.btNo.Text = "Cancel"
        Me.btNo.UseVisualStyleBackColor = True
        '
        'cbAddresses
        '
        Me.cbAddresses.FormattingEnabled = True
        Me.cbAddresses.Location = New System.Drawing.Point(30, 38)
        Me.cbAddresses.Name = "cbAddresses"
        Me.cbAddresses.Size = New System.Drawing.Size(213, 21)
        Me.cbAddresses.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Select default gateway address from list:"
        '
        'gatewayIPSearch
        '
        Me.AcceptButton = Me.btYes
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btNo
        Me.ClientSize = New System.Drawing.Size(270, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbAddresses)
        Me.Controls.Add(Me.btNo)
        Me.Controls.Add(Me.btYes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "gatewayIPSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gateway IP Address Found"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btYes As System.Windows.Forms.Button
    Friend WithEvents btNo As System.Windows.Forms.Button
    Friend WithEvents cbAddresses As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace
