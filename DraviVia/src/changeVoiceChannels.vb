Namespace DraviVia
''' <summary>
''' Shows the unit's voice channel count and writes a new one: ^^VxWVCHN with the count as two
''' bytes, high byte first. The unit's echo carries the count in byte 22, which the receiver
''' stores in newVoiceChannels (settingThis "voiceChannelChange").
''' </summary>
Public Class changeVoiceChannels

    Private Sub changeVoiceChannels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbVoiceChannels.Text = frmMain.lbVoiceChannels.Text
        If IsNumeric(lbVoiceChannels.Text) Then ndVoiceChannels.Value = CInt(lbVoiceChannels.Text)
    End Sub

    Private Sub btSet_Click(sender As Object, e As EventArgs) Handles btSet.Click
        voiceChannelsChanged = False
        settingThis = "voiceChannelChange"
        udpConnect("", "")
        udpSendMessageWByteArray("^^VxWVCHN", {0, CByte(ndVoiceChannels.Value)})
        udpDisconnect()

        Dim counter As Integer = 0
        While Not voiceChannelsChanged And counter < 6
            waitFor(500)
            counter += 1
        End While

        If voiceChannelsChanged Then
            lbVoiceChannels.Text = newVoiceChannels.ToString
            frmMain.lbVoiceChannels.Text = newVoiceChannels.ToString
        Else
            tMsgBox(connectionError, False, 0, True, False)
        End If
    End Sub

End Class
End Namespace
