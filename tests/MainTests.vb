Imports bakates_guide

Public Class MainTests
    Inherits ProgramTest

    Private Function StartMain() As main
        Dim f As main = bakates_guide.My.MyProject.Forms.main
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub StartReadsListsAndSettingsAndMakesUserId()
        Dim f As main = StartMain()
        Assert.Equal({"国語", "数学", "英語"}, f.cboType.Items.Cast(Of String))
        Assert.Equal({"初級", "中級", "上級"}, f.cboRank.Items.Cast(Of String))
        Assert.Equal(1.0, f.Opacity)
        Assert.True(f.SizeMediumTSMI.Checked)
        Assert.Equal(32, IO.File.ReadAllText("userid.gid").Length)
    End Sub

    <Fact>
    Public Sub SearchMatchesKanaAndBodyInAnyWidth()
        AddQuiz(1, 1, 1, "漢字の問題", "かんじのもんだい", "答え一")
        AddQuiz(2, 1, 1, "ｺﾀｴﾅｻｲ400", "こたえなさい", "答え二")
        Dim f As main = StartMain()
        Dim web As HtmlCatcher = HtmlCatcher.Attach(f.webDetail)
        f.txtKana.Text = "カンジ"
        Assert.Contains("漢字の問題", web.Html)
        Assert.DoesNotContain("ｺﾀｴﾅｻｲ400", web.Html)
        f.txtKana.Text = "４００"
        Assert.Contains("ｺﾀｴﾅｻｲ400", web.Html)
    End Sub
End Class
