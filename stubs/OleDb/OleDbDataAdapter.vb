' Stand-in for System.Data.OleDb with the Jet provider, which does not exist off Windows: the data
' adapter, which fills a DataSet table through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>
    ''' Fills a table from a SELECT. The declared column types decide the DataTable column types
    ''' (YESNO Boolean, CURRENCY Decimal, DOUBLE Double, INT Int32, TEXT String). A closed
    ''' connection is opened and closed again; an open one stays open.
    ''' </summary>
    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly SelectCommand As OleDbCommand

        Public Sub New(ByVal SelectCommandText As String, ByVal SelectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(SelectCommandText, SelectConnection)
        End Sub

        Public Function Fill(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Using Command As SqliteCommand = SelectCommand.ToSqlite(), Adapter As New SqliteDataAdapter(Command)
                Return Adapter.Fill(DataSet, SrcTable)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
