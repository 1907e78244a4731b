Imports System.Net.Sockets

Namespace DraviVia
Public Module UploadMod
    Public firmwareUdpClient As UdpClient

    Public Sub uploadFirmware(path As String, ip As String, port As String)
    End Sub
End Module

Public Class FirmwarePackage
    Public packets As New List(Of FirmwarePacket)
    Public sending As Boolean
    Public done As Boolean
    Public failed As Boolean
    Public failedMessage As String = ""
    Public LastSentPacket As DateTime

    Public ReadOnly Property Progress As Integer
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property Size As Integer
        Get
            Return packets.Count
        End Get
    End Property

    Public Function NextPacket() As FirmwarePacket
        Return Nothing
    End Function
End Class

Public Class FirmwarePacket
    Public packetNumber As Integer
    Public attempts As Integer
    Public done As Boolean
    Public response As String = ""

    Public Sub Send()
    End Sub
End Class

Public Class FileInfoComparer
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return 0
    End Function
End Class
End Namespace
