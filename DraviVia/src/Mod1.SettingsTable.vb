Namespace DraviVia
Partial Module Mod1
    ''' <summary>
    ''' Makes the settings table and the other module arrays the jobs use. Each setting gets the name
    ''' the unit knows it by (^^VxW + name + value), its byte position and length in the ^^VxX reply,
    ''' and the label the transfer log shows. Time servers are read from the payload, so their
    ''' positions count from byte 21.
    ''' </summary>
    Public Sub populateSLData()
        ReDim slData(60)
        ReDim grData(60)
        ReDim grDataOld(60)
        ReDim lmData(100)
        ReDim simFilterData(3, 50)
        eventList = New List(Of statusEvents)
        RTP_LENGTHS = New Dictionary(Of Int16, Int16)

        setSL(0, "", 21, 6, "Serial Number")
        setSL(2, "UNIT", 28, 6, "Unit Number")
        setSL(3, "", 34, 2, "Firmware Version")
        setSL(5, "", 21, 6, "Unit MAC Address")
        setSL(6, "UNIP", 48, 4, "Unit IP Address")
        setSL(7, "PRTD", 42, 2, "UDP Port")
        setSL(8, "EXTD", 85, 1, "Extension Digits")
        setSL(9, "DHCP", 41, 1, "IP Settings (DHCP)")
        setSL(10, "GMAC", 56, 6, "Gateway MAC Address")
        setSL(11, "GTIP", 52, 4, "Gateway IP Address")
        setSL(12, "DNSS", 68, 4, "DNS IP Address")
        setSL(13, "OUT1", 72, 4, "Broadcast IP Address")
        setSL(14, "OUT2", 76, 4, "Call accounting IP Address")
        setSL(15, "MODE", 44, 1, "Mode I/G/S")
        setSL(16, "DOLR", 80, 1, "Stream w/o dashes and dollar sign")
        setSL(17, "FORM", 46, 1, "Format C/L")
        setSL(18, "OPUT", 47, 1, "Stream S/E/B")
        setSL(19, "OPT1", 83, 1, "Signal Format Options")
        setSL(20, "OUTB", 81, 1, "Outbound Calls")
        setSL(21, "DETL", 82, 1, "Detailed Records")
        setSL(22, "BAUD", 45, 1, "Serial Baud Rate")
        setSL(23, "TIME", 84, 1, "Time offset")
        setSL(24, "TDS1", 80, 20, "Time Server 1")
        setSL(25, "TDS2", 100, 20, "Time Server 2")
        setSL(26, "OFST", 87, 1, "Starting Line Number")
        setSL(27, "TDS4", 120, 20, "Time Server 4")
        setSL(28, "DLST", 90, 6, "Daylight Savings Time")
        setSL(30, "SNDD", 88, 1, "Extra SIP Fields")
        setSL(31, "SIPG", 62, 6, "SIP Host MAC Address")
        setSL(32, "STOP", 89, 1, "Call Monitoring Stopped")
        setSL(34, "INCR", 86, 1, "Omit Leading Characters")
        setSL(60, "", 202, 1, "Station Routing")
    End Sub

    Private Sub setSL(i As Integer, name As String, address As Integer, length As Integer, detailed As String)
        slData(i).name = name
        slData(i).address = address
        slData(i).length = length
        slData(i).detailed = detailed
    End Sub
End Module
End Namespace
