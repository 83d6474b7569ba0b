' WebStub: a stand-in for the sites the program calls, for machines without internet.
' This file is the stand-in's search engine: a small search over its own static pages
' (stubs/www), rendered ten to a page in the markup that FrmGet.SearchKeyWord narrows each of the
' six engines' result pages to. A page matches when its text holds every term of the keyword.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Search
    Private Const PerPage As Integer = 10
    Private ReadOnly WwwDir As String

    Private Class Page
        Public Url As String
        Public Title As String
        Public Text As String
    End Class

    Public Sub New(wwwDir As String)
        Me.WwwDir = wwwDir
    End Sub

    ''' <summary>
    ''' The result page for one engine request, or Nothing when the path is not the engine's
    ''' search path. Baidu pn and Google start are result offsets; 360 pn, Sogou page and Bing
    ''' first are page numbers counted from 1.
    ''' </summary>
    Public Function Answer(host As String, pathPart As String, query As String) As String
        Select Case host
            Case "www.baidu.com"
                If pathPart <> "/s" Then Return Nothing
                Dim kw As String = Sites.Arg(query, "wd")
                Return Baidu(kw, Find(kw), Number(query, "pn", 0))
            Case "www.so.com"
                If pathPart <> "/s" Then Return Nothing
                Dim kw As String = Sites.Arg(query, "q")
                Return So360(kw, Find(kw), (Number(query, "pn", 1) - 1) * PerPage)
            Case "www.sogou.com"
                If pathPart <> "/web" Then Return Nothing
                Dim kw As String = Sites.Arg(query, "query")
                Return Sogou(kw, Find(kw), (Number(query, "page", 1) - 1) * PerPage)
            Case "cn.bing.com", "www.bing.com"
                If pathPart <> "/search" Then Return Nothing
                Dim kw As String = Sites.Arg(query, "q")
                Return Bing(kw, Find(kw), (Number(query, "first", 1) - 1) * PerPage)
            Case "www.google.com"
                If pathPart <> "/search" Then Return Nothing
                Dim kw As String = Sites.Arg(query, "q")
                Return Google(kw, Find(kw), Number(query, "start", 0))
        End Select
        Return Nothing
    End Function

    Private Shared Function Number(query As String, name As String, fallback As Integer) As Integer
        Dim n As Integer
        If Integer.TryParse(Sites.Arg(query, name), n) Then Return n
        Return fallback
    End Function

    ''' <summary>
    ''' Pages under www whose text holds all terms of the keyword (split on spaces and '+', double
    ''' quotes dropped), in URL order.
    ''' </summary>
    Private Function Find(keyword As String) As List(Of Page)
        Dim terms As String() = keyword.Replace("""", " ").Split(New Char() {" "c, "+"c, ChrW(9), ChrW(&H3000)}, StringSplitOptions.RemoveEmptyEntries)
        Dim hits As New List(Of Page)
        If terms.Length = 0 OrElse Not Directory.Exists(WwwDir) Then Return hits
        For Each file As String In Directory.GetFiles(WwwDir, "*.htm*", SearchOption.AllDirectories)
            Dim html As String = IO.File.ReadAllText(file, Encoding.UTF8)
            Dim text As String = Clean(html)
            Dim all As Boolean = True
            For Each term As String In terms
                If text.IndexOf(term, StringComparison.OrdinalIgnoreCase) < 0 Then all = False
            Next
            If Not all Then Continue For
            Dim rel As String = file.Substring(WwwDir.Length).Replace(Path.DirectorySeparatorChar, "/"c).TrimStart("/"c)
            Dim t As Match = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            hits.Add(New Page With {.Url = "http://" & rel, .Title = If(t.Success, Clean(t.Groups(1).Value), rel), .Text = text})
        Next
        hits.Sort(Function(a, b) String.CompareOrdinal(a.Url, b.Url))
        Return hits
    End Function

    ''' <summary>Text of some HTML: tags dropped, entities decoded, white space folded to one line.</summary>
    Private Shared Function Clean(html As String) As String
        Dim text As String = Regex.Replace(html, "<[^>]*>", " ")
        text = Net.WebUtility.HtmlDecode(text).Replace(ChrW(160), " ")
        Return Regex.Replace(text, "\s+", " ").Trim()
    End Function

    Private Shared Function Slice(hits As List(Of Page), offset As Integer) As List(Of Page)
        If offset < 0 Then offset = 0
        If offset >= hits.Count Then Return New List(Of Page)
        Return hits.GetRange(offset, Math.Min(PerPage, hits.Count - offset))
    End Function

    Private Shared Function More(hits As List(Of Page), offset As Integer) As Boolean
        Return Math.Max(offset, 0) + PerPage < hits.Count
    End Function

    Private Shared Function Head(title As String) As String
        Return "<!DOCTYPE html>" & vbCrLf & "<html><head><meta charset=""utf-8""><title>" & Sites.E(title) & "</title></head>" & vbCrLf
    End Function

    ' Result pages never repeat the keyword in their body (only in <title> and in next-page
    ' hrefs), so a number typed as a keyword is not "found" on a page that lacks it.

    Private Function Baidu(kw As String, hits As List(Of Page), offset As Integer) As String
        Dim sb As New StringBuilder(Head(kw & "_百度搜索"))
        sb.Append("<body>" & vbCrLf & "<div id=""content_left"">" & vbCrLf)
        For Each p As Page In Slice(hits, offset)
            ' One abstract block to a line: FrmGet's pattern for it has no DOTALL.
            sb.Append("<h3 class=""t""><a target=""_blank"" href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Title) & "</a></h3>" & vbCrLf)
            sb.Append("<div class=""c-abstract"">" & Sites.E(p.Text) & "</div><div class=""f13""><a target=""_blank"" href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Url) & "</a></div>" & vbCrLf)
        Next
        If hits.Count = 0 Then sb.Append("<p>很抱歉，没有找到相关的网页。</p>" & vbCrLf)
        sb.Append("</div>" & vbCrLf & "<div id=""page"">")
        If More(hits, offset) Then
            sb.Append("<a href=""/s?wd=" & Uri.EscapeDataString(kw) & "&amp;pn=" & (Math.Max(offset, 0) + PerPage) & """ class=""n"">下一页&gt;</a>")
        End If
        sb.Append("</div>" & vbCrLf & "<div id=""content_bottom""></div>" & vbCrLf & "</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function

    Private Function So360(kw As String, hits As List(Of Page), offset As Integer) As String
        Dim sb As New StringBuilder(Head(kw & "_360搜索"))
        sb.Append("<body>" & vbCrLf & "<div id=""main"">" & vbCrLf & "<ul class=""result"">" & vbCrLf)
        For Each p As Page In Slice(hits, offset)
            sb.Append("<li class=""res-list""><h3 class=""res-title""><a href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Title) & "</a></h3>" &
                "<p class=""res-desc"">" & Sites.E(p.Text) & "</p><cite>" & Sites.E(p.Url) & "</cite></li>" & vbCrLf)
        Next
        If hits.Count = 0 Then sb.Append("<li><p>抱歉，未找到相关结果。</p></li>" & vbCrLf)
        sb.Append("</ul>" & vbCrLf & "<div id=""page"">")
        If More(hits, offset) Then
            sb.Append("<a id=""snext"" href=""/s?q=" & Uri.EscapeDataString(kw) & "&amp;pn=" & (Math.Max(offset, 0) \ PerPage + 2) & """>下一页</a>")
        End If
        sb.Append("</div>" & vbCrLf & "</div>" & vbCrLf & "<div id=""side""></div>" & vbCrLf & "</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function

    Private Function Sogou(kw As String, hits As List(Of Page), offset As Integer) As String
        Dim sb As New StringBuilder(Head(kw & " - 搜狗搜索"))
        sb.Append("<body>" & vbCrLf & "<div class=""results"">" & vbCrLf & "<!-- ResultListViewBegin -->" & vbCrLf)
        For Each p As Page In Slice(hits, offset)
            sb.Append("<div class=""vrwrap""><h3 class=""vr-title""><a href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Title) & "</a></h3>" &
                "<p class=""str-info"">" & Sites.E(p.Text) & "</p><cite>" & Sites.E(p.Url) & "</cite></div>" & vbCrLf)
        Next
        If hits.Count = 0 Then sb.Append("<p>抱歉，没有找到相关的网页。</p>" & vbCrLf)
        sb.Append("<!-- ResultListViewEnd -->" & vbCrLf & "</div>" & vbCrLf & "</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function

    Private Function Bing(kw As String, hits As List(Of Page), offset As Integer) As String
        Dim sb As New StringBuilder(Head(kw & " - 搜索"))
        sb.Append("<body>" & vbCrLf & "<ol id=""b_results"">" & vbCrLf)
        sb.Append("<li class=""b_ans""><span class=""sb_count"">共 " & hits.Count & " 条结果</span></li>" & vbCrLf)
        For Each p As Page In Slice(hits, offset)
            sb.Append("<li class=""b_algo""><h2><a href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Title) & "</a></h2>" &
                "<div class=""b_caption""><cite>" & Sites.E(p.Url) & "</cite><p>" & Sites.E(p.Text) & "</p></div></li>" & vbCrLf)
        Next
        sb.Append("</ol>" & vbCrLf & "<h4 class=""b_hide"">其他结果</h4>" & vbCrLf & "</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function

    Private Function Google(kw As String, hits As List(Of Page), offset As Integer) As String
        Dim sb As New StringBuilder(Head(kw & " - Google 搜索"))
        sb.Append("<body>" & vbCrLf & "<div id=""search"">" & vbCrLf)
        For Each p As Page In Slice(hits, offset)
            sb.Append("<div class=""g""><h3><a href=""" & Sites.E(p.Url) & """>" & Sites.E(p.Title) & "</a></h3>" &
                "<cite>" & Sites.E(p.Url) & "</cite><span class=""st"">" & Sites.E(p.Text) & "</span></div>" & vbCrLf)
        Next
        If hits.Count = 0 Then sb.Append("<p>找不到和您查询的内容相符的网页。</p>" & vbCrLf)
        sb.Append("</div>" & vbCrLf & "</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function
End Class
