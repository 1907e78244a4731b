Namespace DraviVia
Public Class frmManual
    Inherits Form

    Public Sub GotoPage(page As Integer)
    End Sub
End Class
End Namespace
