Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSerialMonitoring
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
        Me.cbPorts = New System.Windows.Forms.ComboBox()
        Me.btConnect = New System.Windows.Forms.Button()
        Me.btDisconnect = New System.Windows.Forms.Button()
        Me.rtbSerialData = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'cbPorts
        '
        Me.cbPorts.Location = New System.Drawing.Point(12, 12)
        Me.cbPorts.Name = "cbPorts"
        Me.cbPorts.Size = New System.Drawing.Size(150, 21)
        '
        'btConnect
        '
        Me.btConnect.Location = New System.Drawing.Point(168, 11)
        Me.btConnect.Name = "btConnect"
        Me.btConnect.Size = New System.Drawing.Size(75, 23)
        Me.btConnect.Text = "Connect"
        Me.btConnect.UseVisualStyleBackColor = True
        '
        'btDisconnect
        '
        Me.btDisconnect.Location = New System.Drawing.Point(249, 11)
        Me.btDisconnect.Name = "btDisconnect"
        Me.btDisconnect.Size = New System.Drawing.Size(75, 23)
        Me.btDisconnect.Text = "Disconnect"
        Me.btDisconnect.UseVisualStyleBackColor = True
        '
        'rtbSerialData
        '
        Me.rtbSerialData.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.rtbSerialData.Location = New System.Drawing.Point(12, 40)
        Me.rtbSerialData.Name = "rtbSerialData"
        Me.rtbSerialData.ReadOnly = True
        Me.rtbSerialData.Size = New System.Drawing.Size(560, 360)
        '
        'frmSerialMonitoring
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(584, 412)
        Me.Controls.Add(Me.rtbSerialData)
        Me.Controls.Add(Me.btDisconnect)
        Me.Controls.Add(Me.btConnect)
        Me.Controls.Add(Me.cbPorts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSerialMonitoring"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial Data"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbPorts As System.Windows.Forms.ComboBox
    Friend WithEvents btConnect As System.Windows.Forms.Button
    Friend WithEvents btDisconnect As System.Windows.Forms.Button
    Friend WithEvents rtbSerialData As System.Windows.Forms.RichTextBox
End Class
End Namespace
