''' <summary>
''' Keeps the automatic refresh countdowns of the open report viewers. Viewers with the same
''' refresh interval follow the countdown of the first of them that is still ticking, so they
''' refresh together.
''' </summary>
Module modReportViewer
    Private ReadOnly lstCounters As New List(Of Tuple(Of Integer, Integer, Date))

    ''' <summary>
    ''' Gives a newly loaded viewer its slot; the index is handed back on every tick.
    ''' </summary>
    Public Function ReportViewerStart() As Integer
        lstCounters.Add(Tuple.Create(0, 0, Date.MinValue))
        Return lstCounters.Count - 1
    End Function

    ''' <summary>
    ''' Records the viewer's countdown and returns the countdown of an earlier viewer with the
    ''' same interval, or 0 when there is none to follow.
    ''' </summary>
    Public Function ReportViewerCounter(ByVal intIndex As Integer, ByVal intCounter As Integer, ByVal intInterval As Integer) As Integer
        If intIndex < 0 Or intIndex >= lstCounters.Count Then Return 0
        For i As Integer = 0 To intIndex - 1
            With lstCounters(i)
                If .Item2 = intInterval And .Item1 > 0 And Now.Subtract(.Item3).TotalSeconds < 2 Then
                    lstCounters(intIndex) = Tuple.Create(.Item1, intInterval, Now)
                    Return .Item1
                End If
            End With
        Next
        lstCounters(intIndex) = Tuple.Create(intCounter, intInterval, Now)
        Return 0
    End Function
End Module
