Namespace DraviVia
''' <summary>
''' Help > Manual and the help icons open the manual at a page. No manual ships with the
''' program, so the page is a blank placeholder under its number.
''' </summary>
Public Class frmManual

    Public Sub GotoPage(page As Integer)
        lbPage.Text = "Page " & page.ToString
        Me.BringToFront()
    End Sub

End Class
End Namespace
