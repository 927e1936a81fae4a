Imports System.Collections.Specialized
Imports Finisar.SQLite

''' <summary>
''' Edits one question: OK saves it (a new one when QuizID is -1) and closes with DialogResult.OK;
''' キャンセル closes with nothing saved. deleteQuiz marks the question deleted without showing the
''' dialog.
''' </summary>
Public Class edit_input

    ''' <summary>
    ''' The Data Source is a bare file name, so the database is found relative to the process's
    ''' current folder. Each execQuery call opens this one connection and closes it again.
    ''' </summary>
    Private conn As New SQLiteConnection("Version=3;Data Source=bakates_guide.db;New=False;Compress=True;")
    ''' <summary>
    ''' QuizData, RankList and TypeList must all be set before the form loads, because the Load
    ''' handler reads them without checking for Nothing.
    ''' </summary>
    Private _quiz As Quiz
    Private hasRankList As NameValueCollection
    Private hasTypeList As NameValueCollection
    Private _userid As String

    Public Property QuizData() As Quiz
        Get
            Return _quiz
        End Get
        Set(ByVal Value As Quiz)
            _quiz = Value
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
    Public Property Userid() As String
        Get
            Return _userid
        End Get
        Set(ByVal Value As String)
            _userid = Value
        End Set
    End Property

    Private Sub edit_input_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items are added in the order of each collection's keys, and each item shows the value,
        ' not the key. The indexes chosen below are positions in these lists.
        For Each tkey As String In TypeList.AllKeys
            cboType.Items.Add(TypeList.Item(tkey))
        Next
        For Each rkey As String In RankList.AllKeys
            cboRank.Items.Add(RankList.Item(rkey))
        Next
        ' The index comes from Quiz. A value outside -1 to Items.Count - 1 makes the ComboBox
        ' throw ArgumentOutOfRangeException, and -1 leaves nothing selected.
        cboType.SelectedIndex = QuizData.TypeId2TypeIndex(CStr(QuizData.Type))
        cboRank.SelectedIndex = QuizData.RankId2RankIndex(CStr(QuizData.Rank))
        txtBody.Text = QuizData.Body
        txtKana.Text = QuizData.Kana
        txtAnswer.Text = QuizData.Answer
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        QuizData.Type = CInt(QuizData.TypeName2TypeId(CStr(cboType.SelectedItem)))
        QuizData.Rank = CInt(QuizData.RankName2RankId(CStr(cboRank.SelectedItem)))
        QuizData.Body = txtBody.Text
        QuizData.Kana = txtKana.Text
        QuizData.Answer = txtAnswer.Text
        ' Saving comes first. Setting DialogResult then closes the modal dialog and hands OK to
        ' the caller of ShowDialog.
        saveQuiz()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' A new question gets the next QUIZ_ID and PRINT_SEQ of MASTER and its BODY, KANA and ANSWER
    ''' rows; an existing one has its rows changed in place.
    ''' </summary>
    Public Sub saveQuiz()
        Dim aryQuery As New ArrayList
        Dim strSQL As String

        ' The stamps go on QuizData itself because execQuery binds every parameter from QuizData.
        ' CreateDate is left as it is, so a new row's CREATE_DATE is whatever the caller put
        ' there.
        QuizData.UpdateDate = Date.Now
        QuizData.UpdateUser = Userid

        ' A QuizID of -1 marks a question with no rows yet. Nothing here writes the new id back,
        ' so QuizData.QuizID is still -1 after the insert.
        If QuizData.QuizID = -1 Then
            strSQL = ""
            strSQL = strSQL & "INSERT INTO MASTER ( "
            strSQL = strSQL & "  QUIZ_ID , TYPE_ID , RANK_ID , PRINT_SEQ , DELETE_FLAG "
            strSQL = strSQL & ") SELECT "
            ' Both numbers come from MASTER inside the insert. With one row of QUIZ_ID 1 and
            ' PRINT_SEQ 1, the new row gets 2 and 2; on an empty table, IFNULL makes them 1 and 1.
            ' Rows only flagged as deleted still count toward MAX.
            strSQL = strSQL & "  IFNULL(MAX(QUIZ_ID), 0) + 1 , @TYPE_ID , @RANK_ID , IFNULL(MAX(PRINT_SEQ), 0) + 1 , 0 "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  MASTER "
            aryQuery.Add(strSQL)

            ' The new question is the one with the highest QUIZ_ID once MASTER has its row.
            strSQL = ""
            ' This insert and the next two must run after the MASTER insert in the same
            ' transaction, so keep the order in which they are added to aryQuery.
            strSQL = strSQL & "INSERT INTO BODY ( "
            strSQL = strSQL & "  QUIZ_ID , BODY , CREATE_DATE , UPDATE_DATE , UPDATE_USER_ID , DELETE_FLAG "
            strSQL = strSQL & ") SELECT "
            strSQL = strSQL & "  MAX(QUIZ_ID) , @BODY , @CREATE_DATE , @UPDATE_DATE , @UPDATE_USER_ID , 0 "
            strSQL = strSQL & "FROM "
            strSQL = strSQL & "  MASTER "
            aryQuery.Add(strSQL)

            strSQL = ""
            strSQL = strSQL & "INSERT INTO KANA ( QUIZ_ID , KANA , DELETE_FLAG ) "
            strSQL = strSQL & "SELECT MAX(QUIZ_ID) , @KANA , 0 FROM MASTER "
            aryQuery.Add(strSQL)

            strSQL = ""
            strSQL = strSQL & "INSERT INTO ANSWER ( QUIZ_ID , ANSWER , DELETE_FLAG ) "
            strSQL = strSQL & "SELECT MAX(QUIZ_ID) , @ANSWER , 0 FROM MASTER "
            aryQuery.Add(strSQL)
        Else
            ' The updates match on QUIZ_ID only. An id with no rows changes nothing and raises no
            ' error.
            strSQL = ""
            ' PRINT_SEQ, DELETE_FLAG and CREATE_DATE are not touched, so an edit keeps the
            ' question's place in the order and leaves a flagged row flagged.
            strSQL = strSQL & "UPDATE MASTER SET "
            strSQL = strSQL & "  TYPE_ID = @TYPE_ID "
            strSQL = strSQL & " ,RANK_ID = @RANK_ID "
            strSQL = strSQL & "WHERE "
            strSQL = strSQL & "  QUIZ_ID = @QUIZ_ID "
            aryQuery.Add(strSQL)

            strSQL = ""
            strSQL = strSQL & "UPDATE BODY SET "
            strSQL = strSQL & "  BODY = @BODY "
            strSQL = strSQL & " ,UPDATE_DATE = @UPDATE_DATE "
            strSQL = strSQL & " ,UPDATE_USER_ID = @UPDATE_USER_ID "
            strSQL = strSQL & "WHERE "
            strSQL = strSQL & "  QUIZ_ID = @QUIZ_ID "
            aryQuery.Add(strSQL)

            ' Only the BODY row carries the update date and user; KANA and ANSWER store just their
            ' text.
            strSQL = ""
            strSQL = strSQL & "UPDATE KANA SET KANA = @KANA WHERE QUIZ_ID = @QUIZ_ID "
            aryQuery.Add(strSQL)

            strSQL = ""
            strSQL = strSQL & "UPDATE ANSWER SET ANSWER = @ANSWER WHERE QUIZ_ID = @QUIZ_ID "
            aryQuery.Add(strSQL)
        End If

        execQuery(aryQuery)
    End Sub

    ''' <summary>
    ''' Marks the question's MASTER, BODY, KANA and ANSWER rows deleted; edit purges them when it
    ''' closes.
    ''' </summary>
    Public Sub deleteQuiz()
        Dim aryQuery As New ArrayList

        ' Table names can't be bound as parameters, so these fixed names are joined into the text
        ' while the id is still bound. A QuizID of -1 matches no rows.
        For Each t As String In New String() {"MASTER", "BODY", "KANA", "ANSWER"}
            aryQuery.Add("UPDATE " & t & " SET DELETE_FLAG = 1 WHERE QUIZ_ID = @QUIZ_ID ")
        Next

        execQuery(aryQuery)
    End Sub

    ''' <summary>
    ''' Runs the statements in one transaction with QuizData's values as parameters; any failure
    ''' rolls back all of them.
    ''' </summary>
    Private Sub execQuery(ByVal aryQuery As ArrayList)
        ' The outer Try catches failures to open the connection or begin the transaction; the
        ' inner Try catches failures of the statements.
        Try
            conn.Open()
            Dim tr As SQLiteTransaction = conn.BeginTransaction()
            Try
                ' Every statement gets the same nine parameters, whichever of them it uses, and
                ' their values are read from QuizData at the moment it runs.
                For Each strSQL As String In aryQuery
                    Dim cmd As SQLiteCommand = conn.CreateCommand()
                    cmd.CommandText = strSQL
                    cmd.Parameters.AddWithValue("@QUIZ_ID", QuizData.QuizID)
                    cmd.Parameters.AddWithValue("@TYPE_ID", QuizData.Type)
                    cmd.Parameters.AddWithValue("@RANK_ID", QuizData.Rank)
                    cmd.Parameters.AddWithValue("@BODY", QuizData.Body)
                    cmd.Parameters.AddWithValue("@KANA", QuizData.Kana)
                    cmd.Parameters.AddWithValue("@ANSWER", QuizData.Answer)
                    cmd.Parameters.AddWithValue("@CREATE_DATE", QuizData.CreateDate)
                    cmd.Parameters.AddWithValue("@UPDATE_DATE", QuizData.UpdateDate)
                    cmd.Parameters.AddWithValue("@UPDATE_USER_ID", QuizData.UpdateUser)
                    cmd.ExecuteNonQuery()
                Next
                ' Commit is reached only when every statement has run; the first failure skips the
                ' rest of the loop.
                tr.Commit()
            Catch ex As Exception
                System.Console.WriteLine(ex.ToString())
                ' Rolling back drops the statements that already ran, so a failed BODY insert also
                ' removes the MASTER row inserted before it.
                tr.Rollback()
            End Try
        Catch ex As Exception
            ' Errors are only written to the console and not rethrown, so saveQuiz and deleteQuiz
            ' return normally either way.
            System.Console.WriteLine(ex.ToString())
        Finally
            ' Closing in Finally lets the next call open the same conn field again.
            conn.Close()
        End Try
    End Sub
End Class
