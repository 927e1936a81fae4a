''' <summary>
''' Dialog that adjusts transparency with a trackbar. It shows main.sukesuke as a percentage and
''' passes each scroll to main.setSukesuke.
''' </summary>
Public Class trans
    Private Sub trans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowInTaskbar = False
        If main.sukesuke < 100 Then
            lblTransparency.Text = main.sukesuke * 100 & "%"
            trcTransparency.Value = main.sukesuke * 100
        End If
    End Sub

    Private Sub trcTransparency_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcTransparency.Scroll
        lblTransparency.Text = trcTransparency.Value & "%"
        ' Dividing by 100 turns the percent back into a fraction, so 75 becomes 0.75.
        main.setSukesuke(trcTransparency.Value / 100)
    End Sub

    Private Sub transOkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles transOkButton.Click
        Close()
    End Sub
End Class
