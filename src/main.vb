' Runs the main search window: question and answer rows for the chosen type and rank are copied
' from a SQLite file into an in-memory table, with their question text and kana normalized, and
' every keystroke, sort, matching-mode or font change rebuilds an HTML table from that copy into
' webDetail. chgMemoryDB has to run before searchAnswer whenever the type or rank selection
' changes, because searchAnswer reads only the copy. Window state goes through Settings: it is
' applied on load and written back on closing. A generated id, kept in a local file, is passed
' with the ID-to-name lists to the editor and import/export forms.
Imports Finisar.SQLite
Imports System.Collections.Specialized
Imports System.Security.Cryptography

Public Class main

    ''' <summary>
    ''' File database with the source tables. New=False opens an existing file rather than creating
    ''' one, and the relative path is resolved against the working directory.
    ''' </summary>
    Private conn As SQLiteConnection = New SQLiteConnection("Version=3;Data Source=bakates_guide.db;New=False;Compress=True;")
    ''' <summary>
    ''' In-memory database that holds only the TEMPORARY table. Its contents exist only while this
    ''' connection stays open, so it is opened once in main_Load and never closed here.
    ''' </summary>
    Private connMem As SQLiteConnection = New SQLiteConnection("Version=3;Data Source=:memory:;New=True")
    ''' <summary>
    ''' CSS block built by setLayout for the current font size and spliced into every page by
    ''' searchAnswer.
    ''' </summary>
    Private strStyle As String = ""
    ''' <summary>
    ''' Meta tags built by setLayout. The no-cache headers keep each regenerated page from being
    ''' served stale.
    ''' </summary>
    Private strMeta As String = ""
    ''' <summary>
    ''' Maps RANK_ID to RANK_NAME, filled once in main_Load and handed to the edit and import/export
    ''' forms. With a duplicate key, NameValueCollection joins both names with a comma under one
    ''' key.
    ''' </summary>
    Private hasRankList As New NameValueCollection
    Private hasTypeList As New NameValueCollection
    ''' <summary>
    ''' The value last applied to Opacity; FormClosing saves it as stgs.Trans.
    ''' </summary>
    Public sukesuke As Double

    ''' <summary>
    ''' Placeholder instance; btnEdit_Click disposes it and makes a fresh one each time.
    ''' </summary>
    Private frmEdit As edit = New edit

    ''' <summary>
    ''' Current size choice. It selects the CSS block in setLayout and is saved on closing.
    ''' </summary>
    Private fontsize As Settings.FontSizeList

    Private userid As String

    Private Sub main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' 設定ファイル
        Dim setting As Settings = New Settings
        ' Settings are read before anything else so the window opens with the stored position,
        ' size, opacity and modes; an unknown sort or matching mode falls back to ascending and
        ' normal matching.
        Dim stgs As Settings = setting.SettingRead

        Me.Location = stgs.Position
        Me.ToolChipTSMI.Checked = stgs.ToolChip
        Me.BakatesToolTip.Active = stgs.ToolChip
        Me.setSukesuke(stgs.Trans)
        Me.Size = stgs.WindowSize
        Me.setTopMost(stgs.TopMost)
        Me.setFontSize(stgs.FontSize)
        If stgs.SortMode = Settings.SortModeList.AscendingOrder Then
            Me.radAscendingOrder.Checked = True
        ElseIf stgs.SortMode = Settings.SortModeList.DescendingOrder Then
            Me.radDescendingOrder.Checked = True
        Else
            Me.radAscendingOrder.Checked = True
        End If

        If stgs.MatchingMode = Settings.MatchingModeList.NormalMatching Then
            Me.radNormalMatching.Checked = True
        ElseIf stgs.MatchingMode = Settings.MatchingModeList.PrefixMatching Then
            Me.radPrefixMatching.Checked = True
        Else
            Me.radNormalMatching.Checked = True
        End If


        Dim strSQL As String

        ' 識別IDの取得
        If FileIO.FileSystem.FileExists("userid.gid") Then
            ' An existing id is reused as is, so the same install keeps one id across runs.
            userid = FileIO.FileSystem.ReadAllText("userid.gid")
        Else
            ' Hash値生成
            Dim input As Byte() = System.Text.Encoding.ASCII.GetBytes(Format(Date.Now, "yyyy-MM-dd HH:mm:ss.fff"))
            Dim MD5 As New MD5CryptoServiceProvider

            Dim hash As Byte() = MD5.ComputeHash(input)
            ' 可変長バイトテキスト → 固定長文字列変換 
            userid = BitConverter.ToString(hash).ToLower.Replace("-", "")

            ' 書き込む
            FileIO.FileSystem.WriteAllText("userid.gid", userid, False)

        End If

        ' It's necessary to open database!
        conn.Open()
        ' Both connections must be open before initializeMemoryDB creates TEMPORARY and before any
        ' search runs against it.
        connMem.Open()

        ' Create Master Table in Memory Database
        initializeMemoryDB()

        ' Display Search Result
        searchAnswer()

        '======================================================================

        Dim cmd As SQLiteCommand

        Try

            ' One command is reused for both lists; each reader is closed before the command text
            ' changes and runs again.
            cmd = conn.CreateCommand

            strSQL = ""
            strSQL = strSQL & "SELECT "
            strSQL = strSQL & "  TYPE_ID "
            strSQL = strSQL & " ,TYPE_NAME "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  TYPE "
            strSQL = strSQL & "WHERE "
            strSQL = strSQL & "  DELETE_FLAG = 0 "
            strSQL = strSQL & "ORDER BY "
            strSQL = strSQL & "  PRINT_SEQ "
            cmd.CommandText = strSQL

            Dim readerA As SQLiteDataReader = cmd.ExecuteReader()
            Me.cboType.Items.Clear()
            While readerA.Read
                ' IDs go into the lookup collection and names into the combo box, in PRINT_SEQ
                ' order, so a combo index lines up with the query order and not with the IDs.
                Me.hasTypeList.Add(readerA("TYPE_ID"), readerA("TYPE_NAME"))
                Me.cboType.Items.Add(readerA("TYPE_NAME"))
            End While
            readerA.Close()

            strSQL = ""
            strSQL = strSQL & "SELECT "
            strSQL = strSQL & "  RANK_ID "
            strSQL = strSQL & " ,RANK_NAME "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  RANK "
            strSQL = strSQL & "WHERE "
            strSQL = strSQL & "  DELETE_FLAG = 0 "
            strSQL = strSQL & "ORDER BY "
            strSQL = strSQL & "  PRINT_SEQ "
            cmd.CommandText = strSQL

            readerA = cmd.ExecuteReader()
            Me.cboRank.Items.Clear()
            While readerA.Read
                Me.hasRankList.Add(readerA("RANK_ID"), readerA("RANK_NAME"))
                Me.cboRank.Items.Add(readerA("RANK_NAME"))
            End While
            readerA.Close()

            ' Setting SelectedIndex raises SelectedIndexChanged, which fills TEMPORARY and
            ' redraws; after the second assignment both combos hold a name, so that pass filters
            ' on a real type and rank. With no rows in TYPE or RANK, index 0 is out of range and
            ' the exception ends up in the general catch below.
            Me.cboType.SelectedIndex = 0
            Me.cboRank.SelectedIndex = 0

        Catch sqlE As SQLiteException

            ' Failures only go to the console, so the window still opens with whatever was loaded
            ' before the error.
            Console.WriteLine(sqlE.ToString())

        Catch e1 As Exception

            Console.WriteLine(e1.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Appends meta tags and one style block sized for fontsize. Sizes are 12px for Small, 16px for
    ''' Medium and 20px for Large; only these three values add a style block.
    ''' </summary>
    Private Sub setLayout()

        strMeta = strMeta & "<meta http-equiv='content-type' content='text/html;charset=UTF-8'>" & vbCrLf
        strMeta = strMeta & "<meta http-equiv='content-style-type' content='text/css'>" & vbCrLf
        strMeta = strMeta & "<meta http-equiv='content-script-type' content='text/javascript'>" & vbCrLf
        strMeta = strMeta & "<meta http-equiv='Pragma' content='no-cache' />" & vbCrLf
        strMeta = strMeta & "<meta http-equiv='Cache-Control' content='no-cache,no-store' />" & vbCrLf
        strMeta = strMeta & "<meta http-equiv='Expires' content='0' />" & vbCrLf

        ' The three blocks differ only in font-size; sellcolor1 and sellcolor2 give the
        ' alternating row colours, and koumoku1 styles the header cells.
        Select Case fontsize
            Case Settings.FontSizeList.Small '小
                strStyle = strStyle & "<style>" & vbCrLf
                strStyle = strStyle & ".sellcolor1 {  background-color: #DACFD2; font-size: 12px; font-family: 'ＭＳ Pゴシック';  color: #000000}" & vbCrLf
                strStyle = strStyle & ".sellcolor2 {  background-color: #FFFFFF; font-size: 12px; font-family: 'ＭＳ Pゴシック'; color: #000000}" & vbCrLf
                strStyle = strStyle & ".koumoku1   {  background-color: #95BFB5; font-size: 12px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & ".koumoku2   {  background-color: #FFFFC1; font-size: 12px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & "table       {  border: 1px none; }" & vbCrLf
                strStyle = strStyle & ".item       {   font-family: 'ＭＳ Pゴシック'; font-size: 12px; font-weight: bold; color: #E73718; background-color: #FFD860; border: 1px solid #E73718;}" & vbCrLf
                strStyle = strStyle & ".explain    {   font-family: 'ＭＳ Pゴシック'; font-size: 12px; color: #333333; background-color: #FFF3CE; border: 1px dashed #E73718;}" & vbCrLf
                strStyle = strStyle & "</style>" & vbCrLf
            Case Settings.FontSizeList.Medium '中
                strStyle = strStyle & "<style>" & vbCrLf
                strStyle = strStyle & ".sellcolor1 {  background-color: #DACFD2; font-size: 16px; font-family: 'ＭＳ Pゴシック';  color: #000000}" & vbCrLf
                strStyle = strStyle & ".sellcolor2 {  background-color: #FFFFFF; font-size: 16px; font-family: 'ＭＳ Pゴシック'; color: #000000}" & vbCrLf
                strStyle = strStyle & ".koumoku1   {  background-color: #95BFB5; font-size: 16px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & ".koumoku2   {  background-color: #FFFFC1; font-size: 16px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & "table       {  border: 1px none; }" & vbCrLf
                strStyle = strStyle & ".item       {   font-family: 'ＭＳ Pゴシック'; font-size: 16px; font-weight: bold; color: #E73718; background-color: #FFD860; border: 1px solid #E73718;}" & vbCrLf
                strStyle = strStyle & ".explain    {   font-family: 'ＭＳ Pゴシック'; font-size: 16px; color: #333333; background-color: #FFF3CE; border: 1px dashed #E73718;}" & vbCrLf
                strStyle = strStyle & "</style>" & vbCrLf
            Case Settings.FontSizeList.Large '大
                strStyle = strStyle & "<style>" & vbCrLf
                strStyle = strStyle & ".sellcolor1 {  background-color: #DACFD2; font-size: 20px; font-family: 'ＭＳ Pゴシック';  color: #000000}" & vbCrLf
                strStyle = strStyle & ".sellcolor2 {  background-color: #FFFFFF; font-size: 20px; font-family: 'ＭＳ Pゴシック'; color: #000000}" & vbCrLf
                strStyle = strStyle & ".koumoku1   {  background-color: #95BFB5; font-size: 20px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & ".koumoku2   {  background-color: #FFFFC1; font-size: 20px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; }" & vbCrLf
                strStyle = strStyle & "table       {  border: 1px none; }" & vbCrLf
                strStyle = strStyle & ".item       {   font-family: 'ＭＳ Pゴシック'; font-size: 20px; font-weight: bold; color: #E73718; background-color: #FFD860; border: 1px solid #E73718;}" & vbCrLf
                strStyle = strStyle & ".explain    {   font-family: 'ＭＳ Pゴシック'; font-size: 20px; color: #333333; background-color: #FFF3CE; border: 1px dashed #E73718;}" & vbCrLf
                strStyle = strStyle & "</style>" & vbCrLf
        End Select

    End Sub


    ' 問題の表示
    Private Sub searchAnswer()

        ' Builds the result page from TEMPORARY only. That table is refilled from the file
        ' database by chgMemoryDB, when the type or rank changes and after the editor closes.
        Dim cmdMem As SQLiteCommand
        ' The typed text is normalized by unifiedString just as BODY and KANA were when TEMPORARY
        ' was filled, so a half-width katakana entry still matches stored hiragana.
        Dim strSQL As String

        Try

            cmdMem = connMem.CreateCommand

            strSQL = ""
            strSQL = strSQL & "SELECT "
            strSQL = strSQL & "  QUIZ_ID "
            strSQL = strSQL & " ,BASE_BODY "
            strSQL = strSQL & " ,BODY "
            strSQL = strSQL & " ,KANA "
            strSQL = strSQL & " ,ANSWER "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  TEMPORARY "
            strSQL = strSQL & "WHERE "
            ' Prefix mode puts the wildcard only after the text, so "かな%" matches entries starting
            ' with it; normal mode wraps it as "%かな%" for a match anywhere. An empty box gives '%'
            ' and lists every row.
            If Me.radPrefixMatching.Checked Then
                strSQL = strSQL & "       KANA LIKE '" & unifiedString(txtKana.Text) & "%' "
                strSQL = strSQL & "    OR BODY LIKE '" & unifiedString(txtKana.Text) & "%' "
            ElseIf Me.radNormalMatching.Checked Then
                strSQL = strSQL & "       KANA LIKE '%" & unifiedString(txtKana.Text) & "%' "
                strSQL = strSQL & "    OR BODY LIKE '%" & unifiedString(txtKana.Text) & "%' "
            End If
            strSQL = strSQL & "ORDER BY "
            ' Sorting uses the normalized BODY, so width and kana differences do not split the
            ' order.
            If Me.radAscendingOrder.Checked Then
                strSQL = strSQL & "  BODY ASC "
            ElseIf Me.radDescendingOrder.Checked Then
                strSQL = strSQL & "  BODY DESC "
            End If
            cmdMem.CommandText = strSQL

            Dim readerA As SQLiteDataReader = cmdMem.ExecuteReader()

            Dim html As String = ""
            html = html & "<!DOCTYPE HTML PUBLIC '-//W3C//DTD HTML 4.01 Transitional//EN'>" & vbCrLf
            html = html & "<html>" & vbCrLf
            html = html & "<head>" & vbCrLf
            html = html & "<title>SealClock Database</title>" & vbCrLf

            html = html & strStyle & strMeta

            html = html & "</head>" & vbCrLf
            html = html & "<body topmargin='0' leftmargin='0' bottommargin='0' rightmargin='0'>" & vbCrLf
            html = html & "<table border='1' cellspacing='0' cellpadding='3' width='100%'>" & vbCrLf
            html = html & "  <tr>" & vbCrLf
            html = html & "    <td class='koumoku1' height='14' width='50%'>問題</td>" & vbCrLf
            html = html & "    <td class='koumoku1' height='14' width='50%'>回答</td>" & vbCrLf
            html = html & "  </tr>" & vbCrLf
            ' idx drives the row class: (idx Mod 2) + 1 gives sellcolor1 for rows 0, 2, 4 and
            ' sellcolor2 for rows 1, 3, 5.
            Dim idx As Integer = 0
            While readerA.Read()
                html = html & "  <tr>" & vbCrLf
                ' BASE_BODY keeps the question as stored in the file, so the page shows the
                ' original text while matching uses the normalized copy.
                html = html & "    <td class='sellcolor" & ((idx Mod 2) + 1) & "' height='14' width='20%'>" & readerA("BASE_BODY") & "</td>" & vbCrLf
                html = html & "    <td class='sellcolor" & ((idx Mod 2) + 1) & "' height='14' width='50%'>" & readerA("ANSWER") & "</td>" & vbCrLf
                html = html & "  </tr>" & vbCrLf
                idx = idx + 1
            End While
            readerA.Close()
            html = html & "</table>" & vbCrLf
            html = html & "</body>" & vbCrLf
            html = html & "</html>"

            ' Setting DocumentText replaces the whole page each call, so every redraw is a full
            ' rebuild.
            webDetail.DocumentText = html

        Catch sqlE As SQLiteException

            Console.WriteLine(sqlE.ToString())

        Catch e1 As Exception

            Console.WriteLine(e1.ToString())

        End Try

    End Sub

    Private Sub txtKana_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKana.KeyDown
        ' Escape empties the box; TextChanged then redraws with the full list.
        If e.KeyCode = Keys.Escape Then

            Me.txtClear()

        End If
    End Sub

    Private Sub main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then

            Me.txtClear()

        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, ExitTSMI.Click

        ' Closing goes through FormClosing, which saves the settings.
        Me.Close()

    End Sub
    Private Sub main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' 設定
        Dim setting As Settings = New Settings
        ' The stored settings are read first and then overwritten field by field, so values this
        ' form does not touch keep what was stored.
        Dim stgs As Settings = setting.SettingRead

        stgs.Position = Me.Location
        stgs.ToolChip = BakatesToolTip.Active
        stgs.Trans = Me.sukesuke
        stgs.FontSize = fontsize
        stgs.WindowSize = Me.Size
        stgs.TopMost = Me.TopMost
        ' Same fallback as in main_Load: with neither radio checked, ascending and normal matching
        ' are saved.
        If Me.radAscendingOrder.Checked Then
            stgs.SortMode = Settings.SortModeList.AscendingOrder
        ElseIf Me.radDescendingOrder.Checked Then
            stgs.SortMode = Settings.SortModeList.DescendingOrder
        Else
            stgs.SortMode = Settings.SortModeList.AscendingOrder
        End If
        If Me.radNormalMatching.Checked Then
            stgs.MatchingMode = Settings.MatchingModeList.NormalMatching
        ElseIf Me.radPrefixMatching.Checked Then
            stgs.MatchingMode = Settings.MatchingModeList.PrefixMatching
        Else
            stgs.MatchingMode = Settings.MatchingModeList.NormalMatching
        End If

        stgs.SettingWrite()


    End Sub

    Public Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, AddTSMI.Click

        ' A closed, disposed form cannot be shown again, so a new edit form is built each time and
        ' given the ID-to-name lists and the id.
        Me.frmEdit.Close()
        Me.frmEdit.Dispose()
        Me.frmEdit = New edit
        Me.frmEdit.TypeList = hasTypeList
        Me.frmEdit.RankList = hasRankList
        Me.frmEdit.Userid = userid

        ' ShowDialog blocks until the editor closes. TEMPORARY is then refilled, so the redraw
        ' shows what the editor changed.
        Me.frmEdit.ShowDialog()

        ' Display Search Result
        chgMemoryDB()
        searchAnswer()

    End Sub

    Private Sub TopmostTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopmostTSMI.Click
        ' The menu check is inverted by hand and passed to setTopMost, which keeps the check mark
        ' and the TopMost state together.
        Me.setTopMost(Not Me.TopmostTSMI.Checked)
    End Sub

    Private Sub AboutTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTSMI.Click

        ' These forms are the My.Forms default instances, shown without blocking, so repeat clicks
        ' reuse one window.
        My.Forms.About.Show()

    End Sub

    Private Sub HowToTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToTSMI.Click

        My.Forms.help.Show()

    End Sub

    Private Sub TransTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransTSMI.Click

        My.Forms.trans.Show()

    End Sub

    Private Sub ToolChipTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolChipTSMI.Click
        ' The tooltip's Active flag follows the check mark; FormClosing saves it as stgs.ToolChip.
        Me.ToolChipTSMI.Checked = Not Me.ToolChipTSMI.Checked
        Me.BakatesToolTip.Active = Me.ToolChipTSMI.Checked
    End Sub

    '表示文字サイズ
    Private Sub SizeTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizeSmallTSMI.Click, SizeMediumTSMI.Click, SizeLargeTSMI.Click

        ' The size is chosen by the menu item's Name string, so renaming an item stops its size
        ' being applied without any error.
        Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim menuName As String = tsmi.Name
        If menuName = "SizeSmallTSMI" Then
            Me.setFontSize(Settings.FontSizeList.Small)
        ElseIf menuName = "SizeMediumTSMI" Then
            Me.setFontSize(Settings.FontSizeList.Medium)
        ElseIf menuName = "SizeLargeTSMI" Then
            Me.setFontSize(Settings.FontSizeList.Large)
        End If

    End Sub

    '文字サイズ変更
    Public Sub setFontSize(ByVal pFontSize As Settings.FontSizeList)

        ' All three checks are cleared first so exactly one ends up checked.
        Me.SizeSmallTSMI.Checked = False
        Me.SizeMediumTSMI.Checked = False
        Me.SizeLargeTSMI.Checked = False

        Me.fontsize = pFontSize

        Select Case pFontSize
            Case Settings.FontSizeList.Small
                Me.SizeSmallTSMI.Checked = True
            Case Settings.FontSizeList.Medium
                Me.SizeMediumTSMI.Checked = True
            Case Settings.FontSizeList.Large
                Me.SizeLargeTSMI.Checked = True
            Case Else
                ' A value outside the three sizes is replaced with Medium, so setLayout always
                ' gets a size it has a style block for.
                Me.fontsize = Settings.FontSizeList.Medium '← Default setting
                Me.SizeMediumTSMI.Checked = True '← Default setting
        End Select

        ' The CSS depends on fontsize, so the page is rebuilt straight after the layout.
        Me.setLayout()
        Me.searchAnswer()

    End Sub

    '透明度
    Public Sub setSukesuke(ByVal pOpacity As Double)

        Me.sukesuke = pOpacity
        ' Stored as well as applied so FormClosing can save the value.
        Me.Opacity = Me.sukesuke

    End Sub

    Public Sub setTopMost(ByVal pTopMost As Boolean)

        Me.TopmostTSMI.Checked = pTopMost
        Me.TopMost = pTopMost

    End Sub

    Private Sub radSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNormalMatching.CheckedChanged, radPrefixMatching.CheckedChanged, radAscendingOrder.CheckedChanged, radDescendingOrder.CheckedChanged

        ' Changing a radio raises this for the one that is unchecked and the one that is checked,
        ' so a single switch redraws twice.
        Call Me.searchAnswer()

    End Sub

    Private Sub txtKana_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKana.TextChanged

        Call Me.searchAnswer()

    End Sub

    Private Sub cboRank_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRank.SelectedIndexChanged

        ' The copy is refilled before the redraw; reversing the two calls would show rows from the
        ' old type or rank.
        Call Me.chgMemoryDB()

        Call Me.searchAnswer()

    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged

        Call Me.chgMemoryDB()

        Call Me.searchAnswer()

    End Sub
    Private Sub main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Redraws once the window is on screen, after the loading steps have run.
        Call Me.searchAnswer()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Me.txtClear()

    End Sub
    Private Sub txtClear()

        ' Setting Text raises TextChanged, which does the redraw.
        Me.txtKana.Text = ""

    End Sub

    ''' <summary>
    ''' Refills TEMPORARY from the file: an inner join of six tables on QUIZ_ID, TYPE_ID and
    ''' RANK_ID, with every DELETE_FLAG at 0 and limited to the selected type and rank names. The
    ''' file reader and the memory inserts run on separate connections, so rows are written while
    ''' still being read.
    ''' </summary>
    Private Sub chgMemoryDB()
        Dim cmd As SQLiteCommand
        Dim cmdMem As SQLiteCommand
        Dim strSQL As String
        Dim reader As SQLiteDataReader = Nothing

        Try

            cmd = conn.CreateCommand
            cmdMem = connMem.CreateCommand

            strSQL = ""
            strSQL = strSQL & "SELECT "

            strSQL = strSQL & "  MASTER.QUIZ_ID "
            strSQL = strSQL & " ,BODY.BODY "
            strSQL = strSQL & " ,KANA.KANA "
            strSQL = strSQL & " ,ANSWER.ANSWER "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  MASTER "
            strSQL = strSQL & " ,BODY "
            strSQL = strSQL & " ,KANA "
            strSQL = strSQL & " ,TYPE "
            strSQL = strSQL & " ,RANK "
            strSQL = strSQL & " ,ANSWER "
            strSQL = strSQL & "WHERE "
            strSQL = strSQL & "      MASTER.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND BODY.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND KANA.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND TYPE.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND RANK.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND ANSWER.DELETE_FLAG = 0 "
            strSQL = strSQL & "  AND MASTER.QUIZ_ID = BODY.QUIZ_ID "
            strSQL = strSQL & "  AND MASTER.QUIZ_ID = KANA.QUIZ_ID "
            strSQL = strSQL & "  AND MASTER.QUIZ_ID = ANSWER.QUIZ_ID "
            strSQL = strSQL & "  AND MASTER.TYPE_ID = TYPE.TYPE_ID "
            strSQL = strSQL & "  AND MASTER.RANK_ID = RANK.RANK_ID "
            ' Single quotes in the combo names are doubled so a name like O'Neil stays one SQL
            ' string literal.
            strSQL = strSQL & "  AND TYPE.TYPE_NAME = '" & Replace(CStr(Me.cboType.SelectedItem), "'", "''") & "' "
            strSQL = strSQL & "  AND RANK.RANK_NAME = '" & Replace(CStr(Me.cboRank.SelectedItem), "'", "''") & "' "
            ' GROUP BY folds identical joined rows into one, so a quiz repeated by the join is
            ' copied only once.
            strSQL = strSQL & "GROUP BY "
            strSQL = strSQL & "  MASTER.QUIZ_ID "
            strSQL = strSQL & " ,BODY.BODY "
            strSQL = strSQL & " ,KANA.KANA "
            strSQL = strSQL & " ,ANSWER.ANSWER "
            cmd.CommandText = strSQL

            reader = cmd.ExecuteReader()

            ' Delete All Data
            cmdMem.CommandText = "DELETE FROM TEMPORARY"
            ' TEMPORARY is emptied before any row is copied, so it never mixes rows from two
            ' selections.
            cmdMem.ExecuteNonQuery()

            While reader.Read()

                Dim QUIZ_ID As String = reader("QUIZ_ID")
                ' BASE_BODY keeps the raw text for display, while BODY and KANA are normalized for
                ' matching and sorting.
                Dim BASE_BODY As String = reader("BODY")
                Dim BODY As String = Me.unifiedString(reader("BODY"))
                Dim KANA As String = Me.unifiedString(reader("KANA"))
                Dim ANSWER As String = reader("ANSWER")

                ' Insert Data into memory DB
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TEMPORARY( "
                strSQL = strSQL & "  QUIZ_ID , "
                strSQL = strSQL & "  BASE_BODY , "
                strSQL = strSQL & "  BODY , "
                strSQL = strSQL & "  KANA , "
                strSQL = strSQL & "  ANSWER "
                strSQL = strSQL & ") VALUES ( "
                strSQL = strSQL & "  '" & QUIZ_ID.Replace("'", "''") & "', "
                strSQL = strSQL & "  '" & BASE_BODY.Replace("'", "''") & "', "
                strSQL = strSQL & "  '" & BODY & "', "
                strSQL = strSQL & "  '" & KANA & "', "
                strSQL = strSQL & "  '" & ANSWER.Replace("'", "''") & "' "
                strSQL = strSQL & ") "
                strSQL = strSQL & " "
                cmdMem.CommandText = strSQL
                ' TEMPORARY has a unique constraint on QUIZ_ID, so a second row for the same quiz
                ' with a different body, kana or answer throws; the catch then ends the loop and
                ' later rows are not copied.
                cmdMem.ExecuteNonQuery()

            End While

        Catch e As Exception
            ' Only the stack trace is printed, and rows copied before the failure stay in
            ' TEMPORARY.
            Console.WriteLine(e.StackTrace)
        Finally
            ' Closed on failure too, or the open read would keep the database file locked.
            If reader IsNot Nothing Then reader.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Brings text to one form: ToUpper, then VbStrConv.Wide turns half-width characters
    ''' full-width, then VbStrConv.Hiragana turns katakana into hiragana. For example "abc" becomes
    ''' "ＡＢＣ", and half-width "ｶﾅ" becomes "カナ" and then "かな".
    ''' </summary>
    Private Function unifiedString(ByVal str As String) As String

        str = str.ToUpper()
        str = StrConv(str, VbStrConv.Wide, 0)
        str = StrConv(str, VbStrConv.Hiragana, 0)

        Return str

    End Function

    ''' <summary>
    ''' Creates TEMPORARY once per run, on the memory connection opened in main_Load. A second call
    ''' would find the table already there, and the error would only reach the console.
    ''' </summary>
    Private Sub initializeMemoryDB()

        Dim cmdMem As SQLiteCommand
        Dim strSQL As String

        Try

            cmdMem = connMem.CreateCommand

            strSQL = ""
            strSQL = strSQL & "Create Table TEMPORARY( "
            strSQL = strSQL & "QUIZ_ID INTEGER, "
            strSQL = strSQL & "BASE_BODY VARCHAR(1024), "
            strSQL = strSQL & "BODY VARCHAR(1024), "
            strSQL = strSQL & "KANA VARCHAR(1024), "
            strSQL = strSQL & "ANSWER VARCHAR(1024), "
            ' The unique QUIZ_ID constraint means each quiz may appear only once in the copy.
            strSQL = strSQL & " CONSTRAINT MASTER_INDEX UNIQUE (QUIZ_ID) "
            strSQL = strSQL & "); "
            cmdMem.CommandText = strSQL
            cmdMem.ExecuteNonQuery()

        Catch e As Exception
            Console.WriteLine(e.StackTrace)
        End Try

    End Sub

    Private Sub InpExpTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InpExpTSMI.Click

        ' A new import/export form is made per click with the same id and lists, shown modally,
        ' and disposed once it closes.
        Dim f As inport_export = New inport_export
        f.Userid = Me.userid
        f.TypeList = hasTypeList
        f.RankList = hasRankList
        f.ShowDialog()
        f.Dispose()

    End Sub
End Class
