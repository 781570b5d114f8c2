Partial Public Class ClassGraphData

    ''' <summary>
    ''' Takes the channels and alarms read for a display, from the constructor and ReReadData. In
    ''' compare mode the first half of the channels (the display span) is made relative to the
    ''' display start and the second half to the comparison start; in relative mode each channel is
    ''' made relative to its first point, without pauses. Cursors outside the data move to its
    ''' first (A) and last (B) time.
    ''' </summary>
    Private Sub InitMeasCH(ByVal cls_data As List(Of ClassMeasCHData), _
                           ByVal alarmList As List(Of ClassAlarmData), _
                           ByVal a_OldestDate As Date, _
                           ByVal a_NewestDate As Date, _
                           ByVal a_dispStartDate As Date, _
                           ByVal a_dispStopDate As Date, _
                           ByVal a_destStartDate As Date, _
                           ByVal ScheduleDate As List(Of Date))
        MeasCHList = cls_data
        _alarmList = alarmList
        _OldestDate = a_OldestDate
        _NewestDate = a_NewestDate
        _dispStartDate = a_dispStartDate
        Call SetCompareStartDate(a_dispStartDate, a_destStartDate)

        For ch As Integer = 0 To MeasCHList.Count - 1
            If IsCompareMode Then
                If ch < MeasCHList.Count \ 2 Then
                    ToRelativeTime(MeasCHList(ch), SourceStartDate)
                Else
                    ToRelativeTime(MeasCHList(ch), DestinationStartDate)
                End If
            ElseIf IsRelativeMode Then
                ToRelativeTime_WithoutSuspend(MeasCHList(ch), ScheduleDate)
            End If
            ' Each channel's statistics (CalcData), which the Y axis range and the statistics read.
            MeasCHList(ch).UpdateCalcData(IsCompareMode, If(ch < MeasCHList.Count \ 2, SourceStartDate, DestinationStartDate))
        Next
        Call MakeDateList()

        If _cursorDate(CursorKind.CursorA) < AllDataMinTime OrElse AllDataMaxTime < _cursorDate(CursorKind.CursorA) Then
            _cursorDate(CursorKind.CursorA) = AllDataMinTime
        End If
        If _cursorDate(CursorKind.CursorB) < AllDataMinTime OrElse AllDataMaxTime < _cursorDate(CursorKind.CursorB) Then
            _cursorDate(CursorKind.CursorB) = AllDataMaxTime
        End If
        Call CalcCursorABData()
    End Sub

End Class
