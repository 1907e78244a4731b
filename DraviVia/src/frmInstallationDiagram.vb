Namespace DraviVia
''' <summary>
''' Help > Installation guide. The diagram's art is not in the project: a blank placeholder.
''' </summary>
Public Class frmInstallationDiagram
End Class
End Namespace
