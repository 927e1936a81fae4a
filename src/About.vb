''' <summary>
''' On load, hides itself from the taskbar and shows the bundled about HTML.
''' </summary>
Public Class About
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = False
        Me.AboutWebBrowser.DocumentText = My.Resources.about
    End Sub
End Class
