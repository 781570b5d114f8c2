Imports System.Drawing

''' <summary>
''' 軸の描画種類
''' </summary>
Public Enum GraphKind
    WAVE
    INTEGRATE
    LOGIC
End Enum

''' <summary>
''' 上下限枠の表示方法
''' </summary>
Public Enum AxisBoundaryKind
    DrawLine
    FillPaint
End Enum

''' <summary>
''' グラフに付随するパーツ
''' </summary>
Public Interface IPartsOnGraph
End Interface

''' <summary>
''' What each ClassDraw*Graph draws one axis's series with. Times are placed from DrawMinTime
''' (DivisionPixelX pixels per DivisionIntervalX) and values from DrawMinValue at the bitmap bottom
''' (DivisionPixelY pixels per DivisionIntervalY).
''' </summary>
Public Class DrawGraphItem
    Public Property DrawMinTime As Date
    Public Property DrawStart As Date
    Public Property DrawStop As Date
    Public Property DrawMinValue As Single
    Public Property DrawMaxValue As Single
    Public Property DivisionPixelX As Integer
    Public Property DivisionIntervalX As TimeSpan
    Public Property DivisionPixelY As Integer
    Public Property DivisionIntervalY As Single
    ''' <summary>
    ''' Indexed by channel index.
    ''' </summary>
    Public Property SeriesColor As Color()
    Public Property SeriesLineWidth As Single()
    Public Property IsDataLuckJudge As Boolean
    ''' <summary>
    ''' Ticks of one unit of a channel's Interval.
    ''' </summary>
    Public Property BaseTime As Long
    ''' <summary>
    ''' Free slot the drawing classes use while they draw (channel list or lane index).
    ''' </summary>
    Public Property tag As Object
End Class

''' <summary>
''' What ClassAxis draws a Y axis with.
''' </summary>
Public Class DrawAxisItem
    Public Property MarginLeft As Integer
    Public Property MarginTop As Integer
    ''' <summary>
    ''' Size of the plot area.
    ''' </summary>
    Public Property GraphSize As Size
    Public Property GridLineColor As Color
    Public Property GridLineThick As Single
    Public Property GridLine As Boolean
    Public Property DivisionPixelY As Integer
    Public Property DivisionIntervalY As Single
    Public Property GridYLabelFont As Font
    ''' <summary>
    ''' Position of an inactive axis left of the plot area, 0 nearest.
    ''' </summary>
    Public Property DrawIndex As Integer
    Public Property PlotAreaBorderLineThick As Single
    Public Property StandardDivisionCount As Integer
    Public Property IsActive As Boolean
End Class
