Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Data.OleDb

''' <summary>
''' Runs one collection job on a background thread, driven by the public fields the caller sets
''' before showing the form. Load calls Go, which starts a one-second timer and a thread running
''' SearchList. SearchList builds each listing URL from PageURL and sends the fetched page either to
''' SearchNextPage, which fetches every linked page, or straight to ViewMobile. ViewMobile matches
''' numbers and resolves their details from the local table or an online page. AddItem is the single
''' route to FrmMain's controls: it moves each update onto the UI thread, skips duplicates and saves
''' each new number to file.
''' </summary>
Public Class FrmGet2
    ''' <summary>
    ''' Every {page} is replaced by the loop counter, e.g. list_{page}.html with i = 3 gives
    ''' list_3.html.
    ''' </summary>
    Public PageURL As String '采集页面翻页地址转换
    Public StartID As Integer '起始ID
    Public OverID As Integer '结束ID
    Public StepID As Integer '步长
    ''' <summary>
    ''' False means each listing page is mined for links and the linked pages are scanned; True
    ''' means the listing page itself is scanned.
    ''' </summary>
    Public IfGetNextPageUrl As Boolean '采集下一页地址
    Public URLTemp As String '临时URL地址
    ''' <summary>
    ''' Pause threshold checked in sleep after incrementing, so a value of 10 pauses once every 11
    ''' fetched pages.
    ''' </summary>
    Public SleepPages As Short '采集过的页数
    Public SleepTimes As Short '采集过的时间
    Public SaveFilePath As String '保存到文件的名称
    Private GetPages As Short '临时采集的页数
    Private h, m, s As Integer '时 分 秒
    Private DoTimes As String '运行的时间
    ''' <summary>
    ''' Incremented only for numbers not already listed, so the first ListView column runs without
    ''' gaps.
    ''' </summary>
    Private AllGetNum As Long '采集到的序号
    Private HrefFlag As String '采集标志

    Private T As Thread '创建X线程Thread("MobileSearchList")执行采集代码,一定要引入命名空间

    Public aspcookies2 As String = "" '针对ASP的cookies
    Public PageCharset2 As String '采集页面编码方式

    Delegate Sub AddItemCallback(ByVal StrType As String, ByVal Str1 As String, ByVal Str2 As String)

    ''' <summary>
    ''' Worker-thread calls find InvokeRequired true and block in Invoke until the UI thread has run
    ''' the same call, so FrmMain is only touched on the UI thread and in call order.
    ''' </summary>
    Private Sub AddItem(ByVal StrType As String, ByVal Str1 As String, ByVal Str2 As String)
        On Error Resume Next
        ' After Stop the abort wakes the worker under Mono; an Invoke posted while the form closes
        ' is never run and would leave the worker waiting for good.
        If Mod_Main.StopSearchTrue = False Then : Exit Sub : End If
        If TextBox1.InvokeRequired Then '要实现多线程安全地调用控件必须加入的代码
            Dim Add As New AddItemCallback(AddressOf AddItem)
            TextBox1.Invoke(Add, StrType, Str1, Str2) '通过再次调用自己解决多线程安全问题
        Else
            Select Case StrType
                Case "状态"
                    ' The log is wiped once it passes 2,500,000 characters, which keeps its size
                    ' near that limit plus one line.
                    If FrmMain.TextBox1.TextLength > 2500000 Then : FrmMain.TextBox1.Clear() : End If '防止内存不足
                    FrmMain.TextBox1.Text = FrmMain.TextBox1.Text & vbCrLf & Str1
                    FrmMain.TextBox1.SelectionStart = FrmMain.TextBox1.Text.Length
                    FrmMain.TextBox1.ScrollToCaret()
                Case "显示"
                    Dim i As Integer
                    ' Linear scan of column 1, so each number is listed, counted and saved once
                    ' however many pages contain it; the cost grows with the list.
                    For i = 0 To FrmMain.ListView1.Items.Count - 1
                        If Str1 = FrmMain.ListView1.Items(i).SubItems(1).Text Then : Exit Sub : End If '相同的记录不再写入
                    Next
                    AllGetNum = AllGetNum + 1
                    Dim mItem As ListViewItem = FrmMain.ListView1.Items.Add(CStr(AllGetNum), 0)
                    mItem.SubItems.Add(Str1)
                    ' Str2 must hold five fields separated by |||, in the order ViewMobile builds
                    ' them: card type, province, city, page title, URL.
                    Dim TempArr() As String = Split(Str2, "|||")
                    mItem.SubItems.Add(TempArr(0))
                    mItem.SubItems.Add(TempArr(1))
                    mItem.SubItems.Add(TempArr(2))
                    mItem.SubItems.Add(TempArr(3))
                    mItem.SubItems.Add(TempArr(4))
                    ' Reached only after the duplicate check, so the file never gets a number
                    ' twice from one run.
                    Call saveTotxt(Str1)
                Case "完成"
                    ' Stopping the timer leaves DoTimes holding the final elapsed time shown in
                    ' the status bar.
                    TimerStart.Enabled = False
                    FrmMain.txtbar.Text = "任务搜索完成,用时: " & DoTimes
                    FrmMain.TextBox1.Text = FrmMain.TextBox1.Text & vbCrLf & "任务搜索完成: " & Now()
                    FrmMain.ToolStripButton2.Enabled = True
                    FrmMain.ToolStripButton3.Enabled = False
                Case "载入"
            End Select
        End If
    End Sub

    Private Sub saveTotxt(ByVal mobile As String)
        On Error Resume Next
        ' Rows still appear when any of these checks fails; only the file write is skipped.
        If Mod_Main.SoftRegTrue = False Or Mod_Main.DalvaBexTrue = False Then : Exit Sub : End If
        If SaveFilePath = "" Then : Exit Sub : End If
        Dim SumGet As SumGetCls = New SumGetCls
        SumGet.TextWrite(mobile, SaveFilePath, 1)
    End Sub

    Private Sub FrmGet2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' T is Nothing if the form closes before Go has run; On Error Resume Next ignores that
        ' call.
        T.Abort() '关闭多线程
    End Sub

    Private Sub FrmGet2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The job starts the moment the form loads, so every public field must already be set.
        Call Go() '开始采集 
    End Sub

    Private Sub Go()
        On Error Resume Next
        FrmMain.TextBox1.Text = "任务开始运行: " & Now()
        TimerStart.Enabled = True '启动计时工具

        ' HrefFlag is set before the thread starts because SearchList reads it on that thread.
        If IfGetNextPageUrl = False And URLTemp <> "" Then : HrefFlag = URLTemp : Else : HrefFlag = Nothing : End If '设置采集的标志

        T = New Thread(New ThreadStart(AddressOf SearchList)) '创建一个SearchList线程
        T.Name = "MobileSearchList"
        T.IsBackground = True '设置为后台线程(主线程关闭后自动关闭本线程) 
        T.Start() '启动线程
    End Sub

    Private Sub SearchList() '采集的主程序
        On Error Resume Next
        Dim HtmlCode, Title1, ListUrl As String
        Dim SumGet As SumGetCls
        Dim i As Integer
        ' StepID must be nonzero and point toward OverID; e.g. 1 to 5 step 2 visits 1, 3 and 5.
        For i = StartID To OverID Step StepID '步长
            ' Checked before every page; a False value leaves the loop by Exit Sub, so the
            ' completion message is not sent.
            If Mod_Main.StopSearchTrue = False Then : Exit Sub : End If
            ListUrl = Replace(PageURL, "{page}", CStr(i)) '构建导航页ID实际网址
            AddItem("状态", Now() & " 导航页网址：" & ListUrl, "")
            SumGet = New SumGetCls '导航页转换
            ' A non-empty aspcookies2 selects the cookie-carrying fetch; both paths use
            ' PageCharset2.
            If aspcookies2 <> "" Then : HtmlCode = SumGet.GetHtmlCode(ListUrl, PageCharset2, aspcookies2, "") : Else : HtmlCode = SumGet.GetPageCode(ListUrl, PageCharset2, 120000, False, "", 0, "", "", "", Nothing) : End If
            Title1 = SumGet.GetContent(HtmlCode, "<title>", "</title>", 0) '标题
            If IFTry = True Then : AddItem("状态", Now() & " 导航页源码：" & vbCrLf & vbCrLf & HtmlCode & vbCrLf & vbCrLf, "") : End If
            If IfGetNextPageUrl = False Then '判断是否采集翻页的地址
                Call SearchNextPage(HtmlCode, ListUrl, HrefFlag) '采集翻页得地址
            Else '采集内容页
                Call ViewMobile(HtmlCode, ListUrl, Title1)
            End If
            ' Listing pages count toward the pause threshold as well as the linked pages.
            Call sleep() '执行判断,判断是否执行暂停
        Next
        AddItem("完成", "", "") '执行完毕!!!
    End Sub

    Private Sub SearchNextPage(ByVal HtmlCode As String, ByVal URL As String, ByVal FlagStr As String)
        On Error Resume Next
        If Mod_Main.StopSearchTrue = False Then : Exit Sub : End If
        If HtmlCode = "" Then : Exit Sub : End If
        Dim HrefTable As Hashtable '采集数据缓存
        Dim SumGet As SumGetCls = New SumGetCls
        ' The link table is used by key, so each distinct URL is fetched once per listing page, in
        ' Hashtable order.
        HrefTable = SumGet.GetHrefA(HtmlCode, URL, FlagStr)
        '可以枚举访问数组集合
        Dim de As DictionaryEntry
        Dim PageUrl1, Str1, Title1 As String
        For Each de In HrefTable
            PageUrl1 = CStr(de.Key)
            If PageUrl1 <> "" Then '确定内容页的地址
                AddItem("状态", Now() & " 特定页网址：" & PageUrl1, "") '显示状态
                If aspcookies2 <> "" Then : Str1 = SumGet.GetHtmlCode(PageUrl1, PageCharset2, aspcookies2, "") : Else : Str1 = SumGet.GetPageCode(PageUrl1, PageCharset2, 120000, False, "", 0, "", "", "", Nothing) : End If
                Title1 = SumGet.GetContent(Str1, "<title>", "</title>", 0) '标题
                Call ViewMobile(Str1, PageUrl1, Title1) '处理内容页
                ' Each linked page counts toward the throttle, so a listing page with many links
                ' can pause partway through.
                Call sleep() '执行判断,判断是否执行暂停
            End If
        Next
        HrefTable.Clear()
    End Sub

    Private Sub ViewMobile(ByVal HtmlCode1 As String, ByVal url As String, ByVal PageTitle1 As String)
        On Error Resume Next
        If HtmlCode1 = "" Then : Exit Sub : End If
        Dim ContentStr As String = ""
        Dim SumGet As SumGetCls '定义获取信息的类
        SumGet = New SumGetCls '产生实例
        If InStr(url, "baidu.com") > 0 Then
            ContentStr = SumGet.GetContent(HtmlCode1, "<div id=""content_left"">", "<div id=""content_bottom"">", 0)
            If ContentStr = "" Then
                ContentStr = HtmlCode1
            Else
                If IFTry = True Then : AddItem("状态", Now() & " 静化代码", "") : End If
            End If
        End If
        If InStr(url, "1688.com") > 0 Then
            ContentStr = SumGet.GetContent(HtmlCode1, "<dl class=""m-mobilephone"">", "</dd>", 0)
            If ContentStr = "" Then
                ContentStr = SumGet.GetContent(HtmlCode1, "<h3>联系方式</h3>", "<h3>联系方式</h3>", 0)
            End If
            If ContentStr = "" Then
                ContentStr = HtmlCode1
            End If
            MsgBox(ContentStr)
        Else
            ContentStr = HtmlCode1
        End If
        ' Every match is looked up, repeats included; duplicates are only dropped later in
        ' AddItem.
        For Each nextMatch As Match In Regex.Matches(ContentStr, MobileRegex)
            Dim MobileNum As String = nextMatch.Value
            If MobileNum <> "" Then
                Dim DB_ctype, DB_province, DB_city As String
                DB_ctype = ""
                DB_province = ""
                DB_city = ""
                ' A new connection is opened and closed for each matched number.
                Dim DBConnString As String = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source =" & MobileDB '连接到数据库
                Dim DBConn As New OleDbConnection(DBConnString) '创建数据库连接对象
                Dim DBCommandString As String = "select num,area,t from [list] where num=?"
                Dim DBCommand As New OleDbCommand(DBCommandString, DBConn)
                ' The first seven characters are the lookup key; e.g. 13900000000 gives 1390000.
                DBCommand.Parameters.AddWithValue("@num", Mid(MobileNum, 1, 7))
                DBConn.Open()
                Dim DBReader As OleDbDataReader = DBCommand.ExecuteReader()
                ' If several rows match, the last one wins; if none match, all three values stay
                ' empty.
                While DBReader.Read()
                    ' The first two characters of area become the province and the rest the city,
                    ' e.g. a four-character area splits two and two.
                    DB_province = Mid(DBReader.GetString(1), 1, 2) '得到地区-省
                    DB_city = Mid(DBReader.GetString(1), 3, Len(DBReader.GetString(1))) '得到地区-市
                    DB_ctype = DBReader.GetString(2)
                End While
                DBReader.Close()
                DBConn.Close()
                ' The online lookup runs only when the card type is shorter than two characters,
                ' for example when no row was found.
                If Len(DB_ctype) < 2 Then
                    Dim URLChk As String = "http://www.ip138.com:8080/search.asp?action=mobile&mobile=" & MobileNum
                    Dim str As String = SumGet.GetPageCode(URLChk, "Default", 120000, False, "", 0, "", "", "", Nothing) '加载源码
                    ' An empty response from the first page switches to the search-results page
                    ' instead.
                    If str = "" Then '采集百度方式
                        URLChk = "https://www.baidu.com/s?wd=" & MobileNum
                        Dim PageStr As String = SumGet.GetPageCode(URLChk, "Default", 120000, False, "", 0, "", "", "", Nothing)
                        ' Narrows the page to this number's span; the province comes before the
                        ' first &nbsp;, the city sits between single and double &nbsp;, and the
                        ' card type follows.
                        str = SumGet.GetContent(PageStr, "<span>手机号码&quot;" & MobileNum & "&quot;</span>", "</div>", 0)
                        DB_province = SumGet.GetContent(str, "<span>", "&nbsp;", 0) '归属地省
                        DB_city = SumGet.GetContent(str, "&nbsp;", "&nbsp;&nbsp;", 0) '归属地市
                        DB_ctype = SumGet.GetContent(str, "&nbsp;&nbsp;", "</span>", 0)
                        DB_ctype = SumGet.DELSpace(DB_ctype)
                        If str = "" Then
                            str = SumGet.GetContent(PageStr, "<span class=""op_fraudphone_addr c-gap-right-small"">", "</span>", 0).Trim '归属地
                            Dim str1() As String = Split(str, " ")
                            DB_province = str1(0) '归属地省
                            DB_city = str1(1) '归属地市
                        End If
                    Else '采集ip138方式
                        ' Removes commented-out empty cells before the row cells are cut out.
                        str = Replace(str, "<!-- <td></td> -->", "")
                        DB_province = SumGet.GetContent(str, "<td width=""138"" align=""center"">卡号归属地</TD>", "</TR>", 0)
                        ' A second spelling of the header cell is tried, differing in tag case and
                        ' an extra attribute.
                        If DB_province = "" Then : DB_province = SumGet.GetContent(str, "<TD width=""138"" align=""center"" noswap>卡号归属地</TD>", "</TR>", 0) : End If
                        ' Order matters: the city is cut from the row text before DB_province is
                        ' overwritten with the province.
                        DB_city = SumGet.GetContent(DB_province, "&nbsp;", "</TD>", 0) '归属地市
                        DB_province = SumGet.GetContent(DB_province, ">", "&nbsp;", 0) '归属地省
                        DB_province = SumGet.DELHtml(DB_province)
                        DB_ctype = SumGet.GetContent(str, "卡&nbsp;类&nbsp;型</TD>", "</TR>", 0) '卡类型
                        ' Falls back to a lowercase closing tag on the header cell.
                        If DB_ctype = "" Then : DB_ctype = SumGet.GetContent(str, "卡&nbsp;类&nbsp;型</td>", "</TR>", 0) : End If
                        DB_ctype = SumGet.GetContent(DB_ctype, ">", "</TD>", 0)
                        DB_ctype = SumGet.DELSpace(DB_ctype)
                    End If
                End If
                AddItem("显示", MobileNum, DB_ctype & "|||" & DB_province & "|||" & DB_city & "|||" & PageTitle1 & "|||" & url) '显示内容页
            End If
        Next
    End Sub

    ''' <summary>
    ''' GetPages counts every fetched page on the worker thread and is reset after each pause.
    ''' </summary>
    Private Sub sleep()
        On Error Resume Next
        GetPages = GetPages + 1 '统计已采集的页数
        If GetPages > SleepPages Then
            AddItem("状态", "打开网页达到 " & SleepPages & "页，暂停 " & SleepTimes & "秒", "")
            ' Only the worker thread sleeps, so the UI and the timer keep running during the
            ' pause.
            Thread.Sleep(SleepTimes * 1000)
            GetPages = 0
        End If
    End Sub

    ''' <summary>
    ''' Counts timer ticks rather than reading the clock, so a busy UI thread makes the shown time
    ''' lag.
    ''' </summary>
    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        On Error Resume Next
        s = s + 1
        If s = 60 Then : m = m + 1 : s = 0 : End If
        If m = 60 Then : h = h + 1 : m = 0 : End If
        ' Each part is padded to two digits, e.g. h = 1, m = 5, s = 7 gives 01:05:07.
        If s > 9 Then : DoTimes = CStr(s) : Else : DoTimes = "0" & CStr(s) : End If
        If m > 9 Then : DoTimes = CStr(m) & ":" & DoTimes : Else : DoTimes = "0" & CStr(m) & ":" & DoTimes : End If
        If h > 9 Then : DoTimes = CStr(h) & ":" & DoTimes : Else : DoTimes = "0" & CStr(h) & ":" & DoTimes : End If
        FrmMain.txtbar.Text = "任务运行中,用时: " & DoTimes
    End Sub
End Class
