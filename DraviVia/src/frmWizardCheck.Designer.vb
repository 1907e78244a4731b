Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardCheck))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnDoNot = New System.Windows.Forms.Button()
        Me.lbMessage = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(18, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Yes"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(99, 69)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "No"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnDoNot
        '
        Me.btnDoNot.Location = New System.Drawing.Point(180, 69)
        Me.btnDoNot.Name = "btnDoNot"
        Me.btnDoNot.Size = New System.Drawing.Size(168, 23)
        Me.btnDoNot.TabIndex = 3
        Me.btnDoNot.Text = "Do not show this message again"
        Me.btnDoNot.UseVisualStyleBackColor = True
        '
        'lbMessage
        '
        Me.lbMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lbMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbMessage.Location = New System.Drawing.Point(12, 12)
        Me.lbMessage.Multiline = True
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.ReadOnly = True
        Me.lbMessage.Size = New System.Drawing.Size(343, 51)
        Me.lbMessage.TabIndex = 101
        Me.lbMessage.TabStop = False
        Me.lbMessage.Text = "Would you like to run the Vertex Setup Wizard?"
        Me.lbMessage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmWizardCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(371, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDoNot)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lbMessage)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizardCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vertex Setup Wizard"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnDoNot As System.Windows.Forms.Button
    Friend WithEvents lbMessage As System.Windows.Forms.TextBox
End Class
End Namespace
