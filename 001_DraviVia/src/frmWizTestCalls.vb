Namespace DraviVia
Public Class frmWizTestCalls
    Inherits Form
End Class
End Namespace
