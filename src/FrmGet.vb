Imports System.Xml
''' <summary>
''' Runs one keyword-search job for the main window FrmMain and writes nothing to its own hidden
''' form. Load reads the resume point from the plan XML through LoadPlan and then calls GetGo. GetGo
''' builds the engine's URL template and starts the worker thread Search. Search walks the keyword
''' lines and calls SearchKeyWord, which fetches each result page and hands the numbers it finds to
''' ViewMobile. Every change to FrmMain goes through AddItem, which moves the work onto the UI
''' thread. TimerStart keeps the elapsed-time display up to date, and TimerRun restarts the job when
''' no page completes within about a minute.
''' </summary>
Public Class FrmGet
    Public T_KeyWordFilePath As String
    Public T_SelectType As String
    ''' <summary>
    ''' Highest page counter fed into the page loop. It is multiplied by PageStepNum, so the loop's
    ''' upper bound is in the engine's own page units.
    ''' </summary>
    Public T_GetMaxPage As Short
    Public T_SleepPages As Short
    Public T_SleepTimes As Short
    Public T_SaveFilePath As String
    Public T_RepeatCheck As Boolean

    Private T_SearchUrl As String
    Private AllGetNum As Long
    Private EncodingStr As String
    Private TxtRows As Integer
    ''' <summary>
    ''' Pages fetched since the last pause. It carries over between keywords because only sleep
    ''' resets it.
    ''' </summary>
    Private GetPages As Short
    ''' <summary>
    ''' Step between page values: 10 for engines that take a result offset and 1 for engines that
    ''' take a page number. Pages is where the loop starts.
    ''' </summary>
    Private PageStepNum As Integer '搜索页数每页增加多少
    Private Pages As Integer

    ''' <summary>
    ''' The worker thread. GetGo replaces it on every start or restart, and FormClosing aborts the
    ''' current one. A worker that is no longer T ends at its next check, as Abort does not end it
    ''' under Mono.
    ''' </summary>
    Dim T As System.Threading.Thread

    Delegate Sub AddItemCallback(ByVal StrType As String, ByVal Str1 As String, ByVal Str2 As String)
    ''' <summary>
    ''' Entry point for every change to FrmMain. On a non-UI thread it calls itself again through
    ''' TextBox1.Invoke, which is synchronous, so the worker waits until the UI thread has finished
    ''' the update. Once the form is closed that Invoke fails and the update is dropped.
    ''' </summary>
    Private Sub AddItem(ByVal StrType As String, ByVal Str1 As String, ByVal Str2 As String)
        On Error Resume Next
        ' After Stop the abort wakes the worker under Mono; an Invoke posted while the form closes
        ' is never run and would leave the worker waiting for good.
        If StopSearchTrue = False Then Exit Sub
        If Me.TextBox1.InvokeRequired Then
            Dim d As New AddItemCallback(AddressOf AddItem)
            Me.TextBox1.Invoke(d, New Object() {StrType, Str1, Str2})
        Else
            Select Case StrType
                Case "状态"
                    ' The status box is cleared once it passes 200000 characters, so the repeated
                    ' appends never let it grow without limit.
                    If FrmMain.TextBox1.TextLength > 200000 Then FrmMain.TextBox1.Clear()
                    FrmMain.TextBox1.Text = FrmMain.TextBox1.Text & vbCrLf & Str1 & Str2
                    FrmMain.TextBox1.SelectionStart = FrmMain.TextBox1.Text.Length
                    FrmMain.TextBox1.ScrollToCaret()

                Case "显示"
                    Dim t_num, ListViewNum As Integer
                    ' A number already present in column 1 of the list is dropped before it is
                    ' counted or saved, so the same number found on several pages produces one row
                    ' and one file write.
                    ListViewNum = FrmMain.ListView1.Items.Count - 1
                    If ListViewNum >= 0 Then
                        For t_num = 0 To ListViewNum
                            If Str1 = FrmMain.ListView1.Items(t_num).SubItems(1).Text Then Exit Sub
                        Next
                    Else
                        ListViewNum = 0
                    End If

                    AllGetNum += 1
                    Dim Lvi As ListViewItem = FrmMain.ListView1.Items.Add(CStr(FrmMain.ListView1.Items.Count + 1), 0)
                    Lvi.SubItems.Add(Str1)

                    ' Str2 must carry five fields joined by "|||", in the order ViewMobile builds
                    ' them: type, area, second area part, page title, URL. With fewer fields the
                    ' index errors are swallowed by On Error Resume Next, and the remaining
                    ' sub-items are still added with empty text.
                    Dim ar() As String = Split(Str2, "|||")
                    Lvi.SubItems.Add(ar(0))
                    Lvi.SubItems.Add(ar(1))
                    Lvi.SubItems.Add(ar(2))
                    Lvi.SubItems.Add(ar(3))
                    Lvi.SubItems.Add(ar(4))

                    Call saveTotxt(Str1)

                Case "完成"
                    ' The clock stops before the form closes, so DoTimes holds the final elapsed
                    ' time when it is written to txtbar.
                    TimerStart.Enabled = False
                    Me.Close()

                    FrmMain.txtbar.Text = "任务搜索完成,用时: " & DoTimes
                    FrmMain.TextBox1.Text = FrmMain.TextBox1.Text & vbCrLf & "任务搜索完成: " & Now
                    FrmMain.ToolStripButton2.Enabled = True
                    FrmMain.ToolStripButton3.Enabled = False
                Case "进度"
                    Dim t1 As Integer
                    '设置进度条的显示位置
                    t1 = CInt(Str1 / Str2 * 100)
                    If t1 < 100 Then
                        FrmMain.ToolStripProgressBar1.Value = t1
                        FrmMain.TxtBar2.Text = t1 & "%"
                    Else
                        FrmMain.ToolStripProgressBar1.Value = 100
                        FrmMain.TxtBar2.Text = "100%"
                    End If
            End Select
        End If
    End Sub

    Private Sub FrmGet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' On Error Resume Next also covers the case where T is Nothing, which happens when the
        ' form closes before GetGo has created a thread.
        T.Abort()
    End Sub

    Private Sub FrmGet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' With no keyword file set the form loads but does nothing, and no thread or timer is
        ' started here.
        If T_KeyWordFilePath = "" Then Exit Sub
        Call LoadPlan(0)
        Call GetGo()
    End Sub

    ''' <summary>
    ''' Restores TxtRows only when the stored file path and engine type both match the current job.
    ''' Otherwise TxtRows keeps its earlier value. Mode=0 asks the user whether to resume, and any
    ''' other value, as used by the watchdog restart, resumes without asking.
    ''' </summary>
    Private Sub LoadPlan(ByVal Mode As Short)
        On Error Resume Next
        Dim dom As New XmlDocument()
        dom.Load(Application.StartupPath & "\DalvaBexPlan.xml")
        Dim SelectFilePath As String = dom.SelectSingleNode("DalvaBex/ItemFilePath").InnerText
        Dim SelectRows As Integer = CInt(dom.SelectSingleNode("DalvaBex/ItemRows").InnerText)
        Dim SelectType As String = dom.SelectSingleNode("DalvaBex/SelectType").InnerText
        If (T_KeyWordFilePath = SelectFilePath) And (SelectType = T_SelectType) Then
            If Mode = 0 Then
                If MessageBox.Show("此任务已经运行过，点[确定]继续上一次采集，点[取消]重新开始采集。", "提示", MessageBoxButtons.OKCancel, _
                MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                    TxtRows = SelectRows
                Else
                    TxtRows = 0
                End If
            Else
                TxtRows = SelectRows
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the path, the engine type and the last processed line into the plan XML. The file and
    ''' its three nodes must already exist, because a load failure or a missing node is silently
    ''' skipped.
    ''' </summary>
    Private Sub SaveToPlan(ByVal RowNum As Integer, ByVal FilePath As String)
        On Error Resume Next
        Dim doc As New XmlDocument()
        Dim filepath1 As String = Application.StartupPath & "\DalvaBexPlan.xml"
        doc.Load(filepath1)
        Dim node As XmlNode = doc.SelectSingleNode("DalvaBex/ItemFilePath")
        node.InnerText = FilePath

        Dim SelectType As XmlNode = doc.SelectSingleNode("DalvaBex/SelectType")
        SelectType.InnerText = T_SelectType

        Dim Rows As XmlNode = doc.SelectSingleNode("DalvaBex/ItemRows")
        Rows.InnerText = CStr(RowNum)
        doc.Save(filepath1)
        doc = Nothing
    End Sub

    Private Sub GetGo()
        On Error Resume Next
        FrmMain.TextBox1.Text = "任务开始运行: " & Now
        ' The elapsed-time timer is started before the engine check, so it is already running if
        ' the form closes on an unmatched engine.
        Me.TimerStart.Enabled = True

        '选择搜索类型
        Select Case T_SelectType
            Case "1.百度(www.baidu.com)"
                T_SearchUrl = "https://www.baidu.com/s?wd={keyword}&pn={page}&oq={keyword}"
                EncodingStr = "utf8"
                PageStepNum = 10
                Pages = 0
            Case "2.360搜索(www.so.com)"
                T_SearchUrl = "https://www.so.com/s?q={keyword}&pn={page}&psid=099eae6cf9750abf87dbd27c0b090855&src=srp_paging&fr=360sou_newhome"
                EncodingStr = "utf8"
                PageStepNum = 1
                Pages = 1
            Case "3.搜狗搜索(www.sogou.com)"
                T_SearchUrl = "https://www.sogou.com/web?num=20&query={keyword}&page={page}"
                EncodingStr = "utf8"
                PageStepNum = 1
                Pages = 1
            Case "4.Bing中国版(cn.bing.com)"
                T_SearchUrl = "https://cn.bing.com/search?q={keyword}&qs=HS&sc=1-0&cvid=9095E5C0088F4655A6B7975C27C9CCCD&sp=1&first={page}&FORM=PERE1"
                EncodingStr = "utf8"
                PageStepNum = 1
                Pages = 1
            Case "5.Bing国际版(www.bing.com)"
                T_SearchUrl = "https://cn.bing.com/search?q={keyword}&qs=ds&FORM=BESBTB&ensearch=1&first={page}"
                EncodingStr = "utf8"
                PageStepNum = 1
                Pages = 1
            Case "6.谷歌-需翻墙(www.google.com)"
                T_SearchUrl = "https://www.google.com/search?complete=1&hl=zh-CN&newwindow=1&start={page}&sa=N&filter=0&q={keyword}"
                EncodingStr = "utf8"
                PageStepNum = 10
                Pages = 0
        End Select

        ' T_SearchUrl stays empty only when no case matched on the first run. A restart keeps the
        ' previous template.
        If T_SearchUrl = "" Then
            MessageBox.Show("选择搜索引擎出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        T = New System.Threading.Thread(AddressOf Search)
        T.Name = "MobileSearch"
        T.IsBackground = True '把这个线程转为后台线程  
        T.Start()

    End Sub

    Private Sub Search()
        On Error Resume Next
        Dim SumGetCls As New SumGetCls
        Dim KeyWordfileStr As String = SumGetCls.TextRead(T_KeyWordFilePath)
        ' The keyword file is split into lines, so a 13-line file gives indices 0 to 12. CRLF becomes
        ' LF first: files written under Mono end their lines with LF alone. Empty lines are skipped
        ' but still advance progress and the saved resume point.
        Dim KeyWords() As String = Split(Replace(KeyWordfileStr, vbCrLf, vbLf), vbLf)
        Dim UBoundNum As Integer = UBound(KeyWords)

        If TxtRows > UBoundNum Then
            Call AddItem("完成", "", "")
            Exit Sub
        End If

        Dim i As Integer
        For i = TxtRows To UBoundNum
            ' Stop clears the flag: under Mono the abort in FormClosing does not end a thread that
            ' runs under On Error Resume Next. A watchdog restart replaces T.
            If StopSearchTrue = False Or T IsNot System.Threading.Thread.CurrentThread Then Exit Sub
            Dim Str As String = KeyWords(i)
            If Str <> "" Then
                Call SearchKeyWord(Str)
            End If
            Call AddItem("进度", CStr(i), CStr(UBoundNum))
            ' The resume point is saved after line i has been searched. A resumed job starts the
            ' loop at that saved index, so the last saved line is searched again.
            Call SaveToPlan(i, T_KeyWordFilePath)
        Next
        Call AddItem("完成", "", "")
    End Sub

    ''' <summary>
    ''' Watchdog counters shared with TimerRun_Tick. SearchKeyWord resets both after every page, and
    ''' that reset is what tells the timer the job is still progressing.
    ''' </summary>
    Private TimerRunInt As Short = 0
    Private RetryNum As Short = 1
    Private Sub SearchKeyWord(ByVal Str As String)
        On Error Resume Next
        Dim SumGetCls As New SumGetCls
        ' The keyword is encoded once per keyword. Replace substitutes every {keyword}, which
        ' matters for templates that use it twice.
        Dim EncodedStr As String = SumGetCls.ChangeURL_gb2312_utf8(Str, EncodingStr)
        Dim UrlStr As String = Replace(T_SearchUrl, "{keyword}", EncodedStr)
        Dim i As Integer
        ' Baidu, for example, starts at 0 with step 10, so T_GetMaxPage=5 fetches pages 0, 10, 20,
        ' 30, 40 and 50. An engine with start 1 and step 1 fetches pages 1 to 5.
        For i = Pages To T_GetMaxPage * PageStepNum Step PageStepNum
            If StopSearchTrue = False Or T IsNot System.Threading.Thread.CurrentThread Then Exit Sub
            Dim surl As String = Replace(UrlStr, "{page}", CStr(i))
            Call AddItem("状态", Str & vbCrLf, surl)
            Dim pagecode As String = SumGetCls.GetHtmlCode(surl, EncodingStr, "", "")
            ' GetPageCode is tried only when GetHtmlCode returns an empty string.
            If pagecode = "" Then pagecode = SumGetCls.GetPageCode(surl, EncodingStr, 120000, False, "", 0, "", "", "", Nothing)

            If IFTry Then
                Call AddItem("状态", Now & " 网址：" & surl & vbCrLf & " 网页源码：===Start1===" & vbCrLf & pagecode & vbCrLf & "===1End===", "")
            End If

            ' The title is taken from the full source before pagecode is narrowed to the body.
            ' After that, pagecode holds only the body part for the rest of the loop.
            Dim PageTitle As String = SumGetCls.GetContent(pagecode, "<title>", "</title>", 0)

            pagecode = SumGetCls.GetContent(pagecode, "<body", "</body>", 0)

            ' Each engine narrows the body to its result area, and the search URL picks the
            ' branch. Google has no branch, so tCode stays empty and the regex runs over the whole
            ' body.
            Dim tCode As String = ""
            '百度
            If InStr(surl, "baidu.com/") > 0 Then
                tCode = SumGetCls.GetRegexString(pagecode, "<div class=""c-abstract"">.*</div><div class=""f13""><a target=")
                tCode = SumGetCls.DELHtml(tCode)
                tCode = ReplaceStr(tCode)
                If IFTry Then Call AddItem("状态", Now & " 静化百度代码成功。===Start===" & vbCrLf & tCode & vbCrLf & "===End===", "")
            ElseIf InStr(surl, "so.com/") > 0 Then ' 360
                tCode = SumGetCls.GetContent(pagecode, "<div id=""main"">", "<div id=""side"">", 0)
                tCode = SumGetCls.DELHtml(tCode)
                tCode = ReplaceStr(tCode)
                If IFTry Then Call AddItem("状态", Now & " 静化so.com代码成功。===Start===" & vbCrLf & tCode & vbCrLf & "===End===", "")
            ElseIf InStr(surl, "sogou.com/") > 0 Then
                tCode = SumGetCls.GetContent(pagecode, "<!-- ResultListViewBegin -->", "<!-- ResultListViewEnd -->", 0)
                tCode = SumGetCls.DELHtml(tCode)
                tCode = ReplaceStr(tCode)
                If IFTry Then Call AddItem("状态", Now & " 静化搜搜代码成功。===Start===" & vbCrLf & tCode & vbCrLf & "===End===", "")
            ElseIf InStr(surl, "bing.com/") > 0 Then
                tCode = SumGetCls.GetContent(pagecode, "<span class=""sb_count"">", "<h4 class=""b_hide"">", 0)
                tCode = SumGetCls.DELHtml(tCode)
                tCode = ReplaceStr(tCode)
                If IFTry Then Call AddItem("状态", Now & " 静化搜搜代码成功。===Start===" & vbCrLf & tCode & vbCrLf & "===End===", "")
            End If

            Dim UrlResult As String
            ' If narrowing produced nothing, the number regex falls back to the whole body.
            If tCode = "" Then
                UrlResult = SumGetCls.GetRegexString(pagecode, MobileRegex)
            Else
                UrlResult = SumGetCls.GetRegexString(tCode, MobileRegex)
            End If

            ' ViewMobile splits UrlResult on CRLF and treats each line as one number.
            Call ViewMobile(UrlResult, surl, PageTitle)

            '执行休眠
            Call sleep()

            ' Reaching this point means a page completed, which resets the watchdog countdown and
            ' the retry count, also for the last page of a keyword.
            TimerRunInt = 0
            RetryNum = 1

            ' Only Baidu and so.com are checked for a next-page link, and leaving ends the current
            ' keyword only. Other engines always run to the last page value. The marker is
            ' searched in the narrowed body.
            If InStr(surl, "baidu.com") > 0 Then
                If InStr(pagecode, "class=""n"">下一页&gt;</a>") = 0 Then
                    Call AddItem("状态", Now & " 没有下一页，此关键词搜索结果。" & vbCrLf, "")
                    If IFTry Then Call AddItem("状态", Now & " 没有下一页，" & vbCrLf & "网址：" & surl & vbCrLf & "网页源码：" & pagecode & vbCrLf & vbCrLf, "")
                    Exit Sub
                End If
            ElseIf InStr(surl, "so.com") > 0 Then
                If InStr(pagecode, ">下一页</a>") = 0 Then
                    Call AddItem("状态", Now & " 没有下一页，此关键词搜索结果。" & vbCrLf, "")
                    If IFTry Then Call AddItem("状态", Now & " 没有下一页，网页源码：" & vbCrLf & vbCrLf & pagecode & vbCrLf & vbCrLf, "")
                    Exit Sub
                End If
            End If
        Next
    End Sub

    Private Sub sleep()
        On Error Resume Next
        GetPages += 1
        ' The pause comes when the count passes T_SleepPages, so with T_SleepPages=3 the thread
        ' sleeps T_SleepTimes seconds after every fourth page.
        If GetPages > T_SleepPages Then
            Call AddItem("状态", "打开网页达到 " & CStr(T_SleepPages) & "页，暂停 " & CStr(T_SleepTimes) & "秒", "")
            GetPages = 0
            System.Threading.Thread.Sleep(T_SleepTimes * 1000)
        End If
    End Sub

    Private Sub ViewMobile(ByVal Str As String, ByVal url As String, ByVal PageTitle As String)
        On Error Resume Next
        '手机归属地
        If Str = "" Then Exit Sub

        Dim Str1() As String = Split(Str, vbCrLf)
        Dim i As Integer
        For i = 0 To UBound(Str1)
            Dim str2 As String = Str1(i)
            If str2 <> "" Then
                Dim TextStr, AreaStr, NumStr, HtmlStr As String
                TextStr = ""
                AreaStr = ""
                NumStr = ""
                HtmlStr = ""

                '根据号码段数据库判断手机归属地、品牌、归属地
                Dim connstring As String = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source =" & MobileDB
                Dim oleConn As New System.Data.OleDb.OleDbConnection(connstring)

                Dim ssql As String = "select num,area,t from [list] where num=?"
                Dim oleCmd As New System.Data.OleDb.OleDbCommand(ssql, oleConn)
                ' Only the first 7 characters of the number are matched against the num column.
                ' The connection is opened and closed again for each number.
                oleCmd.Parameters.AddWithValue("@num", Mid(str2, 1, 7))
                oleConn.Open()

                Dim oleReader As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()
                ' When several rows match, the last row read wins. The area column is split into
                ' its first two characters and the rest, so "ABxyz" gives AreaStr "AB" and NumStr
                ' "xyz".
                Do While oleReader.Read()
                    AreaStr = Mid(oleReader.GetString(1), 1, 2)
                    NumStr = Mid(oleReader.GetString(1), 3, Len(oleReader.GetString(1)))
                    TextStr = oleReader.GetString(2)
                Loop
                oleReader.Close()
                oleConn.Close()

                ' A type shorter than 2 characters, including no database match, sends the number
                ' to the online lookups. The Baidu search page is used only when the first page
                ' returns nothing.
                If Len(TextStr) < 2 Then
                    '从本地号段库没找到，则从ip138获取
                    Dim tsurl As String = "http://www.ip138.com:8080/search.asp?action=mobile&mobile=" & str2
                    Dim GetCls As New SumGetCls
                    HtmlStr = GetCls.GetPageCode(tsurl, "Default", 120000, False, "", 0, "", "", "", Nothing)
                    If HtmlStr = "" Then
                        '从百度手机归属地获取
                        tsurl = "https://www.baidu.com/s?wd=" & str2
                        Dim PageStr As String = GetCls.GetPageCode(tsurl, "Default", 120000, False, "", 0, "", "", "", Nothing)
                        HtmlStr = GetCls.GetContent(PageStr, "<span>手机号码&quot;" & str2 & "&quot;</span>", "</div>", 0)
                        AreaStr = GetCls.GetContent(HtmlStr, "<span>", "&nbsp;", 0)
                        NumStr = GetCls.GetContent(HtmlStr, "&nbsp;", "&nbsp;&nbsp;", 0)
                        TextStr = GetCls.GetContent(HtmlStr, "&nbsp;&nbsp;", "</span>", 0)
                        TextStr = GetCls.DELSpace(TextStr)
                        If HtmlStr = "" Then
                            HtmlStr = GetCls.GetContent(PageStr, "<span class=""op_fraudphone_addr c-gap-right-small"">", "</span>", 0).Trim
                            Dim tsar() As String = Split(HtmlStr, " ")
                            AreaStr = tsar(0)
                            NumStr = tsar(1)
                        End If
                    Else
                        ' Removing the commented-out cell makes the table markup match the header
                        ' markers below, which are tried in two spellings.
                        HtmlStr = Replace(HtmlStr, "<!-- <td></td> -->", "")
                        AreaStr = GetCls.GetContent(HtmlStr, "<td width=""138"" align=""center"">卡号归属地</TD>", "</TR>", 0)
                        If AreaStr = "" Then AreaStr = GetCls.GetContent(HtmlStr, "<TD width=""138"" align=""center"" noswap>卡号归属地</TD>", "</TR>", 0)
                        ' NumStr has to be read from the area row before the next line overwrites
                        ' AreaStr with its own first part.
                        NumStr = GetCls.GetContent(AreaStr, "&nbsp;", "</TD>", 0)
                        AreaStr = GetCls.GetContent(AreaStr, ">", "&nbsp;", 0)
                        AreaStr = GetCls.DELHtml(AreaStr)
                        TextStr = GetCls.GetContent(HtmlStr, "卡&nbsp;类&nbsp;型</TD>", "</TR>", 0)
                        If TextStr = "" Then TextStr = GetCls.GetContent(HtmlStr, "卡&nbsp;类&nbsp;型</td>", "</TR>", 0)
                        TextStr = GetCls.GetContent(TextStr, ">", "</TD>", 0)
                        TextStr = GetCls.DELSpace(TextStr)
                    End If
                End If

                ' The field order here must stay the same as the split indices in AddItem's 显示
                ' case.
                Call AddItem("显示", str2, TextStr & "|||" & AreaStr.Trim & "|||" & NumStr.Trim & "|||" & PageTitle & "|||" & url)

            End If
        Next
    End Sub


    Private Sub saveTotxt(ByVal mobile As String)
        On Error Resume Next
        ' Writing to the file needs both flags and a save path. Numbers are still listed in
        ' FrmMain when any of these checks fails.
        If SoftRegTrue = False Or DalvaBexTrue = False Then Exit Sub
        If T_SaveFilePath = "" Then Exit Sub
        Dim SumGetCls As New SumGetCls
        SumGetCls.TextWrite(mobile, T_SaveFilePath, 1)
    End Sub

    ''' <summary>
    ''' Has no As clause, so it returns Object. It removes a fixed list of highlight and markup
    ''' fragments from the text left by DELHtml before the number regex runs.
    ''' </summary>
    Private Function ReplaceStr(ByVal Str As String)
        On Error Resume Next
        Dim tempStr As String = Str
        tempStr = Replace(tempStr, "id=""tools_1", "")
        tempStr = Replace(tempStr, "<em>", "")
        tempStr = Replace(tempStr, "</em>", "")
        tempStr = Replace(tempStr, "<font color=#C60A00>", "")
        tempStr = Replace(tempStr, "<font color=#c60a00>", "")
        tempStr = Replace(tempStr, "</font>", "")
        tempStr = Replace(tempStr, "<span class='hl'>", "")
        tempStr = Replace(tempStr, "</span>", "")
        tempStr = Replace(tempStr, "<!--red_beg-->", "")
        tempStr = Replace(tempStr, "<!--red_end-->", "")
        tempStr = Replace(tempStr, "<strong>", "")
        tempStr = Replace(tempStr, "</strong>", "")
        Return tempStr
    End Function


    Private h, m, s As Integer
    Private DoTimes As String
    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        On Error Resume Next
        ' Each 1-second tick adds one second and carries at 60. After 3725 ticks the display reads
        ' 01:02:05, with each part padded to two digits.
        s += 1
        If s = 60 Then m += 1 : s = 0
        If m = 60 Then h += 1 : m = 0
        If s > 9 Then DoTimes = s Else DoTimes = "0" & s
        If m > 9 Then DoTimes = m & ":" & DoTimes Else DoTimes = "0" & m & ":" & DoTimes
        If h > 9 Then DoTimes = h & ":" & DoTimes Else DoTimes = "0" & h & ":" & DoTimes

        FrmMain.txtbar.Text = "任务运行中,用时: " & DoTimes
    End Sub

    Private Sub TimerRun_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRun.Tick
        On Error Resume Next
        ' TimerRun is enabled from the start and ticks every second. Once TimerRunInt passes 60,
        ' the tick raises RetryNum and restarts the countdown, so the job is restarted once a
        ' minute until a page completes and resets both counters.
        TimerRunInt += 1
        If TimerRunInt > 60 Then
            RetryNum += 1
            If RetryNum > 9 Then
                FrmMain.txtbar.Text = "停止搜索，重试10次没有结果，请检查网络是否正常。"
                Me.Close()
            Else
                ' A restart reloads the saved row without asking and calls GetGo, which creates a
                ' new thread starting from that row; the old worker ends at its next check.
                TimerRunInt = 0
                Call LoadPlan(1)
                Call GetGo()
            End If
        End If
    End Sub
End Class
