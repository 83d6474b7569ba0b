' WebStub: a stand-in for the sites the program calls, for machines without internet.
' This file picks the answer by host: the six search engines (Search.vb), the number lookup site
' (its table is stubs/WebStub/segments.txt), the login server (always refuses), and for any other
' host the static pages under stubs/www/<host>/<path>. Everything is served in UTF-8.
Imports System.IO
Imports System.Text

Public Class Reply
    Public Status As Integer
    Public ContentType As String
    Public Body As Byte()

    Public Shared Function Html(status As Integer, text As String) As Reply
        Return New Reply With {.Status = status, .ContentType = "text/html; charset=utf-8", .Body = Encoding.UTF8.GetBytes(text)}
    End Function
End Class

Public Class Sites
    Private ReadOnly WwwDir As String
    Private ReadOnly SegmentsFile As String
    Private ReadOnly Engines As Search

    Public Sub New(stubsDir As String)
        WwwDir = Path.Combine(stubsDir, "www")
        SegmentsFile = Path.Combine(stubsDir, "WebStub", "segments.txt")
        Engines = New Search(WwwDir)
    End Sub

    Public Function Handle(host As String, pathQuery As String) As Reply
        Dim q As Integer = pathQuery.IndexOf("?"c)
        Dim pathPart As String = If(q < 0, pathQuery, pathQuery.Substring(0, q))
        Dim query As String = If(q < 0, "", pathQuery.Substring(q + 1))
        Select Case host
            Case "www.baidu.com", "www.so.com", "www.sogou.com", "cn.bing.com", "www.bing.com", "www.google.com"
                Dim page As String = Engines.Answer(host, pathPart, query)
                If page Is Nothing Then Return NotFound(pathPart)
                Return Reply.Html(200, page)
            Case "www.ip138.com"
                If pathPart.ToLowerInvariant() <> "/search.asp" Then Return NotFound(pathPart)
                Return Reply.Html(200, Lookup(Arg(query, "mobile")))
            Case "www.mobilesearch.example"
                Return Reply.Html(200, Refuse(Arg(query, "useremail")))
            Case Else
                Return StaticPage(host, pathPart)
        End Select
    End Function

    ''' <summary>Value of one query parameter, '+' and percent-decoded as UTF-8; "" if absent.</summary>
    Public Shared Function Arg(query As String, name As String) As String
        For Each pair As String In query.Split("&"c)
            Dim eq As Integer = pair.IndexOf("="c)
            If eq > 0 AndAlso pair.Substring(0, eq) = name Then
                Return Uri.UnescapeDataString(pair.Substring(eq + 1).Replace("+", " "))
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Escapes only &amp; &lt; &gt; and double quotes, so Chinese text stays as UTF-8 characters
    ''' (Mono's HtmlEncode turns it into numeric entities, which the program does not decode).
    ''' </summary>
    Public Shared Function E(text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace(ChrW(34), "&quot;")
    End Function

    ''' <summary>
    ''' The number lookup: the first seven digits are looked up in segments.txt and shown as the
    ''' table rows that the program reads (place, then card type). An unknown segment gets a page
    ''' without those rows.
    ''' </summary>
    Private Function Lookup(mobile As String) As String
        Dim sb As New StringBuilder()
        sb.Append("<html><head><meta charset=""utf-8""><title>手机号码归属地查询</title></head>" & vbCrLf & "<body>" & vbCrLf)
        Dim segment As String = Left(mobile, 7)
        Dim row As String() = Nothing
        For Each line As String In File.ReadAllLines(SegmentsFile, Encoding.UTF8)
            Dim f As String() = line.Split(New Char() {" "c, ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length >= 4 AndAlso f(0) = segment Then row = f
        Next
        sb.Append("<table width=""600"" border=""1"" align=""center"">" & vbCrLf)
        sb.Append("<tr><td width=""138"" align=""center"">您查询的手机号码</TD><td>" & E(mobile) & "</TD></TR>" & vbCrLf)
        If row Is Nothing Then
            sb.Append("<tr><td colspan=""2"">没有找到号段 " & E(segment) & " 的归属地信息。</TD></TR>" & vbCrLf)
        Else
            sb.Append("<tr><td width=""138"" align=""center"">卡号归属地</TD><td>" & E(row(1)) & "&nbsp;" & E(row(2)) & "</TD></TR>" & vbCrLf)
            sb.Append("<tr><td>卡&nbsp;类&nbsp;型</TD><td>" & E(row(3)) & "</TD></TR>" & vbCrLf)
        End If
        sb.Append("</table>" & vbCrLf)
        sb.Append("</body></html>" & vbCrLf)
        Return sb.ToString()
    End Function

    ''' <summary>The sign-in and licence check: refuses whatever is sent.</summary>
    Private Function Refuse(userEmail As String) As String
        Return "<html><head><meta charset=""utf-8""><title>用户验证</title></head>" & vbCrLf &
            "<body><p>验证失败：账号 " & E(userEmail) & " 的用户名、密码或注册码不正确。</p></body></html>" & vbCrLf
    End Function

    Private Function StaticPage(host As String, pathPart As String) As Reply
        Dim rel As String = Uri.UnescapeDataString(pathPart).TrimStart("/"c)
        Dim file As String = Path.Combine(WwwDir, host, rel)
        If Not IO.File.Exists(file) Then Return NotFound(pathPart)
        Return New Reply With {.Status = 200, .ContentType = "text/html; charset=utf-8", .Body = IO.File.ReadAllBytes(file)}
    End Function

    Private Function NotFound(pathPart As String) As Reply
        Return Reply.Html(404, "<html><head><meta charset=""utf-8""><title>404 Not Found</title></head>" & vbCrLf &
            "<body><h1>404 Not Found</h1><p>" & E(pathPart) & "</p></body></html>" & vbCrLf)
    End Function
End Class
