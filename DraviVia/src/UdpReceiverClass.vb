Imports System.Net
Imports System.Net.Sockets

Namespace DraviVia
''' <summary>
''' Listens for the unit's datagrams on one port and raises DataReceived with itself as the sender.
''' UdpIdleReceive listens on boxPort; UdpIdleReceiveBindToPort on appPort(appPortIndex).
''' </summary>
Public Class UdpReceiverClass
    Public Event DataReceived(sender As Object)
    Public boundPort As Integer
    Public appPortIndex As Integer
    Public recIP As String = ""
    Public receivedMessage As String = " "
    Public receivedMessageAscii As String = " "
    Public receviedMessageBytes() As Byte
    Public receviedMessageBytesOnly() As Byte
    Private socket As Socket

    Public Sub UdpIdleReceive()
        Listen(CInt(boxPort))
    End Sub

    Public Sub UdpIdleReceiveBindToPort()
        Listen(appPort(appPortIndex))
    End Sub

    ''' <summary>
    ''' Closing the socket ends the receive loop of the thread that listens on it.
    ''' </summary>
    Public Sub StopListening()
        If socket IsNot Nothing Then socket.Close()
        boundPort = 0
    End Sub

    Public Sub Listen(port As Integer)
        ' The loop keeps its own socket, so a restart that replaces the field ends only this loop.
        Dim s As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        socket = s
        s.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        s.EnableBroadcast = True
        s.Bind(New IPEndPoint(IPAddress.Any, port))
        boundPort = port
        Dim buffer(8100) As Byte
        Do
            Dim remote As EndPoint = New IPEndPoint(IPAddress.Any, 0)
            Dim length As Integer
            Try
                length = s.ReceiveFrom(buffer, 0, 2000, SocketFlags.None, remote)
            Catch ex As SocketException When ex.SocketErrorCode = SocketError.MessageSize
                ' A datagram too large for the 2000-byte read is skipped.
                Continue Do
            Catch ex As Exception
                Exit Do
            End Try
            recIP = CType(remote, IPEndPoint).Address.ToString
            receivedMessage = System.Text.Encoding.GetEncoding(28591).GetString(buffer, 0, length)
            receivedMessageAscii = System.Text.Encoding.ASCII.GetString(buffer, 0, length)
            receviedMessageBytes = CType(buffer.Clone(), Byte())
            Dim only(length - 1) As Byte
            Array.Copy(buffer, only, length)
            receviedMessageBytesOnly = only
            If length > 10 Then RaiseEvent DataReceived(Me)
        Loop
    End Sub
End Class
End Namespace
