Namespace DraviVia
Public Class FirmwareClass
    Public Version As Integer
    Public Capabilities As New FirmwareCapabilities

    Public Sub New(version As String, newOrOld As Integer)
    End Sub

    Public Class FirmwareCapabilities
        Public HasCallParking As Boolean
        Public HasStripLeadingDigits As Boolean
        Public HasStripLeadingCharacters As Boolean
        Public Has4TimeServerSlots As Boolean
        Public HasStaringLineCount As Boolean
        Public TotalStations As Integer
    End Class
End Class
End Namespace
