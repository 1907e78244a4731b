Imports System.IO
Imports System.Net.Sockets

Namespace DraviVia
Public Module UploadMod
    Public firmwareUdpClient As UdpClient

    ''' <summary>
    ''' Cuts the .hex file into numbered slices (at least 1 KB, at most 256 of them) and sends the
    ''' first; frmFirmwareMain sends each next one on the unit's ack and its timer resends.
    ''' </summary>
    Public Sub uploadFirmware(path As String, ip As String, port As String)
        Dim hex As Byte() = File.ReadAllBytes(path)
        Dim sliceSize As Integer = Math.Max(1024, (hex.Length + 255) \ 256)
        Dim firmware As New FirmwarePackage
        For start As Integer = 0 To hex.Length - 1 Step sliceSize
            Dim data(Math.Min(sliceSize, hex.Length - start) - 1) As Byte
            Array.Copy(hex, start, data, 0, data.Length)
            firmware.packets.Add(New FirmwarePacket With {.package = firmware, .packetNumber = firmware.packets.Count, .data = data})
        Next
        ' The monitor gives the buttons back when no upload starts.
        frmFirmwareMain.firmwareMonitor.Start()
        Try
            udpFirmwareConnect(ip, port)
        Catch ex As Exception
            Exit Sub 'the connect routine has shown why
        End Try
        firmware.sending = True
        frmFirmwareMain.firmware = firmware
        firmware.NextPacket.Send()
    End Sub
End Module

Public Class FirmwarePackage
    Public packets As New List(Of FirmwarePacket)
    Public sending As Boolean
    Public failed As Boolean
    Public failedMessage As String = ""
    Public LastSentPacket As DateTime

    Public ReadOnly Property done As Boolean
        Get
            Return Progress = Size
        End Get
    End Property

    ''' <summary>
    ''' Per cent of the packets done, so Size is 100: the monitor sets the bar's Value before its
    ''' Maximum (100 between uploads), and a count of packets done could pass that Maximum.
    ''' </summary>
    Public ReadOnly Property Progress As Integer
        Get
            Return packets.Where(Function(p) p.done).Count * 100 \ packets.Count
        End Get
    End Property

    Public ReadOnly Property Size As Integer
        Get
            Return 100
        End Get
    End Property

    Public Function NextPacket() As FirmwarePacket
        Return packets.Find(Function(p) Not p.done)
    End Function
End Class

''' <summary>Sent as "^^VxF", packet number, last packet number, checksum (sum of the data mod 256), data.</summary>
Public Class FirmwarePacket
    Friend package As FirmwarePackage
    Friend data As Byte()
    Public packetNumber As Integer
    Public attempts As Integer
    Public done As Boolean
    Public response As String = ""

    Public Sub Send()
        Dim bytes As New List(Of Byte) From {CByte(packetNumber), CByte(package.packets.Count - 1), CByte(data.Sum(Function(b) CInt(b)) Mod 256)}
        bytes.AddRange(data)
        package.LastSentPacket = DateTime.Now
        udpFirmwareSendMessageWByteArray("^^VxF", bytes.ToArray)
    End Sub
End Class

Public Class FileInfoComparer
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return New FileInfo(x).LastWriteTime.CompareTo(New FileInfo(y).LastWriteTime)
    End Function
End Class
End Namespace
