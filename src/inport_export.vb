' Loading the form opens the SQLite connection and fills the grid through setList, which runs
' Export to rebuild aryExport from a join of the quiz tables and then copies it into an array for
' the grid. The export button writes that same list, under a header row, to a new worksheet
' through BindExcel and collects CSV lines in the same pass, writing the file once the loop ends.
' Import reopens that CSV through the spreadsheet application and saves each row through
' edit_input, after which the list is reloaded. Ticking either checkbox reruns the query, and
' disposing the form quits any spreadsheet application an export opened and then closes the
' connection.
Imports Finisar.SQLite
Imports System.Collections.Specialized
''' <summary>
''' Lists active quiz entries from the local database, exports them to a new spreadsheet and a
''' CSV file, and imports the entries of that CSV file.
''' </summary>
Public Class inport_export
    '-- Variable region -------------------------------------------------------------------------
    Dim conn As New SQLiteConnection("Version=3;Data Source=bakates_guide.db;New=False;Compress=True;")
    ''' <summary>
    ''' Rows of the last query, shared by the grid and the export button; Export clears and refills
    ''' it.
    ''' </summary>
    Dim aryExport As New ArrayList
    Private _userid As String
    ''' <summary>
    ''' Name-to-ID lookups handed to each Quiz during import, so they must be set before Import
    ''' runs.
    ''' </summary>
    Private hasRankList As NameValueCollection
    Private hasTypeList As NameValueCollection
    Private excel As BindExcel = New BindExcel
    ''' <summary>
    ''' Spreadsheet objects from the last export, kept as fields because the workbook stays open for
    ''' the user and is only quit and released when the form is disposed.
    ''' </summary>
    Dim objApp As Object = Nothing
    Dim objBook As Object = Nothing
    Dim objBooks As Object = Nothing
    Dim objSheets As Object = Nothing
    Dim objSheet As Object = Nothing
    '-- Property region -------------------------------------------------------------------------
    Public Property Userid() As String
        Get
            Return _userid
        End Get
        Set(ByVal Value As String)
            _userid = Value
        End Set
    End Property

    Public Property RankList() As NameValueCollection
        Get
            Return hasRankList
        End Get
        Set(ByVal Value As NameValueCollection)
            hasRankList = Value
        End Set
    End Property
    Public Property TypeList() As NameValueCollection
        Get
            Return hasTypeList
        End Get
        Set(ByVal Value As NameValueCollection)
            hasTypeList = Value
        End Set
    End Property

    '-- Events ----------------------------------------------------------------------------------
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Input is blocked for the whole export, and the Finally block turns it back on even when
        ' the spreadsheet calls fail.
        Me.Enabled = False
        Dim row As Integer = 0
        Dim ary As New ArrayList
        Dim line As String

        '-----------------------------------------------------
        ' EXCEL起動
        '-----------------------------------------------------
        Try
            objApp = excel.GetExcelApp()
            objBooks = excel.GetWorkbooks(objApp)
            objBook = excel.NewExcelFile(objBooks)
            objSheets = excel.GetWorkSheets(objBook)
            objSheet = excel.GetSheet(objSheets, 1)
            '-----------------------------------------------------
            ' プログレスバー/件数範囲設定
            '-----------------------------------------------------
            prgProgress.Maximum = aryExport.Count
            ' Headers take sheet row 1, so the loop writes entry n (row = n - 1) to sheet row n +
            ' 1; the first entry goes to row 2.
            excel.WriteCellValue(objSheet, 1, row + 1, "ID")
            excel.WriteCellValue(objSheet, 2, row + 1, "PrintSeq")
            excel.WriteCellValue(objSheet, 3, row + 1, "Type")
            excel.WriteCellValue(objSheet, 4, row + 1, "Rank")
            excel.WriteCellValue(objSheet, 5, row + 1, "Body")
            excel.WriteCellValue(objSheet, 6, row + 1, "Kana")
            excel.WriteCellValue(objSheet, 7, row + 1, "Answer")
            For Each id As idset In aryExport
                line = ""
                '-----------------------------------------------------
                ' EXCEL書き込み
                '-----------------------------------------------------
                excel.WriteCellValue(objSheet, 1, row + 2, id.ID)
                excel.WriteCellValue(objSheet, 2, row + 2, id.PrintSeq)
                excel.WriteCellValue(objSheet, 3, row + 2, id.Type)
                excel.WriteCellValue(objSheet, 4, row + 2, id.Rank)
                excel.WriteCellValue(objSheet, 5, row + 2, id.Body)
                excel.WriteCellValue(objSheet, 6, row + 2, id.Kana)
                excel.WriteCellValue(objSheet, 7, row + 2, id.Answer)

                '-----------------------------------------------------
                ' CSV作成
                '-----------------------------------------------------
                prgProgress.Value = row
                SolmeTix.Common.Subroutine.Wait(1)
                ' Type is written as is, and Rank, Body, Kana and Answer are each wrapped in
                ' quotes with any inner quote doubled, so a body of say "hi" becomes "say ""hi""".
                ' ID and PrintSeq are left out, giving the five columns that Import reads back.
                line = id.Type & ",""" & id.Rank.Replace("""", """""") & """,""" & id.Body.Replace("""", """""") & """,""" & id.Kana.Replace("""", """""") & """,""" & id.Answer.Replace("""", """""") & """"
                ary.Add(line)
                row += 1
            Next
            ' The workbook is shown and left open, unsaved; the CSV is written only after this
            ' call succeeds.
            excel.ShowExcelFile(objApp)
            ' Lines are joined without a trailing newline, and any earlier file under the same
            ' relative name is overwritten; an empty list writes an empty file.
            FileIO.FileSystem.WriteAllText("bakates_guide.csv", String.Join(vbNewLine, CType(ary.ToArray(GetType(String)), String())), False)
        Catch ex As Exception
            MsgBox("エクスポートできませんでした。" & vbNewLine & ex.GetBaseException().Message, MsgBoxStyle.Exclamation)
        Finally
            Me.Enabled = True
            prgProgress.Value = 0
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Import()
        Catch ex As Exception
            MsgBox("インポートできませんでした。" & vbNewLine & ex.GetBaseException().Message, MsgBoxStyle.Exclamation)
        End Try
        ' The list is reloaded even after a failed import, so rows saved before the failure
        ' appear.
        setList()
    End Sub

    '-- Functions -------------------------------------------------------------------------------
    Private Sub Export()
        Dim command As SQLiteCommand
        Dim reader As SQLiteDataReader = Nothing

        Try
            command = conn.CreateCommand()
            Dim sqlstr As String
            sqlstr = ""
            sqlstr += "SELECT "
            sqlstr += "  MASTER.QUIZ_ID "
            sqlstr += " ,MASTER.PRINT_SEQ "
            sqlstr += " ,BODY.BODY "
            sqlstr += " ,KANA.KANA "
            sqlstr += " ,ANSWER.ANSWER "
            sqlstr += " ,TYPE.TYPE_NAME "
            sqlstr += " ,RANK.RANK_NAME "
            sqlstr += "FROM "
            sqlstr += "  MASTER "
            sqlstr += " ,BODY "
            sqlstr += " ,KANA "
            sqlstr += " ,TYPE "
            sqlstr += " ,RANK "
            sqlstr += " ,ANSWER "
            sqlstr += "WHERE "
            ' An entry is returned only when its master row and every joined text and lookup row
            ' are not marked deleted.
            sqlstr += "      MASTER.DELETE_FLAG = 0 "
            sqlstr += "  AND BODY.DELETE_FLAG = 0 "
            sqlstr += "  AND KANA.DELETE_FLAG = 0 "
            sqlstr += "  AND TYPE.DELETE_FLAG = 0 "
            sqlstr += "  AND RANK.DELETE_FLAG = 0 "
            sqlstr += "  AND ANSWER.DELETE_FLAG = 0 "
            sqlstr += "  AND MASTER.QUIZ_ID = BODY.QUIZ_ID "
            sqlstr += "  AND MASTER.QUIZ_ID = KANA.QUIZ_ID "
            sqlstr += "  AND MASTER.QUIZ_ID = ANSWER.QUIZ_ID "
            sqlstr += "  AND MASTER.TYPE_ID = TYPE.TYPE_ID "
            sqlstr += "  AND MASTER.RANK_ID = RANK.RANK_ID "
            ' Only one box ticked narrows the list to this user's questions or to the others'.
            If chkSelf.Checked And Not chkEveryone.Checked Then
                sqlstr += "  AND BODY.UPDATE_USER_ID = @USERID "
            ElseIf chkEveryone.Checked And Not chkSelf.Checked Then
                sqlstr += "  AND BODY.UPDATE_USER_ID <> @USERID "
            End If
            ' Grouping collapses joined rows that repeat the same quiz ID, body, kana and answer
            ' into one entry.
            sqlstr += "GROUP BY "
            sqlstr += "  MASTER.QUIZ_ID "
            sqlstr += " ,BODY.BODY "
            sqlstr += " ,KANA.KANA "
            sqlstr += " ,ANSWER.ANSWER "
            sqlstr += "ORDER BY "
            sqlstr += "  MASTER.TYPE_ID ASC "
            sqlstr += " ,MASTER.RANK_ID ASC "
            sqlstr += " ,BODY.BODY ASC "
            command.CommandText = sqlstr
            ' The parameter is bound even when neither filter line was added and the query does
            ' not use it.
            command.Parameters.AddWithValue("@USERID", Userid)
            reader = command.ExecuteReader()
            '-----------------------------------------------------
            ' List作成
            '-----------------------------------------------------
            aryExport.Clear()
            While reader.Read()
                Dim id As idset
                '-- クイズ情報 ----------------------------------
                id = New idset
                id.ID = reader("QUIZ_ID")
                id.PrintSeq = reader("PRINT_SEQ")
                id.Body = reader("BODY")
                id.Kana = reader("KANA")
                id.Answer = reader("ANSWER")
                id.Type = reader("TYPE_NAME")
                id.Rank = reader("RANK_NAME")
                aryExport.Add(id)
            End While

        Catch ex As Exception
            ' Entries read before the failure stay in the list, and the user is told that it is
            ' not whole.
            Console.WriteLine(ex.StackTrace)
            MsgBox("問題データを全部は読み込めませんでした。" & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The reader is closed on success and on failure so the shared connection can run the
            ' next query.
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds each row of bakates_guide.csv (Type, Rank, Body, Kana, Answer, as the export writes them)
    ''' as a new question, up to the first empty row; a row whose type or rank is not a live one is
    ''' left out.
    ''' </summary>
    Private Sub Import()
        Dim app As Object = excel.GetExcelApp()
        Dim books As Object = excel.GetWorkbooks(app)
        ' The relative name resolves against the working directory, the same place the export
        ' writes the CSV.
        Dim book As Object = excel.OpenExcelFile(books, FileIO.FileSystem.GetFileInfo("bakates_guide.csv").FullName)
        Dim sheets As Object = excel.GetWorkSheets(book)
        Dim sheet As Object = excel.GetSheet(sheets, 1)
        ' Reading starts at row 1 because the CSV has no header row, unlike the exported sheet.
        Dim row As Integer = 1

        ' The first row whose first column is empty ends the import, so rows after a blank line
        ' are never read.
        While excel.GetCellValue(sheet, 1, row) <> ""
            Dim q As New Quiz(TypeList, RankList)
            q.Type = CInt(q.TypeName2TypeId(excel.GetCellValue(sheet, 1, row)))
            q.Rank = CInt(q.RankName2RankId(excel.GetCellValue(sheet, 2, row)))
            q.Body = excel.GetCellValue(sheet, 3, row)
            q.Kana = excel.GetCellValue(sheet, 4, row)
            q.Answer = excel.GetCellValue(sheet, 5, row)
            ' A row is saved only when both looked-up IDs are nonzero; other rows are skipped but
            ' still advance the row counter.
            If q.Type <> 0 And q.Rank <> 0 Then
                ' Each saved row gets its own edit_input, given the quiz and user ID, and it is
                ' disposed right after saving.
                Dim input As New edit_input
                input.QuizData = q
                input.Userid = Userid
                input.saveQuiz()
                input.Dispose()
            End If
            row += 1
        End While

        ' These steps sit outside any Try, so they run only when every row has been handled
        ' without an exception.
        excel.QuitApp(app)
        excel.ReleaseObject(sheet)
        excel.ReleaseObject(sheets)
        excel.ReleaseObject(book)
        excel.ReleaseObject(books)
        excel.ReleaseObject(app)
    End Sub
    '-- Sub -------------------------------------------------------------------------------------
    Private Sub inport_export_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' objApp is set only once an export has started, so when no export ran nothing is quit or
        ' released.
        If IsNothing(objApp) = False Then
            excel.QuitApp(objApp)
            excel.ReleaseObject(objSheet)
            excel.ReleaseObject(objSheets)
            excel.ReleaseObject(objBook)
            excel.ReleaseObject(objBooks)
            excel.ReleaseObject(objApp)
        End If
        conn.Close()
    End Sub

    Private Sub inport_export_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection stays open for the form's whole life and is reused by every refresh of
        ' the list.
        conn.Open()
        setList()
    End Sub

    Private Sub setList()
        Call Export()
        '-- Dataからlistへ
        Dim row As Integer = 0
        ' An upper bound of Count - 1 gives exactly Count slots; with no entries the bound is -1,
        ' an empty array, so the grid shows no rows.
        Dim ar(aryExport.Count - 1) As idset
        For Each id As idset In aryExport
            ar(row) = id
            row += 1
        Next
        grdList.DataSource = ar
    End Sub

    ''' <summary>
    ''' Either checkbox change reruns the query with the new filter and rebinds the grid.
    ''' </summary>
    Private Sub chkSelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelf.CheckedChanged
        setList()
    End Sub

    Private Sub chkEveryone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEveryone.CheckedChanged
        setList()
    End Sub
End Class
