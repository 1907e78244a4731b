Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizTimeSelect2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizTimeSelect2))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbDefaults = New System.Windows.Forms.Label()
        Me.lbDSTEnd = New System.Windows.Forms.Label()
        Me.cbDSTE1 = New System.Windows.Forms.ComboBox()
        Me.cbDSTE2 = New System.Windows.Forms.ComboBox()
        Me.cbDSTE3 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbDSTS3 = New System.Windows.Forms.ComboBox()
        Me.cbDSTS1 = New System.Windows.Forms.ComboBox()
        Me.cbDSTS2 = New System.Windows.Forms.ComboBox()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.lbFirstQuestion = New System.Windows.Forms.Label()
        Me.btnYesFirst = New System.Windows.Forms.Button()
        Me.btnNoFirst = New System.Windows.Forms.Button()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbDefaults)
        Me.GroupBox2.Controls.Add(Me.lbDSTEnd)
        Me.GroupBox2.Controls.Add(Me.cbDSTE1)
        Me.GroupBox2.Controls.Add(Me.cbDSTE2)
        Me.GroupBox2.Controls.Add(Me.cbDSTE3)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cbDSTS3)
        Me.GroupBox2.Controls.Add(Me.cbDSTS1)
        Me.GroupBox2.Controls.Add(Me.cbDSTS2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(472, 121)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Daylight Saving Time"
        '
        'lbDefaults
        '
        Me.lbDefaults.AutoSize = True
        Me.lbDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDefaults.Location = New System.Drawing.Point(181, 23)
        Me.lbDefaults.Name = "lbDefaults"
        Me.lbDefaults.Size = New System.Drawing.Size(163, 13)
        Me.lbDefaults.TabIndex = 34
        Me.lbDefaults.Text = "Standard US Values Shown"
        '
        'lbDSTEnd
        '
        Me.lbDSTEnd.AutoSize = True
        Me.lbDSTEnd.Location = New System.Drawing.Point(83, 88)
        Me.lbDSTEnd.Name = "lbDSTEnd"
        Me.lbDSTEnd.Size = New System.Drawing.Size(51, 13)
        Me.lbDSTEnd.TabIndex = 16
        Me.lbDSTEnd.Text = "DST End"
        '
        'cbDSTE1
        '
        Me.cbDSTE1.FormattingEnabled = True
        Me.cbDSTE1.Items.AddRange(New Object() {"1st", "2nd", "3rd", "4th", "Last"})
        Me.cbDSTE1.Location = New System.Drawing.Point(162, 85)
        Me.cbDSTE1.Name = "cbDSTE1"
        Me.cbDSTE1.Size = New System.Drawing.Size(49, 21)
        Me.cbDSTE1.TabIndex = 17
        '
        'cbDSTE2
        '
        Me.cbDSTE2.FormattingEnabled = True
        Me.cbDSTE2.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday"})
        Me.cbDSTE2.Location = New System.Drawing.Point(220, 85)
        Me.cbDSTE2.Name = "cbDSTE2"
        Me.cbDSTE2.Size = New System.Drawing.Size(79, 21)
        Me.cbDSTE2.TabIndex = 18
        '
        'cbDSTE3
        '
        Me.cbDSTE3.FormattingEnabled = True
        Me.cbDSTE3.Items.AddRange(New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "July", "Aug", "Sept", "Oct", "Nov", "Dec"})
        Me.cbDSTE3.Location = New System.Drawing.Point(327, 85)
        Me.cbDSTE3.Name = "cbDSTE3"
        Me.cbDSTE3.Size = New System.Drawing.Size(48, 21)
        Me.cbDSTE3.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(305, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(16, 13)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "of"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(305, 55)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 13)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "of"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "DST Start"
        '
        'cbDSTS3
        '
        Me.cbDSTS3.FormattingEnabled = True
        Me.cbDSTS3.Items.AddRange(New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "July", "Aug", "Sept", "Oct", "Nov", "Dec"})
        Me.cbDSTS3.Location = New System.Drawing.Point(327, 52)
        Me.cbDSTS3.Name = "cbDSTS3"
        Me.cbDSTS3.Size = New System.Drawing.Size(48, 21)
        Me.cbDSTS3.TabIndex = 15
        '
        'cbDSTS1
        '
        Me.cbDSTS1.FormattingEnabled = True
        Me.cbDSTS1.Items.AddRange(New Object() {"1st", "2nd", "3rd", "4th", "Last"})
        Me.cbDSTS1.Location = New System.Drawing.Point(162, 52)
        Me.cbDSTS1.Name = "cbDSTS1"
        Me.cbDSTS1.Size = New System.Drawing.Size(49, 21)
        Me.cbDSTS1.TabIndex = 13
        '
        'cbDSTS2
        '
        Me.cbDSTS2.FormattingEnabled = True
        Me.cbDSTS2.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday", "Saturday"})
        Me.cbDSTS2.Location = New System.Drawing.Point(220, 52)
        Me.cbDSTS2.Name = "cbDSTS2"
        Me.cbDSTS2.Size = New System.Drawing.Size(79, 21)
        Me.cbDSTS2.TabIndex = 14
        '
        'btnOkay
        '
        Me.btnOkay.BackColor = System.Drawing.Color.AliceBlue
        Me.btnOkay.Location = New System.Drawing.Point(359, 179)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(125, 23)
        Me.btnOkay.TabIndex = 42
        Me.btnOkay.Text = "Use US Defaults"
        Me.btnOkay.UseVisualStyleBackColor = False
        '
        'lbFirstQuestion
        '
        Me.lbFirstQuestion.AutoSize = True
        Me.lbFirstQuestion.Location = New System.Drawing.Point(9, 14)
        Me.lbFirstQuestion.Name = "lbFirstQuestion"
        Me.lbFirstQuestion.Size = New System.Drawing.Size(185, 13)
        Me.lbFirstQuestion.TabIndex = 47
        Me.lbFirstQuestion.Text = "Do you observe Daylight Saving Time"
        '
        'btnYesFirst
        '
        Me.btnYesFirst.BackColor = System.Drawing.Color.AliceBlue
        Me.btnYesFirst.Location = New System.Drawing.Point(202, 9)
        Me.btnYesFirst.Name = "btnYesFirst"
        Me.btnYesFirst.Size = New System.Drawing.Size(47, 23)
        Me.btnYesFirst.TabIndex = 48
        Me.btnYesFirst.Text = "Yes"
        Me.btnYesFirst.UseVisualStyleBackColor = False
        '
        'btnNoFirst
        '
        Me.btnNoFirst.BackColor = System.Drawing.Color.AliceBlue
        Me.btnNoFirst.Location = New System.Drawing.Point(255, 9)
        Me.btnNoFirst.Name = "btnNoFirst"
        Me.btnNoFirst.Size = New System.Drawing.Size(47, 23)
        Me.btnNoFirst.TabIndex = 49
        Me.btnNoFirst.Text = "No"
        Me.btnNoFirst.UseVisualStyleBackColor = False
        '
        'btnSkip
        '
        Me.btnSkip.BackColor = System.Drawing.Color.AliceBlue
        Me.btnSkip.Location = New System.Drawing.Point(12, 179)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(182, 23)
        Me.btnSkip.TabIndex = 46
        Me.btnSkip.Text = "I Don't Use Daylight Saving Time"
        Me.btnSkip.UseVisualStyleBackColor = False
        '
        'frmWizTimeSelect2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(493, 205)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNoFirst)
        Me.Controls.Add(Me.btnYesFirst)
        Me.Controls.Add(Me.lbFirstQuestion)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizTimeSelect2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Time Parameters"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbDSTEnd As System.Windows.Forms.Label
    Friend WithEvents cbDSTE1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTE2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTE3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbDSTS3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTS1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDSTS2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents lbDefaults As System.Windows.Forms.Label
    Friend WithEvents lbFirstQuestion As System.Windows.Forms.Label
    Friend WithEvents btnYesFirst As System.Windows.Forms.Button
    Friend WithEvents btnNoFirst As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
End Class
End Namespace
