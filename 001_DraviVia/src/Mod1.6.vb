Namespace DraviVia
Partial Module Mod1
    Public Sub populateSLData()
    End Sub
End Module
End Namespace
