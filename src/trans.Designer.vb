<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class trans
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.trcTransparency = New System.Windows.Forms.TrackBar()
        Me.transOkButton = New System.Windows.Forms.Button()
        Me.lblTransparency = New System.Windows.Forms.Label()
        CType(Me.trcTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trcTransparency
        '
        Me.trcTransparency.AutoSize = False
        Me.trcTransparency.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trcTransparency.Location = New System.Drawing.Point(9, 15)
        Me.trcTransparency.Margin = New System.Windows.Forms.Padding(0)
        Me.trcTransparency.Maximum = 100
        Me.trcTransparency.Minimum = 1
        Me.trcTransparency.Name = "trcTransparency"
        Me.trcTransparency.Size = New System.Drawing.Size(225, 20)
        Me.trcTransparency.TabIndex = 11
        Me.trcTransparency.TabStop = False
        Me.trcTransparency.TickFrequency = 10
        Me.trcTransparency.Value = 100
        '
        'transOkButton
        '
        Me.transOkButton.Location = New System.Drawing.Point(181, 51)
        Me.transOkButton.Name = "transOkButton"
        Me.transOkButton.Size = New System.Drawing.Size(75, 23)
        Me.transOkButton.TabIndex = 12
        Me.transOkButton.Text = "おｋ"
        Me.transOkButton.UseVisualStyleBackColor = True
        '
        'lblTransparency
        '
        Me.lblTransparency.Location = New System.Drawing.Point(235, 18)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(50, 12)
        Me.lblTransparency.TabIndex = 17
        Me.lblTransparency.Text = "100%"
        '
        'trans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 81)
        Me.Controls.Add(Me.lblTransparency)
        Me.Controls.Add(Me.transOkButton)
        Me.Controls.Add(Me.trcTransparency)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "trans"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "透明度の設定"
        CType(Me.trcTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trcTransparency As System.Windows.Forms.TrackBar
    Friend WithEvents transOkButton As System.Windows.Forms.Button
    Friend WithEvents lblTransparency As System.Windows.Forms.Label
End Class
