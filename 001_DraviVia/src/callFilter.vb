Namespace DraviVia
Public Class callFilter
    Inherits Form

    Friend WithEvents btStart As New Button
    Friend WithEvents btStop As New Button
    Friend WithEvents lbCallFilterActive As New Label

    Public Sub updateList()
    End Sub
End Class
End Namespace
