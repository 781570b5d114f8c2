' Serializable set of graph display settings, with defaults filled in by the constructor. The
' per-series arrays hold 16 entries (indices 0 to 15), and CursorOffsetTime holds two. Colors are
' kept as ARGB integers from Color.ToArgb.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

<Serializable()> _
<CLSCompliant(True)> _
Public Class SaveGraphSetting

    ''' <summary>
    ''' AxisData starts empty while AxisCount defaults to 1; the two are set separately.
    ''' </summary>
    Public AxisData As New List(Of SaveAxisSetting)

    Public AxisCount As Integer

    Public ActiveAxisIndex As Integer

    Public DivisionPixelX As Integer

    Public DivisionIntervalX As Long

    Public GridX_divisionCount As Integer

    Public DrawOffsetTime As Date

    Public PlotAreaMarginLeft As Integer

    Public PlotAreaMarginRight As Integer

    Public PlotAreaMarginTop As Integer

    Public PlotAreaMarginBottom As Integer

    Public PlotAreaBackColor As Integer

    Public GridLineColor As Integer

    Public GridLine As Boolean

    Public DivisionPixelY() As Integer

    Public DivisionIntervalY() As Single

    Public SeriesColor() As Integer

    Public SeriesVisible() As Boolean

    Public IsBarGraph() As Boolean

    Public SeriesLineWidth() As Single

    Public CursorOffsetTime() As Date

    Public AxisMode As Boolean

    Public CompareMode As Boolean

    Public CompareMethod As Integer

    Public CompareSpecifiedDate As Date

    Sub New()
        Initialized()
    End Sub

    Private Sub Initialized()
        ReDim DivisionPixelY(15)
        ReDim DivisionIntervalY(15)

        ReDim SeriesColor(15)
        ReDim SeriesVisible(15)
        ReDim IsBarGraph(15)
        ReDim SeriesLineWidth(15)
        ReDim CursorOffsetTime(1)

        ' Default palette with one color per series index, copied into SeriesColor below.
        Dim FirstColor(15) As Color
        FirstColor(0) = Color.Black
        FirstColor(1) = Color.Blue
        FirstColor(2) = Color.Red
        FirstColor(3) = Color.FromArgb(-16728064)
        FirstColor(4) = Color.Magenta
        FirstColor(5) = Color.Gray
        FirstColor(6) = Color.FromArgb(-4194304)
        FirstColor(7) = Color.FromArgb(-4145152)
        FirstColor(8) = Color.Green
        FirstColor(9) = Color.Lime
        FirstColor(10) = Color.Silver
        FirstColor(11) = Color.FromArgb(-4144897)
        FirstColor(12) = Color.Aqua
        FirstColor(13) = Color.FromArgb(-256)
        FirstColor(14) = Color.Navy
        FirstColor(15) = Color.FromArgb(-8388480)

        ' Every series starts hidden, not drawn as a bar, and 1 unit wide. DivisionIntervalY and
        ' DivisionPixelY keep the zeros that ReDim gave them.
        For i = 0 To 15
            SeriesVisible(i) = False
            IsBarGraph(i) = False

            SeriesColor(i) = FirstColor(i).ToArgb
            SeriesLineWidth(i) = 1.0F
            DivisionIntervalY(i) = DivisionIntervalY(i)
            DivisionPixelY(i) = DivisionPixelY(i)
        Next

        ' The default X scale is 13 pixels per one-hour division, with 4 grid divisions.
        DivisionPixelX = 13
        DivisionIntervalX = New TimeSpan(1, 0, 0).Ticks

        GridX_divisionCount = 4
        AxisCount = 1
        ActiveAxisIndex = 0

        ' Default plot-area margins, followed by a white background, gray grid lines turned on,
        ' and AxisMode on.
        PlotAreaMarginLeft = 70
        PlotAreaMarginRight = 50
        PlotAreaMarginTop = 30
        PlotAreaMarginBottom = 100

        PlotAreaBackColor = Color.White.ToArgb
        GridLineColor = Color.Gray.ToArgb

        GridLine = True

        AxisMode = True

    End Sub

End Class
