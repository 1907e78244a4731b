Namespace DraviVia
Public Class editGroupRouting
    Inherits Form

    Friend WithEvents btAdd As New Button
    Friend WithEvents btAddCustom As New Button
    Friend WithEvents btDetectPhones As New Button
    Friend WithEvents btRemove As New Button
    Friend WithEvents btSaveToVertex As New Button
    Friend WithEvents btStop As New Button
    Friend WithEvents tvFoundPhones As New TreeView
    Friend WithEvents CloseToolStripMenuItem As New ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As New ToolStripMenuItem
    Friend WithEvents StartOverClearAllToolStripMenuItem As New ToolStripMenuItem

    Public Sub updateList()
    End Sub

    Public Sub updateDGV()
    End Sub

    Public Sub updateTV()
    End Sub
End Class
End Namespace
