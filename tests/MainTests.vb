Imports bakates_guide

''' <summary>
''' Every test except the last starts the main form with StartMain and checks it through its
''' controls, its menu items and the HTML caught from its browser controls.
''' </summary>
Public Class MainTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartReadsListsAndSettingsAndMakesUserId()
        Dim f As main = StartMain()
        Assert.Equal({"国語", "数学", "英語"}, f.cboType.Items.Cast(Of String))
        Assert.Equal({"初級", "中級", "上級"}, f.cboRank.Items.Cast(Of String))
        Assert.Equal(1.0, f.Opacity)
        Assert.True(f.SizeMediumTSMI.Checked)
        ' The user id file must hold exactly 32 characters after the first start.
        Assert.Equal(32, IO.File.ReadAllText("userid.gid").Length)
    End Sub

    <Fact>
    Public Sub StartsOpaqueWithoutSettingsFile()
        ' With Setting.xml deleted, the form must fall back to full opacity instead of failing.
        IO.File.Delete("Setting.xml")
        Assert.Equal(1.0, StartMain().Opacity)
    End Sub

    <Fact>
    Public Sub ChoosingTypeAndRankCopiesTheirQuestions()
        AddQuiz(1, 1, 1, "国語の初級", "こくご", "一")
        ' This quiz is added with 2 and 3 where the first uses 1 and 1, and the test relies on
        ' type index 1 and rank index 2 selecting it.
        AddQuiz(2, 2, 3, "数学の上級", "すうがく", "二")
        Dim f As main = StartMain()
        ' At start only the first type and rank are selected, so only the 国語 初級 question is copied
        ' into TEMPORARY, read through the form's connMem field.
        Assert.Equal({"国語の初級"}, Query(Field(f, "connMem"), "SELECT BASE_BODY AS V FROM TEMPORARY"))
        f.cboType.SelectedIndex = 1
        f.cboRank.SelectedIndex = 2
        Assert.Equal({"数学の上級"}, Query(Field(f, "connMem"), "SELECT BASE_BODY AS V FROM TEMPORARY"))
    End Sub

    <Fact>
    Public Sub SearchMatchesKanaAndBodyInAnyWidthByPrefixOrPart()
        AddQuiz(1, 1, 1, "漢字の問題", "かんじのもんだい", "答え一")
        ' The body is in half-width katakana with ASCII digits, so the later full-width "４００"
        ' search can only match if width is ignored.
        AddQuiz(2, 1, 1, "ｺﾀｴﾅｻｲ400", "こたえなさい", "答え二")
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        f.txtKana.Text = "カンジ"
        Assert.Contains("漢字の問題", web.Html)
        Assert.DoesNotContain("ｺﾀｴﾅｻｲ400", web.Html)
        f.txtKana.Text = "４００"
        Assert.Contains("ｺﾀｴﾅｻｲ400", web.Html)
        ' もんだい sits in the middle of the kana reading, so it matches in part mode and must stop
        ' matching once prefix mode is chosen.
        f.txtKana.Text = "もんだい"
        Assert.Contains("漢字の問題", web.Html)
        f.radPrefixMatching.Checked = True
        Assert.DoesNotContain("漢字の問題", web.Html)
        ' In prefix mode, half-width ｺﾀｴ matches the start of both the body and the reading of the
        ' second question.
        f.txtKana.Text = "ｺﾀｴ"
        Assert.Contains("ｺﾀｴﾅｻｲ400", web.Html)
    End Sub

    <Fact>
    Public Sub SortsByQuestionUpOrDown()
        AddQuiz(1, 1, 1, "いの問題", "い", "一")
        ' あの問題 has the higher id but must still come first in ascending order, so the order comes
        ' from the question text, not from insertion.
        AddQuiz(2, 1, 1, "あの問題", "あ", "二")
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        f.txtKana.Text = "の"
        Assert.True(web.Html.IndexOf("あの問題") < web.Html.IndexOf("いの問題"))
        f.radDescendingOrder.Checked = True
        Assert.True(web.Html.IndexOf("あの問題") > web.Html.IndexOf("いの問題"))
    End Sub

    <Fact>
    Public Sub ClearButtonAndEscapeEmptyTheSearch()
        AddQuiz(1, 1, 1, "漢字", "かんじ", "答え")
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        f.txtKana.Text = "ない"
        Assert.DoesNotContain("漢字", web.Html)
        f.btnClear.PerformClick()
        Assert.Equal("", f.txtKana.Text)
        Assert.Contains("漢字", web.Html)
        f.txtKana.Text = "ない"
        ' Escape is sent through the text box's OnKeyDown, because setting Text does not produce a
        ' key press.
        Raise(f.txtKana, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.Equal("", f.txtKana.Text)
    End Sub

    <Fact>
    Public Sub FontSizeMenuSetsTheListFont()
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        f.SizeLargeTSMI.PerformClick()
        ' Only the text after the last <style> is checked, so the assertion sees the most recent
        ' stylesheet rather than an earlier one.
        Assert.Contains("font-size: 20px", web.Html.Substring(web.Html.LastIndexOf("<style>")))
        f.SizeSmallTSMI.PerformClick()
        Assert.Contains("font-size: 12px", web.Html.Substring(web.Html.LastIndexOf("<style>")))
        Assert.True(f.SizeSmallTSMI.Checked)
        Assert.False(f.SizeLargeTSMI.Checked)
    End Sub

    <Fact>
    Public Sub TopMostMenuToggles()
        Dim f As main = StartMain()
        f.TopmostTSMI.PerformClick()
        Assert.True(f.TopMost)
        Assert.True(f.TopmostTSMI.Checked)
        f.TopmostTSMI.PerformClick()
        Assert.False(f.TopMost)
    End Sub

    <Fact>
    Public Sub TransparencyWindowSetsOpacity()
        Dim f As main = StartMain()
        f.TransTSMI.PerformClick()
        ' The default form instance is the one the menu item shows, so its controls can be read
        ' here.
        Dim t As trans = bakates_guide.My.MyProject.Forms.trans
        Assert.True(t.Visible)
        Assert.Equal(100, t.trcTransparency.Value)
        t.trcTransparency.Value = 40
        ' Setting Value in code does not raise the TrackBar Scroll event, so OnScroll is called
        ' directly. A value of 40 must give an opacity of 0.4 and the label "40%".
        Raise(t.trcTransparency, "OnScroll", EventArgs.Empty)
        Assert.Equal(0.4, f.Opacity, 2)
        Assert.Equal("40%", t.lblTransparency.Text)
    End Sub

    <Fact>
    Public Sub ToolTipMenuToggles()
        Dim f As main = StartMain()
        f.ToolChipTSMI.PerformClick()
        Assert.True(f.BakatesToolTip.Active)
        Assert.True(f.ToolChipTSMI.Checked)
        f.ToolChipTSMI.PerformClick()
        Assert.False(f.BakatesToolTip.Active)
    End Sub

    <Fact>
    Public Sub ClosingKeepsSettingsForTheNextStart()
        Dim f As main = StartMain()
        f.SizeLargeTSMI.PerformClick()
        f.TopmostTSMI.PerformClick()
        f.ToolChipTSMI.PerformClick()
        f.setSukesuke(0.7)
        f.radPrefixMatching.Checked = True
        f.radDescendingOrder.Checked = True
        ' Closing the form must save every changed setting, because the next StartMain has to read
        ' them all back.
        f.Close()
        f = StartMain()
        Assert.True(f.SizeLargeTSMI.Checked)
        Assert.True(f.TopMost)
        Assert.True(f.BakatesToolTip.Active)
        Assert.Equal(0.7, f.Opacity, 2)
        Assert.True(f.radPrefixMatching.Checked)
        Assert.True(f.radDescendingOrder.Checked)
    End Sub

    <Fact>
    Public Sub AboutWindowShowsItsPage()
        Dim f As main = StartMain()
        ' The catcher is attached before the click, so the page loaded when the window opens is
        ' captured.
        Dim web As HtmlCatcher = HtmlCatcher.Attach(bakates_guide.My.MyProject.Forms.About.AboutWebBrowser)
        f.AboutTSMI.PerformClick()
        Assert.True(bakates_guide.My.MyProject.Forms.About.Visible)
        Assert.Contains("バカテス教科書ガイド", web.Html)
    End Sub

    <Fact>
    Public Sub HowToWindowShowsItsPage()
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(bakates_guide.My.MyProject.Forms.help.HelpWebBrowser)
        f.HowToTSMI.PerformClick()
        Assert.True(bakates_guide.My.MyProject.Forms.help.Visible)
        Assert.Contains("使い方", web.Html)
    End Sub

    <Fact>
    Public Sub ExitButtonAndMenuCloseTheWindow()
        Dim f As main = StartMain()
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
        ' The exit button must also save the settings file.
        Assert.True(IO.File.Exists("Setting.xml"))
        f = StartMain()
        f.ExitTSMI.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub RoundsUpAndDownAwayFromAndTowardZero()
        ' ToRoundUp moves away from zero (1.231 to 1.24, and -1.231 to -1.24). ToRoundDown moves
        ' toward zero (1.239 to 1.23, and -1.239 to -1.23). All are compared to 10 decimal places.
        Assert.Equal(1.24, SolmeTix.Common.Functions.ToRoundUp(1.231, 2), 10)
        Assert.Equal(-1.24, SolmeTix.Common.Functions.ToRoundUp(-1.231, 2), 10)
        Assert.Equal(1.23, SolmeTix.Common.Functions.ToRoundDown(1.239, 2), 10)
        Assert.Equal(-1.23, SolmeTix.Common.Functions.ToRoundDown(-1.239, 2), 10)
    End Sub
End Class
