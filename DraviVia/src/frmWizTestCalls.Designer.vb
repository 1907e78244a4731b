Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizTestCalls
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbCallFrom = New System.Windows.Forms.Label()
        Me.btCorrect = New System.Windows.Forms.Button()
        Me.btIncorrect = New System.Windows.Forms.Button()
        Me.timerCheckCalls = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Inbound Caller ID:"
        '
        'lbCallFrom
        '
        Me.lbCallFrom.AutoSize = True
        Me.lbCallFrom.Location = New System.Drawing.Point(120, 15)
        Me.lbCallFrom.Name = "lbCallFrom"
        Me.lbCallFrom.Text = ""
        '
        'btCorrect
        '
        Me.btCorrect.Enabled = False
        Me.btCorrect.Location = New System.Drawing.Point(12, 45)
        Me.btCorrect.Name = "btCorrect"
        Me.btCorrect.Size = New System.Drawing.Size(90, 23)
        Me.btCorrect.Text = "Correct"
        Me.btCorrect.UseVisualStyleBackColor = True
        '
        'btIncorrect
        '
        Me.btIncorrect.Enabled = False
        Me.btIncorrect.Location = New System.Drawing.Point(108, 45)
        Me.btIncorrect.Name = "btIncorrect"
        Me.btIncorrect.Size = New System.Drawing.Size(90, 23)
        Me.btIncorrect.Text = "Incorrect"
        Me.btIncorrect.UseVisualStyleBackColor = True
        '
        'timerCheckCalls
        '
        Me.timerCheckCalls.Interval = 500
        '
        'frmWizTestCalls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(250, 80)
        Me.Controls.Add(Me.btIncorrect)
        Me.Controls.Add(Me.btCorrect)
        Me.Controls.Add(Me.lbCallFrom)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizTestCalls"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test Calls"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbCallFrom As System.Windows.Forms.Label
    Friend WithEvents btCorrect As System.Windows.Forms.Button
    Friend WithEvents btIncorrect As System.Windows.Forms.Button
    Friend WithEvents timerCheckCalls As System.Windows.Forms.Timer
End Class
End Namespace
