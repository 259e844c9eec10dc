' Stand-in for SQL Server Compact (System.Data.SqlServerCe) over SQLite through Mono.Data.Sqlite.
' SqlCeEngine.Compact rebuilds the SQLite file with VACUUM, in place or into a new file.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeEngine
        Implements IDisposable
        Private ReadOnly _cs As String

        Public Sub New(connectionString As String)
            _cs = connectionString
        End Sub

        ''' <summary>Nothing, "" or the same Data Source compacts in place; another Data Source must not exist yet.</summary>
        Public Sub Compact(connectionString As String)
            Dim src As String = SqlCeConnection.FilePath(_cs)
            Dim dst As String = If(String.IsNullOrEmpty(connectionString), "", SqlCeConnection.FilePath(connectionString))
            Dim sql As String = "VACUUM"
            If dst <> "" AndAlso IO.Path.GetFullPath(dst) <> IO.Path.GetFullPath(src) Then
                If IO.File.Exists(dst) Then Throw New IO.IOException("The database file already exists. [ Data Source = " & dst & " ]")
                sql = "VACUUM INTO '" & dst.Replace("'", "''") & "'"
            End If
            Using c As SqliteConnection = SqlCeConnection.OpenFile(src)
                Using cmd As New SqliteCommand(sql, c)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
