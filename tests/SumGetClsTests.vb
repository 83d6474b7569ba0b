Imports System.IO

Public Class SumGetClsTests
    Private ReadOnly G As New SumGetCls

    <Fact>
    Public Sub GetContentTakesTextBetweenFirstMarkersCaseSensitively()
        ' The uppercase pair comes first, so a lowercase marker skipping it proves matching is
        ' case-sensitive.
        Dim html As String = "<TD>a</TD><td>b</td><td>c</td>"
        Assert.Equal("b", G.GetContent(html, "<td>", "</td>", 0))
        ' A missing end marker yields an empty string, as a missing start marker does on the next
        ' line.
        Assert.Equal("", G.GetContent(html, "<td>", "</th>", 0))
        Assert.Equal("", G.GetContent(html, "<th>", "</td>", 0))
        Assert.Equal("a", G.GetContent(html, "<TD>", "</TD>", 0))
    End Sub

    <Fact>
    Public Sub GetRegexStringJoinsEveryPhoneNumberByCrLf()
        ' The dashed landline is not matched. The parenthesised prefix is kept as part of the
        ' third match.
        Dim text As String = "电话13800138000，手机:15012345678 传真 010-12345678 或(021)13912345678。"
        Assert.Equal({"13800138000", "15012345678", "(021)13912345678"}, Split(G.GetRegexString(text, Mod_Main.MobileRegex), vbCrLf))
        ' No match gives an empty string, not Nothing.
        Assert.Equal("", G.GetRegexString("无号码", Mod_Main.MobileRegex))
    End Sub

    <Fact>
    Public Sub DelHtmlAndDelSpaceStripMarkupAndBlanks()
        Assert.Equal("上海 服装", G.DELHtml("<p class=""x"">上海 <b>服装</b></p>"))
        ' Non-breaking space entities, tabs, line breaks and spaces are all removed, not collapsed
        ' to single spaces.
        Assert.Equal("移动全球通卡", G.DELSpace(" 移动&nbsp;全球通" & vbTab & vbCrLf & "卡 "))
    End Sub

    <Fact>
    Public Sub GetHrefAMakesLinksAbsoluteFiltersAndKeepsOneKeyPerUrl()
        Dim html As String = "<a href=""detail_1.html"">一</a><a href='/detail_2.html'>二</a>" &
            "<a href=""http://other.example/detail_3.html"">三</a><a href=""detail_1.html"">again</a><a href=""about.html"">关于</a>"
        ' Five links give four keys: a relative link resolves against the list page's folder, a
        ' root-relative link against the host, an absolute link stays as is, and the repeated
        ' detail_1 is kept once.
        Dim all As Hashtable = G.GetHrefA(html, "http://shop.example/list/list_1.html", Nothing)
        Assert.Equal(4, all.Count)
        Assert.True(all.ContainsKey("http://shop.example/list/detail_1.html"))
        Assert.True(all.ContainsKey("http://shop.example/detail_2.html"))
        Assert.True(all.ContainsKey("http://other.example/detail_3.html"))
        ' Passing "detail_" keeps only links containing it, dropping about.html.
        Dim flagged As Hashtable = G.GetHrefA(html, "http://shop.example/list/list_1.html", "detail_")
        Assert.Equal(3, flagged.Count)
        Assert.False(flagged.ContainsKey("http://shop.example/list/about.html"))
    End Sub

    <Fact>
    Public Sub TextWriteAppendsOneLineEach()
        Dim path As String = IO.Path.GetTempFileName()
        ' The temp file is deleted so that the first TextWrite creates it.
        File.Delete(path)
        G.TextWrite("13800138000", path, 1)
        G.TextWrite("15012345678", path, 1)
        ' Each call appends its text followed by CrLf.
        Assert.Equal("13800138000" & vbCrLf & "15012345678" & vbCrLf, G.TextRead(path))
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub FailedFetchReturnsEmpty()
        ' Nothing listens on port 1 of loopback, so the connection fails. Both fetchers return an
        ' empty string rather than throwing.
        Assert.Equal("", G.GetHtmlCode("http://127.0.0.1:1/", "utf8", "", ""))
        Assert.Equal("", G.GetPageCode("http://127.0.0.1:1/", "Default", 5000, False, "", 0, "", "", "", Nothing))
    End Sub
End Class
