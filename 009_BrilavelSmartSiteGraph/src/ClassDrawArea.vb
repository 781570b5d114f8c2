''' <summary>
''' 描画領域を保持するクラス
''' </summary>
''' <remarks></remarks>
Public Class ClassDrawArea
    ''' <summary>
    ''' 描画範囲の最大時間
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DrawMaxTime() As DateTime
        Get
            Return Me._drawMaxTime
        End Get
    End Property
    Private _drawMaxTime As DateTime
    ''' <summary>
    ''' 描画範囲の最小時間
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DrawMinTime() As DateTime
        Get
            Return Me._drawMinTime
        End Get
    End Property
    Private _drawMinTime As DateTime
    ''' <summary>
    ''' 描画マージン上部
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PlotAreaMarginTop() As Integer
        Get
            Return Me._plotAreaMarginTop
        End Get
    End Property
    Private _plotAreaMarginTop As Integer
    ''' <summary>
    ''' 描画マージン左
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PlotAreaMarginLeft() As Integer
        Get
            Return Me._plotAreaMarginLeft
        End Get
    End Property
    Private _plotAreaMarginLeft As Integer
    ''' <summary>
    ''' X軸の目盛間隔(pixel)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DivisionPixelX() As Integer
        Get
            Return Me._divisionPixelX
        End Get
    End Property
    Private _divisionPixelX As Integer
    ''' <summary>
    ''' X軸の目盛間隔(時刻)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DivisionIntervalX() As TimeSpan
        Get
            Return Me._divisionIntervalX
        End Get
    End Property
    Private _divisionIntervalX As TimeSpan
    ''' <summary>
    ''' プロットエリアの幅（ピクセル単位）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PlotAreaWidth() As Integer
        Get
            Return Me._plotAreaWidth
        End Get
    End Property
    Private _plotAreaWidth As Integer

    ''' <summary>
    ''' Both margins and the X division pixel spacing come from the caller's arguments. The time
    ''' range, the X division interval and the plot width are copied from the builder.
    ''' </summary>
    Public Sub New(ByVal graphBuilder As AwGraphBuilder, ByVal MarginLeft As Integer, ByVal MarginTop As Integer, ByVal DivisionPX As Integer)

        ' With a Nothing builder the constructor returns before any assignment, so the margins
        ' passed in are dropped as well. Every property then keeps its default: DateTime.MinValue
        ' for both times, 0 for the integers and TimeSpan.Zero for the interval.
        If graphBuilder Is Nothing Then
            Exit Sub
        End If
        With graphBuilder
            ' Every private field is assigned only here, so an instance is a fixed snapshot of the
            ' builder's range and scale as they were when it was created.
            Me._drawMaxTime = .DrawMaxTime
            Me._drawMinTime = .DrawMinTime
            Me._plotAreaMarginTop = MarginTop
            Me._plotAreaMarginLeft = MarginLeft
            ' DivisionPX is kept together with the builder's DivisionIntervalX, so one X division
            ' of DivisionIntervalX time is paired with DivisionPX pixels.
            Me._divisionPixelX = DivisionPX
            Me._divisionIntervalX = .DivisionIntervalX
            Me._plotAreaWidth = .PlotAreaWidth
        End With

    End Sub

End Class
