Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLastKnown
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
        Me.cbUnitNumber = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDate = New System.Windows.Forms.ComboBox()
        Me.btLoad = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbUnitNumber
        '
        Me.cbUnitNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnitNumber.FormattingEnabled = True
        Me.cbUnitNumber.Location = New System.Drawing.Point(12, 37)
        Me.cbUnitNumber.Name = "cbUnitNumber"
        Me.cbUnitNumber.Size = New System.Drawing.Size(102, 21)
        Me.cbUnitNumber.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Unit Number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date"
        '
        'cbDate
        '
        Me.cbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDate.FormattingEnabled = True
        Me.cbDate.Location = New System.Drawing.Point(12, 87)
        Me.cbDate.Name = "cbDate"
        Me.cbDate.Size = New System.Drawing.Size(181, 21)
        Me.cbDate.TabIndex = 2
        '
        'btLoad
        '
        Me.btLoad.Location = New System.Drawing.Point(70, 141)
        Me.btLoad.Name = "btLoad"
        Me.btLoad.Size = New System.Drawing.Size(102, 23)
        Me.btLoad.TabIndex = 4
        Me.btLoad.Text = "Load"
        Me.btLoad.UseVisualStyleBackColor = True
        '
        'frmLastKnown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(245, 190)
        Me.Controls.Add(Me.btLoad)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbUnitNumber)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLastKnown"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pick File To Load From"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbUnitNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDate As System.Windows.Forms.ComboBox
    Friend WithEvents btLoad As System.Windows.Forms.Button
End Class
End Namespace
