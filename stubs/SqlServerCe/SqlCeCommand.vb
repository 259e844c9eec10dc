' Stand-in for SQL Server Compact (System.Data.SqlServerCe) over SQLite through Mono.Data.Sqlite.
' SqlCeCommand runs its SQL, rewritten by SqlCeSql, as a SQLite command; SqlCeParameterCollection holds its parameters.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public NotInheritable Class SqlCeCommand
        Inherits DbCommand

        Private _conn As SqlCeConnection
        Private ReadOnly _params As New SqlCeParameterCollection()

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Me.CommandText = commandText
            _conn = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
            Set(value As DbConnection)
                _conn = DirectCast(value, SqlCeConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As SqlCeParameterCollection
            Get
                Return _params
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _params
            End Get
        End Property

        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing here, because each Execute call builds a fresh SQLite command. SQL
        ''' Server Compact's Prepare instead makes a compiled version of the command.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' This gives a Mono.Data.Sqlite SqliteParameter, not the SqlCeParameter that the real
        ''' class creates. Build copies only its name and value into the query.
        ''' </summary>
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqliteParameter()
        End Function

        ''' <summary>A fresh SQLite command with the rewritten SQL and the parameter values in stored form.</summary>
        Private Function Build() As SqliteCommand
            If _conn Is Nothing Then Throw New InvalidOperationException("The Connection property has not been initialized.")
            Dim c As New SqliteCommand(SqlCeSql.Translate(CommandText, _conn), _conn.Inner)
            c.CommandTimeout = CommandTimeout
            For Each p As DbParameter In _params
                c.Parameters.Add(New SqliteParameter(p.ParameterName, SqlCeSql.ToDbValue(p.Value)))
            Next
            Return c
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim c As SqliteCommand = Build()
            Try
                Return New SqlCeDataReader(c.ExecuteReader(behavior And Not CommandBehavior.SequentialAccess), c)
            Catch
                c.Dispose()
                Throw
            End Try
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using c As SqliteCommand = Build()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As DbDataReader = ExecuteDbDataReader(CommandBehavior.Default)
                Return If(r.Read(), r.GetValue(0), Nothing)
            End Using
        End Function
    End Class

    Public NotInheritable Class SqlCeParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _list As New List(Of DbParameter)

        ''' <summary>
        ''' This returns a SqliteParameter typed as DbParameter, where the real AddWithValue returns
        ''' a SqlCeParameter. Only its name and value reach SQLite, through Build.
        ''' </summary>
        Public Function AddWithValue(parameterName As String, value As Object) As DbParameter
            Dim p As DbParameter = New SqliteParameter(parameterName, value)
            _list.Add(p)
            Return p
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _list
            End Get
        End Property

        Public Overrides Function Add(value As Object) As Integer
            _list.Add(DirectCast(value, DbParameter))
            Return _list.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _list.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _list.Contains(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_list, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _list.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _list(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _list(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _list.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _list.Insert(index, DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _list.Remove(DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _list.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _list.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _list(index) = value
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _list(IndexOf(parameterName)) = value
        End Sub
    End Class

End Namespace
