Imports System.IO
Imports System.Net

''' <summary>
''' Test helper: starts the web stand-in (stubs/WebStub) on a free port and points the program's
''' requests at it, as the start command does with http_proxy.
''' </summary>
Public Class StubFixture
    Implements IDisposable
    Private ReadOnly Stub As Process

    Public Sub New()
        Dim root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Stub = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}/stubs/WebStub/bin/Debug/net48/WebStub.exe"" {1} ""{0}/stubs""", root, port)) With {.UseShellExecute = False})
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", port)
        Pump(Function() New SumGetCls().GetHtmlCode("http://shop.example/list_1.html", "utf8", "", "") <> "", 20)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Stub.Kill()
        ' Mono crashes at exit when it finalizes a form that was left open.
        Forms.FrmMain.Close()
    End Sub
End Class
