Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocationManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LocationManager))
        Me.btChoose = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.dgvLocations = New System.Windows.Forms.DataGridView()
        Me.lmName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lmIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lmPort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btEdit = New System.Windows.Forms.Button()
        Me.btLocalUnit = New System.Windows.Forms.Button()
        Me.btOverwrite = New System.Windows.Forms.Button()
        Me.lbOverwrite = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckbMulticast = New System.Windows.Forms.CheckBox()
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btChoose
        '
        Me.btChoose.Enabled = False
        Me.btChoose.Location = New System.Drawing.Point(12, 210)
        Me.btChoose.Name = "btChoose"
        Me.btChoose.Size = New System.Drawing.Size(81, 40)
        Me.btChoose.TabIndex = 0
        Me.btChoose.Text = "Connect"
        Me.btChoose.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(12, 367)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(81, 27)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btCreate
        '
        Me.btCreate.Location = New System.Drawing.Point(12, 78)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(81, 27)
        Me.btCreate.TabIndex = 2
        Me.btCreate.Text = "Create"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'btRemove
        '
        Me.btRemove.Enabled = False
        Me.btRemove.Location = New System.Drawing.Point(12, 144)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(81, 27)
        Me.btRemove.TabIndex = 3
        Me.btRemove.Text = "Delete"
        Me.btRemove.UseVisualStyleBackColor = True
        '
        'dgvLocations
        '
        Me.dgvLocations.AllowUserToAddRows = False
        Me.dgvLocations.AllowUserToDeleteRows = False
        Me.dgvLocations.AllowUserToResizeColumns = False
        Me.dgvLocations.AllowUserToResizeRows = False
        Me.dgvLocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLocations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.lmName, Me.lmIP, Me.lmPort})
        Me.dgvLocations.Location = New System.Drawing.Point(99, 78)
        Me.dgvLocations.Name = "dgvLocations"
        Me.dgvLocations.ReadOnly = True
        Me.dgvLocations.RowHeadersVisible = False
        Me.dgvLocations.ShowEditingIcon = False
        Me.dgvLocations.Size = New System.Drawing.Size(420, 316)
        Me.dgvLocations.TabIndex = 4
        '
        'lmName
        '
        Me.lmName.Frozen = True
        Me.lmName.HeaderText = "Name"
        Me.lmName.Name = "lmName"
        Me.lmName.ReadOnly = True
        Me.lmName.Width = 200
        '
        'lmIP
        '
        Me.lmIP.Frozen = True
        Me.lmIP.HeaderText = "IP"
        Me.lmIP.Name = "lmIP"
        Me.lmIP.ReadOnly = True
        Me.lmIP.Width = 120
        '
        'lmPort
        '
        Me.lmPort.Frozen = True
        Me.lmPort.HeaderText = "Port"
        Me.lmPort.Name = "lmPort"
        Me.lmPort.ReadOnly = True
        '
        'btEdit
        '
        Me.btEdit.Enabled = False
        Me.btEdit.Location = New System.Drawing.Point(12, 111)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(81, 27)
        Me.btEdit.TabIndex = 5
        Me.btEdit.Text = "Edit"
        Me.btEdit.UseVisualStyleBackColor = True
        '
        'btLocalUnit
        '
        Me.btLocalUnit.Location = New System.Drawing.Point(12, 323)
        Me.btLocalUnit.Name = "btLocalUnit"
        Me.btLocalUnit.Size = New System.Drawing.Size(81, 38)
        Me.btLocalUnit.TabIndex = 6
        Me.btLocalUnit.Text = "Connect via Broadcast"
        Me.btLocalUnit.UseVisualStyleBackColor = True
        '
        'btOverwrite
        '
        Me.btOverwrite.BackColor = System.Drawing.Color.LightCoral
        Me.btOverwrite.Enabled = False
        Me.btOverwrite.Location = New System.Drawing.Point(12, 177)
        Me.btOverwrite.Name = "btOverwrite"
        Me.btOverwrite.Size = New System.Drawing.Size(81, 27)
        Me.btOverwrite.TabIndex = 7
        Me.btOverwrite.Text = "Overwrite"
        Me.btOverwrite.UseVisualStyleBackColor = False
        Me.btOverwrite.Visible = False
        '
        'lbOverwrite
        '
        Me.lbOverwrite.AutoSize = True
        Me.lbOverwrite.Location = New System.Drawing.Point(283, 397)
        Me.lbOverwrite.Name = "lbOverwrite"
        Me.lbOverwrite.Size = New System.Drawing.Size(109, 13)
        Me.lbOverwrite.TabIndex = 8
        Me.lbOverwrite.Text = "Location to overwrite:"
        Me.lbOverwrite.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(442, 39)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'ckbMulticast
        '
        Me.ckbMulticast.AutoSize = True
        Me.ckbMulticast.Location = New System.Drawing.Point(18, 276)
        Me.ckbMulticast.Name = "ckbMulticast"
        Me.ckbMulticast.Size = New System.Drawing.Size(68, 30)
        Me.ckbMulticast.TabIndex = 10
        Me.ckbMulticast.Text = "Multicast" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Override"
        Me.ckbMulticast.UseVisualStyleBackColor = True
        '
        'LocationManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(532, 418)
        Me.Controls.Add(Me.ckbMulticast)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbOverwrite)
        Me.Controls.Add(Me.btOverwrite)
        Me.Controls.Add(Me.btLocalUnit)
        Me.Controls.Add(Me.btEdit)
        Me.Controls.Add(Me.dgvLocations)
        Me.Controls.Add(Me.btRemove)
        Me.Controls.Add(Me.btCreate)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btChoose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "LocationManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Location Manager"
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btChoose As Button
    Friend WithEvents btCancel As Button
    Friend WithEvents btCreate As Button
    Friend WithEvents btRemove As Button
    Friend WithEvents dgvLocations As DataGridView
    Friend WithEvents btEdit As Button
    Friend WithEvents lmName As DataGridViewTextBoxColumn
    Friend WithEvents lmIP As DataGridViewTextBoxColumn
    Friend WithEvents lmPort As DataGridViewTextBoxColumn
    Friend WithEvents btLocalUnit As Button
    Friend WithEvents btOverwrite As Button
    Friend WithEvents lbOverwrite As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ckbMulticast As CheckBox
End Class
End Namespace
