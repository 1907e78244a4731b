Namespace DraviVia
Public Class frmSerialMonitoring
    Inherits Form

    Public comPort As clsSerialPort
End Class
End Namespace
