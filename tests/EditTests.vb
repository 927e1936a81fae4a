Imports bakates_guide

Public Class EditTests
    Inherits ProgramTest

    ''' <summary>Opens the editor with the main window's button and uses it; closing it follows.</summary>
    Private Shared Sub InEditor(ByVal f As main, ByVal use As Action(Of edit))
        ' Closing the editor inside the answer ends its modal loop, so PerformClick returns.
        ' Assertions made after InEditor therefore see the state left once the editor has closed,
        ' such as purged rows.
        Modal(Of edit)(Sub() f.btnEdit.PerformClick(), Sub(ed)
                                                           use(ed)
                                                           ed.Close()
                                                       End Sub)
    End Sub

    Private Shared Function Listed(ByVal ed As edit) As String()
        ' Reads the list box's item texts in the order they are shown.
        Return ed.lstBody.Items.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub ListsTypeAndRankFilteredByReading()
        ' Two questions share type 1 and rank 1, and a third has type 2. Their readings decide the
        ' filtering below.
        AddQuiz(1, 1, 1, "じかんの問題", "じかんのもんだい", "一")
        AddQuiz(2, 1, 1, "かんじの問題", "かんじのもんだい", "二")
        AddQuiz(3, 2, 1, "数学の問題", "すうがく", "三")
        InEditor(StartMain(), Sub(ed)
                                  ' Only type 1 is listed at first, and かんじの問題 (id 2) comes before
                                  ' じかんの問題 (id 1), so the order is not by QUIZ_ID.
                                  Assert.Equal({"かんじの問題", "じかんの問題"}, Listed(ed))
                                  ' Typing alone refilters the list. かん begins かんじのもんだい but only
                                  ' appears inside じかんのもんだい, so the default match is on the start
                                  ' of the reading.
                                  ed.txtKana.Text = "かん"
                                  Assert.Equal({"かんじの問題"}, Listed(ed))
                                  ' With radBubun checked and the search run, かん found anywhere in
                                  ' the reading lists both questions again.
                                  ed.radBubun.Checked = True
                                  ed.btnSearch.PerformClick()
                                  Assert.Equal({"かんじの問題", "じかんの問題"}, Listed(ed))
                                  ed.txtKana.Text = ""
                                  ' Index 1 of the type list is type 2, whose only question is
                                  ' 数学の問題.
                                  ed.cboType.SelectedIndex = 1
                                  Assert.Equal({"数学の問題"}, Listed(ed))
                              End Sub)
    End Sub

    <Fact>
    Public Sub NewQuestionIsSavedAndShownInTheMainWindow()
        ' The existing question has rank 2, which sits at index 1 of both rank lists.
        AddQuiz(1, 1, 2, "前からある問題", "まえ", "一")
        Dim f As main = StartMain()
        f.cboRank.SelectedIndex = 1
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        Dim rank As String = Nothing
        InEditor(f, Sub(ed)
                        ' The new-question dialog opens with the editor's rank, so its combo shows
                        ' 中級; this is checked after the editor has closed.
                        ed.cboRank.SelectedIndex = 1
                        Modal(Of edit_input)(Sub() ed.btnNew.PerformClick(), Sub(inp)
                                                                                 rank = inp.cboRank.SelectedItem
                                                                                 inp.txtBody.Text = "新しい問題"
                                                                                 inp.txtKana.Text = "あたらしい"
                                                                                 inp.txtAnswer.Text = "新しい答え"
                                                                                 inp.btnOK.PerformClick()
                                                                             End Sub)
                        ' The new question is listed at once, after the existing one.
                        Assert.Equal({"前からある問題", "新しい問題"}, Listed(ed))
                    End Sub)
        Assert.Equal("中級", rank)
        Assert.Contains("新しい答え", web.Html)
        ' The value 2,1,2,2 traces the insert. One row with QUIZ_ID 1 and PRINT_SEQ 1 gives 2 and
        ' 2, type 1 is the editor's first type, and rank 2 comes from the dialog.
        Assert.Equal({"2,1,2,2"}, Query(Db(), "SELECT QUIZ_ID || ',' || TYPE_ID || ',' || RANK_ID || ',' || PRINT_SEQ AS V FROM MASTER WHERE QUIZ_ID = 2"))
        ' The saved user must match the text that userid.gid holds in the working folder.
        Assert.Equal({IO.File.ReadAllText("userid.gid")}, Query(Db(), "SELECT UPDATE_USER_ID AS V FROM BODY WHERE QUIZ_ID = 2"))
    End Sub

    <Fact>
    Public Sub EditChangesTheQuestionAndCancelKeepsIt()
        AddQuiz(1, 1, 1, "古い問題", "ふるい", "一")
        Dim before As String = Nothing
        InEditor(StartMain(), Sub(ed)
                                  ed.lstBody.SelectedIndex = 0
                                  Modal(Of edit_input)(Sub() ed.btnEdit.PerformClick(), Sub(inp)
                                                                                            ' The dialog opened with btnEdit starts with the
                                                                                            ' selected question's current text.
                                                                                            before = inp.txtBody.Text
                                                                                            inp.txtBody.Text = "直した問題"
                                                                                            inp.btnOK.PerformClick()
                                                                                        End Sub)
                                  ed.lstBody.SelectedIndex = 0
                                  ' Raise calls the protected OnDoubleClick, which fires the
                                  ' list's DoubleClick as a user would. This route must open the
                                  ' same dialog.
                                  Modal(Of edit_input)(Sub() Raise(ed.lstBody, "OnDoubleClick", EventArgs.Empty), Sub(inp)
                                                                                                                      inp.txtBody.Text = "捨てる問題"
                                                                                                                      inp.btnCancel.PerformClick()
                                                                                                                  End Sub)
                                  ' Cancel discarded 捨てる問題. The single BODY row checked afterwards
                                  ' shows that OK updated the question in place rather than adding
                                  ' one.
                                  Assert.Equal({"直した問題"}, Listed(ed))
                              End Sub)
        Assert.Equal("古い問題", before)
        Assert.Equal({"直した問題"}, Query(Db(), "SELECT BODY AS V FROM BODY"))
    End Sub

    <Fact>
    Public Sub EachListedQuestionOpensItselfWhenARowCannotBeRead()
        AddQuiz(1, 1, 1, "あの問題", "あ", "一")
        AddQuiz(2, 1, 1, "いの問題", "い", "二")
        ' Question 2 is given a NULL PRINT_SEQ, a value the list must cope with.
        Query(Db(), "UPDATE MASTER SET PRINT_SEQ = NULL WHERE QUIZ_ID = 2")
        InEditor(StartMain(), Sub(ed)
                                  ed.lstBody.SelectedIndex = ed.lstBody.Items.Count - 1
                                  Modal(Of edit_input)(Sub() ed.btnEdit.PerformClick(), Sub(inp)
                                                                                            ' The last listed item must still open with its own
                                                                                            ' body.
                                                                                            Assert.Equal(ed.lstBody.SelectedItem, inp.txtBody.Text)
                                                                                            inp.btnCancel.PerformClick()
                                                                                        End Sub)
                              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksThenMarksAndClosingPurges()
        AddQuiz(1, 1, 1, "消す問題", "けす", "一")
        AddQuiz(2, 1, 1, "残す問題", "のこす", "二")
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        InEditor(f, Sub(ed)
                        ed.lstBody.SelectedIndex = 0
                        ' The message box is told apart from other open forms by its class name.
                        ' Answering No must leave both questions.
                        Modal(Of Form)(Sub() ed.btnDelete.PerformClick(), Sub(mb) mb.DialogResult = DialogResult.No, "MessageBoxForm")
                        Assert.Equal({"残す問題", "消す問題"}, Listed(ed))
                        ed.lstBody.SelectedIndex = 1
                        Modal(Of Form)(Sub() ed.btnDelete.PerformClick(), Sub(mb) mb.DialogResult = DialogResult.Yes, "MessageBoxForm")
                        Assert.Equal({"残す問題"}, Listed(ed))
                        ' While the editor is open, the deleted question is only flagged: its KANA
                        ' row is still there with DELETE_FLAG 1.
                        Assert.Equal({"1"}, Query(Db(), "SELECT DELETE_FLAG AS V FROM KANA WHERE QUIZ_ID = 1"))
                    End Sub)
        ' After closing, the UNION over MASTER and ANSWER yields only id 2, so question 1's rows
        ' in those tables have been removed.
        Assert.Equal({"2"}, Query(Db(), "SELECT QUIZ_ID AS V FROM MASTER UNION SELECT QUIZ_ID FROM ANSWER"))
        ' The main window's detail no longer shows the deleted question.
        Assert.DoesNotContain("消す問題", web.Html)
    End Sub
End Class
