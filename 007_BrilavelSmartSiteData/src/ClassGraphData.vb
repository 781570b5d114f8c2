' Keeps one graph's per-channel measurement data together with its display dates, cursor A/B
' statistics, alarm list, and compare and relative-time settings. The constructor stores the
' compare and relative flags first and then hands loading to InitMeasCH. ReReadData also calls
' InitMeasCH with new data, and the stored settings stay as they were. MakeDateList merges the
' channels' timestamps into one sorted list, which AllDataMinTime and AllDataMaxTime read.
' Changing a cursor date recalculates the per-channel statistics and raises UpDateCursorValue. In
' compare mode the lower half of the channels is offset by the source start date and the upper
' half by the destination start date.
Partial Public Class ClassGraphData
#Region "DataProperty"
    Private _OldestDate As Date '時系列属性の場合、データ中の一番古い時間
    Private _NewestDate As Date '時系列属性の場合、データ中の一番新しい時間
    Private _dispStartDate As Date   '表示開始時間
    Private SpanAll As Boolean  '全期間のデータ？
    Private MeasCHList As List(Of ClassMeasCHData)  '各CH毎のデータリスト
    Private DateList As List(Of Date) '各CH毎の時刻リスト
    ''' <summary>
    ''' 10,000,000 ticks of 100 ns make one second, so AllMinInterval turns a channel Interval into
    ''' that many seconds.
    ''' </summary>
    Private TIME_BASE As Long = 10000000 '100ms(単位は100ns)

    Public Event UpdateData(ByVal sender As ClassGraphData)

#End Region
#Region "コンストラクタ"
    Sub New(ByVal cls_data As List(Of ClassMeasCHData), _
            ByVal alarmList As List(Of ClassAlarmData), _
            ByVal a_SpanAll As Boolean, _
            ByVal a_OldestDate As Date, _
            ByVal a_NewestDate As Date, _
            ByVal a_dispStartDate As Date, _
            ByVal a_dispStopDate As Date, _
            ByVal a_destStartDate As Date, _
            ByVal CompOn As Boolean, _
            ByVal Method As EnumCompareMethod, _
            ByVal SpecifiedDate As Date, _
            ByVal Relative As Boolean, _
            ByVal ScheduleDate As List(Of Date))
        ' Unless the comparison is against a chosen date, the SpecifiedDate argument is replaced.
        ' It becomes NewestDate when the oldest and newest dates are equal, and otherwise one day
        ' before NewestDate. For example, a newest date at 12:00 gives 12:00 of the previous day.
        If Not (CompOn AndAlso Method = EnumCompareMethod._date) Then
            '比較無しの場合、又は時指定比較の時以外は、比較時間の変化は日付より小さい部分に限られる
            If (a_OldestDate = a_NewestDate) Then
                SpecifiedDate = a_NewestDate
            Else
                SpecifiedDate = a_NewestDate.AddDays(-1)
            End If
        End If
        SpanAll = a_SpanAll
        ' The compare and relative settings are stored before InitMeasCH runs, so they are already
        ' set while the channels load.
        Call SetCompareProperties(CompOn, Method, SpecifiedDate)
        Me.IsRelativeMode = Relative
        ' Relative mode is allowed whenever a schedule list is passed, even an empty one. Passing
        ' Nothing disallows it.
        Me.IsAllowRelative = Not (ScheduleDate Is Nothing)

        Call InitMeasCH(cls_data, _
                        alarmList, _
                        a_OldestDate, _
                        a_NewestDate, _
                        a_dispStartDate, _
                        a_dispStopDate, _
                        a_destStartDate, _
                        ScheduleDate)


    End Sub
#End Region

#Region "オーナーからの動作"

    Public Sub ReReadData(ByVal cls_data As List(Of ClassMeasCHData), _
                            ByVal alarmList As List(Of ClassAlarmData), _
                            ByVal a_OldestDate As Date, _
                            ByVal a_NewestDate As Date, _
                            ByVal a_dispStartDate As Date, _
                            ByVal a_dispStopDate As Date, _
                            ByVal a_destStartDate As Date, _
                            ByVal ScheduleDate As List(Of Date))
        ' Only the data and dates are reloaded. The compare method, specified date, relative mode
        ' and IsAllowRelative keep the values set by the constructor.
        Call InitMeasCH(cls_data, alarmList, a_OldestDate, a_NewestDate, a_dispStartDate, a_dispStopDate, a_destStartDate, ScheduleDate)
    End Sub
    ''' <summary>再度ToraneRecにデータをセットあす<remarks>現在は未実装</remarks></summary>
    Public Sub ReReadTrendData(ByVal a_dispStartDate As Date, ByVal a_dispStopDate As Date)
        ' 現在の実装では１瞬のトレンド読みは未サポート
        'この場合、そもそも複数のインスタンスができることはない。

        _OldestDate = a_dispStartDate
        ' Only the stored oldest, newest and display start dates change. Channel data, DateList
        ' and cursor statistics are left as they are.
        _NewestDate = a_dispStopDate
        _dispStartDate = a_dispStartDate

    End Sub
    Public Sub RaiseEventUpdate()
        ' Raises UpdateData with this instance as sender, for the owner to call after it has
        ' changed the data.
        RaiseEvent UpdateData(Me)
    End Sub
#End Region

#Region "データリスト処理"
    Private Sub MakeDateList()
        Dim i As Integer
        Dim ch As Integer
        Dim MeasDate As Date
        Dim dindex As Integer
        Dim dataset As ClassPlotData

        ' The list is rebuilt from scratch. With no channels it stays empty, a case that
        ' AllDataMinTime and AllDataMaxTime handle.
        DateList = New List(Of Date)
        If MeasCHList.Count = 0 Then Exit Sub

        ' Channel 0's dates are copied in their own order, so the BinarySearch below relies on
        ' that channel's data already being in ascending order.
        For Each dataset In MeasCHList(0).CHMeasData
            DateList.Add(dataset.MeasDate)
        Next

        For ch = 1 To MeasCHList.Count - 1
            For Each dataset In MeasCHList(ch).CHMeasData
                MeasDate = dataset.MeasDate
                ' For a missing date, BinarySearch returns the bitwise complement of the insertion
                ' point, and Not turns it back into that index. For example, merging [1,3] with
                ' [2,3]: 2 gives -2, Not gives 1, and the list becomes [1,2,3]. The date 3 is then
                ' found and skipped, so later channels add no duplicates.
                dindex = DateList.BinarySearch(MeasDate)
                If dindex < 0 Then
                    dindex = Not dindex
                    DateList.Insert(dindex, MeasDate)
                End If
            Next
        Next

    End Sub
    ''' <summary>指定チャンネルのデータに対応する時刻リストを返す</summary>
    ''' <param name="ch_index">0ベース</param>
    Public Function DateListOfOneCH(ByVal ch_index As Integer) As List(Of Date)
        Dim datalist As New List(Of Date)
        ' An index at or beyond the channel count gives an empty list instead of raising an error.
        If MeasCHList.Count < (ch_index + 1) Then Return datalist

        Dim dataset As ClassPlotData
        For Each dataset In MeasCHList(ch_index).CHMeasData
            datalist.Add(dataset.MeasDate)
        Next
        Return datalist
    End Function
    Public ReadOnly Property AllClassDatas() As List(Of ClassMeasCHData)
        Get
            Return MeasCHList
        End Get
    End Property
    Public ReadOnly Property IsSpanAll() As Boolean
        Get
            Return SpanAll
        End Get
    End Property
    Public ReadOnly Property AllDataMinTime() As Date
        Get
            ' With no merged dates, both the minimum and the maximum fall back to the display
            ' start date.
            If DateList.Count = 0 Then
                Return _dispStartDate
            End If
            ' The first and last entries are the extremes because MakeDateList builds the list in
            ' ascending order.
            Return DateList(0)
        End Get
    End Property
    Public ReadOnly Property AllDataMaxTime() As Date
        Get
            If DateList.Count = 0 Then
                Return _dispStartDate
            End If
            Return DateList(DateList.Count - 1)
        End Get
    End Property
    Public ReadOnly Property DispStartDate() As Date
        Get
            Return _dispStartDate
        End Get
    End Property
    Public ReadOnly Property OldestDate() As Date
        Get
            Return _OldestDate
        End Get
    End Property
    Public ReadOnly Property NewestDate() As Date
        Get
            Return _NewestDate
        End Get
    End Property
    Public ReadOnly Property TimeBase() As Long
        Get
            Return TIME_BASE
        End Get
    End Property
    Public Property AllMeasDate() As List(Of Date)
        Get
            Return DateList
        End Get
        Set(ByVal value As List(Of Date))
            ' Assigning Nothing is ignored, and the previous list is kept.
            If value Is Nothing Then
                Return
            End If
            DateList = value
        End Set
    End Property
    Public ReadOnly Property ChNum() As Integer
        Get
            Return MeasCHList.Count
        End Get
    End Property
    Public ReadOnly Property RealCHCount() As Integer
        Get
            If IsCompareMode Then
                ' In compare mode the channel list holds a source half and a destination half, so
                ' 6 entries count as 3 real channels.
                Return MeasCHList.Count \ 2
            End If
            Return MeasCHList.Count
        End Get
    End Property
    Public ReadOnly Property AllMinInterval() As TimeSpan
        Get
            ' Starts at 1 so that an empty channel list yields one TimeBase, which is one second.
            ' Otherwise the smallest channel Interval is used: intervals of 5 and 2 give 2 ×
            ' 10,000,000 ticks, which is 2 seconds.
            Dim interval As Integer = 1
            Dim ch As Integer
            Dim span As TimeSpan
            If MeasCHList.Count = 0 Then
                span = New TimeSpan(interval * TimeBase)
                Return span
            End If
            For ch = 0 To MeasCHList.Count - 1
                If ch = 0 Then
                    interval = MeasCHList(ch).Interval
                ElseIf interval > MeasCHList(ch).Interval Then
                    interval = MeasCHList(ch).Interval
                End If
            Next
            span = New TimeSpan(interval * TimeBase)
            Return span
        End Get
    End Property
#End Region


#Region "カーソルの管理・処理その他"

    ''' <summary>
    ''' Sizes the cursor date array to two entries, one for each cursor, indexed by CursorKind.
    ''' </summary>
    Private CURSOR_COUNT As Integer = 2  'CursorCloor().Countに同じ'
    Private _cursorABValue() As CursorABData

    ''' <summary>
    ''' The distinct values are day, week, month, year and _date. The other names are aliases that
    ''' share those values, so SpecifiedDate and EditedDate cannot be told apart from _date.
    ''' </summary>
    Public Enum EnumCompareMethod
        day
        week
        month
        year
        _date
        ' Other names of the methods above.
        BeforeDay = day
        BeforeWeek = week
        BeforeMonth = month
        SpecifiedDate = _date
        EditedDate = _date
    End Enum
#Region "プロパティー"
    Public Event UpDateCursorValue()

    'カーソルAとカーソルB
    Private _cursorDate(CURSOR_COUNT - 1) As Date
    Private _alarmList As List(Of ClassAlarmData) 'アラーム情報リスト

#End Region

#Region "プロパティー"
    Default Public Property CursorDate(ByVal cursorType As CursorKind) As Date
        Get
            Return _cursorDate(cursorType)
        End Get
        Set(ByVal value As Date)
            Dim diffDate As Boolean

            ' Statistics are recalculated, and UpDateCursorValue is raised, only when the new date
            ' differs from the stored one.
            diffDate = value <> _cursorDate(cursorType)
            _cursorDate(cursorType) = value
            If diffDate Then
                Call CalcCursorABData()
            End If
        End Set
    End Property
    Public ReadOnly Property CursorDestinationAbsoluteDate(ByVal cursorType As CursorKind) As Date
        Get
            Dim dt As Date
            If Not IsCompareMode Then
                ' Outside compare mode there is no destination offset, so the default Date value
                ' is returned.
                Return Nothing
            End If
            dt = _cursorDate(cursorType)
            ' In compare mode the cursor dates are offsets, and adding the destination start's
            ' ticks gives an absolute time. For example, a cursor 2 hours from zero maps to 2
            ' hours after DestinationStartDate.
            Return (dt.AddTicks(DestinationStartDate.Ticks))
        End Get
    End Property
    Public ReadOnly Property CursorAbsoluteData(ByVal cursorType As CursorKind) As Date
        Get
            Dim dt As Date
            dt = Me.CursorDate(cursorType)
            If Not IsCompareMode Then
                Return dt
            End If
            ' The source start is added in the same way. Outside compare mode the cursor date is
            ' already absolute.
            Return (dt.AddTicks(SourceStartDate.Ticks))
        End Get
    End Property
    Public ReadOnly Property CursorABValue() As CursorABData()
        Get
            Return _cursorABValue
        End Get
    End Property
#End Region
#Region "その他"

    ''' <summary>キャッシュテータの更新を行う。カーソル日時を変更した時は自動では行われない。</summary>
    Public Sub UpdateCalcCursorABData()
        ' Forces a recalculation. This is needed, for example, after new data is loaded while the
        ' cursor dates stay the same, because the CursorDate setter would not recalculate in that
        ' case.
        CalcCursorABData()
    End Sub
    Private Sub CalcCursorABData()
        Dim ab_data As ClassMeasCHData.StructCalcData
        Dim ch As Integer
        Dim cur_index As Integer
        Dim sour As Date
        ' Holds one result per channel. With no channels, ReDim to -1 gives an empty array, the
        ' loop is skipped, and the event is still raised.
        ReDim _cursorABValue(MeasCHList.Count - 1)

        For ch = 0 To _cursorABValue.GetUpperBound(0)

            ' GetCalcData's Max, Min, MaxDate, MinDate, Ave, Integ and DataCount for the span
            ' between cursor A and cursor B are copied below. Value supplies each cursor's own
            ' reading.
            ab_data = MeasCHList(ch).GetCalcData(CursorDate(CursorKind.CursorA), _
                                                 CursorDate(CursorKind.CursorB))

            cur_index = ch
            _cursorABValue(cur_index).CurAValue = MeasCHList(ch).Value(CursorDate(CursorKind.CursorA))
            _cursorABValue(cur_index).CurBValue = MeasCHList(ch).Value(CursorDate(CursorKind.CursorB))
            _cursorABValue(cur_index).Max = ab_data.Max
            _cursorABValue(cur_index).Min = ab_data.Min
            _cursorABValue(cur_index).MaxValueDate = ab_data.MaxDate
            _cursorABValue(cur_index).MinValueDate = ab_data.MinDate
            If Not IsCompareMode Then
                _cursorABValue(cur_index).MaxAbsoluteDate = ab_data.MaxDate
                _cursorABValue(cur_index).MinAbsoluteDate = ab_data.MinDate
            Else
                ' Channels in the upper half (index ≥ ChNum \ 2) are offset by
                ' DestinationStartDate, and the lower half by SourceStartDate. With 4 channels,
                ' channels 2 and 3 use the destination.
                If ch >= ChNum \ 2 Then
                    sour = Me.DestinationStartDate
                Else
                    sour = Me.SourceStartDate
                End If
                _cursorABValue(cur_index).MaxAbsoluteDate = ab_data.MaxDate.AddTicks(sour.Ticks)
                _cursorABValue(cur_index).MinAbsoluteDate = ab_data.MinDate.AddTicks(sour.Ticks)
            End If

            _cursorABValue(cur_index).Ave = ab_data.Ave
            _cursorABValue(cur_index).Integ = ab_data.Integ
            _cursorABValue(cur_index).DataCount = ab_data.DataCount

        Next

        RaiseEvent UpDateCursorValue()

    End Sub
#End Region

    Public Structure CursorABData
        Public CurAValue As Single
        Public CurBValue As Single
        Public Max As Single
        Public Min As Single
        Public MaxValueDate As Date
        Public MinValueDate As Date
        Public MaxAbsoluteDate As Date
        Public MinAbsoluteDate As Date
        Public Ave As Single
        Public Integ As Single
        Public DataCount As Integer
    End Structure

#End Region

#Region "アラーム"
    ''' <summary>アラームリスト</summary>
    Public ReadOnly Property AlarmList() As List(Of ClassAlarmData)
        Get
            Return _alarmList
        End Get
    End Property

#End Region
#Region "比較動作"
    Private _CompareMode As Boolean
    Private _sourStartDate As Date
    Private _destStartDate As Date
    Private _CompareMethod As EnumCompareMethod
    Private _CompareSpecifiedDate As Date
    ''' <summary>
    ''' Only stores the settings. Cursor statistics and absolute dates are not recalculated here.
    ''' </summary>
    Public Sub SetCompareProperties(ByVal onoff As Boolean, ByVal m As EnumCompareMethod, ByVal SpecifiedDate As Date)
        _CompareMode = onoff
        _CompareMethod = m
        _CompareSpecifiedDate = SpecifiedDate
    End Sub
    Private Sub ToRelativeTime(ByVal ch As ClassMeasCHData, ByVal std As Date)
        Dim pd As ClassPlotData
        For Each pd In ch.CHMeasData
            pd.SubMeasDate(std)
        Next
    End Sub
    ''' <summary>
    ''' These are the start dates that CursorAbsoluteData, CursorDestinationAbsoluteDate and
    ''' CalcCursorABData add to relative dates.
    ''' </summary>
    Private Sub SetCompareStartDate(ByVal sour As Date, ByVal dest As Date)
        _sourStartDate = sour
        _destStartDate = dest
    End Sub
    Public ReadOnly Property IsCompareMode() As Boolean
        Get
            Return _CompareMode
        End Get
    End Property
    Public ReadOnly Property CompareMethod() As EnumCompareMethod
        Get
            Return _CompareMethod
        End Get
    End Property
    Public ReadOnly Property CompareSpecifiedDate() As Date
        Get
            Return _CompareSpecifiedDate
        End Get
    End Property
    '比較する測定の種類（比較日付のチャンネル）
    Public ReadOnly Property SourceStartDate() As Date
        Get
            Return _sourStartDate
        End Get
    End Property
    '比較される測定の種類（比較日付のチャンネル）
    Public ReadOnly Property DestinationStartDate() As Date
        Get
            Return _destStartDate
        End Get
    End Property

#End Region

#Region "相対時間モード"
    Private _RelativeMode As Boolean
    Public Property IsRelativeMode() As Boolean
        Get
            Return _RelativeMode
        End Get
        Set(ByVal value As Boolean)
            _RelativeMode = value
        End Set
    End Property
    'タイムタイム・トゥー・メジャーが可能な状態か
    Private AllowRelative As Boolean
    Public Property IsAllowRelative() As Boolean
        Get
            Return AllowRelative
        End Get
        Private Set(ByVal value As Boolean)
            AllowRelative = value
        End Set
    End Property
    Private Sub ToRelativeTime_WithoutSuspend(ByVal ch As ClassMeasCHData, ByVal ScheduleDate As List(Of Date))
        Dim nextstime, lastexectime As Date
        Dim suspendtime, execspan As TimeSpan
        Dim curTime As Date
        Dim pd As ClassPlotData

        ' A channel with no points has nothing to shift, so it is left as it is.
        If ch.CHMeasData.Count = 0 Then Return
        ' 休止時間を除くには、データにスケジュール情報がついていないと無理であると判断する
        If ScheduleDate Is Nothing Then Return

        nextstime = Nothing
        lastexectime = Date.MinValue
        suspendtime = Nothing
        execspan = Nothing

        curTime = ch.CHMeasData(0).MeasDate
        nextstime = Nothing
        ' suspendtime is the suspended time before the first point, and it serves as the baseline
        ' for every later point.
        suspendtime = CalcSuspendTime(curTime, ScheduleDate, nextstime)

        For Each pd In ch.CHMeasData
            ' lastexectime starts at Date.MinValue, so the first point always computes a span.
            ' After that, CalcSuspendTime sets lastexectime to the next schedule start, and points
            ' before that start reuse the previous execspan.
            If lastexectime.Ticks <= pd.MeasDate.Ticks Then
                execspan = CalcSuspendTime(pd.MeasDate, ScheduleDate, lastexectime)
                ' The suspension since the first point is the difference from the baseline,
                ' clamped at zero.
                If execspan - suspendtime < TimeSpan.Zero Then
                    execspan = TimeSpan.Zero
                Else
                    execspan -= suspendtime
                End If
            End If
            If execspan <> TimeSpan.Zero Then
                ' A non-zero suspended span is passed to SubMeasDate as a Date with the same
                ' ticks. Then, for every point, the first point's time is passed as well.
                pd.SubMeasDate(New Date(execspan.Ticks))
            End If

            pd.SubMeasDate(curTime)

        Next
    End Sub
    Private Function CalcSuspendTime(ByVal time As Date, ByVal DateList As List(Of Date), ByRef NextStartTime As Date) As TimeSpan
        Dim FromStartTotalSpan, TotalExecSpan, SuspendSpan As TimeSpan
        Dim startindex As Integer
        Dim OldNext As Date

        ' With fewer than three schedule dates there is no later start to find, so NextStartTime
        ' becomes Date.MaxValue and zero is returned.
        If DateList.Count < 3 Then
            NextStartTime = Date.MaxValue
            Return TimeSpan.Zero
        Else
            OldNext = NextStartTime
            ' Only indices 2, 4, 6 and so on are examined, and the first date after the current
            ' NextStartTime becomes the new value. For example, with 5 dates and NextStartTime
            ' before date 2, NextStartTime becomes date 2.
            For startindex = 2 To DateList.Count - 1 Step 2
                If NextStartTime < DateList(startindex) Then
                    NextStartTime = DateList(startindex)
                    Exit For
                End If
            Next
            ' If no later entry was found, Date.MaxValue is used, so ToRelativeTime_WithoutSuspend
            ' keeps its last span for all remaining points.
            If OldNext = NextStartTime Then
                NextStartTime = Date.MaxValue
            End If
        End If
        FromStartTotalSpan = ClassHrpFileEx.CalcTotalSpan(time, DateList, False)
        TotalExecSpan = ClassHrpFileEx.CalcExecSpan(time, DateList, False)
        ' The suspended time is the total elapsed span from ClassHrpFileEx minus the execution
        ' span up to time.
        SuspendSpan = FromStartTotalSpan - TotalExecSpan
        Return SuspendSpan
    End Function
#End Region

End Class
