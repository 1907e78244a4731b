' Provides UDP helpers that open a client connected to one address and port, send ASCII text
' optionally followed by raw bytes, and close it, all through the shared
' UploadMod.firmwareUdpClient. Callers must connect before sending and disconnect afterwards.
' pollVertex repeats connect, probe, disconnect and a one-second wait, then checks the public
' overallFirmwareConnected flag, which it resets before each attempt. The remaining functions
' filter digits from a string and count running processes by name.
Option Strict Off
Option Explicit On
Namespace DraviVia
Module ModFirmware1

    Public unitFound As Boolean = False
    Public foundIP As String = "255.255.255.255"
    Public overallFirmwareConnected As Boolean = False

    Sub udpFirmwareConnect(ByVal boxIp As Object, ByVal boxPort As Object)

        Dim remoteEndPoint As Net.IPEndPoint

        Try
            ' With Option Strict Off, the Object arguments are converted late for Parse. A bad
            ' address or port shows the message and is then rethrown to the caller.
            remoteEndPoint = New Net.IPEndPoint(Net.IPAddress.Parse(boxIp), Integer.Parse(boxPort))
            UploadMod.firmwareUdpClient = New Net.Sockets.UdpClient
            UploadMod.firmwareUdpClient.Connect(remoteEndPoint)
        Catch ex As Exception
            MsgBox("Exception: " & ex.ToString, MsgBoxStyle.OkCancel, "Expection Thrown")
            Throw
        End Try

    End Sub

    Sub udpFirmwareSendMessage(ByVal myMessage As String)
        Try
            Dim buffer As Byte() = Text.Encoding.ASCII.GetBytes(myMessage)
            UploadMod.firmwareUdpClient.Send(buffer, buffer.Length)
        Catch ex As Exception
            MsgBox("Exceptions: " & ex.ToString, MsgBoxStyle.OkOnly, "Exception Thrown")
        End Try
    End Sub

    Sub udpFirmwareSendMessageWByte(ByVal myMessage As String, ByVal byteNumber As Byte)
        Try
            ' The placeholder "C" adds exactly one byte, because ASCII encodes one byte per
            ' character. That byte is then overwritten, so "AB" with 200 sends 65, 66, 200.
            Dim buffer As Byte() = Text.Encoding.ASCII.GetBytes(myMessage & "C")

            buffer(buffer.Length - 1) = byteNumber
            UploadMod.firmwareUdpClient.Send(buffer, buffer.Length)
        Catch ex As Exception
            MsgBox("Exceptions: " & ex.ToString, MsgBoxStyle.OkOnly, "Exception Thrown")
        End Try
    End Sub

    Sub udpFirmwareSendMessageWByteArray(ByVal myMessage As String, ByVal byteNumber() As Byte)
        Try

            Dim i As Integer
            Dim Cs As String

            Cs = ""
            For i = 0 To byteNumber.Length - 1
                Cs = Cs & "C"
            Next i

            Dim buffer As Byte() = Text.Encoding.ASCII.GetBytes(myMessage & Cs)

            ' Uses the character count as the byte offset, which holds under ASCII. An empty byte
            ' array leaves the loop idle, so only the text is sent.
            For i = myMessage.Length To buffer.Length - 1
                buffer(i) = byteNumber(i - myMessage.Length)
            Next i

            UploadMod.firmwareUdpClient.Send(buffer, buffer.Length)
        Catch ex As Exception
            MsgBox("Exceptions: " & ex.ToString, MsgBoxStyle.OkOnly, "Exception Thrown")
        End Try
    End Sub


    Sub udpFirmwareDisconnect()
        UploadMod.firmwareUdpClient.Close()
    End Sub


    Function pollVertex(seconds As Integer) As Boolean

        Dim i As Integer

        ' A seconds value of zero or less skips the loop and returns False.
        For i = 0 To seconds - 1
            overallFirmwareConnected = False
            udpFirmwareConnect("255.255.255.255", frmFirmwareMain.tbBoxPort.Text)
            udpFirmwareSendMessage("^^VxX")
            udpFirmwareDisconnect()
            waitFor(1000)
            If overallFirmwareConnected = True Then
                Return True
            End If
        Next

        Return False
    End Function

    Function stripNonnumeric(ByVal inStr As String) As String

        Dim s As String = ""
        Dim tf As Boolean

        For i As Integer = 0 To inStr.Length - 1
            ' Each character is tested on its own, so "v1.2a" yields "12".
            tf = IsNumeric(inStr(i))
            If (tf = True) Then
                s = s & inStr(i)
            End If
        Next

        Return (s)

    End Function

    Function AlreadyRunning() As Boolean
        Dim curProc As Process = Process.GetCurrentProcess
        Dim procs() As Process
        Dim i As Integer

        'get list of processes with same name
        procs = Process.GetProcessesByName(curProc.ProcessName)

        'if this is the only process...
        If procs.Length = 1 Then
            Return False
        End If
        'check all processes...
        For i = 0 To procs.Length - 1
            'if the process is created earlier...
            If DateTime.Compare(procs(i).StartTime, curProc.StartTime) < 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    Function vctRunning() As Boolean
        Dim cntArray() As Process = Process.GetProcessesByName("MelroLor")


        'if there is more than one process...
        If cntArray.Length > 1 Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
End Namespace
