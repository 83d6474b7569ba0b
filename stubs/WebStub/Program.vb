' WebStub: a stand-in for the sites the program calls, for machines without internet.
' This file is the listener. It binds 127.0.0.1 only and acts as the HTTP proxy that the program
' reaches through http_proxy: an absolute-URI request line ("GET http://host:port/path") is
' answered directly, and a CONNECT host:443 is answered with 200 followed by TLS with the
' stand-in's own certificate (made by stubs/cert.sh). Every answer ends with Connection: close.
' Sites.vb decides what each host answers.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Module Program
    Private Cert As X509Certificate2
    Private SiteSet As Sites

    ''' <summary>Usage: mono WebStub.exe PORT [STUBS_DIR] [PFX_FILE]</summary>
    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: mono WebStub.exe PORT [STUBS_DIR] [PFX_FILE]")
            Return 2
        End If
        Dim port As Integer = Integer.Parse(args(0))
        ' By default the stubs folder is four levels above the exe (stubs/WebStub/bin/Debug/net48).
        Dim stubsDir As String = If(args.Length > 1, args(1),
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        stubsDir = Path.GetFullPath(stubsDir)
        Dim pfx As String = If(args.Length > 2, args(2), Path.Combine(stubsDir, "certs", "webstub.pfx"))
        If File.Exists(pfx) Then
            Cert = New X509Certificate2(pfx, "webstub")
        Else
            Console.Error.WriteLine("webstub: no certificate at " & pfx & ", https is refused (run stubs/cert.sh)")
        End If
        SiteSet = New Sites(stubsDir)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("webstub: listening on 127.0.0.1:" & port & ", pages from " & stubsDir)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Function

    Private Sub Serve(client As TcpClient)
        Dim what As String = ""
        Try
            Using client
                client.ReceiveTimeout = 30000
                client.SendTimeout = 30000
                Dim stream As Stream = client.GetStream()
                Dim req As Request = ReadRequest(stream)
                If req Is Nothing Then Return
                what = req.Method & " " & req.Target & ": "
                If req.Method = "CONNECT" Then
                    Dim host As String = HostOf(req.Target)
                    If Cert Is Nothing Then
                        WriteResponse(stream, 502, "text/plain; charset=utf-8", Encoding.UTF8.GetBytes("no certificate"))
                        Return
                    End If
                    Dim ok As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection Established" & vbCrLf & vbCrLf)
                    stream.Write(ok, 0, ok.Length)
                    stream.Flush()
                    Using ssl As New SslStream(stream, False)
                        ssl.AuthenticateAsServer(Cert, False, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
                        Dim inner As Request = ReadRequest(ssl)
                        If inner IsNot Nothing Then Answer(ssl, "https", host, inner)
                    End Using
                ElseIf req.Target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
                    ' Absolute form: the proxy request. Authority and path are split by hand so
                    ' nothing in the query is re-escaped.
                    Dim rest As String = req.Target.Substring(7)
                    Dim slash As Integer = rest.IndexOf("/"c)
                    Dim authority As String = If(slash < 0, rest, rest.Substring(0, slash))
                    Dim pathQuery As String = If(slash < 0, "/", rest.Substring(slash))
                    Answer(stream, "http", HostOf(authority), New Request With {.Method = req.Method, .Target = pathQuery, .Host = req.Host})
                Else
                    Answer(stream, "http", HostOf(req.Host), req)
                End If
            End Using
        Catch ex As Exception
            Console.WriteLine("webstub: " & what & "connection ended: " & ex.GetType().Name & ": " & ex.Message)
        End Try
    End Sub

    Private Sub Answer(stream As Stream, scheme As String, host As String, req As Request)
        Dim reply As Reply = SiteSet.Handle(host, req.Target)
        Console.WriteLine("webstub: " & req.Method & " " & scheme & "://" & host & req.Target & " -> " & reply.Status)
        WriteResponse(stream, reply.Status, reply.ContentType, reply.Body)
    End Sub

    ''' <summary>"Host:port" or "host" to the lower-case host name.</summary>
    Private Function HostOf(authority As String) As String
        If authority Is Nothing Then Return ""
        Dim colon As Integer = authority.LastIndexOf(":"c)
        Dim host As String = If(colon < 0, authority, authority.Substring(0, colon))
        Return host.Trim().TrimEnd("."c).ToLowerInvariant()
    End Function

    Private Class Request
        Public Method As String
        Public Target As String
        Public Host As String
    End Class

    ''' <summary>
    ''' Reads the request line and headers (up to the blank line) and skips a body that has a
    ''' Content-Length. Returns Nothing when the client sent nothing usable.
    ''' </summary>
    Private Function ReadRequest(stream As Stream) As Request
        Dim buf As New MemoryStream()
        Dim last4 As Integer = 0
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Return Nothing
            buf.WriteByte(CByte(b))
            last4 = (last4 << 8) Or b
            If last4 = &HD0A0D0A Then Exit Do
            If buf.Length > 65536 Then Return Nothing
        Loop
        Dim lines As String() = Encoding.UTF8.GetString(buf.ToArray()).Split(New String() {vbCrLf}, StringSplitOptions.None)
        Dim first As String() = lines(0).Split(" "c)
        If first.Length < 2 Then Return Nothing
        Dim req As New Request With {.Method = first(0).ToUpperInvariant(), .Target = first(1), .Host = ""}
        Dim bodyLength As Integer = 0
        For Each line As String In lines
            Dim colon As Integer = line.IndexOf(":"c)
            If colon <= 0 Then Continue For
            Dim name As String = line.Substring(0, colon).Trim().ToLowerInvariant()
            Dim value As String = line.Substring(colon + 1).Trim()
            If name = "host" Then req.Host = value
            If name = "content-length" Then Integer.TryParse(value, bodyLength)
        Next
        For i As Integer = 1 To Math.Min(bodyLength, 1048576)
            If stream.ReadByte() < 0 Then Exit For
        Next
        Return req
    End Function

    Private Sub WriteResponse(stream As Stream, status As Integer, contentType As String, body As Byte())
        Dim reason As String = If(status = 200, "OK", If(status = 404, "Not Found", "Error"))
        Dim head As String = "HTTP/1.1 " & status & " " & reason & vbCrLf &
            "Content-Type: " & contentType & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf &
            "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub
End Module
