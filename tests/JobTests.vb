Imports System.IO
Imports System.Xml

Public Class JobTests
    Implements IClassFixture(Of StubFixture)

    ''' <summary>
    ''' M is the single default FrmMain instance. Every test in the class shares it, so control
    ''' values left by one test carry into the next unless the constructor below resets them.
    ''' </summary>
    Private ReadOnly M As FrmMain = Forms.FrmMain

    ''' <summary>
    ''' xUnit builds a new JobTests for each fact, so these resets run before every test. The
    ''' fixture argument is not used here; taking it makes xUnit create the StubFixture before any
    ''' test in the class runs.
    ''' </summary>
    Public Sub New(ByVal stub As StubFixture)
        M.Show()
        M.SleepPages.Value = 1000
        M.SleepTimes.Value = 0
        M.GetMaxPage.Value = 3
        ' An empty save path means no result file is written unless a test sets one, as
        ' SavingIsRefusedWhileUnregistered does.
        M.SaveFilePath.Text = ""
        M.ListView1.Items.Clear()
    End Sub

    Private Function KeywordFile(ByVal ParamArray keywords As String()) As String
        Dim file As String = Path.GetTempFileName()
        ' Keywords are joined by LF with a trailing LF and written in the system default encoding.
        ' The last case of EveryOtherEngineFindsTheNumbersOfMatchingPages covers a file without
        ' the final line end.
        IO.File.WriteAllText(file, String.Join(vbLf, keywords) & vbLf, Text.Encoding.Default)
        Return file
    End Function

    ''' <summary>
    ''' Start is clicked and the job is treated as finished once ToolStripButton2 is enabled again,
    ''' waiting up to 120 seconds. Column 1 is returned sorted, so discovery order does not matter.
    ''' A number listed twice stays twice, so comparing with an expected array also checks that each
    ''' number appears once.
    ''' </summary>
    Private Function RunJob(ByVal tab As Integer) As String()
        M.ListView1.Items.Clear()
        M.TabControl1.SelectedIndex = tab
        M.ToolStripButton2.PerformClick()
        ' Pump returns the condition's final value, so a job still running after the timeout fails
        ' here rather than returning a partial list.
        Assert.True(Pump(Function() M.ToolStripButton2.Enabled, 120))
        Dim found As New List(Of String)
        For Each item As ListViewItem In M.ListView1.Items
            found.Add(item.SubItems(1).Text)
        Next
        found.Sort()
        Return found.ToArray()
    End Function

    ''' <summary>
    ''' Columns 2 to 4 are joined with "|", so a row with all three empty gives "||". The function
    ''' returns Nothing if no row has that number.
    ''' </summary>
    Private Function Row(ByVal number As String) As String
        For Each item As ListViewItem In M.ListView1.Items
            If item.SubItems(1).Text = number Then Return String.Join("|", {item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(4).Text})
        Next
        Return Nothing
    End Function

    Private Sub PageList(ByVal url As String, ByVal first As Integer, ByVal last As Integer, ByVal listedPagesOnly As Boolean)
        M.PageURL.Text = url
        M.StartID.Value = first
        M.OverID.Value = last
        M.IfGetNextPageUrl.Checked = listedPagesOnly
        M.URLTemp.Text = "detail_"
    End Sub

    <Fact>
    Public Sub KeywordSearchOnBaiduListsEachNumberOnceAndSavesResumePoint()
        Dim file As String = KeywordFile("上海 服装公司 手机号码", "杭州 茶叶公司")
        M.KeyWordFilePath.Text = file
        M.SelectType.SelectedIndex = 0
        ' Two keywords give six numbers here. Because RunJob keeps duplicates, equality also shows
        ' that no number was listed twice.
        Assert.Equal({"13512340001", "13800131234", "13800139999", "13905712345", "15800002222", "15800003333"}, RunJob(0))
        Assert.Contains("任务搜索完成", M.TextBox1.Text)
        Assert.StartsWith("任务搜索完成", M.txtbar.Text)
        Assert.Equal("100%", M.TxtBar2.Text)
        Dim plan As New XmlDocument
        ' The plan file in the startup folder records the keyword file, the row count (2, one per
        ' keyword line) and the chosen engine's text.
        plan.Load(Path.Combine(Application.StartupPath, "DalvaBexPlan.xml"))
        Assert.Equal(file, plan.SelectSingleNode("DalvaBex/ItemFilePath").InnerText)
        Assert.Equal("2", plan.SelectSingleNode("DalvaBex/ItemRows").InnerText)
        Assert.Equal(M.SelectType.Text, plan.SelectSingleNode("DalvaBex/SelectType").InnerText)
    End Sub

    <Fact>
    Public Sub EveryOtherEngineFindsTheNumbersOfMatchingPages()
        M.KeyWordFilePath.Text = KeywordFile("上海 网络公司 手机号码")
        ' Indexes 1 to 5 of SelectType are each run against the same keyword and must all yield
        ' the same two numbers.
        For engine As Integer = 1 To 5
            M.SelectType.SelectedIndex = engine
            Assert.Equal({"13905710088", "15012345555"}, RunJob(0))
        Next
        ' A file of one keyword with no line end.
        M.KeyWordFilePath.Text = Path.GetTempFileName()
        ' File.WriteAllText without an encoding writes UTF-8 with no BOM, unlike KeywordFile, and
        ' leaves no trailing line end.
        File.WriteAllText(M.KeyWordFilePath.Text, "上海 网络公司 手机号码")
        Assert.Equal({"13905710088", "15012345555"}, RunJob(0))
    End Sub

    <Fact>
    Public Sub WatchdogRestartsAStalledJobOnceAMinuteAndLeavesAProgressingOneAlone()
        ' The fields are private instance fields of FrmGet, so they are reached by reflection.
        ' FieldInfo.SetValue does not convert types, which is why the values below are passed
        ' through CShort.
        Dim watchdog As Func(Of String, Reflection.FieldInfo) = Function(name) GetType(FrmGet).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        M.SelectType.SelectedIndex = 0
        M.SleepPages.Value = 0
        M.SleepTimes.Value = 2
        M.TabControl1.SelectedIndex = 0

        ' Each keyword ends on its first page; the countdown nears its end with one retry left.
        M.KeyWordFilePath.Text = KeywordFile("上海 服装公司 手机号码", "上海 网络公司 手机号码", "杭州 茶叶公司")
        M.ToolStripButton2.PerformClick()
        ' The fields are set right after start, while the job is already running on FrmGet.
        watchdog("TimerRunInt").SetValue(Forms.FrmGet, CShort(57))
        watchdog("RetryNum").SetValue(Forms.FrmGet, CShort(9))
        Assert.True(Pump(Function() M.ToolStripButton2.Enabled))
        Assert.StartsWith("任务搜索完成", M.txtbar.Text)

        ' The countdown has run out during a pause, with two retries left: one restart is due.
        M.KeyWordFilePath.Text = KeywordFile("上海 服装公司 手机号码", "杭州 茶叶公司")
        M.ToolStripButton2.PerformClick()
        ' This Pump result is not asserted; it only waits for the pause text before the countdown
        ' is changed.
        Pump(Function() M.TextBox1.Text.Contains("暂停"))
        watchdog("TimerRunInt").SetValue(Forms.FrmGet, CShort(61))
        watchdog("RetryNum").SetValue(Forms.FrmGet, CShort(8))
        ' Split on the keyword yields two pieces only if that text occurs exactly once in the log.
        Assert.True(Pump(Function() M.ToolStripButton2.Enabled))
        Assert.StartsWith("任务搜索完成", M.txtbar.Text)
        ' The replaced worker ends, so the second keyword is searched once after the restart.
        Assert.Equal(2, Split(M.TextBox1.Text, "杭州 茶叶公司").Length)
    End Sub

    <Fact>
    Public Sub PageListScansLinkedPagesOrTheListingPagesThemselves()
        PageList("http://shop.example/list_{page}.html", 1, 2, False)
        ' With listedPagesOnly False, links found on listing pages 1 and 2 are followed, giving
        ' ten numbers.
        Assert.Equal({"13512349999", "13800131234", "13905710088", "13912340011", "15012345555", "15800002222", "15912345678", "17765432100", "18620005678", "18766660001"}, RunJob(1))
        PageList("http://shop.example/list_{page}.html", 1, 2, True)
        ' With True, only the two listing pages themselves are scanned, giving two.
        Assert.Equal({"13512340001", "18655550002"}, RunJob(1))
    End Sub

    <Fact>
    Public Sub NumberGetsCardTypeProvinceAndCityFromSegmentTable()
        PageList("http://shop.example/detail_{page}.html", 2, 2, True)
        RunJob(1)
        Assert.Equal("联通如意通卡|广东|广州", Row("18620005678"))
        ' A number whose segment is not in the table yields three empty columns.
        Assert.Equal("||", Row("15912345678"))
    End Sub

    <Fact>
    Public Sub NumberMissingFromTableIsLookedUpOnline()
        PageList("http://shop.example/detail_{page}.html", 1, 1, True)
        RunJob(1)
        Assert.Equal("移动动感地带卡|江苏|南京", Row("15800002222"))
    End Sub

    <Fact>
    Public Sub StopEndsRunningJobAndReenablesStart()
        M.KeyWordFilePath.Text = KeywordFile("上海 服装公司 手机号码", "杭州 茶叶公司")
        M.SelectType.SelectedIndex = 2
        M.SleepPages.Value = 0
        M.SleepTimes.Value = 2
        M.TabControl1.SelectedIndex = 0
        M.ToolStripButton2.PerformClick()
        ' Waiting for the pause text places the stop between searches, and the row count is taken
        ' at that moment.
        Assert.True(Pump(Function() M.TextBox1.Text.Contains("暂停")))
        Dim listed As Integer = M.ListView1.Items.Count
        M.ToolStripButton3.PerformClick()
        Assert.True(M.ToolStripButton2.Enabled)
        Assert.False(M.ToolStripButton3.Enabled)
        Assert.False(Mod_Main.StopSearchTrue)
        ' Pump with a condition that is never true simply processes messages for five seconds. Any
        ' work still queued by the job would then reach the log or list before the checks below.
        Pump(Function() False, 5)
        Assert.DoesNotContain("任务搜索完成", M.TextBox1.Text)
        Assert.Equal(listed, M.ListView1.Items.Count)
    End Sub

    <Fact>
    Public Sub SavingIsRefusedWhileUnregistered()
        Dim save As String = Path.Combine(Path.GetTempPath(), "bravelin-save.txt")
        ' Deleting first ensures the Exists check reflects only this run.
        File.Delete(save)
        M.SaveFilePath.Text = save
        PageList("http://shop.example/list_{page}.html", 1, 2, True)
        Assert.Equal({"13512340001", "18655550002"}, RunJob(1))
        Assert.False(File.Exists(save))
    End Sub

    <Fact>
    Public Sub LoginIsRefusedAndLeavesProgramUnregistered()
        Dim f As FrmLogin = Forms.FrmLogin
        f.Show()
        ' The login button is clicked with the form's fields as they open.
        f.Button1.PerformClick()
        Assert.False(Mod_Main.SoftRegTrue)
        Assert.False(f.Visible)
        Assert.True(M.ToolStripButton12.Visible)
        f.Close()
    End Sub
End Class
