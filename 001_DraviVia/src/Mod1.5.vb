Namespace DraviVia
Partial Module Mod1
    Public advancedMode As Boolean
    Public globalPassword As String = "vertex"
    Public connectionError As String = "No response from the Vertex unit. Check the connection and try again."
    Public lmConnectionError As String = "No response from the Location Manager unit. Check the location's IP address and port."
    Public debugging As Boolean
    Public appPort() As Integer = {3520, 6699}
    Public appPortThread(1) As Threading.Thread
    Public udpReceiverThread As Threading.Thread
    Public activeReceiver As UdpReceiverClass

    Public bootCapture As Boolean
    Public bootCaptureListening As Integer
    Public bootUpFinished As Boolean
    Public firstSyncDefaults As Boolean
    Public localUnitFound As Boolean
    Public usingLocalUnit As Boolean
    Public waitingForBadBootFix As Boolean
    Public waitingForSafeMode As Boolean
    Public isFixingBadBoot As Boolean
    Public rebootingFromBadBoot As Boolean
    Public servingTime As Boolean
    Public servedTime As Boolean
    Public timeErrorFirstAttempt As Boolean = True
    Public searchingForPort As String = ""
    Public foundPorts As New List(Of String)
    Public portTest As portTesting
    Public VctNeedsUpdating As Boolean

    Public AmberDipsFirmware As Boolean
    Public AmbersLit As Boolean
    Public DipsDown As Boolean
    Public skipAmber As Boolean

    Public sipDumpRunning As Boolean
    Public sipTimerTimeLeft As Integer
    Public dumpingAllTraffic As Boolean
    Public dumpStopped As Boolean
    Public dumpStartArray() As Byte = {&H4, &H57}
    Public dumpSettingsChanged As Boolean
    Public dumpSettingsRecBytes(1) As Byte
    Public rawSIPCapturing As Boolean
    Public rawALL As New List(Of Byte())
    Public rawAllTime As New List(Of Int32)
    Public rawTimeStamps As New List(Of Integer)
    Public rawCallRecords As New List(Of String)
    Public msStopWatch As New Stopwatch
    Public RTP_Packets As Integer
    Public callEvents(900) As callEventData
    Public callEventCount As Integer
    Public callIDs As New List(Of String)
    Public calls As Integer
    Public callFilterActive As Boolean
    Public simFilterActive As Boolean
    Public foundPhones(200) As String
    Public phones As Integer
    Public PossibleDialOutNumber As String = "n/a"
    Public Not800 As Boolean
    Public possibleGatewayMac As String = "00-00-00-00-00-00"
    Public possibleSipGatewayDetermined As Boolean
    Public SIPGatewayDiscovering As Boolean
    Public gettingSipGateway As Boolean
    Public WizSetupPacketsSeen As Boolean

    Public savingAll As Boolean
    Public savingAllError As Boolean
    Public savingPjBackup As Boolean
    Public savedCorrectly(20) As Boolean
    Public totalSaves As Integer
    Public safeModeSavePassedString As String = ""
    Public safeModeSaveFailedString As String = ""
    Public savedSRData As Boolean
    Public srDataSent() As Byte = {}
    Public sixRecievedBytes(5) As Byte
    Public newVoiceChannels As Integer
    Public voiceChannelsChanged As Boolean
    Public sigFormat As String = "Standard"
    Public pjFormatting As Boolean
    Public pjUnlocked As Boolean
    Public dataGatewayPjFormat As String = ""
    Public locationManagerIP As String = ""
    Public lmCurrentEntry As Integer
    Public transfersLog As String = ""
    Public loadedTransfersLog As String = ""
    Public GetLog As Boolean
    Public GetLogs As Boolean

    Public myTimeZones(30) As timeZones
    Public tdYear As Integer
    Public tdMonth As Integer
    Public tdDay As Integer
    Public tdHours As Integer
    Public tdMins As Integer

    Public wizCurrentStep As Integer
    Public wizSaveConfirmed As Boolean
    Public wizCorrectTime As Boolean
    Public wizInboundCall As Boolean
    Public wizInboundCallSeen As Boolean
    Public wizInboundCallCorrect As Boolean
    Public wizCallFrom As String = ""
    Public wizSoftware As String = ""
    Public wizFormatSet As Boolean
    Public wizStaticGateway As String = ""

    Public Sub setTimeOffset(hrs As Integer, mins As Integer, fromList As Boolean)
    End Sub

    Public Sub setDST(startPos As Integer, startDay As Integer, startMonth As Integer, endPos As Integer, endDay As Integer, endMonth As Integer, enabled As Boolean)
    End Sub

    Public Sub changeServer(server As String, name As String, number As Integer)
    End Sub

    Public Sub isSaved()
    End Sub

    Public Sub ckDataFormattingForChanges()
    End Sub

    Public Sub getMACAdrdress()
    End Sub

    Public Sub configSettingsSave()
    End Sub

    Public Sub configSettingsLoad(fromFile As Boolean)
    End Sub

    Public Sub configSettingsLastKnown(silent As Boolean)
    End Sub

    Public Sub transfersLogSave()
    End Sub

    Public Sub transfersLogOpen()
    End Sub

    Public Sub transfersLogOpenLast()
    End Sub
End Module
End Namespace
