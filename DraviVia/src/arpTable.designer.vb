Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arpTable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(arpTable))
        Me.rtbTable = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbMACS = New System.Windows.Forms.ComboBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rtbTable
        '
        Me.rtbTable.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbTable.Location = New System.Drawing.Point(15, 55)
        Me.rtbTable.Name = "rtbTable"
        Me.rtbTable.ReadOnly = True
        Me.rtbTable.Size = New System.Drawing.Size(544, 442)
        Me.rtbTable.TabIndex = 0
        Me.rtbTable.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please select your gateway."
        '
        'cbMACS
        '
        Me.cbMACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMACS.FormattingEnabled = True
        Me.cbMACS.Location = New System.Drawing.Point(12, 28)
        Me.cbMACS.Name = "cbMACS"
        Me.cbMACS.Size = New System.Drawing.Size(463, 21)
        Me.cbMACS.TabIndex = 2
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(481, 27)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 22)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'arpTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(568, 506)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.cbMACS)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rtbTable)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "arpTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listings in ARP table"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtbTable As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbMACS As System.Windows.Forms.ComboBox
    Friend WithEvents btOK As System.Windows.Forms.Button
End Class
End Namespace
