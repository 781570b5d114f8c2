' Holds the time-ordered measurement points of one channel and derives statistics from them. Every
' Add overload passes raw values through FormatValue, which turns saved special values into the
' ModuleData sentinels, can accumulate and round them, and drops NaN. A point later than the last
' stored one is appended; any other point is placed by binary search, which keeps the list sorted
' by time. SearchIndex relies on that order to find exact, following or preceding points.
' GetCalcData uses it to compute max, min, average and sum over an index or date range, and
' UpdateCalcData caches one such result for CalcData.
Imports System.Math
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Lib.Module9768Option

''' <summary>
''' １チャンネルの測定データ
''' </summary>
<Serializable()> _
Public Class ClassMeasCHData
    Private _RecMember As ClassRecMember
    Private _MeasData As List(Of ClassPlotData)
    ''' <summary>
    ''' Cached statistics; they keep their default until UpdateCalcData is called, and later Add
    ''' calls do not refresh them.
    ''' </summary>
    Private _CalcData As StructCalcData
    Private Tag_CHIndex As Integer
    Private ValueForDisp As Boolean
    ''' <summary>
    ''' Running total used when the channel reads with integration. It grows with every accepted
    ''' value across all Add calls on this instance and is not reset in this class, so raw inputs 1,
    ''' 2, 3 are stored as 1, 3, 6.
    ''' </summary>
    Private IntegData As Double

    ''' <summary>
    ''' データを作成する
    ''' </summary>
    ''' <param name="aRecMember">CH情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal aRecMember As ClassRecMember, ByVal aValueForDisp As Boolean, Optional ByVal aCHIndex As Integer = -1)
        ' A missing channel description only raises an assertion. Construction continues, and
        ' members that read _RecMember then throw NullReferenceException.
        If aRecMember Is Nothing Then
            Trace.Assert(False)
        End If
        _RecMember = aRecMember
        ValueForDisp = aValueForDisp
        Tag_CHIndex = aCHIndex
        _MeasData = New List(Of ClassPlotData)(1440)
    End Sub

#Region "データ追加用のメソッド"

    ''' <summary>
    ''' データのフォーマットを行う
    ''' </summary>
    ''' <param name="v">データ</param>
    ''' <returns>フォーマットされたデータ</returns>
    ''' <remarks></remarks>
    Private Function FormatValue(ByVal v As Single) As Single
        ' This is the reverse of ModuleData.ToSavedValue: saved infinities and Single extremes
        ' become the error, invalid and over/under-range sentinels. These values and NaN return
        ' before the integration step, so they never enter the running total.
        If Single.IsNaN(v) Then Return Single.NaN
        If Single.IsPositiveInfinity(v) Then Return DATA_ERROR
        If Single.IsNegativeInfinity(v) Then Return DATA_INVALID
        If v = Single.MaxValue Then Return DATA_RANGE_OF
        If v = Single.MinValue Then Return DATA_RANGE_UF
        '積算して読み込む場合は、積算値に変換する
        If RecMember.ReadWithIntegrating Then
            IntegData += v
            v = CSng(IntegData)
        End If
        ' 表示用の場合、桁数に合わせてフォーマットする
        If ValueForDisp Then v = ModuleValue.FormatValue(v, _
                                                 RecMember.DgtExpValue, RecMember.DgtNum)
        ' Any result beyond DATA_ABS_MAX, including an accumulated total, is reported by its sign
        ' as an over-range or under-range sentinel; for example, -2E+14 yields DATA_RANGE_UF.
        If Math.Abs(v) > DATA_ABS_MAX Then
            If v < 0 Then Return DATA_RANGE_UF
            Return DATA_RANGE_OF

        Else
            Return v
        End If
    End Function

    ''' <summary>
    ''' データを追加する
    ''' </summary>
    ''' <param name="p">追加するデータ</param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal p As ClassPlotData)
        Dim last As Integer = _MeasData.Count

        ' The value is replaced in place through the Friend setter, so the object the caller
        ' passed in is the one stored.
        p.Value = FormatValue(p.Value) ' データチェックを行う

        If Single.IsNaN(p.Value) Then
            'NaN は表示対象外のデータなので追加しない
            Return
        End If

        'ソートされていないデータも存在するため、挿入位置を探す
        If last = 0 OrElse p.MeasDate > _MeasData.Item(last - 1).MeasDate Then
            ' A point later than the current last one keeps the order when appended, so no search
            ' is needed.
            _MeasData.Add(p)
        Else
            ' BinarySearch uses ClassPlotData.CompareTo, which compares whole seconds. A point
            ' within a second of an existing one therefore counts as a duplicate and is dropped. A
            ' negative result is the bitwise complement of the insertion point.
            Dim i As Integer = _MeasData.BinarySearch(p)

            If i < 0 Then
                _MeasData.Insert(Not i, p)
            End If
        End If
    End Sub
    ''' <summary>
    ''' データを追加する
    ''' </summary>
    ''' <param name="MeasArray">追加するデータの配列</param>
    ''' <param name="DateArray">追加するデータの時刻を表す配列</param>
    ''' <param name="DataCount">追加するデータの数</param>
    ''' <param name="XIndex">データの配列の先頭インデックス</param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal MeasArray(,) As Single, ByVal DateArray() As DateTime, ByVal DataCount As Integer, ByVal XIndex As Integer)
        Dim last As Integer = _MeasData.Count

        ' Only the first timestamp is compared with the current last point; when it is later, the
        ' whole batch is appended in array order.
        If last = 0 OrElse DateArray(0) > _MeasData.Item(last - 1).MeasDate Then
            For Idx2 As Integer = 0 To DataCount - 1
                Dim d As Single = FormatValue(MeasArray(XIndex, Idx2))
                If Single.IsNaN(d) Then Continue For
                Me._MeasData.Add(New ClassPlotData(d, DateArray(Idx2)))
            Next

        Else
            ' This search key holds the unformatted first value, but the comparison looks only at
            ' its date.
            Dim p As New ClassPlotData(MeasArray(XIndex, 0), DateArray(0))
            Dim i As Integer = _MeasData.BinarySearch(p)
            ' If the first date already exists, nothing in the batch is added. Otherwise all
            ' accepted points go in as one consecutive run, in array order, starting at the first
            ' point's insertion position.
            If i < 0 Then
                i = Not i
                For Idx2 As Integer = 0 To DataCount - 1
                    Dim d As Single = FormatValue(MeasArray(XIndex, Idx2))
                    If Single.IsNaN(d) Then Continue For
                    Me._MeasData.Insert(i, New ClassPlotData(d, DateArray(Idx2)))
                    i += 1
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' データを追加する（ログファイル読み込み時に使われる）
    ''' </summary>
    ''' <param name="MeasArray">データ配列</param>
    ''' <param name="StartIndex">先頭数値配列インデックス</param>
    ''' <param name="StopIndex">末尾数値配列インデックス</param>
    ''' <param name="StartDate">先頭日時</param>
    ''' <param name="Interval">間隔</param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal MeasArray() As Single, ByVal StartIndex As Integer, ByVal StopIndex As Integer, ByVal StartDate As DateTime, ByVal Interval As Integer)
        ' A count of zero adds nothing, and a negative count returns early.
        Dim count As Integer = StopIndex - StartIndex + 1
        If MeasArray Is Nothing Then Return

        If count < 0 Then
            Exit Sub
        Else
            Dim last As Integer = _MeasData.Count

            If last = 0 OrElse StartDate > _MeasData.Item(last - 1).MeasDate Then
                For Idx2 As Integer = StartIndex To StopIndex
                    Dim d As Single = FormatValue(MeasArray(Idx2))
                    If Single.IsNaN(d) Then Continue For
                    ' Each timestamp comes from the point's offset in the array: with StartIndex 5
                    ' and Interval 60, index 7 is stamped StartDate plus 120 seconds.
                    Me._MeasData.Add(New ClassPlotData(d, StartDate.AddSeconds((Idx2 - StartIndex) * Interval)))
                Next

            Else
                ' When the start is not later than the stored data, each point is searched and
                ' inserted on its own, skipping dates already present at one-second resolution.
                For i As Integer = StartIndex To StopIndex
                    Dim d As Single = FormatValue(MeasArray(i))
                    If Single.IsNaN(d) Then Continue For
                    Dim p As New ClassPlotData(d, StartDate.AddSeconds((i - StartIndex) * Interval))
                    Dim idx As Integer = _MeasData.BinarySearch(p)
                    If idx < 0 Then _MeasData.Insert(Not idx, p)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' データを追加する
    ''' </summary>
    ''' <param name="MeasArray"></param>
    ''' <param name="DateArray"></param>
    ''' <param name="StartIndex"></param>
    ''' <param name="StopIndex"></param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal MeasArray() As Single, ByVal DateArray() As DateTime, ByVal StartIndex As Integer, ByVal StopIndex As Integer)
        Dim count As Integer = StopIndex - StartIndex + 1
        If MeasArray Is Nothing Then Return

        If count < 0 Then
            Return
        Else
            Dim last As Integer = _MeasData.Count

            ' This uses the same append-or-insert scheme as the interval overload, but each
            ' timestamp is taken from DateArray at the same index as its value.
            If last = 0 OrElse DateArray(0) > _MeasData.Item(last - 1).MeasDate Then
                For Idx2 As Integer = StartIndex To StopIndex
                    Dim d As Single = FormatValue(MeasArray(Idx2))
                    If Single.IsNaN(d) Then Continue For
                    Me._MeasData.Add(New ClassPlotData(d, DateArray(Idx2)))
                Next

            Else
                For i As Integer = StartIndex To StopIndex
                    Dim d As Single = FormatValue(MeasArray(i))
                    If Single.IsNaN(d) Then Continue For
                    Dim p As New ClassPlotData(d, DateArray(i))
                    Dim idx As Integer = _MeasData.BinarySearch(p)
                    If idx < 0 Then _MeasData.Insert(Not idx, p)
                Next
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' CH情報を取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RecMember() As ClassRecMember
        Get
            Return _RecMember
        End Get
    End Property

    ''' <summary>
    ''' メンバーIDを取得する
    ''' </summary>
    Public ReadOnly Property MemberID() As String
        Get
            Return _RecMember.MemberID
        End Get
    End Property

    ''' <summary>
    ''' 機種のコメントを取得する
    ''' </summary>
    Public ReadOnly Property ModelComment() As String
        Get
            Return _RecMember.ModelComment
        End Get
    End Property

    ''' <summary>
    ''' CHのコメントを取得する
    ''' </summary>
    Public ReadOnly Property CHComment() As String
        Get
            Return _RecMember.Comment
        End Get
    End Property

    ''' <summary>
    ''' CHの単位を取得する
    ''' </summary>
    Public ReadOnly Property CHUnit() As String
        Get
            Return _RecMember.Unit
        End Get
    End Property

    ''' <summary>
    ''' データ数を取得する
    ''' </summary>
    Public ReadOnly Property DataCount() As Integer
        Get
            Return _MeasData.Count
        End Get
    End Property

    ''' <summary>
    ''' 測定データのリスト
    ''' </summary>
    Public Property CHMeasData() As List(Of ClassPlotData)
        Get
            ' The getter returns the live list, so changes made through it skip FormatValue and
            ' the ordering. Assigning Nothing is ignored.
            Return _MeasData
        End Get
        Set(ByVal value As List(Of ClassPlotData))
            If value Is Nothing Then Return
            _MeasData = value
        End Set
    End Property

    ''' <summary>
    ''' 指定時刻のデータを取得する
    ''' </summary>
    Default Public ReadOnly Property Value(ByVal d As DateTime) As Single
        Get
            ' Only an exact timestamp match finds a value; any other time, or an empty list, gives
            ' NaN.
            Dim index As Integer = GetIndex(d)
            If index = -1 Then Return Single.NaN
            Return _MeasData(index).Value
        End Get
    End Property

    ''' <summary>
    ''' データを表示用の文字列にする
    ''' </summary>
    Public Function ValueToString(ByVal data As Single) As String
        ' Normal values are formatted with the channel's digit count. Sentinels map to OF, UF or
        ' ERROR, with invalid and error both shown as ERROR; NaN or any other value gives an empty
        ' string.
        If ModuleData.IsDispEnabledValue(data) Then
            Return ModuleValue.StringDgtNumFormat(data, RecMember.DgtNum)
        End If
        If Single.IsNaN(data) Then Return ""
        If data = DATA_RANGE_OF Then Return "OF"
        If data = DATA_RANGE_UF Then Return "UF"
        If data = DATA_INVALID Then Return "ERROR"
        If data = DATA_ERROR Then Return "ERROR"
        Return ""
    End Function

    ''' <summary>
    ''' 最初のデータの時刻を取得する
    ''' </summary>
    Public ReadOnly Property FirstDate() As DateTime
        Get
            ' An empty list reports DateTime.MinValue as both its first and last date.
            If _MeasData.Count = 0 Then Return DateTime.MinValue
            Return _MeasData(0).MeasDate
        End Get
    End Property

    ''' <summary>
    ''' 最後のデータの時刻を取得する
    ''' </summary>
    Public ReadOnly Property LastDate() As DateTime
        Get
            If _MeasData.Count = 0 Then Return DateTime.MinValue
            Return _MeasData(_MeasData.Count - 1).MeasDate
        End Get
    End Property

    ''' <summary>
    ''' 記録間隔を取得する
    ''' </summary>
    Public ReadOnly Property Interval() As Integer
        Get
            Return _RecMember.Interval
        End Get
    End Property

    ''' <summary>
    ''' CHインデックスを取得する
    ''' </summary>
    Public ReadOnly Property CHIndex() As Integer
        Get
            Return Tag_CHIndex
        End Get
    End Property

    ''' <summary>
    ''' 演算データを更新する
    ''' </summary>
    Public Sub UpdateCalcData(ByVal _IsCompareMode As Boolean, ByVal _StartDate As DateTime)
        ' In compare mode, MaxDate and MinDate are treated as offsets from _StartDate, so adding
        ' its ticks gives absolute times. Otherwise the absolute dates simply copy MaxDate and
        ' MinDate.
        _CalcData = GetCalcData()
        _CalcData.MaxAbsoluteDate = CDate(IIf(_IsCompareMode, _CalcData.MaxDate.AddTicks(_StartDate.Ticks), _CalcData.MaxDate))
        _CalcData.MinAbsoluteDate = CDate(IIf(_IsCompareMode, _CalcData.MinDate.AddTicks(_StartDate.Ticks), _CalcData.MinDate))
    End Sub

    ''' <summary>
    ''' 演算データを取得する
    ''' </summary>
    Public ReadOnly Property CalcData() As StructCalcData
        Get
            Return _CalcData
        End Get
    End Property

    ''' <summary>
    ''' 全データの演算データを取得する
    ''' </summary>
    Public Function GetCalcData() As StructCalcData
        If _MeasData.Count = 0 Then Return StructCalcData.Empty
        Return GetCalcData(0, _MeasData.Count - 1)
    End Function

    ''' <summary>
    ''' 指定期間の演算データを取得する
    ''' </summary>
    Public Function GetCalcData(ByVal ADate As DateTime, ByVal BDate As DateTime) As StructCalcData
        ' The two dates may come in either order and are swapped if needed. A range wholly outside
        ' the data returns Empty, and ends that only partly overlap are clamped to the first and
        ' last dates.
        If ADate > BDate Then
            Dim tmp As DateTime = ADate
            ADate = BDate
            BDate = tmp
        End If
        If _MeasData.Count = 0 OrElse BDate < FirstDate OrElse ADate > LastDate Then
            Return StructCalcData.Empty
        End If
        If ADate < FirstDate Then ADate = FirstDate
        If BDate > LastDate Then BDate = LastDate
        ' If no point falls between the dates, for example when both lie between the 10:00 and
        ' 10:01 samples, the lower index is greater than the upper one. The loop then runs zero
        ' times and Empty is returned.
        Return GetCalcData(GetIndexSameOrMore(ADate), GetIndexLessOrSame(BDate))
    End Function

    ''' <summary>
    ''' Scans the inclusive index range and skips NaN and sentinel values; on ties, Max and Min keep
    ''' the earliest date. Integ is the plain sum of the values. For example, values 2, 5, 3 give
    ''' Max 5, Min 2, Integ 10, Ave 3.333 and DataCount 3.
    ''' </summary>
    Private Function GetCalcData(ByVal AIndex As Integer, ByVal BIndex As Integer) As StructCalcData
        Dim result As StructCalcData = StructCalcData.Empty
        Dim sum As Double
        Dim count As Integer = 0
        sum = 0.0
        For i As Integer = AIndex To BIndex
            If Not ModuleData.IsDispEnabledValue(_MeasData(i).Value) Then Continue For
            Dim p As ClassPlotData = _MeasData(i)
            If count = 0 Then
                result.Max = p.Value
                result.Min = p.Value
                result.MaxDate = p.MeasDate
                result.MinDate = p.MeasDate
            ElseIf result.Max < p.Value Then
                result.Max = p.Value
                result.MaxDate = p.MeasDate
            ElseIf result.Min > p.Value Then
                result.Min = p.Value
                result.MinDate = p.MeasDate
            End If
            sum += p.Value
            count += 1
            p = Nothing
        Next
        If count = 0 Then Return StructCalcData.Empty
        result.Ave = CSng(sum / count)
        result.Integ = CSng(sum)
        result.DataCount = count
        Return result
    End Function

    ''' <summary>
    ''' 時刻からデータのインデックスを探す
    ''' </summary>
    ''' <param name="Flags">0:一致のみ 1:以後 -1:以前</param>
    Private Function SearchIndex(ByVal targetDate As DateTime, ByVal Flags As Integer) As Integer
        ' Binary search over ticks, which relies on the list being sorted. It narrows low and high
        ' until they are adjacent, then checks both for an exact match before applying Flags.
        If _MeasData.Count = 0 Then Return -1
        Dim low As Integer = 0
        Dim high As Integer = _MeasData.Count - 1
        Dim mid As Integer
        Dim midTicks As Long
        Dim target As Long = targetDate.Ticks
        Do While high - low > 1
            mid = (low + high) \ 2
            midTicks = _MeasData(mid).MeasDate.Ticks
            If target = midTicks Then Return mid
            If midTicks > target Then
                high = mid
            Else
                low = mid
            End If
        Loop
        If target = _MeasData(low).MeasDate.Ticks Then Return low
        If target = _MeasData(high).MeasDate.Ticks Then Return high
        ' Example with points at 10:00, 10:01 and 10:02. For a target of 10:01:30, Flags -1
        ' returns 1, Flags 1 returns 2 and Flags 0 returns -1. A target before the first point
        ' gives -1 for Flags -1 and 0 for Flags 1. A target after the last gives 2 for Flags -1
        ' and -1 for Flags 1.
        Select Case Flags
            Case -1
                If target < _MeasData(low).MeasDate.Ticks Then Return -1
                If target > _MeasData(high).MeasDate.Ticks Then Return high
                Return low
            Case 1
                If target < _MeasData(low).MeasDate.Ticks Then Return low
                If target > _MeasData(high).MeasDate.Ticks Then Return -1
                Return high
            Case Else
                Return -1
        End Select
    End Function

    Public Function GetIndex(ByVal targetDate As DateTime) As Integer
        Return SearchIndex(targetDate, 0)
    End Function

    Public Function GetIndexSameOrMore(ByVal targetDate As DateTime) As Integer
        Return SearchIndex(targetDate, 1)
    End Function

    Public Function GetIndexLessOrSame(ByVal targetDate As DateTime) As Integer
        Return SearchIndex(targetDate, -1)
    End Function

    ''' <summary>
    ''' データの欠落を判定する
    ''' </summary>
    Public Function Search_DecisionLackData(ByVal beforeTargetData As ClassPlotData, ByVal targetData As ClassPlotData) As Boolean
        ' When the multi-test option is on, no gap is ever reported. Otherwise a gap longer than
        ' Interval seconds counts as missing data: with Interval 60, points 61 seconds apart
        ' return True and points 60 seconds apart return False.
        If Module9768Option.IsOptionBravirexMultiTestEnabled() Then Return False
        Dim diff As TimeSpan = targetData.MeasDate - beforeTargetData.MeasDate
        Dim span As New TimeSpan(0, 0, Interval)
        Return Not (diff <= span)
    End Function

    ''' <summary>
    ''' 演算データ
    ''' </summary>
    Public Structure StructCalcData
        Public Max As Single
        Public Min As Single
        Public Ave As Single
        Public Integ As Single
        Public MaxDate As DateTime
        Public MinDate As DateTime
        Public MaxAbsoluteDate As DateTime
        Public MinAbsoluteDate As DateTime
        Public DataCount As Integer

        ''' <summary>
        ''' Empty means no data: Max, Min, Ave and Integ are NaN, DataCount stays 0 and the dates
        ''' keep their default value.
        ''' </summary>
        Public Shared ReadOnly Property Empty() As StructCalcData
            Get
                Return New StructCalcData With {.Max = Single.NaN, .Min = Single.NaN, .Ave = Single.NaN, .Integ = Single.NaN}
            End Get
        End Property
    End Structure

End Class
