Public Class clsDate
    ''' <summary>
    ''' converts a date to a string that is used to
    ''' insert into the database
    ''' </summary>
    ''' <param name="dtDate">the date that you want to convert</param>
    ''' <returns>return a string date</returns>
    Public Function DateToSqlCeString(ByVal dtDate As Date) As String
        Try
            Dim _date As String
            ' The result is yyyyMMdd HH:mm in 24-hour time without seconds; month 3, day 5,
            ' hour 9, minute 7 end in "0305 09:07".
            _date = dtDate.Year.ToString
            _date &= AddZeros(dtDate.Month)
            _date &= AddZeros(dtDate.Day)
            _date &= " "
            _date &= AddZeros(dtDate.Hour)
            _date &= ":"
            _date &= AddZeros(dtDate.Minute)
            Return _date
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' used to turn a single number into
    ''' a double i.e. 4 becomes 04
    ''' </summary>
    Private Function AddZeros(ByVal intNum As Integer) As String
        Try
            ' Month, day, hour and minute never pass two digits, so padding single digits
            ' always gives two.
            If intNum.ToString.Length = 1 Then
                Return "0" & intNum.ToString
            Else
                Return intNum.ToString
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
