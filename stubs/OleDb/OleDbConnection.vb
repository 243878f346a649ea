' Stand-in for System.Data.OleDb with the Jet provider (Microsoft.Jet.OLEDB.4.0), which does not
' exist off Windows. The same types hand the work on to SQLite through Mono.Data.Sqlite: the
' database files keep their names and places but are SQLite files. Only the members the program
' calls are here.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>
    ''' A connection to the file named by Data Source in a Jet connection string. As with Jet, a
    ''' missing file is an error and opening a connection that is already open throws.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal ConnectionString As String)
            Sqlite = New SqliteConnection("Data Source=" & DataSource(ConnectionString) & ";FailIfMissing=True")
        End Sub

        ''' <summary>
        ''' The file of "Provider=...;Data Source=file;...", with this system's path separator in
        ''' place of the backslashes the program writes.
        ''' </summary>
        Friend Shared Function DataSource(ByVal ConnectionString As String) As String
            For Each Part As String In ConnectionString.Split(";"c)
                Dim Pair() As String = Part.Split(New Char() {"="c}, 2)
                If Pair.Length = 2 AndAlso Pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return Pair(1).Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
            Return ""
        End Function

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        ''' <summary>Needs the connection open; its commands take part once given it as their Transaction.</summary>
        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    ''' <summary>Writes of its connection that stand or fall together.</summary>
    Public Class OleDbTransaction
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteTransaction

        Friend Sub New(ByVal Sqlite As SqliteTransaction)
            Me.Sqlite = Sqlite
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class
End Namespace
