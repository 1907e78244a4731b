' Runs the raw-data log window, a read-only grid with IP, Serial and Data columns that the menu or
' right-click menu can clear or save. On load it starts background threads for up to three UDP
' receivers. serveTime sends the PC clock to the unit as a date packet with two decimal digits per
' byte. It then runs the time sync and sets the main form's time-source label, both on the UI
' thread. loadGroupRouting parses group-routing entries from a received settings dump into
' grDataOld, starting at the address that slData(60) holds.
Imports System.IO

Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LogWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LogWindow_Load starts each receiver's thread only if boundPort does not already equal the
    ''' port it targets.
    ''' </summary>
    Public WithEvents UdpReceiver As New UdpReceiverClass
    Public WithEvents AppPort1Receiver As New UdpReceiverClass
    Public WithEvents AppPort2Receiver As New UdpReceiverClass
    Public oFileStreamPCAP As FileStream
    Private captureLock As New Object

    Public realignX As Integer?
    Public realignY As Integer?
    Public DupsTimedOut As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogWindow))
        Me.dgvMon = New System.Windows.Forms.DataGridView()
        Me.dgvIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LoadFileDialogTL = New System.Windows.Forms.OpenFileDialog()
        Me.timerResetDups = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvMon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvMon
        '
        Me.dgvMon.AllowUserToAddRows = False
        Me.dgvMon.AllowUserToDeleteRows = False
        Me.dgvMon.AllowUserToResizeColumns = False
        Me.dgvMon.AllowUserToResizeRows = False
        Me.dgvMon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMon.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvIP, Me.Serial, Me.Data})
        Me.dgvMon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvMon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMon.Location = New System.Drawing.Point(0, 24)
        Me.dgvMon.Name = "dgvMon"
        Me.dgvMon.ReadOnly = True
        Me.dgvMon.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMon.Size = New System.Drawing.Size(993, 332)
        Me.dgvMon.TabIndex = 112
        '
        'dgvIP
        '
        Me.dgvIP.HeaderText = "IP"
        Me.dgvIP.Name = "dgvIP"
        Me.dgvIP.ReadOnly = True
        Me.dgvIP.Width = 120
        '
        'Serial
        '
        Me.Serial.HeaderText = "Serial"
        Me.Serial.Name = "Serial"
        Me.Serial.ReadOnly = True
        Me.Serial.Width = 145
        '
        'Data
        '
        Me.Data.HeaderText = "Data"
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.Width = 5000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(993, 24)
        Me.MenuStrip1.TabIndex = 113
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.ClearToolStripMenuItem, Me.CloseToolStripMenuItem1})
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.CloseToolStripMenuItem.Text = "&Options"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ClearToolStripMenuItem.Text = "C&lear"
        '
        'CloseToolStripMenuItem1
        '
        Me.CloseToolStripMenuItem1.Name = "CloseToolStripMenuItem1"
        Me.CloseToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.CloseToolStripMenuItem1.Text = "&Close"
        '
        'timerResetDups
        '
        Me.timerResetDups.Enabled = True
        Me.timerResetDups.Interval = 10000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem1, Me.ClearToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 48)
        '
        'ClearToolStripMenuItem1
        '
        Me.ClearToolStripMenuItem1.Name = "ClearToolStripMenuItem1"
        Me.ClearToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ClearToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.ClearToolStripMenuItem1.Text = "Clear"
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.SaveToolStripMenuItem1.Text = "Save"
        '
        'LogWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(993, 356)
        Me.Controls.Add(Me.dgvMon)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "LogWindow"
        Me.ShowInTaskbar = False
        Me.Text = "Raw Data"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.dgvMon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvMon As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LoadFileDialogTL As System.Windows.Forms.OpenFileDialog
    Friend WithEvents timerResetDups As Timer
    Friend WithEvents dgvIP As DataGridViewTextBoxColumn
    Friend WithEvents Serial As DataGridViewTextBoxColumn
    Friend WithEvents Data As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SaveToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem1 As ToolStripMenuItem

#Region "Log Menu Strip"
    ''' <summary>
    ''' Handles both the Options menu item and the grid's right-click item, and both carry the
    ''' Ctrl+X shortcut.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearToolStripMenuItem.Click, ClearToolStripMenuItem1.Click
        dgvMon.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Hides the window instead of closing it, so the form instance and its grid rows survive until
    ''' it is shown again.
    ''' </summary>
    Private Sub CloseToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles CloseToolStripMenuItem1.Click
        Me.Hide()
        frmMain.Focus()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripMenuItem1.Click
        Call memDumpSave()
    End Sub

    Private Sub LogWindow_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()
        Dim oFont As New Font("Courier New", 10, FontStyle.Regular)
        dgvMon.Font = oFont

        ' The wait below gives up after 1000 ms. If the receiver has not bound by then, boundPort
        ' stays 0, and that still counts as "not 3520" in the AppPort2Receiver check.
        If UdpReceiver.boundPort <> 3520 Then
            udpReceiverThread = New Threading.Thread(AddressOf UdpReceiver.UdpIdleReceive)
            udpReceiverThread.IsBackground = True
            udpReceiverThread.Start()
            ' The thread sets boundPort once it has bound; the check for AppPort2Receiver below reads it.
            Threading.SpinWait.SpinUntil(Function() UdpReceiver.boundPort <> 0, 1000)
        End If

        If AppPort1Receiver.boundPort <> appPort(0) Then
            ' appPortIndex is set before Start so the value is already in place when the thread
            ' begins.
            AppPort1Receiver.appPortIndex = 0
            appPortThread(0) = New Threading.Thread(AddressOf AppPort1Receiver.UdpIdleReceiveBindToPort)
            appPortThread(0).IsBackground = True
            appPortThread(0).Start()
        End If

        ' AppPort2Receiver is skipped whenever the main receiver sits on 3520, even if its own
        ' port is unbound.
        If AppPort2Receiver.boundPort <> appPort(1) AndAlso UdpReceiver.boundPort <> 3520 Then
            AppPort2Receiver.appPortIndex = 1
            appPortThread(1) = New Threading.Thread(AddressOf AppPort2Receiver.UdpIdleReceiveBindToPort)
            appPortThread(1).IsBackground = True
            appPortThread(1).Start()
        End If

    End Sub

#End Region

    Public Sub serveTime()
        ' Does nothing while the setup wizard is running.
        If runningSetupWizard Then Return
        ' This PC's date and time as the settings dump holds the unit's clock: year-2000, month, day,
        ' hours and minutes, two decimal digits a byte (15 December 2026 09:05 gives 26 12 15 09 05 hex).
        Dim pcTime As DateTime = DateTime.Now
        ' Each value must be 0 to 99 so that its two-digit text, read as hex, fits in one byte.
        ' For example, minute 59 becomes 0x59, which is 89.
        Dim clockBytes As Byte() = {pcTime.Year - 2000, pcTime.Month, pcTime.Day, pcTime.Hour, pcTime.Minute}
        For i = 0 To clockBytes.Length - 1
            clockBytes(i) = Convert.ToByte(clockBytes(i).ToString("00"), 16)
        Next
        ' The message goes out between connect and disconnect. servedTime is set before
        ' setTimeAndDateLabel runs, so the label reads "PC".
        udpConnect("", "")
        udpSendMessageWByteArray("^^VxWDATE", clockBytes)
        udpDisconnect()
        servedTime = True
        updateToPCTime()
        setTimeAndDateLabel()
    End Sub

    Public Sub updateToPCTime()
        ' Invoke is synchronous, so a background caller blocks until syncTime, waitFor(500) and
        ' the servingTime reset have all finished on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New updateToPCTimeCallback(AddressOf updateToPCTime)
            Me.Invoke(d)
        Else
            Call syncTime()
            waitFor(500)
            servingTime = False
        End If
    End Sub

    Public Sub setTimeAndDateLabel()
        If Me.InvokeRequired Then
            Dim d As New setTimeAndDateLabelCallback(AddressOf setTimeAndDateLabel)
            Me.Invoke(d)
        Else
            ' servedTime is set true by serveTime, so the label shows "NTP" only until the PC time
            ' has been sent.
            If servedTime Then
                frmMain.lbTimeAndDate.Text = "PC"
            Else
                frmMain.lbTimeAndDate.Text = "NTP"
            End If
        End If
    End Sub

    Private Sub loadGroupRouting(receivedBytes() As Byte)
        ' Each entry is 35 bytes: a 10-byte name, a 4-byte IP, 6 MAC bytes and a 15-byte ID.
        Const entrySize As Integer = 35
        If slData(60).address < 0 OrElse slData(60).address >= receivedBytes.Length Then Return
        ' grEntriesOld keeps the raw count byte even when fewer entries are parsed below.
        grEntriesOld = receivedBytes(slData(60).address)
        Dim offset As Integer = slData(60).address + 1

        Dim entryCount As Integer = grEntriesOld
        ' The clamps keep every parsed entry fully inside the buffer and inside grDataOld. For
        ' example, a count of 5 with 100 bytes after the count byte gives 2 entries. Slots past
        ' entryCount keep their earlier values.
        entryCount = Math.Min(entryCount, (receivedBytes.Length - offset) \ entrySize)
        entryCount = Math.Min(entryCount, grDataOld.Length)

        For i = 0 To entryCount - 1
            Dim stationName As String = ""
            For j = offset To offset + 9
                stationName = stationName & Chr(receivedBytes(j))
            Next
            offset = offset + 10
            Dim ffFound As Boolean = False
            Dim ffAddress As Integer = 0
            For k = 0 To 9
                If stationName(k) = Chr(0) Then
                    ffFound = True
                    ffAddress = k
                    Exit For
                End If
            Next
            ' Cuts the name at its first NUL. A name with no NUL keeps all 10 characters.
            If ffFound = True Then stationName = stationName.Substring(0, ffAddress)

            Dim communicationsIP As String = ""
            For j = offset To offset + 3
                communicationsIP = communicationsIP & receivedBytes(j).ToString & "."
            Next
            offset = offset + 4
            communicationsIP = communicationsIP.Substring(0, communicationsIP.Length - 1)

            Dim phoneMAC As String = ""
            ' Reads seven bytes but advances the offset by only six. Hex gives uppercase text with
            ' no leading zero, hence the padding. The Substring below removes the last pair and
            ' the dash before it, so "00-1A-2B-3C-4D-5E-6F-" becomes "00-1A-2B-3C-4D-5E".
            For j = offset To offset + 6
                Dim addition As String = Hex(receivedBytes(j))
                If addition.Length = 1 Then
                    addition = "0" & addition
                End If
                phoneMAC = phoneMAC & addition & "-"
            Next
            offset = offset + 6
            phoneMAC = phoneMAC.Substring(0, phoneMAC.Length - 4)

            Dim phoneID As String = ""
            For j = offset To offset + 14
                phoneID = phoneID & Chr(receivedBytes(j))
            Next
            offset = offset + 15
            Dim iFoundIt As Boolean = False
            Dim indexOfNull As Integer = 0
            For x = 0 To 14
                If phoneID(x) = Chr(0) Then
                    iFoundIt = True
                    indexOfNull = x
                    Exit For
                End If
            Next
            ' Like the name, the ID is cut at its first NUL and otherwise keeps all 15 characters.
            If iFoundIt = True Then phoneID = phoneID.Substring(0, indexOfNull)


            ' Writes into slot i of grDataOld, replacing whatever an earlier dump left there.
            grDataOld(i).stationName = stationName
            grDataOld(i).comIP = communicationsIP
            grDataOld(i).phoneMAC = phoneMAC
            grDataOld(i).phoneID = phoneID
        Next
    End Sub

End Class
End Namespace
