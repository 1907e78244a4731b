Namespace DraviVia
Public Class frmWizStaticGateway
    Inherits Form

    Public Sub loadGateways(gateways As List(Of String))
    End Sub
End Class
End Namespace
