Namespace DraviVia
Public Class dataFormatDatabase
    Inherits Form

    Friend WithEvents btnCancel As New Button
End Class
End Namespace
