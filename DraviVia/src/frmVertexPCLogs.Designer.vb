Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVertexPCLogs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVertexPCLogs))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvFiles = New System.Windows.Forms.DataGridView()
        Me.colMonth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rtbLog = New System.Windows.Forms.RichTextBox()
        Me.tbPath = New System.Windows.Forms.TextBox()
        Me.btnGetFile = New System.Windows.Forms.Button()
        Me.bntDownload = New System.Windows.Forms.Button()
        Me.sfdDownloadFile = New System.Windows.Forms.SaveFileDialog()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(899, 9)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Refresh Log File List"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Log Files - Days"
        '
        'dgvFiles
        '
        Me.dgvFiles.AllowUserToAddRows = False
        Me.dgvFiles.AllowUserToDeleteRows = False
        Me.dgvFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMonth, Me.colFilename, Me.colLength})
        Me.dgvFiles.Location = New System.Drawing.Point(20, 50)
        Me.dgvFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvFiles.Name = "dgvFiles"
        Me.dgvFiles.ReadOnly = True
        Me.dgvFiles.RowHeadersVisible = False
        Me.dgvFiles.Size = New System.Drawing.Size(332, 489)
        Me.dgvFiles.TabIndex = 3
        '
        'colMonth
        '
        Me.colMonth.HeaderText = "Month"
        Me.colMonth.Name = "colMonth"
        Me.colMonth.ReadOnly = True
        Me.colMonth.Width = 50
        '
        'colFilename
        '
        Me.colFilename.HeaderText = "Filename"
        Me.colFilename.Name = "colFilename"
        Me.colFilename.ReadOnly = True
        Me.colFilename.Width = 175
        '
        'colLength
        '
        Me.colLength.HeaderText = "Length"
        Me.colLength.Name = "colLength"
        Me.colLength.ReadOnly = True
        Me.colLength.Visible = False
        '
        'rtbLog
        '
        Me.rtbLog.Location = New System.Drawing.Point(360, 50)
        Me.rtbLog.Margin = New System.Windows.Forms.Padding(4)
        Me.rtbLog.Name = "rtbLog"
        Me.rtbLog.ReadOnly = True
        Me.rtbLog.Size = New System.Drawing.Size(689, 488)
        Me.rtbLog.TabIndex = 4
        Me.rtbLog.Text = ""
        '
        'tbPath
        '
        Me.tbPath.Location = New System.Drawing.Point(360, 12)
        Me.tbPath.Margin = New System.Windows.Forms.Padding(4)
        Me.tbPath.Name = "tbPath"
        Me.tbPath.Size = New System.Drawing.Size(260, 22)
        Me.tbPath.TabIndex = 5
        Me.tbPath.Visible = False
        '
        'btnGetFile
        '
        Me.btnGetFile.Location = New System.Drawing.Point(629, 9)
        Me.btnGetFile.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGetFile.Name = "btnGetFile"
        Me.btnGetFile.Size = New System.Drawing.Size(100, 28)
        Me.btnGetFile.TabIndex = 6
        Me.btnGetFile.Text = "Show File"
        Me.btnGetFile.UseVisualStyleBackColor = True
        Me.btnGetFile.Visible = False
        '
        'bntDownload
        '
        Me.bntDownload.Location = New System.Drawing.Point(737, 9)
        Me.bntDownload.Margin = New System.Windows.Forms.Padding(4)
        Me.bntDownload.Name = "bntDownload"
        Me.bntDownload.Size = New System.Drawing.Size(124, 28)
        Me.bntDownload.TabIndex = 7
        Me.bntDownload.Text = "Download File"
        Me.bntDownload.UseVisualStyleBackColor = True
        '
        'sfdDownloadFile
        '
        Me.sfdDownloadFile.DefaultExt = "txt"
        '
        'FrmVertexPCLogs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1067, 554)
        Me.Controls.Add(Me.bntDownload)
        Me.Controls.Add(Me.btnGetFile)
        Me.Controls.Add(Me.tbPath)
        Me.Controls.Add(Me.rtbLog)
        Me.Controls.Add(Me.dgvFiles)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmVertexPCLogs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vertex G Logs"
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tc1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvFiles As System.Windows.Forms.DataGridView
    Friend WithEvents colMonth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rtbLog As System.Windows.Forms.RichTextBox
    Friend WithEvents tbPath As TextBox
    Friend WithEvents btnGetFile As Button
    Friend WithEvents bntDownload As Button
    Friend WithEvents sfdDownloadFile As SaveFileDialog
End Class
End Namespace
