<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.cboRank = New System.Windows.Forms.ComboBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtKana = New System.Windows.Forms.TextBox()
        Me.webDetail = New System.Windows.Forms.WebBrowser()
        Me.radPrefixMatching = New System.Windows.Forms.RadioButton()
        Me.radNormalMatching = New System.Windows.Forms.RadioButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.InpExpTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DispTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TopmostTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.fontsizeTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizeLargeTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizeMediumTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizeSmallTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolChipTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowToTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radAscendingOrder = New System.Windows.Forms.RadioButton()
        Me.radDescendingOrder = New System.Windows.Forms.RadioButton()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.BakatesToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboRank
        '
        Me.cboRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRank.FormattingEnabled = True
        Me.cboRank.Location = New System.Drawing.Point(118, 24)
        Me.cboRank.Name = "cboRank"
        Me.cboRank.Size = New System.Drawing.Size(99, 20)
        Me.cboRank.TabIndex = 0
        Me.BakatesToolTip.SetToolTip(Me.cboRank, "これから受けるテストのランクを選択してください。")
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(12, 24)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(100, 20)
        Me.cboType.TabIndex = 2
        Me.BakatesToolTip.SetToolTip(Me.cboType, "これから受けるテストの種目を選択してください。")
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Location = New System.Drawing.Point(392, 245)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(108, 23)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "問題の追加・編集"
        Me.BakatesToolTip.SetToolTip(Me.btnEdit, "問題データを新たに追加したり、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "既存の問題データを編集したりできます。")
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(506, 245)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "終了"
        Me.BakatesToolTip.SetToolTip(Me.btnExit, "終了します。おつかれーっしたーっ！＞＜")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtKana
        '
        Me.txtKana.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKana.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKana.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKana.Location = New System.Drawing.Point(41, 52)
        Me.txtKana.Name = "txtKana"
        Me.txtKana.Size = New System.Drawing.Size(540, 23)
        Me.txtKana.TabIndex = 6
        Me.BakatesToolTip.SetToolTip(Me.txtKana, "問題文の検索をするテキストボックスです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力するとリアルタイムで即座に検索され表示されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ひらがなでも検索で" & _
                "きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "読めない漢字があっても読める部分だけでも、とりあえず入力してみましょう" & _
                "。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数字及びカナ文字は半角・全角どちらでも検索可能で" & _
                "す。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（例：400、４００）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（例：こた" & _
                "えなさい、コタエナサイ、ｺﾀｴﾅｻｲ）")
        '
        'webDetail
        '
        Me.webDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.webDetail.Location = New System.Drawing.Point(12, 81)
        Me.webDetail.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webDetail.Name = "webDetail"
        Me.webDetail.Size = New System.Drawing.Size(569, 156)
        Me.webDetail.TabIndex = 7
        '
        'radPrefixMatching
        '
        Me.radPrefixMatching.AutoSize = True
        Me.radPrefixMatching.Location = New System.Drawing.Point(3, 3)
        Me.radPrefixMatching.Name = "radPrefixMatching"
        Me.radPrefixMatching.Size = New System.Drawing.Size(71, 16)
        Me.radPrefixMatching.TabIndex = 8
        Me.radPrefixMatching.Text = "前方一致"
        Me.BakatesToolTip.SetToolTip(Me.radPrefixMatching, "問題文の文頭からを対象にして検索します。")
        Me.radPrefixMatching.UseVisualStyleBackColor = True
        '
        'radNormalMatching
        '
        Me.radNormalMatching.AutoSize = True
        Me.radNormalMatching.Checked = True
        Me.radNormalMatching.Location = New System.Drawing.Point(80, 3)
        Me.radNormalMatching.Name = "radNormalMatching"
        Me.radNormalMatching.Size = New System.Drawing.Size(71, 16)
        Me.radNormalMatching.TabIndex = 9
        Me.radNormalMatching.TabStop = True
        Me.radNormalMatching.Text = "部分一致"
        Me.BakatesToolTip.SetToolTip(Me.radNormalMatching, "問題文の全文を対象にして検索します。")
        Me.radNormalMatching.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTSMI, Me.EditTSMI, Me.DispTSMI, Me.HelpTSMI})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(593, 23)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuTSMI
        '
        Me.MenuTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InpExpTSMI, Me.ToolStripSeparator2, Me.ExitTSMI})
        Me.MenuTSMI.Name = "MenuTSMI"
        Me.MenuTSMI.Size = New System.Drawing.Size(51, 16)
        Me.MenuTSMI.Text = "ファイル"
        '
        'InpExpTSMI
        '
        Me.InpExpTSMI.Name = "InpExpTSMI"
        Me.InpExpTSMI.Size = New System.Drawing.Size(176, 22)
        Me.InpExpTSMI.Text = "問題データの読み書き"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'ExitTSMI
        '
        Me.ExitTSMI.Name = "ExitTSMI"
        Me.ExitTSMI.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitTSMI.Size = New System.Drawing.Size(176, 22)
        Me.ExitTSMI.Text = "終了"
        '
        'EditTSMI
        '
        Me.EditTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddTSMI})
        Me.EditTSMI.Name = "EditTSMI"
        Me.EditTSMI.Size = New System.Drawing.Size(41, 16)
        Me.EditTSMI.Text = "編集"
        '
        'AddTSMI
        '
        Me.AddTSMI.Name = "AddTSMI"
        Me.AddTSMI.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.AddTSMI.Size = New System.Drawing.Size(198, 22)
        Me.AddTSMI.Text = "問題の追加と編集"
        '
        'DispTSMI
        '
        Me.DispTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopmostTSMI, Me.fontsizeTSMI, Me.TransTSMI, Me.ToolStripSeparator1, Me.ToolChipTSMI})
        Me.DispTSMI.Name = "DispTSMI"
        Me.DispTSMI.Size = New System.Drawing.Size(41, 16)
        Me.DispTSMI.Text = "表示"
        '
        'TopmostTSMI
        '
        Me.TopmostTSMI.Name = "TopmostTSMI"
        Me.TopmostTSMI.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TopmostTSMI.Size = New System.Drawing.Size(195, 22)
        Me.TopmostTSMI.Text = "最前面表示"
        '
        'fontsizeTSMI
        '
        Me.fontsizeTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SizeLargeTSMI, Me.SizeMediumTSMI, Me.SizeSmallTSMI})
        Me.fontsizeTSMI.Name = "fontsizeTSMI"
        Me.fontsizeTSMI.Size = New System.Drawing.Size(195, 22)
        Me.fontsizeTSMI.Text = "文字の大きさ"
        '
        'SizeLargeTSMI
        '
        Me.SizeLargeTSMI.Name = "SizeLargeTSMI"
        Me.SizeLargeTSMI.Size = New System.Drawing.Size(106, 22)
        Me.SizeLargeTSMI.Text = "大きく"
        '
        'SizeMediumTSMI
        '
        Me.SizeMediumTSMI.Name = "SizeMediumTSMI"
        Me.SizeMediumTSMI.Size = New System.Drawing.Size(106, 22)
        Me.SizeMediumTSMI.Text = "中くらい"
        '
        'SizeSmallTSMI
        '
        Me.SizeSmallTSMI.Name = "SizeSmallTSMI"
        Me.SizeSmallTSMI.Size = New System.Drawing.Size(106, 22)
        Me.SizeSmallTSMI.Text = "小さく"
        '
        'TransTSMI
        '
        Me.TransTSMI.Name = "TransTSMI"
        Me.TransTSMI.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.TransTSMI.Size = New System.Drawing.Size(195, 22)
        Me.TransTSMI.Text = "透明度変更"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
        '
        'ToolChipTSMI
        '
        Me.ToolChipTSMI.Name = "ToolChipTSMI"
        Me.ToolChipTSMI.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ToolChipTSMI.Size = New System.Drawing.Size(195, 22)
        Me.ToolChipTSMI.Text = "ツールチップを表示"
        '
        'HelpTSMI
        '
        Me.HelpTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutTSMI, Me.HowToTSMI})
        Me.HelpTSMI.Name = "HelpTSMI"
        Me.HelpTSMI.Size = New System.Drawing.Size(46, 16)
        Me.HelpTSMI.Text = "ヘルプ"
        '
        'AboutTSMI
        '
        Me.AboutTSMI.Name = "AboutTSMI"
        Me.AboutTSMI.Size = New System.Drawing.Size(104, 22)
        Me.AboutTSMI.Text = "About"
        '
        'HowToTSMI
        '
        Me.HowToTSMI.Name = "HowToTSMI"
        Me.HowToTSMI.Size = New System.Drawing.Size(104, 22)
        Me.HowToTSMI.Text = "使い方"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.radPrefixMatching)
        Me.Panel1.Controls.Add(Me.radNormalMatching)
        Me.Panel1.Location = New System.Drawing.Point(429, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 22)
        Me.Panel1.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.radAscendingOrder)
        Me.Panel2.Controls.Add(Me.radDescendingOrder)
        Me.Panel2.Location = New System.Drawing.Point(319, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(104, 22)
        Me.Panel2.TabIndex = 11
        '
        'radAscendingOrder
        '
        Me.radAscendingOrder.AutoSize = True
        Me.radAscendingOrder.Checked = True
        Me.radAscendingOrder.Location = New System.Drawing.Point(3, 3)
        Me.radAscendingOrder.Name = "radAscendingOrder"
        Me.radAscendingOrder.Size = New System.Drawing.Size(47, 16)
        Me.radAscendingOrder.TabIndex = 8
        Me.radAscendingOrder.TabStop = True
        Me.radAscendingOrder.Text = "昇順"
        Me.BakatesToolTip.SetToolTip(Me.radAscendingOrder, "問題文を昇順にソートして表示します。")
        Me.radAscendingOrder.UseVisualStyleBackColor = True
        '
        'radDescendingOrder
        '
        Me.radDescendingOrder.AutoSize = True
        Me.radDescendingOrder.Location = New System.Drawing.Point(54, 3)
        Me.radDescendingOrder.Name = "radDescendingOrder"
        Me.radDescendingOrder.Size = New System.Drawing.Size(47, 16)
        Me.radDescendingOrder.TabIndex = 9
        Me.radDescendingOrder.TabStop = True
        Me.radDescendingOrder.Text = "降順"
        Me.BakatesToolTip.SetToolTip(Me.radDescendingOrder, "問題文を降順にソートして表示します。")
        Me.radDescendingOrder.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(12, 52)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(23, 23)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "消"
        Me.BakatesToolTip.SetToolTip(Me.btnClear, "クリックすると、テキストボックスの内容をクリアします。")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'BakatesToolTip
        '
        Me.BakatesToolTip.AutoPopDelay = 500000
        Me.BakatesToolTip.InitialDelay = 250
        Me.BakatesToolTip.IsBalloon = True
        Me.BakatesToolTip.ReshowDelay = 100
        Me.BakatesToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 273)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.webDetail)
        Me.Controls.Add(Me.txtKana)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.cboRank)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(510, 300)
        Me.Name = "main"
        Me.Text = "バカテス教科書ガイド"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboRank As System.Windows.Forms.ComboBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtKana As System.Windows.Forms.TextBox
    Friend WithEvents webDetail As System.Windows.Forms.WebBrowser
    Friend WithEvents radPrefixMatching As System.Windows.Forms.RadioButton
    Friend WithEvents radNormalMatching As System.Windows.Forms.RadioButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DispTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopmostTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowToTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fontsizeTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeLargeTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeMediumTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeSmallTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents radAscendingOrder As System.Windows.Forms.RadioButton
    Friend WithEvents radDescendingOrder As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents BakatesToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolChipTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InpExpTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
