Namespace DraviVia
''' <summary>
''' Help > About: the program's name, version, copyright and company from its assembly.
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lbProductName.Text = My.Application.Info.ProductName
        lbVersion.Text = "Version " & My.Application.Info.Version.ToString
        lbCopyright.Text = My.Application.Info.Copyright
        lbCompanyName.Text = My.Application.Info.CompanyName
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.Close()
    End Sub

End Class
End Namespace
