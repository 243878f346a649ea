' Stand-in for the COM library JRO (Microsoft Jet and Replication Objects), which does not exist
' off Windows. Its JetEngine compacts a Jet database; the database files are SQLite files here,
' so the compacted copy is written by SQLite's VACUUM INTO through the OleDb stand-in.
Imports System.Data.OleDb

Namespace JRO
    Public Class JetEngine
        ''' <summary>
        ''' Writes a compacted copy of the database named by Data Source in SourceConnection to the
        ''' file named by Data Source in DestConnection. As with JRO, that file must not exist yet.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
            Using Source As New OleDbConnection(SourceConnection), Compact As New OleDbCommand("VACUUM INTO @Target", Source)
                Compact.Parameters.Add(New OleDbParameter("@Target", OleDbConnection.DataSource(DestConnection)))
                Source.Open()
                Compact.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
