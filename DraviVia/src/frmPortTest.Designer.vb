Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortTest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPortTest))
        Me.btnTest = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picSmall = New System.Windows.Forms.PictureBox()
        Me.picLarge = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.picSmall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTest.Location = New System.Drawing.Point(899, 639)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(85, 27)
        Me.btnTest.TabIndex = 2
        Me.btnTest.Text = "Test Now"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(18, 67)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(383, 96)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(667, 31)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Port Test to check VoIP Bridge Ports Functionality"
        '
        'picSmall
        '
        Me.picSmall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSmall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSmall.Image = Global.My.Resources.Resources.side_port_test
        Me.picSmall.Location = New System.Drawing.Point(143, 464)
        Me.picSmall.Name = "picSmall"
        Me.picSmall.Size = New System.Drawing.Size(177, 111)
        Me.picSmall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSmall.TabIndex = 6
        Me.picSmall.TabStop = False
        '
        'picLarge
        '
        Me.picLarge.Image = Global.My.Resources.Resources.top_port_test
        Me.picLarge.Location = New System.Drawing.Point(111, 169)
        Me.picLarge.Name = "picLarge"
        Me.picLarge.Size = New System.Drawing.Size(778, 433)
        Me.picLarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLarge.TabIndex = 5
        Me.picLarge.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Location = New System.Drawing.Point(149, 551)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Click to zoom"
        '
        'frmPortTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1031, 690)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.picSmall)
        Me.Controls.Add(Me.picLarge)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnTest)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPortTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Port Test"
        CType(Me.picSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents picLarge As PictureBox
    Friend WithEvents picSmall As PictureBox
    Friend WithEvents Label2 As Label
End Class
End Namespace
