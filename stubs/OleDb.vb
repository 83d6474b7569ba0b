' A stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0) on machines without it, such as
' Mono on Linux, where System.Data.OleDb only throws "OleDb is not implemented". It hands the work to
' SQLite through Mono.Data.Sqlite, so the Mlist.dll beside the exe is an SQLite database with the
' same list table. It holds only what ViewMobile in FrmGet and FrmGet2 calls. BraveLin.vbproj
' compiles it only when the build is not on Windows; a Windows build keeps the real provider.
Imports Mono.Data.Sqlite

' Global keeps the classes out of the root namespace BraveLin, so that System.Data.OleDb names them.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend SqlConn As SqliteConnection

        ''' <summary>
        ''' Only the path after "Data Source" is used, e.g. "Provider = Microsoft.Jet.OLEDB.4.0;Data
        ''' Source =/opt/app\Mlist.dll" gives /opt/app/Mlist.dll. MONO_IOMAP does not reach the
        ''' native SQLite library, so the backslash is turned into the machine's separator here.
        ''' FailIfMissing makes a missing file an error at Open instead of a new empty database.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim path As String = Mid(connectionString, InStr(1, connectionString, "Data Source", CompareMethod.Text) + Len("Data Source"))
            path = Mid(path, InStr(path, "=") + 1)
            If InStr(path, ";") > 0 Then path = Mid(path, 1, InStr(path, ";") - 1)
            path = Trim(path).Replace("\"c, IO.Path.DirectorySeparatorChar)
            SqlConn = New SqliteConnection("Data Source=" & path & ";Read Only=True;FailIfMissing=True")
        End Sub

        Public Sub Open()
            SqlConn.Open()
        End Sub

        Public Sub Close()
            SqlConn.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private SqlCmd As SqliteCommand

        ''' <summary>
        ''' The SQL goes to SQLite as it is: it reads [list] as the table list and ? as a parameter.
        ''' </summary>
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            SqlCmd = New SqliteCommand(cmdText, connection.SqlConn)
        End Sub

        ''' <summary>
        ''' A name such as "@num" that the SQL does not contain is bound by its position instead, as
        ''' Jet binds every ? by position.
        ''' </summary>
        Public ReadOnly Property Parameters() As SqliteParameterCollection
            Get
                Return SqlCmd.Parameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(SqlCmd.ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private SqlReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            SqlReader = reader
        End Sub

        Public Function Read() As Boolean
            Return SqlReader.Read()
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return SqlReader.GetString(ordinal)
        End Function

        Public Sub Close()
            SqlReader.Close()
        End Sub
    End Class

End Namespace
