''' <summary>
''' Shows the bundled help page in a browser control when the form loads, with no taskbar button.
''' </summary>
Public Class help

    Private Sub help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = False
        Me.HelpWebBrowser.DocumentText = My.Resources.help
    End Sub

End Class
