Namespace DraviVia
Partial Module Mod1
    ''' <summary>
    ''' Makes the settings table and the other module arrays the jobs use.
    ''' </summary>
    Public Sub populateSLData()
        ReDim slData(60)
        ReDim grData(60)
        ReDim grDataOld(60)
        ReDim lmData(100)
        ReDim simFilterData(3, 50)
        eventList = New List(Of statusEvents)
        RTP_LENGTHS = New Dictionary(Of Int16, Int16)
        GATEWAYS = New ArrayList
    End Sub
End Module
End Namespace
