Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManual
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
        Me.lbPage = New System.Windows.Forms.Label()
        Me.pbPage = New System.Windows.Forms.PictureBox()
        CType(Me.pbPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbPage
        '
        Me.lbPage.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbPage.Name = "lbPage"
        Me.lbPage.Size = New System.Drawing.Size(600, 20)
        '
        'pbPage
        '
        Me.pbPage.BackColor = System.Drawing.Color.White
        Me.pbPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbPage.Name = "pbPage"
        Me.pbPage.TabStop = False
        '
        'frmManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(600, 780)
        Me.Controls.Add(Me.pbPage)
        Me.Controls.Add(Me.lbPage)
        Me.Name = "frmManual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual"
        CType(Me.pbPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbPage As System.Windows.Forms.Label
    Friend WithEvents pbPage As System.Windows.Forms.PictureBox
End Class
End Namespace
