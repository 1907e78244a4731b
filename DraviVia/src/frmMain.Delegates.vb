' Declares frmMain's callback delegate types: two take one text string, one a name-value pair.
Namespace DraviVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetMinsCallback(text As String)
    Public Delegate Sub updateScrollMessageCallback(text As String)
    Public Delegate Sub uploadStatusCallback(name As String, value As String)
End Class
End Namespace
