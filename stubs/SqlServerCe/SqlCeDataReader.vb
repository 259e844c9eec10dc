' Stand-in for SQL Server Compact (System.Data.SqlServerCe) over SQLite through Mono.Data.Sqlite.
' SqlCeDataReader passes SQLite rows on with SQL Server Compact types: 64-bit integers (IDs, COUNT, MAX) as Int32,
' and date text that SQLite's reader cannot read as DBNull-safe DateTime values.
Imports System.Data.Common

Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' The class is Friend, unlike the public SqlCeDataReader, so callers get it only as a
    ''' DbDataReader from SqlCeCommand.ExecuteReader.
    ''' </summary>
    Friend NotInheritable Class SqlCeDataReader
        Inherits DbDataReader

        Private ReadOnly _r As DbDataReader
        Private ReadOnly _cmd As IDisposable

        Friend Sub New(reader As DbDataReader, command As IDisposable)
            _r = reader
            _cmd = command
        End Sub

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Dim t As Type = _r.GetFieldType(ordinal)
            Return If(t Is GetType(Long), GetType(Integer), t)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If _r.IsDBNull(ordinal) Then Return DBNull.Value
            If _r.GetFieldType(ordinal) Is GetType(Date) Then
                Try
                    Return _r.GetValue(ordinal)
                Catch
                    Dim d As Date
                    Try
                        If SqlCeSql.TryParseDate(_r.GetString(ordinal), d) Then Return d
                    Catch
                    End Try
                    ' Date text that cannot be parsed comes back as DBNull instead of raising an
                    ' error. IsDBNull still reports False for that field, and GetDateTime on it
                    ' then fails in Convert.ToDateTime.
                    Return DBNull.Value
                End Try
            End If
            Dim v As Object = _r.GetValue(ordinal)
            ' Every 64-bit value becomes Int32, even from a column that SQL Server Compact would
            ' return as bigint (Int64). A stored 3000000000 makes CInt throw OverflowException.
            If TypeOf v Is Long Then Return CInt(v)
            Return v
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim s As DataTable = _r.GetSchemaTable()
            If s IsNot Nothing AndAlso s.Columns.Contains("DataType") Then
                s.Columns("DataType").ReadOnly = False
                For Each row As DataRow In s.Rows
                    If row("DataType") Is GetType(Long) Then row("DataType") = GetType(Integer)
                Next
            End If
            Return s
        End Function

        Public Overrides Sub Close()
            _r.Close()
            _cmd.Dispose()
        End Sub

        Public Overrides Function Read() As Boolean
            Return _r.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _r.NextResult()
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _r.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _r.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return _r.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _r.GetDataTypeName(ordinal)
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _r.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return _r.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _r.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _r.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _r.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _r.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function
    End Class

End Namespace
