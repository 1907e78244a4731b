' Declares part of the main Windows Forms window: two public XML readers plus the labels, grid
' columns, buttons, numeric spinner, menu items and status-strip labels the form works with.
Imports System.Xml


Namespace DraviVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both readers are public, so any code holding the form can read or replace them; nothing here
    ''' creates, opens or closes them.
    ''' </summary>
    Public xro As XmlReader
    Public xre As XmlReader

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and Friend
    ''' limits access to this assembly.
    ''' </summary>
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents stationName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents computerIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phoneMac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phoneId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPasteDataMac As System.Windows.Forms.Button
    Friend WithEvents btnCopyRecent As System.Windows.Forms.Button
    Friend WithEvents btnViewWiresharkFiles As System.Windows.Forms.Button
    Friend WithEvents btnSaveLnOffset As System.Windows.Forms.Button
    Friend WithEvents lbLineOffset As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown holds its value as a Decimal that stays between its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents ndLineOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpdateFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The three ToolStripStatusLabel fields below are the items meant to appear in this status
    ''' strip.
    ''' </summary>
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tsLocation As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsLastCommand As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsPort As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SendSampleCallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
