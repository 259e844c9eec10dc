' Stand-in for SQL Server Compact (System.Data.SqlServerCe) over SQLite through Mono.Data.Sqlite.
' SqlCeConnection opens the SQLite file that "Data Source=" names; "Password=" is accepted and ignored.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeConnection
        Inherits DbConnection

        Private _cs As String = ""
        Private _inner As SqliteConnection
        Private _dateCols As HashSet(Of String)

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _cs = If(connectionString, "")
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                _cs = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return FilePath(_cs)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This reports the SQLite library's version, not a SQL Server Compact version
                ' number.
                Return SqliteConnection.SQLiteVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(_inner Is Nothing, ConnectionState.Closed, _inner.State)
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Close()
            _inner = OpenFile(FilePath(_cs))
        End Sub

        Public Overrides Sub Close()
            If _inner IsNot Nothing Then _inner.Dispose()
            _inner = Nothing
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Friend ReadOnly Property Inner As SqliteConnection
            Get
                If _inner Is Nothing OrElse _inner.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
                Return _inner
            End Get
        End Property

        ''' <summary>True when a table of the open database declares a column of this name as a date/time.</summary>
        Friend Function IsDateColumn(name As String) As Boolean
            If _dateCols Is Nothing Then
                Dim cols As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                Using c As New SqliteCommand("SELECT p.name FROM sqlite_master m, pragma_table_info(m.name) p " &
                                             "WHERE m.type='table' AND (upper(p.type) LIKE '%DATE%' OR upper(p.type) LIKE '%TIME%')", Inner)
                    Using r = c.ExecuteReader()
                        While r.Read()
                            cols.Add(r.GetString(0))
                        End While
                    End Using
                End Using
                _dateCols = cols
            End If
            Return _dateCols.Contains(name)
        End Function

        ''' <summary>The "Data Source" of a connection string with Windows '\' turned into '/'.</summary>
        Friend Shared Function FilePath(connectionString As String) As String
            For Each part As String In If(connectionString, "").Split(";"c)
                Dim k As Integer = part.IndexOf("="c)
                If k > 0 AndAlso part.Substring(0, k).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(k + 1).Trim().Trim(""""c, "'"c).Replace("\"c, "/"c)
                End If
            Next
            Return ""
        End Function

        ''' <summary>Opens an existing SQLite file; a missing file throws, as SQL Server Compact does.</summary>
        Friend Shared Function OpenFile(path As String) As SqliteConnection
            If path = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            ' This throws IO.FileNotFoundException where SQL Server Compact raises a
            ' SqlCeException, so a Catch for SqlCeException does not catch it.
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("The database file cannot be found. Check the path to the database. [ Data Source = " & path & " ]", path)
            Dim c As New SqliteConnection("Data Source=" & path & ";FailIfMissing=True")
            c.Open()
            Return c
        End Function
    End Class

End Namespace
