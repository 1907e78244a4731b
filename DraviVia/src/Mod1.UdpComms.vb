' Keeps module-wide UDP state and the routines that send text commands to a unit and report the
' outcome in the log window. Each sender encodes a command as ASCII. It sends to boxIP:boxPort, or
' to every broadcast address in GATEWAYS when multicast_enabled is on and usingLocationManager is
' off. Callers bracket sends with udpConnect and udpDisconnect, and waitFor pumps window events in
' between, so flags such as overallConnected, which are not set in this module, can change only
' while it runs. Location manager entries are saved to and parsed from a small tag-delimited file,
' and their names label the status shown for the current boxIP.
Namespace DraviVia
Partial Module Mod1

    ''' <summary>
    ''' Shared socket for every command send. udpConnect replaces it and udpDisconnect closes it.
    ''' The senders create it themselves only while it is Nothing, so a client that was closed is
    ''' not reopened and udpConnect must be called first.
    ''' </summary>
    Public myUdpClient As System.Net.Sockets.UdpClient
    ''' <summary>
    ''' Used only by SendSlackMessage, which creates a new client for each message and closes it
    ''' after the single send.
    ''' </summary>
    Public myUdpSlackClient As System.Net.Sockets.UdpClient

    Public Firmware As FirmwareClass

    ''' <summary>
    ''' Rebuilt by every sender before each Send, so no endpoint carries over between calls;
    ''' SendSlackMessage declares its own local of the same name instead.
    ''' </summary>
    Dim myEndPoint As System.Net.IPEndPoint

    ''' <summary>
    ''' When True, senders always target boxIP even with multicast_enabled set, and udpConnect does
    ''' not bind to the adapter chosen on the main form.
    ''' </summary>
    Public usingLocationManager As Boolean
    Public runningSetupWizard As Boolean
    Public loadSyncError As Boolean
    Public multicast_enabled As Boolean
    ''' <summary>
    ''' Kept as text and parsed on every send, so boxIP must be a literal address and boxPort a
    ''' decimal number or the send is silently skipped.
    ''' </summary>
    Public boxIP As String
    Public boxPort As String

    ''' <summary>
    ''' Count of valid lmData entries; every lookup scans indexes 0 through lmEntries - 1, and 0
    ''' makes each lookup fall back to the "Local Unit" text.
    ''' </summary>
    Public lmEntries As Integer
    ''' <summary>
    ''' sync, syncTime, downloadAll and loadStationRouting send the same command and differ on this
    ''' side only in the word they store here first ("sync", "all" or "groupRouting").
    ''' </summary>
    Public xLoadReady As String

    Public GATEWAYS As New ArrayList

    Public Sub locationManagerSave()
        ' This changes the working directory for the whole process, so every later relative path
        ' resolves under Documents\CalleRio.com\VCT.
        System.IO.Directory.SetCurrentDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT")
        ' A zero or negative count writes a file that declares 0 entries, so a later load leaves
        ' lmData untouched.
        If lmEntries > 0 Then
            Dim send As String

            send = "<locationManager>" & Chr(13)
            send = send & "<entries>" & lmEntries.ToString & "</entries>" & Chr(13)

            For i As Integer = 0 To lmEntries - 1
                send = send & "<n>" & lmData(i).name & "</n>" & Chr(13)
                send = send & "<i>" & lmData(i).ip & "</i>" & Chr(13)
                send = send & "<p>" & lmData(i).port.ToString & "</p>" & Chr(13)
            Next

            send = send & "</locationManger>"

            ' The relative file name resolves against the directory set above, and the
            ' StreamWriter replaces any earlier file rather than appending to it.
            Dim sw As New System.IO.StreamWriter("LocationManager.dat")
            sw.Write(send)
            sw.Close()
        Else
            Dim send As String

            send = "<locationManager>" & Chr(13)
            send = send & "<entries>0</entries>" & Chr(13)

            send = send & "</locationManger>"

            Dim sw As New System.IO.StreamWriter("LocationManager.dat")
            sw.Write(send)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole file, parses the declared count, then takes entries one by one from a
    ''' shrinking copy of the text. lmEntries is assigned only after every entry has been parsed.
    ''' Entries past the new count keep whatever values they held before.
    ''' </summary>
    Public Sub locationManagerLoad()
        Dim lmText As String = ""

        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0

        ' Uses the same directory as locationManagerSave so the relative file name points at the
        ' same file.
        System.IO.Directory.SetCurrentDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalleRio.com\VCT")

        Try
            Using sr As New System.IO.StreamReader("LocationManager.dat")
                lmText = sr.ReadToEnd()
            End Using
        Catch er As Exception
            MsgBox("Error loading location manager data." & er.ToString)
            Exit Sub
        End Try

        ' The offsets are tag lengths: 9 for "<entries>", 10 for "</entries>", and 3 for "<n>",
        ' "<i>" and "<p>". If the file cannot be read, the error is shown and no entries are
        ' loaded.
        startIndex = lmText.IndexOf("<entries>") + 9
        endIndex = lmText.IndexOf("</entries>")
        ' For "<entries>2</entries>", startIndex lands just after the opening tag and endIndex on
        ' the closing one, so the substring is "2".
        Dim tempEntry As Integer = Integer.Parse(lmText.Substring(startIndex, endIndex - startIndex))
        If tempEntry > 0 Then
            startIndex = lmText.IndexOf("</entries>") + 10

            ' The copy begins right after "</entries>" and leaves out the final character of the
            ' file.
            Dim newText As String = lmText.Substring(startIndex, lmText.Length - 1 - startIndex)

            For i As Integer = 0 To tempEntry - 1
                ' IndexOf always finds the first remaining tag, which is correct only because the
                ' previous entry was cut away at the end of the last pass.
                startIndex = newText.IndexOf("<n>") + 3
                endIndex = newText.IndexOf("</n>")
                lmData(i).name = newText.Substring(startIndex, endIndex - startIndex)

                startIndex = newText.IndexOf("<i>") + 3
                endIndex = newText.IndexOf("</i>")
                lmData(i).ip = newText.Substring(startIndex, endIndex - startIndex)

                startIndex = newText.IndexOf("<p>") + 3
                endIndex = newText.IndexOf("</p>")
                lmData(i).port = Integer.Parse(newText.Substring(startIndex, endIndex - startIndex))

                ' Cuts the text just past this entry's "</p>" (4 characters). With "<p>80</p>"
                ' ending at endIndex 20, the next pass starts at index 24, at whatever follows the
                ' tag, so the following "<n>" becomes the first one found.
                newText = newText.Substring(endIndex + 4, newText.Length - (endIndex + 4))

            Next
            lmEntries = tempEntry
        End If
    End Sub

    ''' <summary>
    ''' Opens the socket, sends one fixed command, gives 650 ms of event pumping for any reply, then
    ''' closes. sync, downloadAll and loadStationRouting call it as their last step.
    ''' </summary>
    Public Sub SendDIPLightsCommand()
        udpConnect()
        udpSendMessage("^^VxNRD")
        waitFor(650)
        udpDisconnect()
    End Sub

    ''' <summary>
    ''' Shows a "Refreshing" status, sends two commands 500 ms apart, closes the socket and waits
    ''' another 500 ms. It then reports one of three outcomes: load/sync error, responded, or no
    ''' response. The lights command is sent only in the responded case.
    ''' </summary>
    Public Sub sync(disableButtons As Boolean)
        Dim unitFound As Boolean = False
        Dim locIndex As Integer = 0
        ' The location name lookup runs only for unicast; with multicast, unitFound stays False
        ' and the status lists the gateway addresses instead.
        If Not multicast_enabled Then
            For i As Integer = 0 To lmEntries - 1
                If boxIP = lmData(i).ip Then
                    locIndex = i
                    unitFound = True
                    Exit For
                End If
            Next
            If unitFound Then
                LogWindow.setLocation("Location: " & lmData(locIndex).name, "Refreshing...", False)
            Else
                LogWindow.setLocation("Location: Local Unit", "Refreshing...", False)
            End If
        Else
            LogWindow.setLocation("Location: Multi-casting", "[Refreshing...]", False)
        End If

        ' Cleared before anything is sent, so only a change made during the waits below can
        ' produce the "Responded" status.
        overallConnected = False

        udpConnect()
        udpSendMessage("^^VxWDMPG")

        waitFor(500)
        xLoadReady = "sync"
        udpSendMessage("^^VxX")
        udpDisconnect()
        waitFor(500)

        ' loadSyncError is checked before overallConnected, so an error status wins even when a
        ' response also arrived.
        If Not loadSyncError Then


            If overallConnected Then
                SendDIPLightsCommand()
                If Not multicast_enabled Then
                    If unitFound Then
                        LogWindow.setLocation("Location: " & lmData(locIndex).name, "Last Command: Responded", False)
                    Else
                        LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Responded", False)
                    End If
                Else
                    Dim gatewayList As String = ""
                    ' Joins the gateway strings with commas and trims the trailing comma. An empty
                    ' list shows as "[]".
                    For g As Object = 0 To GATEWAYS.Count - 1
                        gatewayList = gatewayList & GATEWAYS(g).ToString & ","
                    Next
                    LogWindow.setLocation("Location: Multi-casting [" & gatewayList.TrimEnd(","c) & "]", "Last Command: Responded", False)
                End If
            Else
                If multicast_enabled Then
                    Dim gatewayList As String = ""
                    For g As Object = 0 To GATEWAYS.Count - 1
                        gatewayList = gatewayList & GATEWAYS(g).ToString & ","
                    Next
                    LogWindow.setLocation("Location: Multi-casting [" & gatewayList.TrimEnd(","c) & "]", "Last Command: No Response", False)
                ElseIf unitFound Then
                    LogWindow.setLocation("Location: " & lmData(locIndex).name, "Last Command: No Response", False)
                Else
                    LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: No Response", False)

                End If
            End If
        Else
            If multicast_enabled Then
                Dim gatewayList As String = ""
                For g As Object = 0 To GATEWAYS.Count - 1
                    gatewayList = gatewayList & GATEWAYS(g).ToString & ","
                Next
                LogWindow.setLocation("Location: Multi-casting [" & gatewayList.TrimEnd(","c) & "]", "Last Command: Load/Sync Error", False)
            ElseIf unitFound Then
                LogWindow.setLocation("Location: " & lmData(locIndex).name, "Last Command: Load/Sync Error", False)
            Else
                LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Load/Sync Error", False)
            End If
        End If
        If disableButtons Then LogWindow.disableButtons()
    End Sub

    ''' <summary>
    ''' Sends the same request as downloadAll but returns right after closing the socket, without
    ''' waiting for overallConnected or sending the lights command.
    ''' </summary>
    Public Sub syncTime()
        overallConnected = False

        udpConnect()
        xLoadReady = "all"
        udpSendMessage("^^VxX")
        udpDisconnect()
    End Sub

    ''' <summary>
    ''' After the send it waits in up to six 500 ms steps (i = 0 to 5), so at most about 3 s, and
    ''' leaves early once overallConnected is True. It sends the lights command whether or not a
    ''' reply came.
    ''' </summary>
    Public Sub downloadAll()
        udpConnect()
        xLoadReady = "all"
        overallConnected = False
        udpSendMessage("^^VxX")
        udpDisconnect()
        For i = 0 To 5
            waitFor(500)
            If overallConnected Then Exit For
        Next
        SendDIPLightsCommand()
    End Sub

    ''' <summary>
    ''' Same wait-then-lights sequence as downloadAll, differing only in the xLoadReady word stored
    ''' before the send.
    ''' </summary>
    Public Sub loadStationRouting()
        udpConnect()
        xLoadReady = "groupRouting"
        overallConnected = False
        udpSendMessage("^^VxX")
        udpDisconnect()
        For i = 0 To 5
            waitFor(500)
            If overallConnected Then Exit For
        Next
        SendDIPLightsCommand()
    End Sub

    ''' <summary>
    ''' For each interface, checks each IPv4 unicast address and adds the broadcast form of each
    ''' IPv4 gateway. The gateway loop runs once per IPv4 address, so an interface with two IPv4
    ''' addresses adds its gateways twice. A failure partway leaves whatever was already added and
    ''' only writes a console line.
    ''' </summary>
    Public Sub GetGateways()
        Try

            Dim n As System.Net.NetworkInformation.NetworkInterface
            For Each n In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                For Each i As System.Net.NetworkInformation.UnicastIPAddressInformation In n.GetIPProperties.UnicastAddresses
                    If i.Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then

                        Dim props As System.Net.NetworkInformation.IPInterfaceProperties = n.GetIPProperties()

                        For Each info As System.Net.NetworkInformation.GatewayIPAddressInformation In props.GatewayAddresses
                            If info.Address.AddressFamily <> System.Net.Sockets.AddressFamily.InterNetwork Then Continue For
                            ' Skips gateways whose text begins with "0", such as 0.0.0.0.
                            If info.Address.ToString.Substring(0, 1) <> "0" Then
                                GATEWAYS.Add(info.Address.ToString.Substring(0, info.Address.ToString.LastIndexOf(".")) & ".255")
                            End If
                        Next

                    End If
                Next
            Next
        Catch ex As Exception
            System.Console.WriteLine("Failed getting gateways.")
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a fixed host name on every call, takes the first address returned and sends the
    ''' message as one ASCII datagram to port 3551. The port string is converted to an integer
    ''' implicitly by the IPEndPoint constructor. Characters outside ASCII become "?", and any
    ''' failure is only written to the console.
    ''' </summary>
    Public Sub SendSlackMessage(message As String)
        Try
            Dim port As String = "3551"
            Dim hostentry As System.Net.IPHostEntry
            Dim ipaddress As String

            hostentry = System.Net.Dns.GetHostEntry("relay.example")
            ipaddress = hostentry.AddressList(0).ToString()

            Dim myEndPoint As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(hostentry.AddressList(0).ToString()), port)

            Dim sendBytes As [Byte]() = System.Text.Encoding.ASCII.GetBytes(message)

            myUdpSlackClient = New System.Net.Sockets.UdpClient

            myUdpSlackClient.Send(sendBytes, sendBytes.Length, myEndPoint)
            myUdpSlackClient.Close()
        Catch e As Exception
            System.Console.Write("Failed to send: " & e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the location manager is off and the main form's adapter box holds a specific address,
    ''' binds the client to that local address and boxPort. Otherwise it creates an unbound client.
    ''' Exceptions are swallowed, leaving myUdpClient as it was before the call.
    ''' </summary>
    Public Sub udpConnect(Optional port As String = "", Optional ip As String = "")
        If String.IsNullOrEmpty(port) Then port = boxPort
        If String.IsNullOrEmpty(ip) Then ip = boxIP
            Try
                If Not usingLocationManager And frmMain.cbNetworkAdapters.Text <> "255.255.255.255" And frmMain.cbNetworkAdapters IsNot Nothing And frmMain.cbNetworkAdapters.Text <> "" Then
                    myUdpClient = New System.Net.Sockets.UdpClient(New System.Net.IPEndPoint(System.Net.IPAddress.Parse(frmMain.cbNetworkAdapters.Text), boxPort))
                Else
                    myUdpClient = New System.Net.Sockets.UdpClient()
                End If
                ' Multicast sends to the gateways' broadcast addresses, which Linux refuses without this.
                myUdpClient.EnableBroadcast = True
            Catch e As Exception

            End Try

    End Sub

    ''' <summary>
    ''' Encodes the message as ASCII and picks destinations. usingLocationManager, or multicast off,
    ''' sends once to boxIP. Otherwise it sends one copy to each GATEWAYS entry, so an empty list
    ''' sends nothing. Any parse or socket error is swallowed and the command is silently lost.
    ''' </summary>
    Public Sub udpSendMessage(ByVal myMessage As String)
        Try
            Dim sendBytes As [Byte]() = System.Text.Encoding.ASCII.GetBytes(myMessage)

            '' SEND MULTICAST ?
            If usingLocationManager Or multicast_enabled = False Then

                myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))
                If myUdpClient Is Nothing Then udpConnect()
                myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
            Else

                If multicast_enabled Then
                    ' The loop variable is an Object, passed to IPAddress.Parse through late
                    ' binding, so each GATEWAYS entry must be an address string.
                    For Each dev In GATEWAYS
                        myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(dev), Integer.Parse(boxPort))
                        If myUdpClient Is Nothing Then udpConnect()
                        myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                    Next
                Else
                    myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))
                    If myUdpClient Is Nothing Then udpConnect()
                    myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                End If

            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends a placeholder "C" and overwrites it with the raw byte, so values above 127, which
    ''' ASCII encoding cannot carry, still go out as given. For example, "AB" with 200 sends bytes
    ''' 65, 66, 200. Routing and error handling match udpSendMessage.
    ''' </summary>
    Public Sub udpSendMessageWByte(ByVal myMessage As String, ByVal byteNumber As Byte)
        Try
            Dim sendBytes As [Byte]() = System.Text.Encoding.ASCII.GetBytes(myMessage & "C")

            'edit last byte to be the needed value
            sendBytes(sendBytes.Length - 1) = byteNumber

            ''' SEND MULTICAST ?
            If usingLocationManager Or multicast_enabled = False Then

                myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))

                If myUdpClient Is Nothing Then udpConnect()

                myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
            Else

                If multicast_enabled Then
                    For Each dev In GATEWAYS
                        myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(dev), Integer.Parse(boxPort))
                        If myUdpClient Is Nothing Then udpConnect()
                        myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                    Next
                Else
                    myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))
                    If myUdpClient Is Nothing Then udpConnect()
                    myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                End If

            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one placeholder "C" per byte, then overwrites them starting at myMessage.Length.
    ''' Because ASCII gives one byte per character, byte positions line up with string positions.
    ''' For example, "AB" with {1, 255} becomes "ABCC" and then 65, 66, 1, 255. An empty array sends
    ''' the message alone.
    ''' </summary>
    Public Sub udpSendMessageWByteArray(ByVal myMessage As String, ByVal byteNumber() As Byte)
        Try
            Dim sendBytes As [Byte]()
            Dim addChar As String = ""
            For i = 0 To byteNumber.Length - 1
                addChar = addChar & "C"
            Next
            sendBytes = System.Text.Encoding.ASCII.GetBytes(myMessage & addChar)

            'edit last byte to be the needed value
            For i = myMessage.Length To sendBytes.Length - 1
                sendBytes(i) = byteNumber(i - myMessage.Length)
            Next

            ''' SEND MULTICAST ?
            If usingLocationManager Or multicast_enabled = False Then
                myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))
                If myUdpClient Is Nothing Then udpConnect()
                myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
            Else

                If multicast_enabled Then
                    For Each dev In GATEWAYS
                        myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(dev), Integer.Parse(boxPort))
                        If myUdpClient Is Nothing Then udpConnect()
                        myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                    Next
                Else
                    myEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(boxIP), Integer.Parse(boxPort))
                    If myUdpClient Is Nothing Then udpConnect()
                    myUdpClient.Send(sendBytes, sendBytes.Length, myEndPoint)
                End If

            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires that myUdpClient has been created; it calls Close without checking for Nothing.
    ''' </summary>
    Public Sub udpDisconnect()
        myUdpClient.Close()
    End Sub

    ''' <summary>
    ''' Marks the group routing send button as pending when the entry count or any of four fields
    ''' differs between grData and grDataOld. It compares indexes 0 through stationsLoaded
    ''' inclusive, so 4 stations compares five entries. Without Firmware, only index 0 is compared.
    ''' A difference enables the button with a pale yellow back color, and no difference disables it
    ''' and makes it transparent.
    ''' </summary>
    Public Sub checkSR()
        'Check for changes in the form
        Dim outPutLoaded As Boolean = True
        Dim stationsLoaded As Integer = 0
        If Firmware IsNot Nothing Then
            stationsLoaded = Firmware.Capabilities.TotalStations
        End If
        If grEntries = grEntriesOld Then
            For index = 0 To stationsLoaded
                If grData(index).stationName <> grDataOld(index).stationName Then
                    outPutLoaded = False
                    Exit For
                End If
                If grData(index).comIP <> grDataOld(index).comIP Then
                    outPutLoaded = False
                    Exit For
                End If
                If grData(index).phoneMAC <> grDataOld(index).phoneMAC Then
                    outPutLoaded = False
                    Exit For
                End If
                If grData(index).phoneID <> grDataOld(index).phoneID Then
                    outPutLoaded = False
                    Exit For
                End If
            Next
        Else
            outPutLoaded = False
        End If
        If outPutLoaded = False Then
            frmMain.btSendGRData.Enabled = True
            frmMain.btSendGRData.BackColor = Color.FromArgb(255, 255, 192)
        Else
            frmMain.btSendGRData.Enabled = False
            frmMain.btSendGRData.BackColor = Color.Transparent
        End If
    End Sub

    Public Sub broadcastFind()
        ' Overwrites the target with the limited broadcast address. Every later unicast send also
        ' goes to broadcast until boxIP is set again.
        boxIP = "255.255.255.255"
        boxPort = My.Settings.vertexPort
        settingThis = "findingBox"
        udpConnect()
        udpSendMessage("^^VxX")
        udpDisconnect()


    End Sub

    ''' <summary>
    ''' Busy-waits while calling DoEvents so the window keeps painting and queued events run.
    ''' Handlers can therefore run in the middle of a caller's sequence, including ones that use the
    ''' shared socket. A zero or negative interval returns at once.
    ''' </summary>
    Public Sub waitFor(ByVal interval As Integer)
        Dim sw As New Stopwatch        'start new stopwatch
        sw.Start()
        Do While sw.ElapsedMilliseconds < interval
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()
    End Sub

    ''' <summary>
    ''' Cleans the firmware label and requires a number above 73. With ask False, the wizard opens
    ''' directly, or after a Yes when it was already completed. With ask True, nothing happens
    ''' unless wizCheck is set, and the check form's question depends on the started and done
    ''' settings. For example, "74 (N)" becomes "74" and passes, "73" gets the version message, and
    ''' "N/A" becomes empty and gets the unreadable message.
    ''' </summary>
    Public Sub runSetupWizard(ask As Boolean)
        Dim tVersion As String = frmMain.lbFirmwareVersion.Text
        tVersion = tVersion.ToLower().Replace("(o)", "")
        tVersion = tVersion.ToLower().Replace("(n)", "")
        tVersion = tVersion.ToLower().Replace("(z)", "")
        tVersion = tVersion.ToLower().Replace("(x)", "")
        tVersion = tVersion.ToLower().Replace("(g)", "")
        tVersion = tVersion.ToLower().Replace("n/a", "")
        tVersion = tVersion.Trim
        ' A "2 Port" label counts as version 92. The number is stored into the String variable as
        ' "92", so it passes the check below.
        If tVersion.Contains("2 port") Then
            tVersion = 92
        End If
        If IsNumeric(tVersion) Then
            If Integer.Parse(tVersion) > 73 Then
                If ask = False Then
                    If My.Settings.wizStarted And My.Settings.wizDone Then
                        If MsgBox("The Setup Wizard has been completed. Would you like to erase old settings and start over?", MsgBoxStyle.YesNo, "Erase Current Settings?") = MsgBoxResult.Yes Then
                            frmSetupWizard.Show()
                            frmSetupWizard.Focus()
                        End If
                    Else
                        frmSetupWizard.Show()
                        frmSetupWizard.Focus()
                    End If
                Else
                    If My.Settings.wizCheck Then
                        If My.Settings.wizStarted And Not My.Settings.wizDone Then
                            frmWizardCheck.Show()
                            frmWizardCheck.lbMessage.Text = "The Setup Wizard was not fully completed. Would you like to complete the Wizard?"
                            frmWizardCheck.Focus()
                        ElseIf My.Settings.wizStarted And My.Settings.wizDone Then
                            frmWizardCheck.Show()
                            frmWizardCheck.lbMessage.Text = "The Setup Wizard has been completed. Would you like to erase old settings and start over?"
                            frmWizardCheck.Focus()
                        Else
                            frmWizardCheck.Show()
                            frmWizardCheck.lbMessage.Text = "Would you like to run the Vertex Setup Wizard?"
                            frmWizardCheck.Focus()
                        End If
                    End If
                End If
            Else
                MsgBox("In order to run Setup Wizard your Firmware version must be above 73.")
            End If
        Else
            MsgBox("Could not read your firmware. Firmware above version 73 is required.")
        End If
    End Sub

    ''' <summary>
    ''' Uses the first lmData entry whose ip equals boxIP as the label, otherwise "Local Unit:" plus
    ''' the address. Unlike sync, it ignores multicast_enabled. The four routines below use the same
    ''' lookup and differ only in their status text.
    ''' </summary>
    Public Sub showRefreshingResponse()
        Dim unitFound As Boolean = False
        Dim locIndex As Integer = 0
        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                unitFound = True
                locIndex = i
                Exit For
            End If
        Next
        If unitFound Then
            LogWindow.setLocation("Location: " & lmData(locIndex).name, "Refreshing...", False)
        Else
            LogWindow.setLocation("Location: Local Unit:" & boxIP, "Refreshing...", False)
        End If
    End Sub

    Public Sub showNoResponse()
        Dim unitFound As Boolean = False
        Dim locIndex As Integer = 0
        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                unitFound = True
                locIndex = i
                Exit For
            End If
        Next
        If unitFound Then
            LogWindow.setLocation("Location: " & lmData(locIndex).name, "Last Command: No Response", False)
        Else
            LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: No Response", False)
        End If
    End Sub

    Public Sub showResponse()
        Dim unitFound As Boolean = False
        Dim locIndexResponse As Integer = 0
        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                unitFound = True
                locIndexResponse = i
                Exit For
            End If
        Next
        If unitFound Then
            LogWindow.setLocation("Location: " & lmData(locIndexResponse).name, "Last Command: Responded", False)
        Else
            LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Responded", False)
        End If
    End Sub

    Public Sub showErrorResponse()
        Dim unitFound As Boolean = False
        Dim locIndexResponse As Integer = 0
        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                unitFound = True
                locIndexResponse = i
                Exit For
            End If
        Next
        If unitFound Then
            LogWindow.setLocation("Location: " & lmData(locIndexResponse).name, "Last Command: Overwrite failed", False)
        Else
            LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Overwrite failed", False)
        End If
    End Sub

    Public Sub showOverwritten()
        Dim unitFound As Boolean = False
        Dim locIndexResponse As Integer = 0
        For i As Integer = 0 To lmEntries - 1
            If boxIP = lmData(i).ip Then
                unitFound = True
                locIndexResponse = i
                Exit For
            End If
        Next
        If unitFound Then
            LogWindow.setLocation("Location: " & lmData(locIndexResponse).name, "Last Command: Unit Overwritten", False)
        Else
            LogWindow.setLocation("Location: Local Unit:" & boxIP, "Last Command: Unit Overwritten", False)
        End If
    End Sub

    ''' <summary>
    ''' Returns at once while the setup wizard runs, unless the caller is the wizard. The OK button
    ''' is hidden only for auto-close times under 2 s: 1500 ms shows no button and closes itself,
    ''' while 3000 ms shows a button the user can press sooner. The caller is held in waitFor for
    ''' the full time either way.
    ''' </summary>
    Public Sub tMsgBox(message As String, autoClose As Boolean, milliSeconds As Integer, buttonEnabled As Boolean, Optional ByVal fromWizard As Boolean = False)
        If runningSetupWizard = True And fromWizard = False Then Exit Sub
        If autoClose And milliSeconds < 2000 Then
            timerMsgbox.btOK.Visible = False
        Else
            timerMsgbox.btOK.Visible = True
        End If
        timerMsgbox.Show()
        timerMsgbox.lbMessage.Text = message
        timerMsgbox.btOK.Enabled = buttonEnabled
        timerMsgbox.Focus()
        waitFor(milliSeconds)
        ' Closes only if the form is still visible, since the user may already have closed it with
        ' OK during the wait.
        If timerMsgbox.Visible And autoClose Then timerMsgbox.Close()
    End Sub

    ''' <summary>
    ''' Builds the cmd.exe arguments as " /K command arguments", which leaves the shell open, or "
    ''' /C ...", which exits when done. For example, "ipconfig", "/all" and False give " /C ipconfig
    ''' /all". The runas verb with shell execute requests elevation, and the call returns without
    ''' waiting for the process.
    ''' </summary>
    Public Sub RunCommandCom(ByVal command As String, ByVal arguments As String, ByVal permanent As Boolean)
        Dim p As New Process
        Dim pi As New ProcessStartInfo
        pi.Arguments = " " + If(permanent = True, "/K", "/C") + " " + command + " " + arguments
        pi.FileName = "cmd.exe"
        pi.Verb = "runas"
        pi.UseShellExecute = True
        pi.CreateNoWindow = True
        p.StartInfo = pi
        p.Start()
    End Sub

    ''' <summary>
    ''' Compares version components numerically, so "1.10" is newer than "1.9". Equal versions
    ''' return False, and strings that Version cannot parse, such as a single "5", throw.
    ''' </summary>
    Public Function Version_A_Is_Newer_Than_B(ByVal strA As String, ByVal strB As String) As Boolean
        Dim A As New Version(strA)
        Dim B As New Version(strB)
        If A > B Then
            Return True
        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' The suffix is inverted: turnOn True sends "N" and False sends "Y". The command goes out
    ''' twice, 500 ms apart, over one open socket.
    ''' </summary>
    Public Sub TurnOnCallProcessing(turnOn As Boolean)
        udpConnect()
        Dim message As String = "Y"
        If turnOn Then message = "N"
        udpSendMessage("^^VxWSTOP" & message)
        waitFor(500)
        udpSendMessage("^^VxWSTOP" & message)
        udpDisconnect()
    End Sub

End Module
End Namespace
