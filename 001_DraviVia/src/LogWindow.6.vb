Namespace DraviVia
Partial Public Class LogWindow
    Public Delegate Sub ResetUnitNumberCallback()
    Public Delegate Sub RecDCommandCallback(highByte As Byte, lowByte As Byte)
    Public Delegate Sub showErrorViewCallback(message As String)
    Public Delegate Sub SetMonitoringCkbCallback(monitoring As String)
    Public Delegate Sub writeReadErrorCallback(myBytes() As Byte)
    Public Delegate Sub SetSIPExtraCallback(myValue As String)
    Public Delegate Sub SetFormatsCallback(mode As String, bcIP() As Byte, baud As String, caIP() As Byte, serialLimitedFormat As String, oput As String, outbound As String, detailed As String, leading As String, extDigits As String)
    Public Delegate Sub RebootErrorCallback()
    Public Delegate Sub DisableButtonsCallback()
    Public Delegate Sub SetLocationCallback(location As String, lastCommand As String, onlyPort As Boolean)
    Public Delegate Sub SetTimeServersCallback(ts1 As String, ts2 As String, ts3 As String, ts4 As String)
    Public Delegate Sub SetTOEnterAsTrueCallback(hrs As Integer, mins As Integer)
    Public Delegate Sub SetTOListAsTrueCallback()
    Public Delegate Sub updateToPCTimeCallback()
    Public Delegate Sub setTimeAndDateLabelCallback()

    Public Sub SetGridViewText(ip As String, data As String, Optional serial As String = "")
    End Sub

    Public Sub restartUDPThread(port As Integer)
    End Sub

    Public Sub SetCounts()
    End Sub

    Public Sub SetCallRecords(mac As String, callingInfo As String, bytes As Byte())
    End Sub

    Public Function GetIndexOf(find As String, text As String) As Integer
        Return text.IndexOf(find)
    End Function

    Public Sub hideShowVertexBadBoot(show As Boolean)
    End Sub

    Public Sub memDumpSave()
    End Sub
End Class
End Namespace
