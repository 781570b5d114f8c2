''' <summary>
''' グラフの１点のデータを表す
''' </summary>
Public Class ClassPlotData
    Implements IComparable(Of ClassPlotData)
    ''' <summary>
    ''' データ
    ''' </summary>
    Private _value As Single
    ''' <summary>
    ''' データ記録時刻
    ''' </summary>
    Private _measDate As DateTime
    ''' <summary>
    ''' プロットデータを作成する
    ''' </summary>
    ''' <param name="value">データ</param>
    ''' <param name="measDate">データ記録時刻</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal value As Single, ByVal measDate As Date)
        _value = value
        _measDate = measDate
    End Sub
    ''' <summary>
    ''' データを取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Value() As Single
        Get
            Return _value
        End Get
        Friend Set(ByVal value As Single)
            _value = value
        End Set
    End Property
    ''' <summary>
    ''' データ記録時刻を取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MeasDate() As Date
        Get
            Return _measDate
        End Get
    End Property

    ''' <summary>
    ''' Moves the time back by d's ticks, e.g. 10:30 on a day less that day's 10:00 gives 00:30 on
    ''' 0001-01-01 (relative and compare modes).
    ''' </summary>
    Public Sub SubMeasDate(ByVal d As Date)
        _measDate = _measDate.AddTicks(-d.Ticks)
    End Sub

    ''' <summary>
    ''' データがどちらが遅い時刻のデータかを決める
    ''' </summary>
    ''' <param name="other">比べるもの</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareTo(other As ClassPlotData) As Integer _
Implements System.IComparable(Of ClassPlotData).CompareTo
        ' Compares in whole seconds, with the remainder dropped toward zero, so 1.5 s later
        ' gives 1. Two points less than one second apart compare equal, and List.BinarySearch
        ' then treats them as the same point.
        Return CInt((Me._measDate - other._measDate).Ticks \ New TimeSpan(0, 0, 1).Ticks)
    End Function

End Class
