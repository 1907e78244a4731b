Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVertexPortSearch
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVertexPortSearch))
        Me.lbResult = New System.Windows.Forms.Label()
        Me.btSearch = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.timerAutoStart = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbResult
        '
        Me.lbResult.AutoSize = True
        Me.lbResult.Location = New System.Drawing.Point(9, 21)
        Me.lbResult.Name = "lbResult"
        Me.lbResult.Size = New System.Drawing.Size(84, 13)
        Me.lbResult.TabIndex = 0
        Me.lbResult.Text = "Not Searching..."
        '
        'btSearch
        '
        Me.btSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSearch.Enabled = False
        Me.btSearch.Location = New System.Drawing.Point(12, 58)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(81, 21)
        Me.btSearch.TabIndex = 77
        Me.btSearch.Text = "Search Again"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(99, 58)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(117, 21)
        Me.btnLoad.TabIndex = 78
        Me.btnLoad.Text = "Load on found port"
        Me.btnLoad.UseVisualStyleBackColor = True
        Me.btnLoad.Visible = False
        '
        'timerAutoStart
        '
        Me.timerAutoStart.Enabled = True
        '
        'frmVertexPortSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(232, 91)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btSearch)
        Me.Controls.Add(Me.lbResult)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVertexPortSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Port Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbResult As System.Windows.Forms.Label
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents timerAutoStart As System.Windows.Forms.Timer
End Class
End Namespace
