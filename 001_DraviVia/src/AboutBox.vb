Namespace DraviVia
Public Class AboutBox
    Inherits Form
End Class
End Namespace
