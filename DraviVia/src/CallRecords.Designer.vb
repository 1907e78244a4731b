Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CallRecords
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CallRecords))
        Me.dgvCalls = New System.Windows.Forms.DataGridView()
        Me.Serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LineNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RingType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dayMonth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.number = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CallerID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneMAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneNumberSIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbAnswer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbHold = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sipCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertBreakerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CaptureOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaptureStartRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaptureEndRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CallAccountingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowExtraSIPDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BySerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbSerialFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.SaveFileDialogCallRecords = New System.Windows.Forms.SaveFileDialog()
        Me.ckbCapture = New System.Windows.Forms.CheckBox()
        Me.tbFilename = New System.Windows.Forms.TextBox()
        Me.SaveFileDialogCapture = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssCurrentSerial = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssCallAccounting = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssSIPFields = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ckbIgnoreDups = New System.Windows.Forms.CheckBox()
        CType(Me.dgvCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvCalls
        '
        Me.dgvCalls.AllowUserToAddRows = False
        Me.dgvCalls.AllowUserToDeleteRows = False
        Me.dgvCalls.AllowUserToResizeColumns = False
        Me.dgvCalls.AllowUserToResizeRows = False
        Me.dgvCalls.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCalls.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Serial, Me.LineNumber, Me.InOut, Me.StartEnd, Me.Dur, Me.chk, Me.RingType, Me.dayMonth, Me.time, Me.number, Me.CallerID, Me.phoneIP, Me.phoneMAC, Me.phoneNumberSIP, Me.tbAnswer, Me.tbHold, Me.sipCode, Me.description})
        Me.dgvCalls.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCalls.Location = New System.Drawing.Point(0, 24)
        Me.dgvCalls.Name = "dgvCalls"
        Me.dgvCalls.ReadOnly = True
        Me.dgvCalls.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCalls.Size = New System.Drawing.Size(1120, 386)
        Me.dgvCalls.TabIndex = 113
        '
        'Serial
        '
        Me.Serial.HeaderText = "Serial Number"
        Me.Serial.Name = "Serial"
        Me.Serial.ReadOnly = True
        '
        'LineNumber
        '
        Me.LineNumber.HeaderText = "Ln"
        Me.LineNumber.Name = "LineNumber"
        Me.LineNumber.ReadOnly = True
        Me.LineNumber.Width = 35
        '
        'InOut
        '
        Me.InOut.HeaderText = "I/O"
        Me.InOut.Name = "InOut"
        Me.InOut.ReadOnly = True
        Me.InOut.Width = 35
        '
        'StartEnd
        '
        Me.StartEnd.HeaderText = "S/E"
        Me.StartEnd.Name = "StartEnd"
        Me.StartEnd.ReadOnly = True
        Me.StartEnd.Width = 35
        '
        'Dur
        '
        Me.Dur.HeaderText = "Dur"
        Me.Dur.Name = "Dur"
        Me.Dur.ReadOnly = True
        Me.Dur.Width = 35
        '
        'chk
        '
        Me.chk.HeaderText = "CS"
        Me.chk.Name = "chk"
        Me.chk.ReadOnly = True
        Me.chk.Width = 35
        '
        'RingType
        '
        Me.RingType.HeaderText = "Ring"
        Me.RingType.Name = "RingType"
        Me.RingType.ReadOnly = True
        Me.RingType.Width = 60
        '
        'dayMonth
        '
        Me.dayMonth.HeaderText = "Date"
        Me.dayMonth.Name = "dayMonth"
        Me.dayMonth.ReadOnly = True
        Me.dayMonth.Width = 65
        '
        'time
        '
        Me.time.HeaderText = "Time"
        Me.time.Name = "time"
        Me.time.ReadOnly = True
        Me.time.Width = 65
        '
        'number
        '
        Me.number.HeaderText = "Number"
        Me.number.Name = "number"
        Me.number.ReadOnly = True
        Me.number.Width = 120
        '
        'CallerID
        '
        Me.CallerID.HeaderText = "Name"
        Me.CallerID.Name = "CallerID"
        Me.CallerID.ReadOnly = True
        Me.CallerID.Width = 130
        '
        'phoneIP
        '
        Me.phoneIP.HeaderText = "Phone IP"
        Me.phoneIP.Name = "phoneIP"
        Me.phoneIP.ReadOnly = True
        '
        'phoneMAC
        '
        Me.phoneMAC.HeaderText = "Phone MAC"
        Me.phoneMAC.Name = "phoneMAC"
        Me.phoneMAC.ReadOnly = True
        '
        'phoneNumberSIP
        '
        Me.phoneNumberSIP.HeaderText = "Call ID"
        Me.phoneNumberSIP.Name = "phoneNumberSIP"
        Me.phoneNumberSIP.ReadOnly = True
        '
        'tbAnswer
        '
        Me.tbAnswer.HeaderText = "Before Answr."
        Me.tbAnswer.Name = "tbAnswer"
        Me.tbAnswer.ReadOnly = True
        Me.tbAnswer.Width = 80
        '
        'tbHold
        '
        Me.tbHold.HeaderText = "Time On Hold"
        Me.tbHold.Name = "tbHold"
        Me.tbHold.ReadOnly = True
        Me.tbHold.Width = 80
        '
        'sipCode
        '
        Me.sipCode.HeaderText = "Sip Code"
        Me.sipCode.Name = "sipCode"
        Me.sipCode.ReadOnly = True
        Me.sipCode.Width = 60
        '
        'description
        '
        Me.description.HeaderText = "Description"
        Me.description.Name = "description"
        Me.description.ReadOnly = True
        Me.description.Width = 140
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem1, Me.ClearToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 48)
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.SaveToolStripMenuItem1.Text = "Save"
        '
        'ClearToolStripMenuItem1
        '
        Me.ClearToolStripMenuItem1.Name = "ClearToolStripMenuItem1"
        Me.ClearToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ClearToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.ClearToolStripMenuItem1.Text = "Clear"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.FiltersToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1120, 24)
        Me.MenuStrip1.TabIndex = 114
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.LoadToolStripMenuItem, Me.InsertBreakerToolStripMenuItem, Me.ToolStripSeparator3, Me.CaptureOptionsToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.ToolStripSeparator2, Me.ClearToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.LoadToolStripMenuItem.Text = "&Load"
        '
        'InsertBreakerToolStripMenuItem
        '
        Me.InsertBreakerToolStripMenuItem.Name = "InsertBreakerToolStripMenuItem"
        Me.InsertBreakerToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.InsertBreakerToolStripMenuItem.Text = "&Insert Breaker"
        Me.InsertBreakerToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'CaptureOptionsToolStripMenuItem
        '
        Me.CaptureOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CaptureStartRecordsToolStripMenuItem, Me.CaptureEndRecordsToolStripMenuItem})
        Me.CaptureOptionsToolStripMenuItem.Name = "CaptureOptionsToolStripMenuItem"
        Me.CaptureOptionsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.CaptureOptionsToolStripMenuItem.Text = "Capture to File Options"
        '
        'CaptureStartRecordsToolStripMenuItem
        '
        Me.CaptureStartRecordsToolStripMenuItem.Checked = True
        Me.CaptureStartRecordsToolStripMenuItem.CheckOnClick = True
        Me.CaptureStartRecordsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CaptureStartRecordsToolStripMenuItem.Name = "CaptureStartRecordsToolStripMenuItem"
        Me.CaptureStartRecordsToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CaptureStartRecordsToolStripMenuItem.Text = "Capture Start Records"
        '
        'CaptureEndRecordsToolStripMenuItem
        '
        Me.CaptureEndRecordsToolStripMenuItem.Checked = True
        Me.CaptureEndRecordsToolStripMenuItem.CheckOnClick = True
        Me.CaptureEndRecordsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CaptureEndRecordsToolStripMenuItem.Name = "CaptureEndRecordsToolStripMenuItem"
        Me.CaptureEndRecordsToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CaptureEndRecordsToolStripMenuItem.Text = "Capture End Records"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(193, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(193, 6)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ClearToolStripMenuItem.Text = "C&lear"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'FiltersToolStripMenuItem
        '
        Me.FiltersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CallAccountingToolStripMenuItem, Me.ShowExtraSIPDataToolStripMenuItem, Me.BySerialToolStripMenuItem})
        Me.FiltersToolStripMenuItem.Name = "FiltersToolStripMenuItem"
        Me.FiltersToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.FiltersToolStripMenuItem.Text = "&Filters"
        '
        'CallAccountingToolStripMenuItem
        '
        Me.CallAccountingToolStripMenuItem.Name = "CallAccountingToolStripMenuItem"
        Me.CallAccountingToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CallAccountingToolStripMenuItem.Text = "Show Call &Accounting"
        '
        'ShowExtraSIPDataToolStripMenuItem
        '
        Me.ShowExtraSIPDataToolStripMenuItem.Enabled = False
        Me.ShowExtraSIPDataToolStripMenuItem.Name = "ShowExtraSIPDataToolStripMenuItem"
        Me.ShowExtraSIPDataToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ShowExtraSIPDataToolStripMenuItem.Text = "Show SIP Fields"
        '
        'BySerialToolStripMenuItem
        '
        Me.BySerialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbSerialFilter})
        Me.BySerialToolStripMenuItem.Name = "BySerialToolStripMenuItem"
        Me.BySerialToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.BySerialToolStripMenuItem.Text = "By Serial # -->"
        '
        'cbSerialFilter
        '
        Me.cbSerialFilter.Name = "cbSerialFilter"
        Me.cbSerialFilter.Size = New System.Drawing.Size(121, 23)
        '
        'SaveFileDialogCallRecords
        '
        Me.SaveFileDialogCallRecords.FileName = "Call_Records.dat"
        '
        'ckbCapture
        '
        Me.ckbCapture.AutoSize = True
        Me.ckbCapture.Location = New System.Drawing.Point(138, 4)
        Me.ckbCapture.Name = "ckbCapture"
        Me.ckbCapture.Size = New System.Drawing.Size(94, 17)
        Me.ckbCapture.TabIndex = 115
        Me.ckbCapture.Text = "Capture to File"
        Me.ckbCapture.UseVisualStyleBackColor = True
        '
        'tbFilename
        '
        Me.tbFilename.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbFilename.Location = New System.Drawing.Point(238, 2)
        Me.tbFilename.Name = "tbFilename"
        Me.tbFilename.ReadOnly = True
        Me.tbFilename.Size = New System.Drawing.Size(517, 20)
        Me.tbFilename.TabIndex = 116
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssCurrentSerial, Me.ToolStripStatusLabel1, Me.ssCallAccounting, Me.ssSIPFields})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 410)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1120, 22)
        Me.StatusStrip1.TabIndex = 118
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ssCurrentSerial
        '
        Me.ssCurrentSerial.Name = "ssCurrentSerial"
        Me.ssCurrentSerial.Size = New System.Drawing.Size(98, 17)
        Me.ssCurrentSerial.Text = "Current Serial: All"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(71, 17)
        Me.ToolStripStatusLabel1.Text = "          Filters:"
        '
        'ssCallAccounting
        '
        Me.ssCallAccounting.Name = "ssCallAccounting"
        Me.ssCallAccounting.Size = New System.Drawing.Size(107, 17)
        Me.ssCallAccounting.Text = "Call Accounting     "
        '
        'ssSIPFields
        '
        Me.ssSIPFields.Name = "ssSIPFields"
        Me.ssSIPFields.Size = New System.Drawing.Size(56, 17)
        Me.ssSIPFields.Text = "SIP Fields"
        Me.ssSIPFields.Visible = False
        '
        'ckbIgnoreDups
        '
        Me.ckbIgnoreDups.AutoSize = True
        Me.ckbIgnoreDups.Checked = True
        Me.ckbIgnoreDups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbIgnoreDups.Location = New System.Drawing.Point(762, 4)
        Me.ckbIgnoreDups.Name = "ckbIgnoreDups"
        Me.ckbIgnoreDups.Size = New System.Drawing.Size(109, 17)
        Me.ckbIgnoreDups.TabIndex = 119
        Me.ckbIgnoreDups.Text = "Ignore Duplicates"
        Me.ckbIgnoreDups.UseVisualStyleBackColor = True
        '
        'CallRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1120, 432)
        Me.Controls.Add(Me.ckbIgnoreDups)
        Me.Controls.Add(Me.dgvCalls)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tbFilename)
        Me.Controls.Add(Me.ckbCapture)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "CallRecords"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Call Records"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.dgvCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvCalls As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialogCallRecords As SaveFileDialog
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents FiltersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CallAccountingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ckbCapture As CheckBox
    Friend WithEvents tbFilename As TextBox
    Friend WithEvents SaveFileDialogCapture As SaveFileDialog
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ssCallAccounting As ToolStripStatusLabel
    Friend WithEvents InsertBreakerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents BySerialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cbSerialFilter As ToolStripComboBox
    Friend WithEvents ssCurrentSerial As ToolStripStatusLabel
    Friend WithEvents CaptureOptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ShowExtraSIPDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ssSIPFields As ToolStripStatusLabel
    Friend WithEvents Serial As DataGridViewTextBoxColumn
    Friend WithEvents LineNumber As DataGridViewTextBoxColumn
    Friend WithEvents InOut As DataGridViewTextBoxColumn
    Friend WithEvents StartEnd As DataGridViewTextBoxColumn
    Friend WithEvents Dur As DataGridViewTextBoxColumn
    Friend WithEvents chk As DataGridViewTextBoxColumn
    Friend WithEvents RingType As DataGridViewTextBoxColumn
    Friend WithEvents dayMonth As DataGridViewTextBoxColumn
    Friend WithEvents time As DataGridViewTextBoxColumn
    Friend WithEvents number As DataGridViewTextBoxColumn
    Friend WithEvents CallerID As DataGridViewTextBoxColumn
    Friend WithEvents phoneIP As DataGridViewTextBoxColumn
    Friend WithEvents phoneMAC As DataGridViewTextBoxColumn
    Friend WithEvents phoneNumberSIP As DataGridViewTextBoxColumn
    Friend WithEvents tbAnswer As DataGridViewTextBoxColumn
    Friend WithEvents tbHold As DataGridViewTextBoxColumn
    Friend WithEvents sipCode As DataGridViewTextBoxColumn
    Friend WithEvents description As DataGridViewTextBoxColumn
    Friend WithEvents CaptureStartRecordsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CaptureEndRecordsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ckbIgnoreDups As CheckBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SaveToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem1 As ToolStripMenuItem
End Class
End Namespace
