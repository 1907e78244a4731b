Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class addToRoutingTableCustom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(addToRoutingTableCustom))
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.lbPhoneID = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ipComIP = New IPControlsClass.IPInput()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbStationName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.miPhoneMAC = New IPControlsClass.MACInput()
        Me.tbPhoneID = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(201, 121)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(9, 121)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 4
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'lbPhoneID
        '
        Me.lbPhoneID.AutoSize = True
        Me.lbPhoneID.Location = New System.Drawing.Point(9, 95)
        Me.lbPhoneID.Name = "lbPhoneID"
        Me.lbPhoneID.Size = New System.Drawing.Size(55, 13)
        Me.lbPhoneID.TabIndex = 23
        Me.lbPhoneID.Text = "Phone ID:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Phone MAC:"
        '
        'ipComIP
        '
        Me.ipComIP.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ipComIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ipComIP.HexIP = "FFFFFFFF"
        Me.ipComIP.Location = New System.Drawing.Point(116, 34)
        Me.ipComIP.MinimumSize = New System.Drawing.Size(125, 20)
        Me.ipComIP.Name = "ipComIP"
        Me.ipComIP.Size = New System.Drawing.Size(126, 20)
        Me.ipComIP.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Input Computer IP:"
        '
        'tbStationName
        '
        Me.tbStationName.Location = New System.Drawing.Point(116, 9)
        Me.tbStationName.MaxLength = 10
        Me.tbStationName.Name = "tbStationName"
        Me.tbStationName.Size = New System.Drawing.Size(83, 20)
        Me.tbStationName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Input Station Name:"
        '
        'miPhoneMAC
        '
        Me.miPhoneMAC.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.miPhoneMAC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.miPhoneMAC.Location = New System.Drawing.Point(116, 63)
        Me.miPhoneMAC.Name = "miPhoneMAC"
        Me.miPhoneMAC.SemiLock = False
        Me.miPhoneMAC.Size = New System.Drawing.Size(160, 22)
        Me.miPhoneMAC.TabIndex = 2
        '
        'tbPhoneID
        '
        Me.tbPhoneID.Location = New System.Drawing.Point(116, 92)
        Me.tbPhoneID.MaxLength = 10
        Me.tbPhoneID.Name = "tbPhoneID"
        Me.tbPhoneID.Size = New System.Drawing.Size(83, 20)
        Me.tbPhoneID.TabIndex = 3
        '
        'addToRoutingTableCustom
        '
        Me.AcceptButton = Me.btAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(284, 153)
        Me.Controls.Add(Me.tbPhoneID)
        Me.Controls.Add(Me.miPhoneMAC)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.lbPhoneID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ipComIP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbStationName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "addToRoutingTableCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adding Custom Station"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents lbPhoneID As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ipComIP As IPControlsClass.IPInput
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbStationName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents miPhoneMAC As IPControlsClass.MACInput
    Friend WithEvents tbPhoneID As System.Windows.Forms.TextBox
End Class
End Namespace
