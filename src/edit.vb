' A form for browsing quizzes stored in a SQLite file, filtered by type, rank and kana text, with
' a dialog for adding, editing and deleting them. On load it opens the shared connection and fills
' both combo boxes from TypeList and RankList, so the caller must set those first. Any change to a
' combo box, the kana text or the search button reruns the query. Each query rebuilds lstBody and
' aryQuiz together. On closing, rows flagged as deleted are purged in one transaction, and the
' connection is closed when the form is disposed.
Imports System.Windows.Forms
Imports System.Collections.Specialized
Imports Finisar.SQLite

Public Class edit

    ''' <summary>
    ''' New=False means the database file must already exist; its relative path resolves against the
    ''' working directory. Every method here shares this one connection, which stays open from Load
    ''' until Disposed.
    ''' </summary>
    Private conn As New SQLiteConnection("Version=3;Data Source=bakates_guide.db;New=False;Compress=True;")
    ''' <summary>
    ''' Only the values (display names) of these collections reach the combo boxes; Quiz turns a
    ''' selected name back into its id.
    ''' </summary>
    Private hasRankList As NameValueCollection
    Private hasTypeList As NameValueCollection
    Private aryQuiz As New List(Of Quiz)
    Private _userid As String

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
    Public Property Userid() As String
        Get
            Return _userid
        End Get
        Set(ByVal Value As String)
            _userid = Value
        End Set
    End Property

    Private Sub edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = False

        conn.Open()

        cboType.Items.Clear()
        cboRank.Items.Clear()
        Dim tkey As String
        ' TypeList and RankList are read here without a null check, so they must be assigned
        ' before the form loads. Items keep the collection's order.
        For Each tkey In TypeList.AllKeys
            cboType.Items.Add(TypeList.Item(tkey))
        Next
        Dim rkey As String
        For Each rkey In RankList.AllKeys
            cboRank.Items.Add(RankList.Item(rkey))
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which runs setAutoComplete, so the
        ' first list fill happens here after conn.Open. At this point cboRank is still unselected,
        ' so the first query matches RANK_NAME = '' and the second line refills it. An empty list
        ' makes index 0 throw.
        cboType.SelectedIndex = 0
        cboRank.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Joins the six tables on QUIZ_ID, TYPE_ID and RANK_ID, keeping only rows whose DELETE_FLAG is
    ''' 0 in every table. Errors are only written to the console, so after a failure the list holds
    ''' whatever rows were read before the exception.
    ''' </summary>
    Private Sub setAutoComplete()
        Dim searchCmd As SQLiteCommand
        Dim dr As SQLiteDataReader = Nothing

        Try
            searchCmd = conn.CreateCommand()
            Dim sql As String = ""
            sql &= "SELECT "
            sql &= "  MASTER.QUIZ_ID "
            sql &= " ,BODY.BODY "
            sql &= " ,KANA.KANA "
            sql &= " ,ANSWER.ANSWER "
            sql &= " ,MASTER.TYPE_ID "
            sql &= " ,MASTER.RANK_ID "
            sql &= " ,MASTER.PRINT_SEQ "
            sql &= " ,BODY.CREATE_DATE "
            sql &= " ,BODY.UPDATE_DATE "
            sql &= " ,BODY.UPDATE_USER_ID "
            sql &= "FROM "
            sql &= "  MASTER "
            sql &= " ,BODY "
            sql &= " ,KANA "
            sql &= " ,TYPE "
            sql &= " ,RANK "
            sql &= " ,ANSWER "
            sql &= "WHERE "
            sql &= "      MASTER.DELETE_FLAG = 0 "
            sql &= "  AND BODY.DELETE_FLAG = 0 "
            sql &= "  AND KANA.DELETE_FLAG = 0 "
            sql &= "  AND TYPE.DELETE_FLAG = 0 "
            sql &= "  AND RANK.DELETE_FLAG = 0 "
            sql &= "  AND ANSWER.DELETE_FLAG = 0 "
            sql &= "  AND MASTER.QUIZ_ID = BODY.QUIZ_ID "
            sql &= "  AND MASTER.QUIZ_ID = KANA.QUIZ_ID "
            sql &= "  AND MASTER.QUIZ_ID = ANSWER.QUIZ_ID "
            sql &= "  AND MASTER.TYPE_ID = TYPE.TYPE_ID "
            sql &= "  AND MASTER.RANK_ID = RANK.RANK_ID "
            ' Doubling single quotes keeps user text inside the SQL string literal. CStr of an
            ' unselected item (Nothing) gives an empty name.
            sql &= "  AND TYPE.TYPE_NAME = '" & Replace(CStr(cboType.SelectedItem), "'", "''") & "' "
            sql &= "  AND RANK.RANK_NAME = '" & Replace(CStr(cboRank.SelectedItem), "'", "''") & "' "
            ' With radMae checked, "あい" becomes LIKE 'あい%' (a prefix match); with radBubun it
            ' becomes '%あい%' (a substring match). If neither is checked, kana is not filtered.
            If (radMae.Checked) Then
                sql &= "  AND KANA.KANA LIKE '" & Replace(txtKana.Text, "'", "''") & "%' "
            ElseIf (radBubun.Checked) Then
                sql &= "  AND KANA.KANA LIKE '%" & Replace(txtKana.Text, "'", "''") & "%' "
            End If
            ' Grouping collapses duplicate joined rows for the same quiz text; SQLite takes the
            ' ungrouped columns such as PRINT_SEQ and the dates from one row of each group.
            sql &= "GROUP BY "
            sql &= "  MASTER.QUIZ_ID "
            sql &= " ,BODY.BODY "
            sql &= " ,KANA.KANA "
            sql &= " ,ANSWER.ANSWER "
            sql &= "ORDER BY "
            sql &= "  BODY.BODY ASC "

            searchCmd.CommandText = sql
            dr = searchCmd.ExecuteReader()
            ' lstBody and aryQuiz are cleared and filled together so that a list index is also an
            ' index into aryQuiz. Edit and delete depend on this, so a row is listed only once its
            ' quiz has been read.
            lstBody.Items.Clear()
            aryQuiz.Clear()
            While dr.Read()
                ' CType throws on a NULL or unconvertible column, which ends the loop through the
                ' Catch.
                Dim q As New Quiz(TypeList, RankList)
                q.QuizID = CType(dr("QUIZ_ID"), Integer)
                q.Body = CType(dr("BODY"), String)
                q.Kana = CType(dr("KANA"), String)
                q.Answer = CType(dr("ANSWER"), String)
                q.Type = CType(dr("TYPE_ID"), Integer)
                q.Rank = CType(dr("RANK_ID"), Integer)
                q.PrintSeq = CType(dr("PRINT_SEQ"), Integer)
                q.CreateDate = CType(dr("CREATE_DATE"), Date)
                q.UpdateDate = CType(dr("UPDATE_DATE"), Date)
                q.UpdateUser = CType(dr("UPDATE_USER_ID"), String)
                aryQuiz.Add(q)
                lstBody.Items.Add(dr("BODY"))
            End While
        Catch se As SQLiteException
            System.Console.WriteLine(se.ToString())
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString())
        Finally
            ' Only the reader is closed here; the connection stays open for the next search.
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Sub

    Private Sub cboRank_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRank.SelectedIndexChanged
        setAutoComplete()
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        setAutoComplete()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        setAutoComplete()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        newQuiz()
    End Sub

    ''' <summary>
    ''' Runs a full query on every keystroke.
    ''' </summary>
    Private Sub txtKana_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKana.TextChanged
        setAutoComplete()
    End Sub

    Private Sub newQuiz()
        openEditInput()
    End Sub

    Private Sub lstBody_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBody.DoubleClick
        ' SelectedIndex is -1 when nothing is selected; the guard prevents an out-of-range index
        ' into aryQuiz.
        If (lstBody.SelectedIndex = -1) Then
            Exit Sub

        End If

        openEditInput(aryQuiz(lstBody.SelectedIndex))
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If (lstBody.SelectedIndex = -1) Then
            Exit Sub

        End If

        openEditInput(aryQuiz(lstBody.SelectedIndex))
    End Sub

    ''' <summary>
    ''' A new quiz is preset to the ids of the current combo selections, so the dialog starts under
    ''' the active filter.
    ''' </summary>
    Private Sub openEditInput()
        Dim q As New Quiz(TypeList, RankList)
        q.Rank = CInt(q.RankName2RankId(CStr(cboRank.SelectedItem)))
        q.Type = CInt(q.TypeName2TypeId(CStr(cboType.SelectedItem)))
        openEditInput(q)
    End Sub

    ''' <summary>
    ''' The list is refreshed only when the dialog returns OK. Dispose is needed because a form
    ''' shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub openEditInput(ByVal q As Quiz)
        Dim input As New edit_input
        input.QuizData = q
        input.RankList = RankList
        input.TypeList = TypeList
        input.Userid = Userid
        If (input.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            setAutoComplete()
        End If
        input.Dispose()
    End Sub

    ''' <summary>
    ''' Uses edit_input without showing it, only for its deleteQuiz logic, then refreshes the list
    ''' unconditionally.
    ''' </summary>
    Private Sub deleteEditInput(ByVal q As Quiz)
        Dim input As New edit_input
        input.QuizData = q
        input.RankList = RankList
        input.TypeList = TypeList
        input.Userid = Userid
        input.deleteQuiz()
        setAutoComplete()
        input.Dispose()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If (lstBody.SelectedIndex = -1) Then
            Exit Sub
        End If

        ' Asks the user to confirm the deletion; only Yes proceeds.
        Dim ret As MsgBoxResult = MsgBox("削除してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)

        If (ret = MsgBoxResult.Yes) Then
            deleteEditInput(aryQuiz(lstBody.SelectedIndex))
        End If

    End Sub

    ''' <summary>
    ''' Hard-deletes rows with DELETE_FLAG = 1 from MASTER, BODY, KANA and ANSWER; TYPE and RANK are
    ''' left alone. The padded table names keep the concatenation valid, e.g. "DELETE FROM   MASTER
    ''' WHERE   DELETE_FLAG = 1 ". Errors are logged and never cancel the close.
    ''' </summary>
    Private Sub edit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim deleteCmd As SQLiteCommand
        Dim aryTables As New ArrayList
        aryTables.Add("  MASTER ")
        aryTables.Add("  BODY ")
        aryTables.Add("  KANA ")
        aryTables.Add("  ANSWER ")

        Try

            System.Console.Write("縮小処理　")
            ' All four deletes share one transaction, so either every table is purged or, after a
            ' rollback, none is.
            Dim tr As SQLiteTransaction = conn.BeginTransaction()
            Dim sql As String
            Dim t As String
            deleteCmd = conn.CreateCommand()
            Try
                For Each t In aryTables
                    sql = ""
                    sql &= "DELETE FROM "
                    sql &= t
                    sql &= "WHERE "
                    sql &= "  DELETE_FLAG = 1 "

                    deleteCmd.CommandText = sql
                    deleteCmd.ExecuteNonQuery()
                Next
                tr.Commit()
                System.Console.WriteLine("Commitしました")

            Catch se As SQLiteException
                System.Console.WriteLine(se.StackTrace)
                tr.Rollback()
                System.Console.WriteLine("Rollbackしました")
            Catch ex As Exception
                System.Console.WriteLine(ex.StackTrace)
                tr.Rollback()
                System.Console.WriteLine("Rollbackしました")
            End Try

        Catch ex As Exception
            System.Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Disposed comes after FormClosing, so the purge above has already used the connection before
    ''' it is closed here.
    ''' </summary>
    Private Sub edit_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        conn.Close()
    End Sub
End Class
