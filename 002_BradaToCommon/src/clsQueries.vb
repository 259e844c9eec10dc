''' <summary>
''' Every ErrCnt query contains the literal {MaxErrors}, which the caller must replace before
''' running the query.
''' </summary>
Public Class clsQueries
    Public Function qryScheduleRunListSysTray(Optional ByVal strUserName As String = "") As String
        'Returns query for list of schedules to be run
        'Used for the schedule checker in the systray
        If strUserName = "" Then
            ' Selects due type-0 schedules plus due MAPI schedules of any type. Ordering by ErrCnt
            ' runs the schedules with the fewest errors first.
            Return "SELECT * FROM tblSchedule WHERE (SchedTypeID=0 AND NextRun<=GETDATE() AND Enabled=1 AND ErrCnt<{MaxErrors}) OR (NextRun<=GETDATE() AND Enabled=1 AND Email_Type=N'MAPI' AND ErrCnt<{MaxErrors}) ORDER BY ErrCnt"
        Else
            ' Single quotes in the user name are doubled so the name stays one SQL string literal.
            Return "SELECT * FROM tblSchedule WHERE ((SchedTypeID=0 AND NextRun<=GETDATE() AND Enabled=1 AND ErrCnt<{MaxErrors}) OR (NextRun<=GETDATE() AND Enabled=1 AND Email_Type=N'MAPI' AND ErrCnt<{MaxErrors})) AND UserName=N'" & strUserName.Replace("'", "''") & "' ORDER BY ErrCnt"
        End If

    End Function
    Public Function qryScheduleRunList(Optional ByVal strUserName As String = "") As String
        'Returns query for list of schedules to be run
        If strUserName = "" Then
            Return "SELECT * FROM tblSchedule WHERE NextRun<=GETDATE() AND Enabled=1 AND ErrCnt<{MaxErrors}"
        Else
            Return "SELECT * FROM tblSchedule WHERE NextRun<=GETDATE() AND Enabled=1 AND ErrCnt<{MaxErrors} AND UserName=N'" & strUserName.Replace("'", "''") & "'"
        End If

    End Function
    ''' <summary>
    ''' Takes the complement of the systray query: SchedTypeID above 0 and not MAPI. Each due,
    ''' non-null schedule is therefore picked up by only one of the two.
    ''' </summary>
    Public Function qryScheduleRunListService() As String
        'Returns list of schedules to be run by the service
        Return "SELECT * FROM tblSchedule WHERE NextRun<=GETDATE() AND SchedTypeID>0 AND Enabled=1 AND Email_Type<>'MAPI' AND ErrCnt<{MaxErrors}"
    End Function
    ''' <summary>
    ''' Deletes only rows in which all four fields are NULL.
    ''' </summary>
    Public Function qryDeleteBlankServerInfo() As String
        'Returns query for deleting null server info from database
        Return "DELETE FROM tblServerInfo WHERE ServerName IS NULL AND DatabaseName IS NULL AND UserID IS NULL AND UserPass IS NULL"
    End Function
    Public Function qryStartModeService(Optional ByVal strUserName As String = "") As String
        'Returns query for starting schedules in service mode
        If strUserName = "" Then
            ' No NextRun or ErrCnt filter is applied. Returns the names of all enabled schedules
            ' that the systray handles.
            Return "SELECT SchedName FROM tblSchedule WHERE (SchedTypeID=0 AND Enabled=1) OR (Enabled=1 AND Email_Type='MAPI')"
        Else
            Return "SELECT SchedName FROM tblSchedule WHERE ((SchedTypeID=0 AND Enabled=1) OR (Enabled=1 AND Email_Type='MAPI')) AND UserName=N'" & strUserName.Replace("'", "''") & "'"
        End If

    End Function
    Public Function qryStartModeSysTray(Optional ByVal strUserName As String = "") As String
        'Returns query for list of schedules to be run
        If strUserName = "" Then
            ' Unlike qryStartModeService, this lists every enabled schedule whatever its type.
            Return "SELECT SchedName FROM tblSchedule WHERE Enabled=1"
        Else
            Return "SELECT SchedName FROM tblSchedule WHERE Enabled=1 AND UserName=N'" & strUserName.Replace("'", "''") & "'"
        End If

    End Function
End Class
