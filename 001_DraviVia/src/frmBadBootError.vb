Namespace DraviVia
Public Class frmBadBootError
    Inherits Form
End Class
End Namespace
