' Finds which of two UDP ports, 3520 and then 6699, a Vertex answers on, and then loads from it.
' Each probe round connects, sends a fixed message, disconnects, pumps events and waits, expecting
' the shared searchingForPort value to change from "searching" to the port number. A timer starts
' the search once on load.
Namespace DraviVia
Public Class frmVertexPortSearch
    ''' <summary>
    ''' Stays -1 until a port answers, so Load does nothing before a successful search.
    ''' </summary>
    Private foundPort As Integer = -1

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        lbResult.Text = "Searching"
        btSearch.Enabled = False

        Dim j As Integer = 0

        searchingForPort = "searching"
        Mod1.waitFor(500)
        ' j is checked before it is incremented, so rounds run for j = 0 through 7, eight sends in
        ' all, unless the value changes first.
        While searchingForPort = "searching"
            lbResult.Text = displaySearching(lbResult.Text)

            udpConnect("3520", "")
            udpSendMessage("^^VxX")
            udpDisconnect()

            ' Lets other handlers run while this loop holds the UI thread.
            Application.DoEvents()
            Mod1.waitFor(500)
            If j > 6 Then
                searchingForPort = "not found"
            End If
            j += 1
        End While
        If searchingForPort = "3520" Then
            lbResult.Text = "Vertex found on port: 3520"
            btSearch.Enabled = True
            btnLoad.Visible = True
            foundPort = 3520
            Exit Sub
        End If


        'now check the other port
        j = 0

        ' Reset before probing the second port, since the first loop left it at "not found".
        searchingForPort = "searching"
        Mod1.waitFor(500)
        While searchingForPort = "searching"
            lbResult.Text = displaySearching(lbResult.Text)
            udpConnect("6699", "")
            udpSendMessage("^^VxX")
            udpDisconnect()
            Application.DoEvents()
            Mod1.waitFor(500)
            If j > 6 Then
                searchingForPort = "not found"
            End If
            j += 1
        End While
        If searchingForPort = "6699" Then
            lbResult.Text = "Vertex found on port: 6699"
            btnLoad.Visible = True
            btSearch.Enabled = True
            foundPort = 6699
            Exit Sub
        End If

        If searchingForPort = "not found" Then
            lbResult.Text = "Vertex not found"
            btSearch.Enabled = True
        End If
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        If foundPort <> -1 Then
            boxPort = CStr(foundPort)

            sync(True)

            If overallConnected Or mySafeMode Then
                Mod1.showRefreshingResponse()
                Mod1.waitFor(1200)
                Mod1.showNoResponse()
                Mod1.downloadAll()
                Mod1.waitFor(1000)
                sync(False)
            Else
                If (frmMain.tsLocation.Text.Contains("Local")) Then
                    Mod1.tMsgBox(connectionError, False, 0, True, False)
                Else
                    Mod1.tMsgBox(lmConnectionError, False, 0, True, False)
                End If

            End If
            Me.Close()
        End If

    End Sub

    Private Sub timerAutoStart_Tick(sender As Object, e As EventArgs) Handles timerAutoStart.Tick
        ' Stopped first so the search fires only once.
        timerAutoStart.Stop()
        timerAutoStart.Enabled = False
        btSearch_Click(New Object, New EventArgs)
    End Sub

    Private Sub frmVertexPortSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
        timerAutoStart.Start()
    End Sub

    ''' <summary>
    ''' Adds one dot per round, so "Searching..." wraps back to "Searching".
    ''' </summary>
    Private Function displaySearching(currentValue As String) As String
        Select Case currentValue
            Case "Searching"
                Return "Searching."
            Case "Searching."
                Return "Searching.."
            Case "Searching.."
                Return "Searching..."
            Case Else
                Return "Searching"
        End Select
    End Function
End Class
End Namespace
