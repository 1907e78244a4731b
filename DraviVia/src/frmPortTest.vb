' Runs a port test: it clears three flags on portTest, sends a UDP packet filled with &H55 bytes,
' then polls for up to about four seconds while the flags are expected to become True. The result
' is written into timerMsgbox. Clicking the small picture or its label swaps the two test
' pictures.
Namespace DraviVia
Public Class frmPortTest

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click


        ' The flags are cleared before sending, so only values set after this packet count toward
        ' the result.
        portTest.p364 = False
        portTest.p393 = False
        portTest.p427 = False

        udpConnect("", "")
        ' An upper bound of 282 gives 283 bytes.
        Dim thePacket(282) As Byte
        Dim x As Integer

        For i = 0 To thePacket.Length - 1
            thePacket(i) = &H55
        Next i
        udpSendMessageWByteArray("^^VxT", thePacket)
        udpDisconnect()


        tMsgBox("Testing...please wait.", False, 0, False, False)
        x = 0

        ' This waits at most 8 times 500 ms, about 4 seconds, and stops early once all three flags
        ' are True.
        Do While (portTest.p364 = False Or portTest.p393 = False Or portTest.p427 = False) And x < 8
            waitFor(500)
            x = x + 1
        Loop

        ' Any combination not listed here leaves the waiting text unchanged.
        If portTest.p364 = False And portTest.p393 = False And portTest.p427 = False Then
            timerMsgbox.lbMessage.Text = "Port test could not be started."
        ElseIf portTest.p364 = True And portTest.p393 = True And portTest.p427 = False Then
            timerMsgbox.lbMessage.Text = "Port 3 failed."

        ElseIf portTest.p364 = True And portTest.p393 = False And portTest.p427 = False Then
            timerMsgbox.lbMessage.Text = " Ports 2 and 3 failed."
        ElseIf portTest.p364 = True And portTest.p393 = False And portTest.p427 = True Then
            timerMsgbox.lbMessage.Text = "Port 2 failed."
        ElseIf portTest.p364 = True And portTest.p393 = True And portTest.p427 = True Then
            timerMsgbox.lbMessage.Text = "Ports test passed!"
        End If

        timerMsgbox.btOK.Enabled = True

    End Sub

    Private Sub lbVisitWebsite_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://vendor.example/vertex/port-test/index.html")
    End Sub

    Dim current As Integer = 0
    ''' <summary>
    ''' current is 0 when the side picture is large and 1 when the top picture is large.
    ''' </summary>
    Private Sub picSmall_Click(sender As Object, e As EventArgs) Handles picSmall.Click, Label2.Click

        If current = 0 Then
            picSmall.Image = My.Resources.top_port_test
            picLarge.Image = My.Resources.side_port_test
            current = 1
        Else
            picLarge.Image = My.Resources.top_port_test
            picSmall.Image = My.Resources.side_port_test
            current = 0
        End If

    End Sub


End Class
End Namespace
