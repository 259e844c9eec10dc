' Stand-in for SQL Server Compact (System.Data.SqlServerCe) over SQLite through Mono.Data.Sqlite.
' SqlCeSql rewrites the SQL Server Compact SQL the program sends into SQLite SQL, outside string literals only:
' N'..' -> '..', GETDATE() -> the current local time, SELECT TOP (n)/TOP n -> LIMIT n,
' int/bigint IDENTITY(1,1) PRIMARY KEY -> INTEGER PRIMARY KEY AUTOINCREMENT.
' Dates are stored as text 'yyyy-MM-dd HH:mm:ss' (DateFormat); literals in the yyyyMMdd HH:mm form, and any date
' text compared with or assigned to a DATETIME column, are rewritten to it, and DateTime parameters are bound in it.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace System.Data.SqlServerCe

    Friend Module SqlCeSql
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private ReadOnly CompactDate As New Regex("^\d{8} \d{1,2}:\d{2}(:\d{2})?$")
        Private ReadOnly Identity As New Regex("\b(big)?int(eger)?\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)(\s+NOT\s+NULL)?\s+PRIMARY\s+KEY", RegexOptions.IgnoreCase)
        Private ReadOnly EmptyCall As New Regex("\G\s*\(\s*\)")
        Private ReadOnly TopCount As New Regex("\G\s*(?:\(\s*(\d+)\s*\)|(\d+))")
        Private ReadOnly DateForms As String() = {DateFormat, "yyyyMMdd H:mm", "yyyyMMdd H:mm:ss", "yyyyMMdd",
                                                  "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss"}

        Friend Function FormatDate(d As Date) As String
            Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        Friend Function TryParseDate(s As String, ByRef d As Date) As Boolean
            s = s.Trim()
            Return Date.TryParseExact(s, DateForms, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        ''' <summary>A parameter value as it is bound: dates as DateFormat text, enums as numbers, Nothing as NULL.</summary>
        Friend Function ToDbValue(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            ' SQL Server Compact binds a DateTime parameter as a datetime value. This stub binds
            ' it as DateFormat text, so any fraction of a second is dropped.
            If TypeOf v Is Date Then Return FormatDate(CDate(v))
            If TypeOf v Is [Enum] Then Return Convert.ToInt32(v)
            Return v
        End Function

        Friend Function Translate(sql As String, conn As SqlCeConnection) As String
            If String.IsNullOrEmpty(sql) Then Return ""
            sql = Identity.Replace(sql, "INTEGER PRIMARY KEY AUTOINCREMENT")
            Dim sb As New StringBuilder(sql.Length + 16)
            Dim last As String = "", before As String = ""   ' the last two tokens, whitespace skipped
            Dim limit As String = Nothing
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim tok As String
                If c = "'"c Then
                    Dim lit As New StringBuilder()
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                lit.Append("'"c)
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        lit.Append(sql(j))
                        j += 1
                    End While
                    sb.Append("'"c).Append(FixLiteral(lit.ToString(), last, before, conn).Replace("'", "''")).Append("'"c)
                    i = j + 1
                    tok = "'"
                ElseIf c = "["c OrElse c = """"c Then
                    Dim j As Integer = sql.IndexOf(If(c = "["c, "]"c, """"c), i + 1)
                    If j < 0 Then j = sql.Length - 1
                    sb.Append(sql, i, j - i + 1)
                    tok = sql.Substring(i + 1, Math.Max(0, j - i - 1))
                    i = j + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse "_@#$".IndexOf(sql(j)) >= 0)
                        j += 1
                    End While
                    tok = sql.Substring(i, j - i)
                    i = j
                    Select Case tok.ToUpperInvariant()
                        Case "N"
                            If i < sql.Length AndAlso sql(i) = "'"c Then Continue While
                        Case "GETDATE"
                            Dim m As Match = EmptyCall.Match(sql, i)
                            If m.Success Then
                                ' In SQL Server Compact, the engine evaluates GETDATE() when the
                                ' statement runs, and the result carries milliseconds. This stub
                                ' pastes in a literal with whole seconds, and that literal holds
                                ' the time at which Translate ran.
                                sb.Append("'"c).Append(FormatDate(Date.Now)).Append("'"c)
                                i += m.Length
                                tok = "'"
                                before = last
                                last = tok
                                Continue While
                            End If
                        Case "TOP"
                            If last.Equals("SELECT", StringComparison.OrdinalIgnoreCase) OrElse last.Equals("DISTINCT", StringComparison.OrdinalIgnoreCase) Then
                                Dim m As Match = TopCount.Match(sql, i)
                                If m.Success Then
                                    limit = m.Groups(1).Value & m.Groups(2).Value
                                    i += m.Length
                                    Continue While
                                End If
                            End If
                    End Select
                    sb.Append(tok)
                ElseIf "<>=!".IndexOf(c) >= 0 Then
                    Dim j As Integer = i
                    While j < sql.Length AndAlso "<>=!".IndexOf(sql(j)) >= 0
                        j += 1
                    End While
                    tok = sql.Substring(i, j - i)
                    sb.Append(tok)
                    i = j
                Else
                    sb.Append(c)
                    i += 1
                    If Char.IsWhiteSpace(c) Then Continue While
                    tok = c.ToString()
                End If
                before = last
                last = tok
            End While
            Dim result As String = sb.ToString()
            If limit IsNot Nothing Then result = result.TrimEnd().TrimEnd(";"c) & " LIMIT " & limit
            Return result
        End Function

        ''' <summary>A string literal's text, rewritten to DateFormat when it holds a date meant for a DATETIME column.</summary>
        Private Function FixLiteral(s As String, op As String, column As String, conn As SqlCeConnection) As String
            Dim d As Date
            If CompactDate.IsMatch(s) AndAlso TryParseDate(s, d) Then Return FormatDate(d)
            Select Case op
                Case "=", "<", ">", "<=", ">=", "<>", "!="
                    If conn IsNot Nothing AndAlso TryParseDate(s, d) AndAlso conn.IsDateColumn(column) Then Return FormatDate(d)
            End Select
            Return s
        End Function
    End Module

End Namespace
