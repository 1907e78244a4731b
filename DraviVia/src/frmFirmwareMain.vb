Imports CustomControlsDLL
Imports System
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports ICSharpCode.SharpZipLib.Zip

Namespace DraviVia
''' <summary>
''' Form that finds a unit over UDP, lists firmware files from the Documents firmware folder, and
''' uploads the selected .hex file. Three paths share the firmware field under firmwareLock. The UDP
''' receive thread handles per-packet acknowledgements and sends the next packet. The
''' firmwareMonitor timer updates the UI and resends stalled packets. The button handlers start
''' detection and uploads.
''' </summary>
Public Class frmFirmwareMain

#Region "Vars"

    ''' <summary>
    ''' DataReceived is handled by DataReceivedEventHandler. UdpIdleReceive runs on
    ''' UdpReceiveThread, so the handler can run off the UI thread; that is why setFirmwareVersion
    ''' marshals back to it.
    ''' </summary>
    Public WithEvents UdpReceiver As New UdpFirmwareReceiverClass With {.nListenPort = boxPort}
    ''' <summary>
    ''' The thread is created with the form but only started in frmFirmwareMain_Load. IsBackground
    ''' is set there so the thread does not keep the process alive after the form closes.
    ''' </summary>
    Public UdpReceiveThread As New Threading.Thread(AddressOf UdpReceiver.UdpIdleReceive)
    Private tt As New ToolTip
    ''' <summary>
    ''' Set by btDetect_Click from unitFound; btUploadFirmware_Click refuses to upload unless the
    ''' last detection succeeded.
    ''' </summary>
    Public newUnitGreenLight As Boolean = False
    Public firmwareGreenLight As Boolean = False
    ''' <summary>
    ''' Holds the two ASCII digits at bytes 34-35 of the discovery reply, or 0 if they are not
    ''' numeric. btUploadFirmware_Click adds 100 to it in place when it is below 50; the next
    ''' detection overwrites it.
    ''' </summary>
    Dim thisUnitFirmware As Integer = 0
    Dim thisUnitHardware As Char = "_"
    Dim newFirmware As Integer = 0
    Dim newHardware As Char = "_"
    Dim rMessages As List(Of Byte())
    ''' <summary>
    ''' The upload in progress, or Nothing when idle. Both the receive handler and the monitor tick
    ''' read and clear it, always inside SyncLock firmwareLock.
    ''' </summary>
    Public firmware As FirmwarePackage
    ''' <summary>
    ''' Written from both the receive thread and the UI thread; only firmwareMonitor_Tick copies it
    ''' into lbWait. This keeps the label itself touched only on the UI thread.
    ''' </summary>
    Public statusMessage As String = "Ready"
    Public progressBox As Integer
    Public progressBoxMax As Integer
    ''' <summary>
    ''' Passed as text to uploadFirmware as the destination port.
    ''' </summary>
    Public commPort As Integer = 3520
    Private ReadOnly firmwareLock As New Object
    ''' <summary>
    ''' These three fields are filled only for 24-character messages. responseMade becomes True when
    ''' such a message holds OK, QT or RS, and nothing here resets it.
    ''' </summary>
    Public rMessage As String
    Public rMessageB As Byte()
    Public responseMade As Boolean
#End Region
#Region "UDP Receiver"

    ''' <summary>
    ''' Handles every datagram in three stages. First come the firmware acknowledgements, under the
    ''' lock. Next, a discovery reply starting with "~V" is parsed for the IP, version and hardware
    ''' code. Last, 24-character replies are captured into rMessage.
    ''' </summary>
    Private Sub DataReceivedEventHandler(ByVal data() As Byte) Handles UdpReceiver.DataReceived
        Dim buffer As String = UdpReceiver.receivedMessage
        Dim bytes As Byte() = UdpReceiver.receviedMessageBytes
        ' The payload is decoded as ASCII so that fixed byte offsets can be compared as
        ' substrings. Offset 21 holds the banner text checked below.
        Dim testString As String = System.Text.Encoding.ASCII.GetString(data, 0, data.Length)

        '****************** Firmware Processing ****************
        Dim found As Boolean
        ' The monitor tick also changes and clears firmware, so every check and update of the
        ' package happens inside this lock. Exit Sub inside the block still releases it.
        SyncLock firmwareLock
        If firmware IsNot Nothing Then

            ' The banner arriving after the package is done means the unit came back up on the new
            ' firmware. Clearing firmware lets the next tick reset the UI and start a fresh
            ' detection. The rest of the handler is skipped for this message.
            If data.Length > 30 AndAlso testString.Substring(21, 9) = "Vertex v-" And firmware.done = True Then
                firmware = Nothing
                Exit Sub
            End If
            ' The same banner while packets are still going out means the unit restarted
            ' mid-upload. Sending stops and the package is marked failed, and the monitor tick
            ' then drops it because sending is False.
            If data.Length > 30 AndAlso testString.Substring(21, 9) = "Vertex v-" And firmware.sending = True And firmware.done = False Then
                firmware.sending = False
                firmware.failed = True
                firmware.failedMessage = "Reboot detected"
                statusMessage = "Status: Failed. Vertex reboot detected midstream"
            End If

            ' An acknowledgement frame is exactly 25 bytes and starts "~V<". Byte 21 is the packet
            ' index and bytes 22-23 are a two-letter code. For example, byte 21 = 5 followed by
            ' "OK" marks packet 5 done.
            If data.Length = 25 And data(0) = Asc("~") And data(1) = Asc("V") And data(2) = Asc("<") Then
                found = False
                ' Replies whose packet number is not in this package are ignored, which keeps the
                ' index below in range.
                If data(21) >= firmware.packets.Count Then Exit Sub 'packet number outside this upload
                ' found flags an OK for a packet already marked done. Such a duplicate then does
                ' not trigger another send, so each fresh OK releases exactly one new packet.
                If data(22) = Asc("O") And data(23) = Asc("K") Then 'OK
                    Dim index As Byte = data(21) 'byte 21 contains the packet number
                    If firmware.packets(index).done Then found = True
                    firmware.packets(index).done = True
                    firmware.packets(index).response = "OK"
                End If
                If data(22) = Asc("Q") And data(23) = Asc("T") Then 'QT
                    Dim index As Byte = data(21) 'byte 21 contains the packet number
                    firmware.packets(index).done = True
                    firmware.packets(index).response = "QT"
                End If
                If data(22) = Asc("N") And data(23) = Asc("O") Then 'NO
                    Dim index As Byte = data(21) 'byte 21 contains the packet number
                    firmware.packets(index).done = True
                    firmware.packets(index).response = "NO"
                End If
                ' RS clears done, so the packet counts as pending again; QT and NO both count as
                ' finished.
                If data(22) = Asc("R") And data(23) = Asc("S") Then 'RS
                    Dim index As Byte = data(21) 'byte 21 contains the packet number
                    firmware.packets(index).done = False
                    firmware.packets(index).response = "RS"
                End If

                ' Sending is paced by the acknowledgements: each non-duplicate reply sends the
                ' next packet at once. The timer only steps in when a reply is lost. The status is
                ' 1-based, so packetNumber 0 of 40 shows "1/40".
                If (firmware.sending = True) And (found = False) Then
                    Dim p As FirmwarePacket = firmware.NextPacket
                    If p IsNot Nothing Then
                        statusMessage = "Status: Sending packet " + (p.packetNumber + 1).ToString() + "/" + firmware.packets.Count.ToString()
                        p.Send()
                    End If
                End If
            End If
        End If
        End SyncLock

        Dim our_message As String

        ' Get our_message from the beginning of the message up to 12 characters (6 mac numbers and 6 serialNumber numbers) 
        ' see example below.
        ' Output example - "~V000102002933><404683647CA0000903000109686351119973008100"

        Dim mac As String = "n/a"

        Dim serialNum As String = "n/a"

        Dim currentVersion As String = "n/a"

        ' Discovery replies start with "~V". The first 21 characters are a header, and everything
        ' after them is kept in currentVersion.
        If (buffer.Substring(0, 2) = "~V") Then

            Mod1.overallConnected = True

            ' In the header, characters 5-10 become serialNum and characters 14-19 become mac.
            Dim tempbuf As String = buffer.Substring(0, 21)     ' Mac and serial number
            currentVersion = buffer.Substring(21, buffer.Length - 21)        ' Current version

            ' ~V000501 - serialNum = 00 05 01
            ' The next 6 characters in the data represent the Mac. We extract that and save it in "mac" seen below.
            mac = tempbuf.Substring(14, 6)
            serialNum = tempbuf.Substring(5, 6)


            ' Hex$ does not pad, so a byte of 10 adds "A" rather than "0A".
            Dim macString As String = ""
            For i As Integer = 21 To 26
                macString += Hex$(bytes(i))
            Next

            Dim macStringReverse As String = ""

            For i = 0 To 5 Step 1

                Dim value As String = Convert.ToString(Asc(mac(i)), 16)

                macStringReverse += value

            Next i

            Dim serialString As String = ""
            For i As Integer = 28 To 33
                serialString += Hex$(bytes(i))
            Next
            Dim serialNumString As String = ""

            For i = 0 To 5 Step 1

                Dim value As String = Convert.ToString(Asc(mac(i)), 16)

                serialNumString += value

            Next i

            ' ~V000501
            If currentVersion.Length > 12 Then
                ' The reply is accepted only when the text after offset 21 repeats the header's
                ' mac (characters 0-5) and serial (characters 7-12).
                If (mac = currentVersion.Substring(0, 6)) And (serialNum = currentVersion.Substring(7, 6)) Then
                    Dim ipbytes(3) As Byte
                    Dim bytestart As Integer = 48
                    ' A reply of 48 bytes or fewer gives the error box and unitFound = False, so
                    ' the detection counts as failed.
                    If bytes.Length > bytestart Then
                        For i = bytestart To bytestart + 3
                            ipbytes(i - bytestart) = bytes(i)
                        Next
                        foundIP = Int32.Parse(ipbytes(0)).ToString & "." & Int32.Parse(ipbytes(1)).ToString & "." & Int32.Parse(ipbytes(2)).ToString & "." & Int32.Parse(ipbytes(3)).ToString
                        unitFound = True

                        ' Parse for firmware.
                        Dim fwString As String = ""
                        ' Two ASCII characters form the version. For example, "8" and "4" give
                        ' fwString "84" and thisUnitFirmware 84, while a non-numeric pair gives 0.
                        For i As Integer = 34 To 35
                            fwString += Chr(bytes(i))
                        Next
                        If IsNumeric(fwString) Then
                            thisUnitFirmware = Int32.Parse(fwString)
                        Else
                            thisUnitFirmware = 0
                        End If

                        ' Parse for hardware version.
                        Dim hwString As Integer = bytes(167)
                        ' Called from the receive thread; setFirmwareVersion re-invokes itself on
                        ' the UI thread before it touches the label.
                        setFirmwareVersion(fwString, hwString)


                    Else
                        MsgBox("Could not load IP from unit.", MsgBoxStyle.OkCancel, "Error!")
                        unitFound = False
                    End If
                End If
            End If


        End If


        ' Only 24-character messages are recorded. Both the text and the byte form are kept for
        ' whichever code waits on responseMade.
        If UdpReceiver.receivedMessage.Length = 24 Then
            rMessage = UdpReceiver.receivedMessage
            rMessageB = UdpReceiver.receviedMessageBytesOnly
            If (rMessage.Contains("OK") Or rMessage.Contains("QT") Or rMessage.Contains("RS")) Then
                responseMade = True
                If rMessage.Contains("OK") OrElse rMessage.Contains("QT") Then
                Else
                    If rMessage.Contains("RS") Then
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Sends the probe "^^VxX" to port 3520, either as a broadcast or to the typed IP, then waits
    ''' 400 ms for the receive thread to set unitFound. The probe is tried at most twice.
    ''' </summary>
    Private Sub btDetect_Click(sender As Object, e As EventArgs) Handles btDetect.Click
        ' search for unit
        unitFound = False

        Dim counter As Integer = 0
        Do
            ' Get the UDP IP and send the search packets.
            If ckbBroadcast.Checked = True Then
                Mod1.udpConnect("255.255.255.255", "3520")
            Else
                Mod1.udpConnect(ipBoxIP.Text, "3520")
            End If

            Mod1.udpSendMessage("^^VxX")
            Mod1.udpDisconnect()

            ' This ensures the search is minimal. We only want to wait as long as necessary for the response.
            ' We get the response spontaneously from the UDP receive thread. We then parse it there periodically.
            ' If the UDP receiver is paused, the response will be queued up and then parsed upon the next periodic
            ' check of the receive thread. The pause is a priority thing. We pause the receive thread during the load
            ' process to make sure the UDP receiver doesn't eat up all the application's resources. We simply 
            ' check to see if the response has been parsed accurately. This happens in the receive thread while it's
            ' not paused.

            Mod1.waitFor(400)

            ' Trace: on the first pass counter is 0, so a miss continues and counter becomes 1. On
            ' the second pass the condition is false either way, so the loop exits after about 800
            ' ms at most.
            If Not ((unitFound = False) And (counter < 1)) Then Exit Do
            counter += 1
        Loop
        counter = 0

        ' Update GUI
        If unitFound = True Then
            ' On success the box holds the unit's own IP, which becomes the upload target. On
            ' failure it falls back to the broadcast address.
            ipBoxIP.Text = foundIP
            newUnitGreenLight = True
            lbNewUnitDetection.Text = "Unit Detected"
        Else
            ipBoxIP.Text = "255.255.255.255"
            newUnitGreenLight = False
            lbNewUnitDetection.Text = "Unit Not Detected"
        End If


    End Sub

    ''' <summary>
    ''' Writes the selected name into default.txt in the firmware folder, overwriting it. Any
    ''' exception is shown rather than thrown.
    ''' </summary>
    Private Sub btSetDefault_Click(sender As Object, e As EventArgs)

        ' Set the current select version as the default version.
        If cbFirmwares.Items.Count > 0 Then
            If cbFirmwares.SelectedItem.ToString IsNot Nothing Then

                If MsgBox("Set: [" & cbFirmwares.SelectedItem.ToString & "] to default firmware version?", MsgBoxStyle.OkCancel, "Change default?") = MsgBoxResult.Ok Then
                    Try
                        Directory.SetCurrentDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")

                        ' Write string to file
                        Dim sw As New System.IO.StreamWriter(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware\default.txt")
                        sw.Write(cbFirmwares.SelectedItem.ToString)
                        sw.Close()
                    Catch ex As Exception
                        MsgBox("Error saving default." & vbCr & ex.ToString)
                    End Try
                End If
            Else
                MsgBox("No firmware selected.")
            End If
        Else
            MsgBox("No firmware found.")
        End If
    End Sub

    ''' <summary>
    ''' Lowercases the name, removes the words vertex, firmware, hex and version, and returns the
    ''' first run of digits. For example, "Vertex.84n" becomes ".84n", which gives 84. A name
    ''' without digits gives 0.
    ''' </summary>
    Private Function get_version_from_firmware_name(ByVal firmwareName As String) As Integer
        Dim result As Integer = 0
        Dim temp As String = firmwareName.ToLower()
        temp = temp.Replace("vertex", "")
        temp = temp.Replace("firmware", "")
        temp = temp.Replace("hex", "")
        temp = temp.Replace("version", "")
        Dim versionNumber As String = System.Text.RegularExpressions.Regex.Match(temp, "\d+").Value
        If Not String.IsNullOrEmpty(versionNumber) Then
            result = Integer.Parse(versionNumber)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the first hardware letter found, checked in the order n, o, z, x, or "_" if none is
    ''' found. The words are removed first so the x in "vertex" or the o in "version" are not
    ''' counted. For example, "Vertex.84n" gives "n".
    ''' </summary>
    Private Function get_hardware_from_firmware_name(ByVal firmareName As String) As Char
        Dim result As Char = "_"
        Dim temp As String = firmareName.ToLower()
        temp = temp.Replace("vertex", "")
        temp = temp.Replace("firmware", "")
        temp = temp.Replace("hex", "")
        temp = temp.Replace("version", "")

        If temp.Contains("n") Then
            result = "n"
        Else
            If temp.Contains("o") Then
                result = "o"
            Else
                If temp.Contains("z") Then
                    result = "z"
                Else
                    If temp.Contains("x") Then
                        result = "x"
                    End If
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Checks that the selected file's hardware letter suits the unit, then detects again and
    ''' applies the version rules. After that it starts uploadFirmware with the matching .hex path.
    ''' </summary>
    Private Sub btUploadFirmware_Click(sender As Object, e As EventArgs) Handles btUploadFirmware.Click
        '0- get current version from firmware drop down text.
        Dim selectedFirmware As Integer = get_version_from_firmware_name(cbFirmwares.SelectedItem.ToString()) ' here we parse the version number from the drop down
        Dim selectedHardware As Char = get_hardware_from_firmware_name(cbFirmwares.SelectedItem.ToString()) ' here we parse the hardware version from the drop down

        Dim labelFirmware As Integer = get_version_from_firmware_name(lblCurrentFirmware.Text) ' here we parse the current version number from the version label
        Dim labelHardware As Char = get_hardware_from_firmware_name(lblCurrentFirmware.Text) ' here we parse the current hardware number from the version label
        Dim correctHardware As Boolean = False

        If lblCurrentFirmware.Text.Contains("(N)") Or lblCurrentFirmware.Text.Contains("(O)") Or lblCurrentFirmware.Text.Contains("(Z)") Or lblCurrentFirmware.Text.Contains("(x)") Then
            correctHardware = False
            ' check all other chars for -N or -O or -Z
        End If
        ' fix for non-numeric versions from esc
        If cbFirmwares.Text.Contains("o") AndAlso lblCurrentFirmware.Text.Contains("(O)") Then correctHardware = True
        If cbFirmwares.Text.Contains("z") AndAlso lblCurrentFirmware.Text.Contains("(Z)") Then correctHardware = True
        If cbFirmwares.Text.Contains("n") AndAlso lblCurrentFirmware.Text.Contains("(N)") Then correctHardware = True

        ' Only text after the 8th character is searched for "x", which skips the x in a leading
        ' "Vertex" (index 5). For example, "Vertex.90x" is checked through ".90x" wait — through
        ' "90x" — and matches a label ending "(x)".
        If cbFirmwares.Text.Length >= 8 AndAlso cbFirmwares.Text.Substring(8).Contains("x") AndAlso lblCurrentFirmware.Text.Contains("x") Then correctHardware = True 'hack
        ' =====

        If (thisUnitFirmware >= 60 And thisUnitFirmware <= 79 Or thisUnitFirmware = 82) AndAlso cbFirmwares.Text.ToLower.Contains("o") Then correctHardware = True
        If thisUnitFirmware >= 80 And thisUnitFirmware <= 81 AndAlso cbFirmwares.Text.ToLower.Contains("n") Then correctHardware = True

        If correctHardware = False Then
            ' {0} is the selected file's hardware letter and {1} is the letter parsed from the
            ' label, both uppercased.
            MessageBox.Show(String.Format("Cannot load {0} version firmware onto {1} version hardware. " & vbCrLf & "Select a {1} version firmware and try again.", selectedHardware.ToString.ToUpper, labelHardware.ToString.ToUpper), "Error", MessageBoxButtons.OK)

            Exit Sub
        End If

        '1- wait
        Mod1.waitFor(500)
        '2- detect
        btDetect.PerformClick()

        '3- do other stuff
        If newUnitGreenLight Then

            ' Units reporting 64, 65 or 86 are refused before anything is disabled.
            If thisUnitFirmware = 64 Or thisUnitFirmware = 65 Or thisUnitFirmware = 86 Then
                MsgBox("You have firmware version: " & thisUnitFirmware.ToString & ". This version is not supported for updating. Please contact CalleRio.com.")
                Exit Sub
            End If
            If cbFirmwares.SelectedItem.ToString IsNot Nothing Then
                ' Both buttons stay disabled until firmwareMonitor_Tick sees firmware as Nothing
                ' or done and enables them again. This also covers the early exits below.
                btDetect.Enabled = False
                btUploadFirmware.Enabled = False

                Dim firmwareFilename As String = ""
                firmwareFilename = cbFirmwares.SelectedItem.ToString()
                ' The list shows dashes as dots, so this puts the dashes back to match the file on
                ' disk. For example, "Vertex.84n" becomes "Vertex-84n", which splits into
                ' {"Vertex","84n"}. A name without dashes is split on "G" instead.
                firmwareFilename = firmwareFilename.Replace(".", "-")
                Dim sections() As String
                sections = firmwareFilename.Split("-")

                If sections.Length = 1 Then
                    sections = firmwareFilename.Split("G")
                End If

                If sections.Length < 2 Then
                    MsgBox("Filename not in valid format.")
                    Exit Sub
                End If

                ' The second section, after Mod1.stripNonnumeric, must parse as an integer, or
                ' Integer.Parse throws.
                Dim fileFirmVersion As Integer = Integer.Parse(Mod1.stripNonnumeric(sections(1)))

                ' Patch in case number is less than 50
                If thisUnitFirmware < 50 Then thisUnitFirmware += 100

                ' Check to see if we are trying to upgrade a version 60s to a version above 70.
                ' It will not have enough time in the bootloader.
                If (thisUnitFirmware < 70) And (fileFirmVersion > 70) Then
                    MsgBox("Your firmware is: " & thisUnitFirmware.ToString() & ". This firmware requires the version 70 bridge firmware to update. Please visit website to download bridge version.")
                    Exit Sub
                End If

                ' Only a .hex file with this exact name in the firmware folder can be sent. .exe
                ' entries in the list have none, so they reach the not-found message.
                If File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware\" & firmwareFilename & ".hex") = True Then
                    '4- start threaded upload using firmwareFilename
                    statusMessage = "Uploading..."
                    Dim commportstring As String = commPort.ToString
                    ' The target is whatever ipBoxIP now holds from the fresh detection. After
                    ' this point the timer and the receive handler work only through the firmware
                    ' field.
                    uploadFirmware(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware\" & firmwareFilename & ".hex", ipBoxIP.Text, commportstring)
                Else
                    MsgBox("Error uploading file. File not found. Try restarting software.")
                End If
            Else
                MsgBox("No firmware version selected. Select firmware version.")
            End If
        Else
            MsgBox("No unit detected. Please retry detection of unit.")
        End If
    End Sub

    ''' <summary>
    ''' Imports a chosen file into the firmware folder: a .hex file is copied, and a .zip has only
    ''' its .hex entries extracted. The dropdown is then rebuilt and the imported file is selected.
    ''' </summary>
    Private Sub btFind_Click(sender As Object, e As EventArgs) Handles btFind.Click
        ' Open file dialog box and ask for .hex file.
        ofdBrowse.Title = "Please select .hex file."
        ofdBrowse.Filter = "Firmware files|*.zip;*.hex"
        Dim browseResultCancel As Boolean = True
        If ofdBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
            browseResultCancel = False
        Else
            browseResultCancel = True
        End If
        If Not browseResultCancel Then

            ' Keep reference to file.
            Dim fn As String = ofdBrowse.FileName
            Dim fw As String = ""
            ' Check to see if .hex
            If fn.Contains(".hex") Then
                ' fw is turned into the list's display form. For example, "C:\dl\Vertex-84n.hex"
                ' becomes "Vertex.84n", so it can be matched against the rebuilt items later.
                fw = fn.Replace(".hex", "")
                fw = fw.Replace("-", ".")

                ' Strip the path off.
                Dim strIndex As Integer = fw.LastIndexOfAny({"\"c, "/"c}) + 1
                fw = fw.Substring(strIndex, fw.Length - strIndex)

                ' Strip the path off the filename.
                strIndex = fn.LastIndexOfAny({"\"c, "/"c}) + 1
                fn = fn.Substring(strIndex, fn.Length - strIndex)

                ' Copy file over to folder that is watched for changes.
                File.Copy(ofdBrowse.FileName, My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware\" & fn, True)
            Else
                ' Check to see if .zip
                If fn.Contains(".zip") Then
                    ' Unzip .hex file there.
                    Dim fzip As New FastZip
                    ' FastZip's file filter ".hex" limits the extraction to entries whose names
                    ' match it.
                    fzip.ExtractZip(ofdBrowse.FileName, My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware\", ".hex")
                    ' Figure out filename and version
                    Dim di As String() = System.IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")
                    ' Sort the files by date modified.
                    Array.Sort(di, New FileInfoComparer)
                    fw = di((di.Length - 1))
                    fw = fw.Replace(".hex", "")

                    ' Strip the path off.
                    Dim strIndex As Integer = fw.LastIndexOfAny({"\"c, "/"c}) + 1
                    fw = fw.Substring(strIndex, fw.Length - strIndex)
                    fw = fw.Replace("-", ".")

                Else
                    MsgBox("Incorrect file type.")
                End If
            End If
            ' The rebuild mirrors frmFirmwareMain_Load: .hex names have dashes turned to dots, and
            ' .exe names are added as they are. Extensions are removed when items are added.
            cbFirmwares.Items.Clear()
            If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware") Then
                ' Check for any hex files and add them to the firmware dropdown.
                Dim di As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")
                Dim diar1 As IO.FileInfo() = di.GetFiles("*.hex")
                Dim dra As IO.FileInfo
                Dim firmware_names As New List(Of String)
                For Each dra In diar1
                    Dim fileName As String = dra.Name.Replace("-", ".")
                    If fileName IsNot Nothing Then
                        firmware_names.Add(fileName)
                    End If
                Next dra
                ' Include .exe's in Firmware folder.
                Dim firmwares_exes As IO.FileInfo() = di.GetFiles("*.exe")
                Dim files_exe As IO.FileInfo
                For Each files_exe In firmwares_exes
                    Dim fileName As String = files_exe.Name
                    If fileName IsNot Nothing Then
                        firmware_names.Add(fileName)
                    End If
                Next files_exe

                If firmware_names.Count > 0 Then
                    For i = 0 To firmware_names.Count - 1
                        cbFirmwares.Items.Add(firmware_names(i).Replace(".hex", "").Replace(".exe", ""))
                    Next i
                    Dim firmware_selected_index As Integer = 0
                    ' Each assignment to SelectedIndex fires SelectedIndexChanged while searching
                    ' for fw. When nothing matches, for example after a wrong file type left fw
                    ' empty, the first item is chosen.
                    For i = 0 To cbFirmwares.Items.Count - 1
                        cbFirmwares.SelectedIndex = i
                        If (cbFirmwares.SelectedItem.ToString.Equals(fw)) Then
                            firmware_selected_index = i
                            Exit For
                        End If
                    Next i
                    cbFirmwares.SelectedIndex = firmware_selected_index
                    btUploadFirmware.Enabled = True
                Else
                    btUploadFirmware.Enabled = False
                End If
            Else
                ' Create Firmware
                Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")
                btUploadFirmware.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the main form to reload its settings from the unit. It also starts the "elpopup"
    ''' executable again with "-resume", the counterpart of the "-pause" sent in Load.
    ''' </summary>
    Private Sub frmFirmwareMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim msg As String = "Loading Settings from Vertex"
        lbWait.Text = msg
        statusMessage = msg
        '
        frmMain.btLoadFromUnit_Click(Nothing, Nothing)

        Dim processes() As Process = Process.GetProcessesByName("elpopup")
        If processes.Length > 0 Then
            Dim name As String = processes(0).ProcessName
            Dim pid As Integer = processes(0).Id
            If My.Computer.FileSystem.FileExists(processes(0).MainModule.FileName) Then
                Process.Start(New ProcessStartInfo With {.FileName = processes(0).MainModule.FileName, .Arguments = "-resume"})
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs in this order: single-instance check, pause the other process, start the receive
    ''' thread, fill the list, then detect. The thread must be running before btDetect_Click, or the
    ''' reply to the probe would go unread.
    ''' </summary>
    Private Sub frmFirmwareMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Location = New Point(Me.Location.X, Me.Location.Y - 200)

        ' Make sure that another instance of the UDP receiver is not already running.
        If Mod1.AlreadyRunning() Then
            MsgBox("Another instance is already running. This instance will now close.", MsgBoxStyle.OkOnly, "Alert!")
            End
        End If

        Dim processes() As Process = Process.GetProcessesByName("elpopup")
        If processes.Length > 0 Then
            Dim name As String = processes(0).ProcessName
            Dim pid As Integer = processes(0).Id
            If My.Computer.FileSystem.FileExists(processes(0).MainModule.FileName) Then
                Process.Start(New ProcessStartInfo With {.FileName = processes(0).MainModule.FileName, .Arguments = "-pause"})
            End If
        End If

        ' Set title with version
        Me.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString

        ' Start thread
        UdpReceiveThread.IsBackground = True
        UdpReceiveThread.Start()

        ' Scan .hex files
        If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware") Then
            ' Check for any hex files and add them to the firmware dropdown.
            Dim di As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")
            Dim diar1 As IO.FileInfo() = di.GetFiles("*.hex")
            Dim dra As IO.FileInfo
            Dim firmware_names As New List(Of String)
            For Each dra In diar1
                Dim fileName As String = dra.Name.Replace("-", ".")
                If fileName IsNot Nothing Then
                    firmware_names.Add(fileName)
                End If
            Next dra
            ' Include .exe's in Firmware folder.
            Dim firmwares_exes As IO.FileInfo() = di.GetFiles("*.exe")
            Dim files_exe As IO.FileInfo
            For Each files_exe In firmwares_exes
                Dim fileName As String = files_exe.Name
                If fileName IsNot Nothing Then
                    firmware_names.Add(fileName)
                End If
            Next files_exe

            If firmware_names.Count > 0 Then
                For i = 0 To firmware_names.Count - 1
                    cbFirmwares.Items.Add(firmware_names(i).Replace(".hex", "").Replace(".exe", ""))
                Next i
            Else
                btUploadFirmware.Enabled = False
            End If
            If cbFirmwares.Items.Count > 0 Then
                ' On load the last listed file is selected, whereas btFind_Click selects the
                ' imported one.
                cbFirmwares.SelectedIndex = cbFirmwares.Items.Count - 1
            End If
        Else
            ' Create Firmware
            Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT\Firmware")
        End If
        waitFor(1000)
        btDetect.PerformClick()

    End Sub

    ''' <summary>
    ''' Swallowing every key keeps the selection to items in the list, so the name-parsing functions
    ''' always see a real file name.
    ''' </summary>
    Private Sub cbFirmwares_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbFirmwares.KeyPress
        ' Disable user input.
        e.Handled = True
    End Sub

    Private Sub cbFirmwares_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFirmwares.SelectedIndexChanged
        firmwareGreenLight = False
        If cbFirmwares.Items.Count > 0 Then
            btUploadFirmware.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Counts matches one character at a time; an empty string gives 0.
    ''' </summary>
    Public Function CountCharacter(value As String, ch As Char) As Integer
        Dim cnt As Integer = 0
        For Each c As Char In value
            If c = ch Then
                cnt += 1
            End If
        Next
        Return cnt
    End Function

#End Region

#Region "Helpers"

    Delegate Sub SetFirmwareVersionCallback(ByVal firmwareVersion As String, ByVal newOrOld As Integer)
    Delegate Sub setLogCallback(ByVal inStr As String)

    ''' <summary>
    ''' When called off the UI thread, it re-invokes itself through Invoke, which waits until the
    ''' label is set. It then writes the version, with a bracketed hardware tag from newOrOld, that
    ''' btUploadFirmware_Click later matches.
    ''' </summary>
    Public Sub setFirmwareVersion(ByVal version As String, ByVal newOrOld As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetFirmwareVersionCallback(AddressOf setFirmwareVersion)
            Me.Invoke(d, New Object() {version, newOrOld})
        Else

            ' If the firmware is an integer, then it is firmware version 64 or less.
            ' We will add 100 to the version number to make room.
            If IsNumeric(version) Then
                ' Values below 50 get 100 added unless the code is "G". For example, "12" with
                ' Asc("N") shows "Firmware: 112 (N)".
                If Int32.Parse(version.Trim()) < 50 Then

                    ' Add 100 to boost to three digit number.
                    ' Exception is 71 which is the BBB. 
                    If newOrOld <> Asc("G") Then version = CStr(Int32.Parse(version.Trim()) + 100)

                    If newOrOld = Asc("N") Then
                        lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (N)"
                    Else
                        If newOrOld = Asc("Z") Then
                            lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (Z)"
                        Else
                            If newOrOld = Asc("O") Then
                                lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (O)"
                            Else
                                If newOrOld = Asc("X") Then
                                    lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (x)"
                                Else
                                    If ((newOrOld <> 0) AndAlso (Int32.Parse(version.Trim()) = 84 Or Int32.Parse(version.Trim()) = 85)) Then
                                        lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (N)"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Firmware number is 3 digits. Check to see if it is greater than 83.
                    If (Int32.Parse(version.Trim()) > 83) Then
                        If newOrOld = Asc("N") Then
                            lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (N)"
                        Else
                            If newOrOld = Asc("Z") Then
                                lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (Z)"
                            Else
                                If newOrOld = Asc("O") Then
                                    lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (O)"
                                Else
                                    If newOrOld = Asc("X") Then
                                        lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (x)"
                                    Else
                                        'Patch for firmware version 84 and 85.
                                        If (Int32.Parse(version.Trim()) = 84 Or Int32.Parse(version.Trim()) = 85) Then lblCurrentFirmware.Text = "Firmware: " + version.ToString + " (N)" Else lblCurrentFirmware.Text = "Firmware: " + version.ToString + " n/a"
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Firmware 83 or less.
                        lblCurrentFirmware.Text = "Firmware: " + version
                    End If
                End If
            Else
                ' Firmware version is not numeric.
                lblCurrentFirmware.Text = "Firmware: " + version
            End If

        End If
    End Sub

    Private Sub btnWebsite_Click(sender As Object, e As EventArgs)
    End Sub

#End Region

#Region "Progress"

    ''' <summary>
    ''' Runs on the UI thread: it copies the status into lbWait, resets the progress bar and buttons
    ''' when idle, and resends stalled packets. Once the receive handler has cleared a finished
    ''' package, the "Upload Complete" status becomes "Complete" and a new detection refreshes the
    ''' version label.
    ''' </summary>
    Private Sub firmwareMonitor_Tick(sender As Object, e As EventArgs) Handles firmwareMonitor.Tick
        If lbWait.Text <> statusMessage Then lbWait.Text = statusMessage

        If firmware Is Nothing Then
            pbProgress.Value = 0
            pbProgress.Maximum = 100
            btnUploadCancel.Enabled = False
            btDetect.Enabled = True
            btUploadFirmware.Enabled = True

            If statusMessage = "Upload Complete. Please wait for Vertex to reboot." Then
                statusMessage = "Complete"
                btDetect_Click(Nothing, Nothing)
            End If
        End If
        SyncLock firmwareLock
        If firmware IsNot Nothing Then
            If firmware.done Then
                If firmware.failed Then
                    statusMessage = "Status: Failed. " + firmware.failedMessage
                Else
                    statusMessage = "Upload Complete. Please wait for Vertex to reboot."
                End If
                btUploadFirmware.Enabled = True
            Else
                If firmware.sending Then
                    btnUploadCancel.Enabled = True
                Else
                    btnUploadCancel.Enabled = False
                    ' Not done and no longer sending means the upload was cancelled or the unit
                    ' restarted. The package is dropped, and the status set by that path stays.
                    firmware = Nothing
                    btUploadFirmware.Enabled = True
                    Exit Sub
                End If


                ' Progress and Size come from the package, so the bar shows its progress against
                ' its size rather than a percentage.
                pbProgress.Value = firmware.Progress
                pbProgress.Maximum = firmware.Size
                ' If no packet has gone out for 1000 ms, the next pending packet is sent again and
                ' its attempts count goes up. This covers acknowledgements that were lost.
                If firmware.LastSentPacket.AddMilliseconds(1000) < DateTime.Now Then
                    Dim p As FirmwarePacket = firmware.NextPacket
                    If p IsNot Nothing Then
                        p.attempts += 1
                        statusMessage = "Status: Resending Packet " + p.packetNumber.ToString() + " (attempt " + p.attempts.ToString + ")"
                        p.Send()
                    End If
                End If
            End If
        End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Only flags the package; the next tick sees sending is False and drops it.
    ''' </summary>
    Private Sub btnUploadCancel_Click(sender As Object, e As EventArgs) Handles btnUploadCancel.Click
        firmware.sending = False
        firmware.failed = True
        firmware.failedMessage = "User Cancelled"
        statusMessage = "Status: Cancelled"
    End Sub

    ''' <summary>
    ''' The IP box can only be edited when the probe is not broadcast.
    ''' </summary>
    Private Sub ckbBroadcast_CheckedChanged(sender As Object, e As EventArgs) Handles ckbBroadcast.CheckedChanged
        ipBoxIP.Enabled = Not ckbBroadcast.Checked
    End Sub

    ''' <summary>
    ''' Opens the firmware page through Process.Start, which passes the address to the system's
    ''' default handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://callerio.com/vertex_website.php?tab=firmware-upgrade")
    End Sub

#End Region

End Class
End Namespace
