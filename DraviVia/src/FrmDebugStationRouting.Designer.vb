Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDebugStationRouting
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
        Me.rtbSTLog = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'rtbSTLog
        '
        Me.rtbSTLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbSTLog.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.rtbSTLog.Name = "rtbSTLog"
        Me.rtbSTLog.ReadOnly = True
        '
        'FrmDebugStationRouting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.rtbSTLog)
        Me.Name = "FrmDebugStationRouting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Station Routing"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbSTLog As System.Windows.Forms.RichTextBox
End Class
End Namespace
