Namespace DraviVia
Public Class FirmwareClass
    Public Version As Integer
    Public Capabilities As New FirmwareCapabilities
    Private label As String

    Public Sub New(version As String, newOrOld As Integer)
        label = version
        If IsNumeric(version) Then
            ' Versions below 50 are the 100s (except on G units); newOrOld is the hardware letter.
            Me.Version = Integer.Parse(version.Trim())
            If Me.Version < 50 And newOrOld <> Asc("G") Then Me.Version += 100
            label = Me.Version.ToString
            Select Case newOrOld
                Case Asc("G") : label &= " (G)"
                Case Asc("N") : label &= " (N)"
                Case Asc("Z") : label &= " (Z)"
                Case Asc("O") : label &= " (O)"
                Case Asc("X") : label &= " (x)"
                Case Asc("2"), Asc("P") : label &= " (2 Port)"
                Case Else : If Me.Version = 84 Or Me.Version = 85 Then label &= " (N)"
            End Select
        End If
        Capabilities.HasCallParking = Me.Version >= 106
        Capabilities.HasStripLeadingDigits = Me.Version >= 112
        Capabilities.HasStripLeadingCharacters = Me.Version >= 119
        Capabilities.Has4TimeServerSlots = Me.Version < 119
        Capabilities.HasStaringLineCount = Me.Version >= 133
        Capabilities.TotalStations = If(newOrOld = Asc("X") Or newOrOld = Asc("Z"), 60, 20)
    End Sub

    Public Overrides Function ToString() As String
        Return label
    End Function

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
