<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AboutWebBrowser = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'AboutWebBrowser
        '
        Me.AboutWebBrowser.AllowWebBrowserDrop = False
        Me.AboutWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AboutWebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.AboutWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.AboutWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.AboutWebBrowser.Name = "AboutWebBrowser"
        Me.AboutWebBrowser.Size = New System.Drawing.Size(431, 304)
        Me.AboutWebBrowser.TabIndex = 0
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(431, 304)
        Me.Controls.Add(Me.AboutWebBrowser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About　バカテス教科書ガイド"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AboutWebBrowser As System.Windows.Forms.WebBrowser
End Class
