Namespace DraviVia
Public Class FrmDebugStationRouting
    Inherits Form

    Friend WithEvents rtbSTLog As New RichTextBox
End Class
End Namespace
