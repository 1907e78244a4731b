Namespace DraviVia
Public Class frmInstallationDiagram
    Inherits Form
End Class
End Namespace
