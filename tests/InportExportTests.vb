Imports bakates_guide

Public Class InportExportTests
    Inherits ProgramTest

    ''' <summary>Opens the screen from ファイル → 問題データの読み書き and uses it; closing it follows.</summary>
    Private Shared Sub InScreen(ByVal use As Action(Of inport_export))
        Dim f As main = StartMain()
        ' The screen opens from the main window's menu item and is closed inside the answer, so
        ' the menu click returns.
        Modal(Of inport_export)(Sub() f.InpExpTSMI.PerformClick(), Sub(s)
                                                                       use(s)
                                                                       s.Close()
                                                                   End Sub)
    End Sub

    Private Shared Function Listed(ByVal s As inport_export) As String()
        ' Type and rank show as names, not ids, and each row is flattened into type, rank, body
        ' and answer.
        Return CType(s.grdList.DataSource, idset()).Select(Function(i) i.Type & "," & i.Rank & "," & i.Body & "," & i.Answer).ToArray()
    End Function

    <Fact>
    Public Sub ListsLiveQuestionsNarrowedByWhoSavedThem()
        ' The user id is written before the screen opens, so questions saved by me count as the
        ' user's own.
        IO.File.WriteAllText("userid.gid", "me")
        AddQuiz(1, 1, 1, "私の問題", "わたし", "一", "me")
        AddQuiz(2, 2, 3, "他人の問題", "たにん", "二")
        AddQuiz(3, 1, 1, "消した問題", "けした", "三", "me")
        Query(Db(), "UPDATE MASTER SET DELETE_FLAG = 1 WHERE QUIZ_ID = 3")
        InScreen(Sub(s)
                     ' Question 3 is flagged deleted and left out. Type 1 and rank 1 show as 国語
                     ' and 初級; type 2 and rank 3 show as 数学 and 上級.
                     Assert.Equal({"国語,初級,私の問題,一", "数学,上級,他人の問題,二"}, Listed(s))
                     s.chkSelf.Checked = True
                     Assert.Equal({"国語,初級,私の問題,一"}, Listed(s))
                     ' With both boxes ticked, all live questions show. With chkEveryone alone,
                     ' only questions saved by someone else remain.
                     s.chkEveryone.Checked = True
                     Assert.Equal(2, Listed(s).Length)
                     s.chkSelf.Checked = False
                     Assert.Equal({"数学,上級,他人の問題,二"}, Listed(s))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ExportShowsTheSheetAndWritesTheCsv()
        AddQuiz(1, 1, 1, "問一", "といち", "答一")
        AddQuiz(2, 2, 3, "問二", "とうに", "答二")
        Dim shown As New IO.StringWriter
        Dim out As IO.TextWriter = Console.Out
        ' The stub spreadsheet prints its first sheet to standard output when made visible, so
        ' output is captured here and restored in Finally.
        Console.SetOut(shown)
        Try
            InScreen(Sub(s) s.btnExport.PerformClick())
        Finally
            Console.SetOut(out)
        End Try
        ' The sheet holds a header row, then a row per question with its ID, PrintSeq and names.
        ' LFs are turned into CRLFs to match the expected text.
        Assert.Contains(String.Join(vbTab, "ID", "PrintSeq", "Type", "Rank", "Body", "Kana", "Answer") & vbCrLf &
                        String.Join(vbTab, "1", "1", "国語", "初級", "問一", "といち", "答一") & vbCrLf &
                        String.Join(vbTab, "2", "2", "数学", "上級", "問二", "とうに", "答二"), shown.ToString().Replace(vbLf, vbCrLf))
        ' The CSV has no header and no ID or PrintSeq. Only the type is unquoted, and lines are
        ' joined by CRLF with none after the last.
        Assert.Equal("国語,""初級"",""問一"",""といち"",""答一""" & vbCrLf & "数学,""上級"",""問二"",""とうに"",""答二""", IO.File.ReadAllText("bakates_guide.csv"))
    End Sub

    <Fact>
    Public Sub ExportWithoutTheSpreadsheetProgramSaysSoAndGivesTheScreenBack()
        Dim dll As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Excel.dll")
        Dim told As Boolean = False
        Dim usable As Boolean = False
        ' Moving Excel.dll away makes the export fail to find the spreadsheet; Finally puts it
        ' back for the tests that follow.
        IO.File.Move(dll, dll & ".away")
        Try
            InScreen(Sub(s)
                         ' Record.Exception keeps whatever Modal throws from ending the test; told
                         ' shows that a message box appeared.
                         Record.Exception(Sub() Modal(Of Form)(Sub() s.btnExport.PerformClick(), Sub(mb)
                                                                                                    told = True
                                                                                                    mb.DialogResult = DialogResult.OK
                                                                                                End Sub, "MessageBoxForm"))
                         ' The screen must be enabled again after the failed export.
                         usable = s.Enabled
                         ' A window left disabled could not be closed, and the test would hang.
                         s.Enabled = True
                     End Sub)
        Finally
            IO.File.Move(dll & ".away", dll)
        End Try
        Assert.True(told)
        Assert.True(usable)
    End Sub

    <Fact>
    Public Sub ImportAddsTheExportedQuestionsOfLiveTypesAndRanks()
        AddQuiz(1, 3, 2, "問一", "といち", "答一")
        InScreen(Sub(s)
                     s.btnExport.PerformClick()
                     ' The two appended lines name type 理科 and rank 特級, which are not among the
                     ' live types and ranks.
                     IO.File.AppendAllText("bakates_guide.csv", vbCrLf & "理科,""初級"",""種目のない問題"",""な"",""な""" & vbCrLf & "国語,""特級"",""ランクのない問題"",""な"",""な""")
                     s.btnImport.PerformClick()
                     ' Only the exported line is imported, giving question 1 and an identical
                     ' copy.
                     Assert.Equal({"英語,中級,問一,答一", "英語,中級,問一,答一"}, Listed(s))
                 End Sub)
        ' The copy gets QUIZ_ID 2, keeps the reading from the CSV, and is saved under the user in
        ' userid.gid.
        Assert.Equal({"といち"}, Query(Db(), "SELECT KANA AS V FROM KANA WHERE QUIZ_ID = 2"))
        Assert.Equal({IO.File.ReadAllText("userid.gid")}, Query(Db(), "SELECT UPDATE_USER_ID AS V FROM BODY WHERE QUIZ_ID = 2"))
    End Sub
End Class
