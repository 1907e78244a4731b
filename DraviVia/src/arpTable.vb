' Pulls IP and MAC pairs out of the table text in rtbTable and lists them in cbMACS, selecting the
' first one. findAllMACs therefore has to run after that text is loaded. OK splits the chosen pair
' back into its two parts and fills frmMain's gateway fields only when static mode is checked.
Imports System.Text.RegularExpressions

Namespace DraviVia
Public Class arpTable
    Public Sub findAllMACs()
        ' Each item is the whole match, including any whitespace between the two parts.
        For Each mi As Match In Regex.Matches(rtbTable.Text, "([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})\s*([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
            cbMACS.Items.Add(mi.Value)
        Next
        If cbMACS.Items.Count > 0 Then
            cbMACS.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The dialog closes even when nothing is selected or static mode is off.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If cbMACS.SelectedItem IsNot Nothing Then
            Dim mi1 As Match = Regex.Match(cbMACS.SelectedItem.ToString(), "([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})")
            Dim mi2 As Match = Regex.Match(cbMACS.SelectedItem.ToString(), "([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})")
            If frmMain.rbStatic.Checked Then
                frmMain.ipGatewayAddress.Text = mi1.Value
                frmMain.miGatewayMACAddress.Text = mi2.Value

            End If
        End If
        Close()
    End Sub
End Class
End Namespace
