' Opens fixed product web pages when certain labels on this popup form are clicked, and gives a
' text box keyboard focus when the form loads. Each handler acts alone, with no shared state and
' no required call order.
Namespace DraviVia
Public Class FrmAmberLightsWizPopup

    ''' <summary>
    ''' Passes a fixed web address to Process.Start so the shell opens it. The form neither waits
    ''' for nor tracks the started process.
    ''' </summary>
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/TP-Link-Ethernet-Splitter-Unmanaged-TL-SF1005D/dp/B000FNFSPY/ref=sr_1_2?gclid=Cj0KCQjw0IDtBRC6ARIsAIA5gWvJk1KtYtSv_YpP9zsZEEssXop3ovTQmBmpbc53O7zQ5CuksZNDw4gaAtDHEALw_wcB&hvadid=234001214801&hvdev=c&hvlocphy=9010811&hvnetw=g&hvpos=1t1&hvqmt=e&hvrand=5385559810483459633&hvtargid=kwd-301361530716&hydadcr=18000_9428834&keywords=tlsf1005d&qid=1570810376&sr=8-2")

    End Sub

    ''' <summary>
    ''' Same pattern as Label2, with a different product page.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/TP-Link-Ethernet-Optimization-Unmanaged-TL-SG1005D/dp/B000N99BBC/ref=sr_1_3?keywords=TL-SG1005D&qid=1570810576&sr=8-3")
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/Ethernet-Splitter-Optimization-Unmanaged-TL-SG105/dp/B00A128S24/ref=sr_1_3?keywords=TL-SG105&qid=1570810732&sr=8-3")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/Ethernet-Splitter-Optimization-Unmanaged-TL-SG108/dp/B00A121WN6/ref=sr_1_3?keywords=TL-SG108&qid=1570810876&sr=8-3")
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/TP-LINK-8-Port-Gigabit-Switch-4-Port/dp/B01BW0AD1W/ref=sxin_1_ac_d_rm?ac_md=0-0-dGwtc2cxMDhwZQ%3D%3D-ac_d_rm&keywords=TL-SG108pe&pd_rd_i=B01BW0AD1W&pd_rd_r=b1ecd931-d771-4a97-a919-97c34a69e34d&pd_rd_w=nyZNE&pd_rd_wg=UHvsk&pf_rd_p=2938a786-9bec-4d37-8c06-456e3edce5d1&pf_rd_r=4AXNSD29BPVQVBVSSAKP&psc=1&qid=1570811009")
    End Sub

    ''' <summary>
    ''' Selecting tbHidden at load gives it the first keyboard focus, instead of the control that
    ''' would get it by tab order.
    ''' </summary>
    Private Sub FrmAmberLightsWizPopup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.tbHidden.Select()
    End Sub

    ''' <summary>
    ''' The Handles clause wires this handler to Label11, so its place after the load handler has no
    ''' effect.
    ''' </summary>
    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        System.Diagnostics.Process.Start("https://www.amazon.com/TP-Link-Compliant-Shielded-Optimization-TL-SG1005P/dp/B076HZFY3F/ref=sr_1_1?crid=3A10NRYUTZGUX&keywords=TL-SG%2B1005P&qid=1682357157&sprefix=tl-sg%2B1005p%2Caps%2C83&sr=8-1&th=1")
    End Sub
End Class
End Namespace
