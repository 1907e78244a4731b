' Copies settings reported by the unit onto the main form and two other forms. Every setter
' follows the same shape: when called from a non-UI thread it wraps itself in its matching
' delegate and re-enters through Invoke, which blocks the caller until the UI thread has run it.
' On the UI thread it writes the values into controls. SetSignalFormwatting unpacks one option
' byte into three settings, setFirmwareVersion enables, disables or hides controls by capability,
' and the four list methods only route a refresh onto the UI thread.
Option Explicit On
Imports System.Text.RegularExpressions


Namespace DraviVia
Partial Public Class LogWindow
    Inherits System.Windows.Forms.Form

    Private Delegate Sub SetSignalFormwattingCallback()
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Decodes the option value in slData(19).now into three fields. The first three bits are the
    ''' signal format, the fourth and fifth bits are the leading-digit count, and the last three
    ''' bits are the packet count.
    ''' </summary>
    Private Sub SetSignalFormwatting()
        If Me.InvokeRequired Then
            Dim d As New SetSignalFormwattingCallback(AddressOf SetSignalFormwatting)
            Me.Invoke(d, New Object() {})
        Else

            'Code for Signal Formwatting
            Dim optionBits As String
            ' The text is parsed as a decimal integer and written as binary, padded to eight
            ' digits. For example, "37" becomes "100101" and then "00100101". PadLeft only adds
            ' digits, so a value above 255 gives more than eight digits, and the fixed positions
            ' below then read the high-order bits.
            optionBits = Convert.ToString(Int32.Parse(slData(19).now), 2).PadLeft(8, "0"c)
            Dim firstFour(3) As Integer
            firstFour(0) = Int32.Parse(optionBits.Substring(0, 1))
            firstFour(1) = Int32.Parse(optionBits.Substring(1, 1))
            firstFour(2) = Int32.Parse(optionBits.Substring(2, 1))
            firstFour(3) = Int32.Parse(optionBits.Substring(3, 1))

            Dim lastFour(3) As Integer
            lastFour(0) = Int32.Parse(optionBits.Substring(4, 1))
            lastFour(1) = Int32.Parse(optionBits.Substring(5, 1))
            lastFour(2) = Int32.Parse(optionBits.Substring(6, 1))
            lastFour(3) = Int32.Parse(optionBits.Substring(7, 1))

            ' For "00100101", firstFour is 0,0,1,0 and lastFour is 0,1,0,1. This gives
            ' leadingDigitsBin "00", sigFormatBin1 "001" and multiPacketBin2 "101".
            Dim leadingDigitsBin As String = "" & firstFour(3).ToString & lastFour(0).ToString
            Dim sigFormatBin1 As String = "" & firstFour(0).ToString & firstFour(1).ToString & firstFour(2).ToString
            Dim multiPacketBin2 As String = "" & lastFour(1).ToString & lastFour(2).ToString & lastFour(3).ToString


            Dim multiPackets As Integer = 0
            Dim leadingDigits As Integer = 0
            ' ThisUnitsFirmwareVersion is set in setFirmwareVersion, so the firmware report must
            ' be handled first. Below 112, leadingDigits stays 0.
            If ThisUnitsFirmwareVersion >= 112 Then
                ' Maps the two-bit string to its binary value, 0 to 3. Every two-digit combination
                ' is covered.
                If leadingDigitsBin = "00" Then
                    leadingDigits = 0
                ElseIf leadingDigitsBin = "01" Then
                    leadingDigits = 1
                ElseIf leadingDigitsBin = "10" Then
                    leadingDigits = 2
                ElseIf leadingDigitsBin = "11" Then
                    leadingDigits = 3
                End If
            End If

            ' This is written even when the firmware check was skipped, so older units always get
            ' 0. NumericUpDown throws if the value falls outside its Minimum to Maximum range.
            frmMain.ndOmitLeadingDigits.Value = leadingDigits

            ' "000" means a single packet, and every other code gives twice its binary value. For
            ' example, "101" is 5, which gives 10. All eight codes are listed, so multiPackets
            ' never stays 0.
            Select Case multiPacketBin2
                Case "000"
                    multiPackets = 1
                Case "001"
                    multiPackets = 2
                Case "010"
                    multiPackets = 4
                Case "011"
                    multiPackets = 6
                Case "100"
                    multiPackets = 8
                Case "101"
                    multiPackets = 10
                Case "110"
                    multiPackets = 12
                Case "111"
                    multiPackets = 14

            End Select

            frmMain.ndMultiPackets.Value = multiPackets

            ' The middle bit chooses Standard (index 0) or Slow-Start SDP (index 1), and the last
            ' bit sets call parking. Codes starting with 1 match no case and leave the controls
            ' and sigFormat as they were. The SDP cases do not touch ckbPJFormat.
            Select Case sigFormatBin1
                Case "000"
                    frmMain.cbSigFormat.SelectedIndex = 0
                    frmMain.cbSigFormat.Enabled = True
                    frmMain.btnSetSigFormat.Enabled = True
                    frmMain.ckbPJFormat.Checked = False
                    frmMain.lbSDP.Visible = False
                    sigFormat = "Standard"
                    ' A later setFirmwareVersion call on firmware without call parking clears this
                    ' check box again.
                    frmMain.ckbCallParking.Checked = False
                Case "001"
                    frmMain.cbSigFormat.SelectedIndex = 0
                    frmMain.cbSigFormat.Enabled = True
                    frmMain.btnSetSigFormat.Enabled = True
                    frmMain.ckbPJFormat.Checked = False
                    frmMain.lbSDP.Visible = False
                    sigFormat = "Standard"
                    frmMain.ckbCallParking.Checked = True
                Case "010"
                    frmMain.cbSigFormat.SelectedIndex = 1
                    frmMain.cbSigFormat.Enabled = True
                    frmMain.btnSetSigFormat.Enabled = True
                    frmMain.lbSDP.Visible = True
                    sigFormat = "Slow-Start SDP"
                    frmMain.ckbCallParking.Checked = False
                Case "011"
                    frmMain.cbSigFormat.SelectedIndex = 1
                    frmMain.cbSigFormat.Enabled = True
                    frmMain.btnSetSigFormat.Enabled = True
                    frmMain.lbSDP.Visible = True
                    sigFormat = "Slow-Start SDP"
                    frmMain.ckbCallParking.Checked = True

            End Select
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetTimeOffsetListCallback(ByVal index As Integer)
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' The index goes straight to SelectedIndex. The ComboBox throws for an index below -1 or at or
    ''' beyond its item count, and -1 clears the selection.
    ''' </summary>
    Private Sub SetTimeOffsetList(ByVal index As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetTimeOffsetListCallback(AddressOf SetTimeOffsetList)
            Me.Invoke(d, New Object() {index})
        Else
            frmMain.cbTimeOffset.SelectedIndex = index
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetTimeLabelCallback(ByVal myTime As String)
#Disable Warning IDE1006 ' Naming Styles
    Private Sub setTimeLabel(ByVal myTime As String)
        If Me.InvokeRequired Then
            Dim d As New SetTimeLabelCallback(AddressOf setTimeLabel)
            Me.Invoke(d, New Object() {myTime})
        Else
            ' Replace makes one left-to-right pass, turning each pair of spaces into one. For
            ' example, "12:05  PM" becomes "12:05 PM", but three spaces become two.
            frmMain.lbTime.Text = myTime.Replace("  ", " ")
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetLeadingCharsCallback(ByVal chars_length As Integer)
#Disable Warning IDE1006 ' Naming Styles
    Private Sub setLeadingChars(ByVal chars_length As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetLeadingCharsCallback(AddressOf setLeadingChars)
            Me.Invoke(d, New Object() {chars_length})
        Else
            ' No range check is done here, so the value must lie within the control's Minimum and
            ' Maximum.
            frmMain.ndOmitLeadingChars.Value = chars_length
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub UpdateSRDebugLogCallback(ByVal [str] As String)
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Rebuilds the station-routing log box from scratch on every call. An empty string leaves the
    ''' box blank, and a string without "[SR]" shows the waiting text. Otherwise each station body
    ''' is listed on its own line.
    ''' </summary>
    Private Sub UpdateSRDebugLog(ByVal [str] As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateSRDebugLogCallback(AddressOf UpdateSRDebugLog)
            Me.Invoke(d, New Object() {[str]})
        Else
            FrmDebugStationRouting.rtbSTLog.Text = ""


            If [str].Length <> 0 Then
                ' A 26-character string carrying "[SR]" is treated as a report with no stations in
                ' it.
                If [str].Length = 26 And [str].Contains("[SR]") Then
                    FrmDebugStationRouting.rtbSTLog.Text = "-- No Activity -- "
                Else


                    If [str].Contains("[SR]") = True Then
                        ' Group 2 captures the text between the markers, and the match ignores
                        ' case. The body may not contain '[', so a station whose text holds one
                        ' produces no match and is left out.
                        Dim myMatchColl As MatchCollection = Regex.Matches([str], "(\[StationStart\])([^[]+)(\[StationEnd\])", RegexOptions.IgnoreCase)

                        For Each match As Match In myMatchColl
                            ' Each appended body is followed by a line break, so the box ends with
                            ' a trailing newline.
                            FrmDebugStationRouting.rtbSTLog.Text &= match.Groups(2).Value & vbNewLine

                        Next
                    Else

                        FrmDebugStationRouting.rtbSTLog.Text = "-- Waiting Vertex --"
                    End If


                End If
            End If

        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetFirmwareVersionCallback(ByVal version As String, ByVal newOrOld As Integer)

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Builds a FirmwareClass from the raw version text and flag, then shows it and stores its
    ''' numeric Version for SetSignalFormwatting. Each capability block either enables or shows its
    ''' controls, or disables or hides them.
    ''' </summary>
    Private Sub setFirmwareVersion(ByVal version As String, ByVal newOrOld As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetFirmwareVersionCallback(AddressOf setFirmwareVersion)
            Me.Invoke(d, New Object() {version, newOrOld})
        Else
            Firmware = New FirmwareClass(version, newOrOld)
            frmMain.lbFirmwareVersion.Text = Firmware.ToString
            ThisUnitsFirmwareVersion = Firmware.Version

            ' Call parking
            If Firmware.Capabilities.HasCallParking Then
                frmMain.ckbCallParking.Enabled = True
            Else
                ' When a feature is unsupported, its value is also reset to unchecked or 0, so no
                ' earlier decoded setting stays active on a unit that cannot use it.
                frmMain.ckbCallParking.Enabled = False
                frmMain.ckbCallParking.Checked = False
            End If

            ' Long distance digit stripping
            If Firmware.Capabilities.HasStripLeadingDigits Then
                frmMain.ndOmitLeadingDigits.Enabled = True
                frmMain.lbOmitLeadingDigits.Enabled = True
            Else
                frmMain.ndOmitLeadingDigits.Enabled = False
                frmMain.lbOmitLeadingDigits.Enabled = False
                frmMain.ndOmitLeadingDigits.Value = 0
            End If

            ' Leading character count
            If Firmware.Capabilities.HasStripLeadingCharacters Then
                frmMain.ndOmitLeadingChars.Enabled = True
                frmMain.lbOmitLeadingChars.Enabled = True
            Else
                frmMain.ndOmitLeadingChars.Enabled = False
                frmMain.lbOmitLeadingChars.Enabled = False
                frmMain.ndOmitLeadingChars.Value = 0
            End If

            ' Can the unit support 4 timeservers?
            If Firmware.Capabilities.Has4TimeServerSlots Then
                ' Only slots 3 and 4 depend on this capability, and slots 1 and 2 are never hidden
                ' here.
                frmMain.tbTimeServer3.Visible = True
                frmMain.tbTimeServer4.Visible = True
                frmMain.lbTimeServer3.Visible = True
                frmMain.lbTimeServer4.Visible = True
            Else
                frmMain.tbTimeServer3.Visible = False
                frmMain.tbTimeServer4.Visible = False
                frmMain.lbTimeServer3.Visible = False
                frmMain.lbTimeServer4.Visible = False
            End If

            ' Line offset
            If Firmware.Capabilities.HasStaringLineCount Then
                ' These controls are only shown or hidden, never enabled. setLineOffset disables
                ' ndLineOffset separately when it receives a value outside its accepted range.
                frmMain.lbLineOffset.Visible = True
                frmMain.ndLineOffset.Visible = True
                frmMain.btnSaveLnOffset.Visible = True
            Else
                frmMain.lbLineOffset.Visible = False
                frmMain.ndLineOffset.Visible = False
                frmMain.btnSaveLnOffset.Visible = False
            End If
        End If
    End Sub

#Enable Warning IDE1006 ' Naming Styles
    Private Delegate Sub SetNetworkSettingsCallback(ByVal myDHCP As String, ByVal myUnitMac As String, ByVal myUnitIP() As Byte, ByVal mydestPort As String, ByVal myGatewayAdd As String, ByVal myGatewayIP() As Byte, ByVal mySIPHostMACAdd As String, ByVal myDNSIP As String)
    ''' <summary>
    ''' Fills the network section. The DHCP flag must be exactly "N" (static) or "Y" (DHCP), and any
    ''' other value leaves both radio buttons as they were.
    ''' </summary>
    Private Sub SetNetworkSettings(ByVal myDHCP As String, ByVal myUnitMac As String, ByVal myUnitIP() As Byte, ByVal mydestPort As String, ByVal myGatewayAdd As String, ByVal myGatewayIP() As Byte, ByVal mySIPHostMACAdd As String, ByVal myDNSIP As String)
        If Me.InvokeRequired Then
            Dim d As New SetNetworkSettingsCallback(AddressOf SetNetworkSettings)
            Me.Invoke(d, New Object() {myDHCP, myUnitMac, myUnitIP, mydestPort, myGatewayAdd, myGatewayIP, mySIPHostMACAdd, myDNSIP})
        Else

            If myDHCP = "N" Then
                frmMain.rbDHCP.Checked = False
                frmMain.rbStatic.Checked = True
            ElseIf myDHCP = "Y" Then
                frmMain.rbDHCP.Checked = True
                frmMain.rbStatic.Checked = False
            End If

            frmMain.lbUnitMAC.Text = myUnitMac
            frmMain.ipUnitIPAddress.Text = Int32.Parse(myUnitIP(0)).ToString & "." & Int32.Parse(myUnitIP(1)).ToString & "." & Int32.Parse(myUnitIP(2)).ToString & "." & Int32.Parse(myUnitIP(3)).ToString
            frmMain.cbDestPort.Text = mydestPort.ToString
            frmMain.ipGatewayAddress.Text = Int32.Parse(myGatewayIP(0)).ToString & "." & Int32.Parse(myGatewayIP(1)).ToString & "." & Int32.Parse(myGatewayIP(2)).ToString & "." & Int32.Parse(myGatewayIP(3)).ToString
            ' The gateway and SIP host MAC values and the DNS address arrive as text and are shown
            ' exactly as received.
            frmMain.miGatewayMACAddress.Text = myGatewayAdd
            frmMain.miSIPHostMAC.Text = mySIPHostMACAdd
            frmMain.ipDNSAddress.Text = myDNSIP
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetVCCallback(ByVal number As Integer)


#Disable Warning IDE1006 ' Naming Styles
    Private Sub setVC(ByVal number As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetVCCallback(AddressOf setVC)
            Me.Invoke(d, New Object() {number})
        Else
            ' Shows the voice channel count as plain decimal text.
            frmMain.lbVoiceChannels.Text = number.ToString
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles


    Private Delegate Sub SetUnitNumberCallback(ByVal number As String)


#Disable Warning IDE1006 ' Naming Styles
    Private Sub setUnitNumber(ByVal number As String)
        If Me.InvokeRequired Then
            Dim d As New SetUnitNumberCallback(AddressOf setUnitNumber)
            Me.Invoke(d, New Object() {number})
        Else
            ' Unlike the serial number, which goes to a label, the unit number goes into an
            ' editable text box.
            frmMain.tbUnitNumber.Text = number
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetLineOffsetCallback(ByVal number As Integer)
#Disable Warning IDE1006 ' Naming Styles
    Private Sub setLineOffset(ByVal number As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetLineOffsetCallback(AddressOf setLineOffset)
            Me.Invoke(d, New Object() {number})
        Else

            ' Only 1-50 is accepted. Otherwise the control is disabled and its value is kept, and
            ' nothing in this method enables it again.
            If number <= 50 And number >= 1 Then
                frmMain.ndLineOffset.Value = number
            Else
                frmMain.ndLineOffset.Enabled = False
            End If
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetDLSTCallback(ByVal dlstEnabled As Boolean,
                                         ByVal sMonth As Int16, ByVal sDay As Int16, ByVal sPos As Int16,
                                         ByVal eMonth As Int16, ByVal eDay As Int16, ByVal ePos As Int16)

#Disable Warning IDE1006 ' Naming Styles
    Private Sub setDLST(ByVal dlstEnabled As Boolean,
                        ByVal sMonth As Int16, ByVal sDay As Int16, ByVal sPos As Int16,
                        ByVal eMonth As Int16, ByVal eDay As Int16, ByVal ePos As Int16)
        If Me.InvokeRequired Then
            Dim d As New SetDLSTCallback(AddressOf setDLST)
            Me.Invoke(d, New Object() {dlstEnabled, sMonth, sDay, sPos, eMonth, eDay, ePos})
        Else

            ' The unit reports the DST week, day and month as 1-based numbers, and subtracting 1
            ' turns each into a ComboBox index. For example, sMonth 3 selects index 2 of cbDSTS3.
            ' A 0 becomes -1, which clears that selection.
            If dlstEnabled Then
                frmMain.ckbDLST.Checked = True

                frmMain.cbDSTS1.SelectedIndex = sPos - 1
                frmMain.cbDSTS2.SelectedIndex = sDay - 1
                frmMain.cbDSTS3.SelectedIndex = sMonth - 1
                frmMain.cbDSTE1.SelectedIndex = ePos - 1
                frmMain.cbDSTE2.SelectedIndex = eDay - 1
                frmMain.cbDSTE3.SelectedIndex = eMonth - 1
            Else
                ' When DST is off, only the check box changes, and the six ComboBoxes keep their
                ' previous selections.
                frmMain.ckbDLST.Checked = False
            End If
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetSerialNumberCallback(ByVal number As String)

#Disable Warning IDE1006 ' Naming Styles
    Private Sub setSerialNumber(ByVal number As String)
        If Me.InvokeRequired Then
            Dim d As New SetSerialNumberCallback(AddressOf setSerialNumber)
            Me.Invoke(d, New Object() {number})
        Else
            ' The serial number is displayed read-only in a label.
            frmMain.lbSerialNumber.Text = number
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetSimListCallback()
#Disable Warning IDE1006 ' Naming Styles
    Private Sub SetSimList()
        If Me.InvokeRequired Then
            Dim d As New SetSimListCallback(AddressOf SetSimList)
            Me.Invoke(d, New Object() {})
        Else
            ' No data is passed in; this only makes sure the SIM filter list is refreshed on the
            ' UI thread.
            simFilter.updateList()

        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles

    Private Delegate Sub SetMainDGVCallback()

#Disable Warning IDE1006 ' Naming Styles
    Private Sub SetMainDGV()
        If Me.InvokeRequired Then
            Dim d As New SetMainDGVCallback(AddressOf SetMainDGV)
            Me.Invoke(d, New Object() {})
        Else
            ' Refreshes the main form's grid on the UI thread.
            frmMain.updateMainDGV()

        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles
    Private Delegate Sub SetPhonesListCallback()
#Disable Warning IDE1006 ' Naming Styles
    Private Sub SetPhonesList()
        If Me.InvokeRequired Then
            Dim d As New SetPhonesListCallback(AddressOf SetPhonesList)
            Me.Invoke(d, New Object() {})
        Else
            ' Refreshes the group-routing phone list on the UI thread.
            editGroupRouting.updateList()
        End If
    End Sub
#Enable Warning IDE1006 ' Naming Styles


    Private Delegate Sub SetCallListCallback()

#Disable Warning IDE1006 ' Naming Styles
    Private Sub SetCallList()
        If Me.InvokeRequired Then
            Dim d As New SetCallListCallback(AddressOf SetCallList)
            Me.Invoke(d, New Object() {})
        Else
            ' Refreshes the call filter list on the UI thread, in the same way as the other
            ' refresh methods.
            callFilter.updateList()

        End If

    End Sub
#Enable Warning IDE1006 ' Naming Styles

End Class
End Namespace
