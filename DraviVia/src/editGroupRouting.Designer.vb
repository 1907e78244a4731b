Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class editGroupRouting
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartOverClearAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btDetectPhones = New System.Windows.Forms.Button()
        Me.btStop = New System.Windows.Forms.Button()
        Me.tvFoundPhones = New System.Windows.Forms.TreeView()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btAddCustom = New System.Windows.Forms.Button()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.dgvRoutingTable = New System.Windows.Forms.DataGridView()
        Me.stationName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.computerIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneMac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phoneId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btSaveToVertex = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.dgvRoutingTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem, Me.StartOverClearAllToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Text = "&Refresh"
        '
        'StartOverClearAllToolStripMenuItem
        '
        Me.StartOverClearAllToolStripMenuItem.Name = "StartOverClearAllToolStripMenuItem"
        Me.StartOverClearAllToolStripMenuItem.Text = "Start Over (Clear All)"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'btDetectPhones
        '
        Me.btDetectPhones.Location = New System.Drawing.Point(12, 30)
        Me.btDetectPhones.Name = "btDetectPhones"
        Me.btDetectPhones.Size = New System.Drawing.Size(100, 23)
        Me.btDetectPhones.Text = "Detect Phones"
        Me.btDetectPhones.UseVisualStyleBackColor = True
        '
        'btStop
        '
        Me.btStop.Location = New System.Drawing.Point(118, 30)
        Me.btStop.Name = "btStop"
        Me.btStop.Size = New System.Drawing.Size(75, 23)
        Me.btStop.Text = "Stop"
        Me.btStop.UseVisualStyleBackColor = True
        '
        'tvFoundPhones
        '
        Me.tvFoundPhones.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.tvFoundPhones.HideSelection = False
        Me.tvFoundPhones.Location = New System.Drawing.Point(12, 59)
        Me.tvFoundPhones.Name = "tvFoundPhones"
        Me.tvFoundPhones.Size = New System.Drawing.Size(260, 320)
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(280, 120)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'btAddCustom
        '
        Me.btAddCustom.Location = New System.Drawing.Point(280, 150)
        Me.btAddCustom.Name = "btAddCustom"
        Me.btAddCustom.Size = New System.Drawing.Size(75, 23)
        Me.btAddCustom.Text = "Add Custom"
        Me.btAddCustom.UseVisualStyleBackColor = True
        '
        'btRemove
        '
        Me.btRemove.Location = New System.Drawing.Point(280, 180)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(75, 23)
        Me.btRemove.Text = "Remove"
        Me.btRemove.UseVisualStyleBackColor = True
        '
        'dgvRoutingTable
        '
        Me.dgvRoutingTable.AllowUserToAddRows = False
        Me.dgvRoutingTable.AllowUserToDeleteRows = False
        Me.dgvRoutingTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stationName, Me.computerIP, Me.phoneMac, Me.phoneId})
        Me.dgvRoutingTable.Location = New System.Drawing.Point(363, 59)
        Me.dgvRoutingTable.MultiSelect = False
        Me.dgvRoutingTable.Name = "dgvRoutingTable"
        Me.dgvRoutingTable.ReadOnly = True
        Me.dgvRoutingTable.RowHeadersVisible = False
        Me.dgvRoutingTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRoutingTable.Size = New System.Drawing.Size(420, 320)
        '
        'stationName
        '
        Me.stationName.HeaderText = "Name"
        Me.stationName.Name = "stationName"
        Me.stationName.Width = 80
        '
        'computerIP
        '
        Me.computerIP.HeaderText = "Computer IP"
        Me.computerIP.Name = "computerIP"
        '
        'phoneMac
        '
        Me.phoneMac.HeaderText = "Phone MAC"
        Me.phoneMac.Name = "phoneMac"
        Me.phoneMac.Width = 110
        '
        'phoneId
        '
        Me.phoneId.HeaderText = "Phone ID"
        Me.phoneId.Name = "phoneId"
        Me.phoneId.Width = 125
        '
        'btSaveToVertex
        '
        Me.btSaveToVertex.Location = New System.Drawing.Point(683, 385)
        Me.btSaveToVertex.Name = "btSaveToVertex"
        Me.btSaveToVertex.Size = New System.Drawing.Size(100, 23)
        Me.btSaveToVertex.Text = "Save to Vertex"
        Me.btSaveToVertex.UseVisualStyleBackColor = True
        '
        'editGroupRouting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(795, 420)
        Me.Controls.Add(Me.btSaveToVertex)
        Me.Controls.Add(Me.dgvRoutingTable)
        Me.Controls.Add(Me.btRemove)
        Me.Controls.Add(Me.btAddCustom)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.tvFoundPhones)
        Me.Controls.Add(Me.btStop)
        Me.Controls.Add(Me.btDetectPhones)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "editGroupRouting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Station Routing"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.dgvRoutingTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartOverClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btDetectPhones As System.Windows.Forms.Button
    Friend WithEvents btStop As System.Windows.Forms.Button
    Friend WithEvents tvFoundPhones As System.Windows.Forms.TreeView
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btAddCustom As System.Windows.Forms.Button
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents dgvRoutingTable As System.Windows.Forms.DataGridView
    Friend WithEvents stationName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents computerIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phoneMac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phoneId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btSaveToVertex As System.Windows.Forms.Button
End Class
End Namespace
