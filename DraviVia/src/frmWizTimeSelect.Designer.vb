Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizTimeSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizTimeSelect))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbDisplay3 = New System.Windows.Forms.Label
        Me.lbDisplay4 = New System.Windows.Forms.Label
        Me.lbDisplay = New System.Windows.Forms.Label
        Me.rbTOList = New System.Windows.Forms.RadioButton
        Me.cbTimeOffset = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbDisplay2 = New System.Windows.Forms.Label
        Me.cbTOMins = New System.Windows.Forms.ComboBox
        Me.rbTOEnter = New System.Windows.Forms.RadioButton
        Me.cbTOHours = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbTime = New System.Windows.Forms.Label
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnSkip = New System.Windows.Forms.Button
        Me.lbConfirm = New System.Windows.Forms.Label
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnYes = New System.Windows.Forms.Button
        Me.lbFirstQuestion = New System.Windows.Forms.Label
        Me.btnYesFirst = New System.Windows.Forms.Button
        Me.btnNoFirst = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbDisplay3)
        Me.GroupBox1.Controls.Add(Me.lbDisplay4)
        Me.GroupBox1.Controls.Add(Me.lbDisplay)
        Me.GroupBox1.Controls.Add(Me.rbTOList)
        Me.GroupBox1.Controls.Add(Me.cbTimeOffset)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lbDisplay2)
        Me.GroupBox1.Controls.Add(Me.cbTOMins)
        Me.GroupBox1.Controls.Add(Me.rbTOEnter)
        Me.GroupBox1.Controls.Add(Me.cbTOHours)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(497, 176)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Time Offset"
        '
        'lbDisplay3
        '
        Me.lbDisplay3.AutoSize = True
        Me.lbDisplay3.Location = New System.Drawing.Point(125, 151)
        Me.lbDisplay3.Name = "lbDisplay3"
        Me.lbDisplay3.Size = New System.Drawing.Size(44, 13)
        Me.lbDisplay3.TabIndex = 34
        Me.lbDisplay3.Text = "Minutes"
        Me.lbDisplay3.Visible = False
        '
        'lbDisplay4
        '
        Me.lbDisplay4.AutoSize = True
        Me.lbDisplay4.Location = New System.Drawing.Point(55, 151)
        Me.lbDisplay4.Name = "lbDisplay4"
        Me.lbDisplay4.Size = New System.Drawing.Size(35, 13)
        Me.lbDisplay4.TabIndex = 33
        Me.lbDisplay4.Text = "Hours"
        Me.lbDisplay4.Visible = False
        '
        'lbDisplay
        '
        Me.lbDisplay.AutoSize = True
        Me.lbDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisplay.Location = New System.Drawing.Point(45, 100)
        Me.lbDisplay.Name = "lbDisplay"
        Me.lbDisplay.Size = New System.Drawing.Size(270, 13)
        Me.lbDisplay.TabIndex = 32
        Me.lbDisplay.Text = "Select Time Zone above or manually enter offset below."
        Me.lbDisplay.Visible = False
        '
        'rbTOList
        '
        Me.rbTOList.AutoSize = True
        Me.rbTOList.Checked = True
        Me.rbTOList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTOList.Location = New System.Drawing.Point(25, 26)
        Me.rbTOList.Name = "rbTOList"
        Me.rbTOList.Size = New System.Drawing.Size(55, 17)
        Me.rbTOList.TabIndex = 26
        Me.rbTOList.TabStop = True
        Me.rbTOList.Text = "Select"
        Me.rbTOList.UseVisualStyleBackColor = True
        '
        'cbTimeOffset
        '
        Me.cbTimeOffset.BackColor = System.Drawing.Color.AliceBlue
        Me.cbTimeOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeOffset.FormattingEnabled = True
        Me.cbTimeOffset.Location = New System.Drawing.Point(82, 25)
        Me.cbTimeOffset.Name = "cbTimeOffset"
        Me.cbTimeOffset.Size = New System.Drawing.Size(306, 21)
        Me.cbTimeOffset.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(103, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = ":"
        Me.Label3.Visible = False
        '
        'lbDisplay2
        '
        Me.lbDisplay2.AutoSize = True
        Me.lbDisplay2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisplay2.Location = New System.Drawing.Point(191, 130)
        Me.lbDisplay2.Name = "lbDisplay2"
        Me.lbDisplay2.Size = New System.Drawing.Size(167, 13)
        Me.lbDisplay2.TabIndex = 25
        Me.lbDisplay2.Text = "Enter in non Daylight Saving Time"
        Me.lbDisplay2.Visible = False
        '
        'cbTOMins
        '
        Me.cbTOMins.BackColor = System.Drawing.Color.AliceBlue
        Me.cbTOMins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTOMins.Enabled = False
        Me.cbTOMins.FormattingEnabled = True
        Me.cbTOMins.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.cbTOMins.Location = New System.Drawing.Point(116, 127)
        Me.cbTOMins.Name = "cbTOMins"
        Me.cbTOMins.Size = New System.Drawing.Size(63, 21)
        Me.cbTOMins.TabIndex = 29
        Me.cbTOMins.Visible = False
        '
        'rbTOEnter
        '
        Me.rbTOEnter.AutoSize = True
        Me.rbTOEnter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTOEnter.Location = New System.Drawing.Point(25, 67)
        Me.rbTOEnter.Name = "rbTOEnter"
        Me.rbTOEnter.Size = New System.Drawing.Size(172, 17)
        Me.rbTOEnter.TabIndex = 27
        Me.rbTOEnter.TabStop = True
        Me.rbTOEnter.Text = "My timezone is not listed above"
        Me.rbTOEnter.UseVisualStyleBackColor = True
        '
        'cbTOHours
        '
        Me.cbTOHours.BackColor = System.Drawing.Color.AliceBlue
        Me.cbTOHours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTOHours.Enabled = False
        Me.cbTOHours.FormattingEnabled = True
        Me.cbTOHours.Items.AddRange(New Object() {"12", "11", "10", "9", "8", "7", "6", "5", "4", "3", "2", "1", "0", "-1", "-2", "-3", "-4", "-5", "-6", "-7", "-8", "-9", "-10", "-11", "-12"})
        Me.cbTOHours.Location = New System.Drawing.Point(48, 127)
        Me.cbTOHours.Name = "cbTOHours"
        Me.cbTOHours.Size = New System.Drawing.Size(49, 21)
        Me.cbTOHours.TabIndex = 28
        Me.cbTOHours.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Vertex Date and Time:"
        '
        'lbTime
        '
        Me.lbTime.AutoSize = True
        Me.lbTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTime.Location = New System.Drawing.Point(131, 24)
        Me.lbTime.Name = "lbTime"
        Me.lbTime.Size = New System.Drawing.Size(67, 16)
        Me.lbTime.TabIndex = 41
        Me.lbTime.Text = "unknown"
        '
        'btnOkay
        '
        Me.btnOkay.BackColor = System.Drawing.Color.AliceBlue
        Me.btnOkay.Location = New System.Drawing.Point(384, 276)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(125, 23)
        Me.btnOkay.TabIndex = 42
        Me.btnOkay.Text = "Apply These Settings"
        Me.btnOkay.UseVisualStyleBackColor = False
        '
        'btnSkip
        '
        Me.btnSkip.BackColor = System.Drawing.Color.AliceBlue
        Me.btnSkip.Location = New System.Drawing.Point(303, 275)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(75, 23)
        Me.btnSkip.TabIndex = 46
        Me.btnSkip.Text = "Skip"
        Me.btnSkip.UseVisualStyleBackColor = False
        '
        'lbConfirm
        '
        Me.lbConfirm.AutoSize = True
        Me.lbConfirm.Location = New System.Drawing.Point(11, 281)
        Me.lbConfirm.Name = "lbConfirm"
        Me.lbConfirm.Size = New System.Drawing.Size(156, 13)
        Me.lbConfirm.TabIndex = 49
        Me.lbConfirm.Text = "Is the time/date above correct?"
        Me.lbConfirm.Visible = False
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.Color.AliceBlue
        Me.btnNo.Location = New System.Drawing.Point(226, 276)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(47, 23)
        Me.btnNo.TabIndex = 48
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = False
        Me.btnNo.Visible = False
        '
        'btnYes
        '
        Me.btnYes.BackColor = System.Drawing.Color.AliceBlue
        Me.btnYes.Location = New System.Drawing.Point(173, 276)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(47, 23)
        Me.btnYes.TabIndex = 47
        Me.btnYes.Text = "Yes"
        Me.btnYes.UseVisualStyleBackColor = False
        Me.btnYes.Visible = False
        '
        'lbFirstQuestion
        '
        Me.lbFirstQuestion.AutoSize = True
        Me.lbFirstQuestion.Location = New System.Drawing.Point(269, 57)
        Me.lbFirstQuestion.Name = "lbFirstQuestion"
        Me.lbFirstQuestion.Size = New System.Drawing.Size(130, 13)
        Me.lbFirstQuestion.TabIndex = 50
        Me.lbFirstQuestion.Text = "Is the time above correct?"
        '
        'btnYesFirst
        '
        Me.btnYesFirst.BackColor = System.Drawing.Color.AliceBlue
        Me.btnYesFirst.Location = New System.Drawing.Point(405, 52)
        Me.btnYesFirst.Name = "btnYesFirst"
        Me.btnYesFirst.Size = New System.Drawing.Size(47, 23)
        Me.btnYesFirst.TabIndex = 51
        Me.btnYesFirst.Text = "Yes"
        Me.btnYesFirst.UseVisualStyleBackColor = False
        '
        'btnNoFirst
        '
        Me.btnNoFirst.BackColor = System.Drawing.Color.AliceBlue
        Me.btnNoFirst.Location = New System.Drawing.Point(458, 52)
        Me.btnNoFirst.Name = "btnNoFirst"
        Me.btnNoFirst.Size = New System.Drawing.Size(47, 23)
        Me.btnNoFirst.TabIndex = 52
        Me.btnNoFirst.Text = "No"
        Me.btnNoFirst.UseVisualStyleBackColor = False
        '
        'frmWizTimeSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(524, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNoFirst)
        Me.Controls.Add(Me.btnYesFirst)
        Me.Controls.Add(Me.lbFirstQuestion)
        Me.Controls.Add(Me.lbConfirm)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.lbTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizTimeSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Time Parameters"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbDisplay As System.Windows.Forms.Label
    Friend WithEvents rbTOList As System.Windows.Forms.RadioButton
    Friend WithEvents cbTimeOffset As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbDisplay2 As System.Windows.Forms.Label
    Friend WithEvents cbTOMins As System.Windows.Forms.ComboBox
    Friend WithEvents rbTOEnter As System.Windows.Forms.RadioButton
    Friend WithEvents cbTOHours As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbTime As System.Windows.Forms.Label
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents lbDisplay3 As System.Windows.Forms.Label
    Friend WithEvents lbDisplay4 As System.Windows.Forms.Label
    Friend WithEvents lbConfirm As System.Windows.Forms.Label
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents lbFirstQuestion As System.Windows.Forms.Label
    Friend WithEvents btnYesFirst As System.Windows.Forms.Button
    Friend WithEvents btnNoFirst As System.Windows.Forms.Button
End Class
End Namespace
