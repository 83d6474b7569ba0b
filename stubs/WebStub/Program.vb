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

    ''' <summary>Usage: mono WebStub.exe PORT STUBS_DIR</summary>
    Sub Main(args As String())
        Dim port As Integer = Integer.Parse(args(0))
        Dim stubsDir As String = Path.GetFullPath(args(1))
        Cert = New X509Certificate2(Path.Combine(stubsDir, "certs", "webstub.pfx"), "webstub")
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
    End Sub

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
                    Dim ok As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection Established" & vbCrLf & vbCrLf)
                    stream.Write(ok, 0, ok.Length)
                    stream.Flush()
                    Using ssl As New SslStream(stream, False)
                        ssl.AuthenticateAsServer(Cert, False, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
                        Dim inner As Request = ReadRequest(ssl)
                        If inner IsNot Nothing Then Answer(ssl, "https", host, inner)
                    End Using
                Else
                    ' Absolute form: the proxy request. Authority and path are split by hand so
                    ' nothing in the query is re-escaped.
                    Dim rest As String = req.Target.Substring(req.Target.IndexOf("//") + 2)
                    Dim slash As Integer = rest.IndexOf("/"c)
                    Dim authority As String = If(slash < 0, rest, rest.Substring(0, slash))
                    Dim pathQuery As String = If(slash < 0, "/", rest.Substring(slash))
                    Answer(stream, "http", HostOf(authority), New Request With {.Method = req.Method, .Target = pathQuery})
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
    End Class

    ''' <summary>
    ''' Reads the request line and headers, up to the blank line. Returns Nothing when the client
    ''' sent nothing usable.
    ''' </summary>
    Private Function ReadRequest(stream As Stream) As Request
        Dim buf As New MemoryStream()
        Dim last4 As Integer = 0
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Return Nothing
            buf.WriteByte(CByte(b))
            last4 = (last4 << 8) Or b
        Loop Until last4 = &HD0A0D0A
        Dim first As String() = Encoding.UTF8.GetString(buf.ToArray()).Split(" "c)
        If first.Length < 2 Then Return Nothing
        Return New Request With {.Method = first(0).ToUpperInvariant(), .Target = first(1)}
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
