Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Public Class SumGetCls

    '获取网页源码(可带Cookie和来路),失败返回""
    Public Function GetHtmlCode(ByVal Url As String, ByVal Charset As String, ByVal Cookies As String, ByVal Referer As String) As String
        ' With On Error Resume Next, a failing step does not stop the function: if GetResponse
        ' throws (a WebException for 404 or a dropped connection), Resp stays Nothing, the
        ' following lines fail as well, Err.Number stays nonzero, and the result stays "".
        On Error Resume Next
        GetHtmlCode = ""

        Dim Enc As Encoding = GetEnc(Charset)
        Dim Req As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
        ' The cookie string is sent as one raw header; no CookieContainer is used here.
        If Cookies <> "" Then Req.Headers("Cookie") = Cookies
        If Referer <> "" Then Req.Referer = Referer

        Dim Resp As HttpWebResponse = CType(Req.GetResponse(), HttpWebResponse)
        Dim Ms As New MemoryStream
        ' The whole body is buffered and then decoded with the caller's charset, so the charset in
        ' the response header is never consulted.
        Resp.GetResponseStream().CopyTo(Ms)
        Resp.Close()

        '任何一步出错(含404等错误状态)都返回""
        If Err.Number = 0 Then GetHtmlCode = Enc.GetString(Ms.ToArray())
    End Function

    '获取网页源码(超时毫秒、代理、来路、CookieContainer),失败返回""
    Public Function GetPageCode(ByVal Url As String, ByVal Charset As String, ByVal TimeOut As Integer, _
                                ByVal UseProxy As Boolean, ByVal ProxyHost As String, ByVal ProxyPort As Integer, _
                                ByVal ProxyUser As String, ByVal ProxyPass As String, _
                                ByVal Referer As String, ByVal CookieCon As Object) As String
        On Error Resume Next
        GetPageCode = ""

        Dim Enc As Encoding = GetEnc(Charset)
        Dim Req As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
        ' A TimeOut of zero or less leaves the request's default timeout.
        If TimeOut > 0 Then Req.Timeout = TimeOut
        If Referer <> "" Then Req.Referer = Referer
        ' Passing the same container on every call lets cookies set by one response be sent on the
        ' next request.
        If Not CookieCon Is Nothing Then Req.CookieContainer = CookieCon

        '使用指定代理,否则用系统默认代理
        If UseProxy Then
            Dim Px As New WebProxy(ProxyHost, ProxyPort)
            ' An empty ProxyUser leaves the proxy without credentials.
            If ProxyUser <> "" Then Px.Credentials = New NetworkCredential(ProxyUser, ProxyPass)
            Req.Proxy = Px
        End If

        Dim Resp As HttpWebResponse = CType(Req.GetResponse(), HttpWebResponse)
        Dim Ms As New MemoryStream
        Resp.GetResponseStream().CopyTo(Ms)
        Resp.Close()

        If Err.Number = 0 Then GetPageCode = Enc.GetString(Ms.ToArray())
    End Function

    '编码名称转换: utf8 / Default / 其他(gb2312、utf-8等)
    Private Function GetEnc(ByVal Charset As String) As Encoding
        ' The case is lowered and the name trimmed, so " UTF8 " picks UTF-8, and both "" and
        ' "Default" pick the system ANSI encoding.
        Select Case LCase(Trim(Charset))
            Case "utf8"
                GetEnc = Encoding.UTF8
            Case "default", ""
                GetEnc = Encoding.Default
            Case Else
                ' An unknown name throws here; GetEnc has no handler of its own, so the error goes
                ' to the caller's Resume Next, and the caller then returns "".
                GetEnc = Encoding.GetEncoding(Trim(Charset))
        End Select
    End Function

    '取StartStr与其后第一个EndStr之间的文本,StartPos为开始查找的位置(0为从头开始)
    Public Function GetContent(ByVal Str As String, ByVal StartStr As String, ByVal EndStr As String, ByVal StartPos As Integer) As String
        On Error Resume Next
        GetContent = ""
        If Str = "" Or StartStr = "" Or EndStr = "" Then Exit Function
        If StartPos < 0 Or StartPos > Str.Length Then Exit Function

        ' Ordinal search: for Str "a<b>x</b>" with StartStr "<b>" and EndStr "</b>", i becomes
        ' 1+3=4, j is 5, and the result is Substring(4,1) = "x".
        Dim i As Integer = Str.IndexOf(StartStr, StartPos, StringComparison.Ordinal)
        If i < 0 Then Exit Function
        i = i + StartStr.Length
        Dim j As Integer = Str.IndexOf(EndStr, i, StringComparison.Ordinal)
        If j < 0 Then Exit Function

        GetContent = Str.Substring(i, j - i)
    End Function

    '取所有正则匹配,以回车换行连接
    Public Function GetRegexString(ByVal Str As String, ByVal Pattern As String) As String
        On Error Resume Next
        GetRegexString = ""
        If Str = "" Then Exit Function

        Dim Arr As New List(Of String)
        Dim M As Match
        ' Matches come back in order of position and do not overlap; with no match, joining the
        ' empty list gives "".
        For Each M In Regex.Matches(Str, Pattern)
            Arr.Add(M.Value)
        Next

        GetRegexString = String.Join(vbCrLf, Arr)
    End Function

    '去掉HTML标签
    Public Function DELHtml(ByVal Str As String) As String
        On Error Resume Next
        DELHtml = ""
        If Str = "" Then Exit Function
        ' Tags are removed with nothing in their place, so "a<br>b" becomes "ab"; entities are
        ' left as they are.
        DELHtml = Regex.Replace(Str, "<[^>]*>", "")
    End Function

    '去掉空格、制表符、换行和&nbsp;
    Public Function DELSpace(ByVal Str As String) As String
        On Error Resume Next
        DELSpace = ""
        If Str = "" Then Exit Function
        ' \s covers spaces, tabs, CR and LF.
        DELSpace = Regex.Replace(Str, "\s|&nbsp;", "", RegexOptions.IgnoreCase)
    End Function

    '关键字URL编码: utf8 为UTF-8,否则为GB2312
    Public Function ChangeURL_gb2312_utf8(ByVal Str As String, ByVal EncodingStr As String) As String
        On Error Resume Next
        ChangeURL_gb2312_utf8 = ""
        If Str = "" Then Exit Function

        Dim Enc As Encoding
        ' Only the exact lower-case "utf8" selects UTF-8; unlike GetEnc, there is no trimming and
        ' no case folding.
        If EncodingStr = "utf8" Then Enc = Encoding.UTF8 Else Enc = Encoding.GetEncoding("gb2312")

        Dim Sb As New StringBuilder
        Dim b As Byte
        For Each b In Enc.GetBytes(Str)
            ' Bytes for 0-9, A-Z, a-z and - . _ * pass through; in UTF-8, "中" is E4 B8 AD and
            ' becomes "%E4%B8%AD".
            If (b >= 48 And b <= 57) Or (b >= 65 And b <= 90) Or (b >= 97 And b <= 122) Or b = 45 Or b = 46 Or b = 95 Or b = 42 Then
                Sb.Append(ChrW(b)) '字母数字和 - . _ * 不编码
            ElseIf b = 32 Then
                Sb.Append("+")
            Else
                Sb.Append("%" & b.ToString("X2"))
            End If
        Next

        ChangeURL_gb2312_utf8 = Sb.ToString()
    End Function

    '读取整个文本文件(系统默认编码)
    Public Function TextRead(ByVal Path As String) As String
        On Error Resume Next
        TextRead = ""
        ' On a missing or unreadable file, the assignment is skipped and "" remains.
        TextRead = File.ReadAllText(Path, Encoding.Default)
    End Function

    '写文本文件: Mode=1 追加一行(文件不存在则创建),其他值覆盖整个文件
    Public Sub TextWrite(ByVal Str As String, ByVal Path As String, ByVal Mode As Integer)
        On Error Resume Next
        Dim Fs As FileStream
        If Mode = 1 Then
            Str = Str & vbCrLf
            ' FileMode.Append creates a missing file; FileMode.Create empties an existing one, and
            ' Mode 0 writes Str with no added line break.
            Fs = New FileStream(Path, FileMode.Append)
        Else
            Fs = New FileStream(Path, FileMode.Create)
        End If
        '直接写字节,不写BOM
        Dim B() As Byte = Encoding.Default.GetBytes(Str)
        Fs.Write(B, 0, B.Length)
        Fs.Close()
    End Sub

    '取网页中<a>的链接(转为绝对网址),FlagStr不为空时只取包含FlagStr的网址;值为链接文字
    Public Function GetHrefA(ByVal HtmlCode As String, ByVal URL As String, ByVal FlagStr As String) As Hashtable
        On Error Resume Next
        Dim Ht As New Hashtable
        ' The table is assigned before any check, so empty HTML yields an empty table, never
        ' Nothing.
        GetHrefA = Ht
        If HtmlCode = "" Then Exit Function

        Dim BaseUri As New Uri(URL)
        Dim M As Match
        ' Only one of groups 1-3 (double-quoted, single-quoted or bare href) is non-empty, so
        ' joining them gives the href; group 4 is the link text up to the first </a>.
        For Each M In Regex.Matches(HtmlCode, "<a\s[^>]*?href\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))[^>]*>(.*?)</a>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim Href As String = WebUtility.HtmlDecode(M.Groups(1).Value & M.Groups(2).Value & M.Groups(3).Value).Trim()
            Dim U As Uri = Nothing
            If Href <> "" And Uri.TryCreate(BaseUri, Href, U) Then
                ' Links such as javascript: and mailto: are dropped here.
                If U.Scheme = "http" Or U.Scheme = "https" Then
                    Dim AbsUrl As String = U.GetLeftPart(UriPartial.Query) '去掉#后部分
                    ' The first link to a URL wins, and its text is kept; later duplicates are
                    ' skipped.
                    If (FlagStr = "" Or InStr(AbsUrl, FlagStr) > 0) And Not Ht.ContainsKey(AbsUrl) Then
                        Ht.Add(AbsUrl, DELHtml(M.Groups(4).Value).Trim())
                    End If
                End If
            End If
        Next
    End Function

End Class
