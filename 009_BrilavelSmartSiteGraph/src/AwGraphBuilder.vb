Imports System.Drawing
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

''' <summary>
''' Draws a ClassGraphData into a PictureBox. Time runs left to right from DrawMinTime,
''' DivisionPixelX pixels for each DivisionIntervalX; each Y axis (ClassAxis) has its own
''' DrawMinValue at the plot bottom and DivisionPixelY pixels for each DivisionIntervalY. Every axis
''' draws its series into a bitmap of the plot area's size, and DisplayPanel_DrawBitMap lays them
''' over the axes, grid, limits, alarm marks, cursors and the selection rectangle.
''' </summary>
Public Class AwGraphBuilder

#Region "定数・型"
    ''' <summary>
    ''' The smallest number of pixels per division the auto fits accept, and the starting pixels per
    ''' division for X and every Y axis.
    ''' </summary>
    Private Const DEFAULT_DIVISION_PIXEL As Integer = 13
    ''' <summary>
    ''' The left margin with only the active axis drawn; Draw_AxisSpace adds AXIS_SPACE for each
    ''' other axis drawn.
    ''' </summary>
    Private Const DEFAULT_MARGIN_LEFT As Integer = 70
    Private Const AXIS_SPACE As Integer = 43
    ''' <summary>
    ''' Handed to each axis as StandardDivisionCount when its labels are drawn.
    ''' </summary>
    Private Const STANDARD_DIVISION_COUNT As Integer = 4

    ''' <summary>
    ''' Time axis scales (ticks of one division) offered in the time scale list.
    ''' </summary>
    Private Shared ReadOnly TimeAxisItems() As Long = { _
        TimeSpan.TicksPerSecond, 2 * TimeSpan.TicksPerSecond, 5 * TimeSpan.TicksPerSecond, 10 * TimeSpan.TicksPerSecond, _
        15 * TimeSpan.TicksPerSecond, 30 * TimeSpan.TicksPerSecond, TimeSpan.TicksPerMinute, 2 * TimeSpan.TicksPerMinute, _
        5 * TimeSpan.TicksPerMinute, 10 * TimeSpan.TicksPerMinute, 15 * TimeSpan.TicksPerMinute, 30 * TimeSpan.TicksPerMinute, _
        TimeSpan.TicksPerHour, 2 * TimeSpan.TicksPerHour, 3 * TimeSpan.TicksPerHour, 6 * TimeSpan.TicksPerHour, _
        12 * TimeSpan.TicksPerHour, TimeSpan.TicksPerDay, 2 * TimeSpan.TicksPerDay, 7 * TimeSpan.TicksPerDay}

    ''' <summary>
    ''' Y axis scales, in the order of the scale list of ControlYMultiAxisSetting.
    ''' </summary>
    Private Shared ReadOnly YAxisItems() As Single = { _
        0.0001F, 0.0002F, 0.0005F, 0.001F, 0.002F, 0.005F, 0.01F, 0.02F, 0.05F, 0.1F, 0.2F, 0.5F, _
        1.0F, 2.0F, 5.0F, 10.0F, 20.0F, 50.0F, 100.0F, 200.0F, 500.0F, _
        1000.0F, 2000.0F, 5000.0F, 10000.0F, 20000.0F, 50000.0F, 100000.0F, 200000.0F, 500000.0F, 1000000.0F}

    ''' <summary>
    ''' Operations of GraphOperation; ClipBoard, MoveCursor and MoveWave leave the scales alone, and
    ''' the others push the previous scales first.
    ''' </summary>
    Public Enum GraphOperationItem
        ScopeExpand
        A_BScopeExpand
        AutoAxisSetting
        AutoTimeAxisSetting
        AutoYAxisSetting
        AutoAllYAxisSetting
        TimeAxis
        YAxis
        DrawTimeSpanSetting
        DrawYSpanSetting
        MoveCursor
        MoveWave
        ClipBoard
    End Enum

    ''' <summary>
    ''' The values are those of the auto reload dialog's axis choice.
    ''' </summary>
    Public Enum EnumUpdateAxis
        NotChange = 0
        TimeAxis = 1
        Auto = 2
    End Enum

    ''' <summary>
    ''' Parameter of DrawTimeSpanSetting (the two dates) and DrawYSpanSetting (the two values); each
    ''' uses only its own pair.
    ''' </summary>
    Public Structure DrawMinMax
        Public DrawStart As Date
        Public DrawStop As Date
        Public DrawMinValue As Single
        Public DrawMaxValue As Single
    End Structure

    ''' <summary>
    ''' Parameter of the MoveCursor operation.
    ''' </summary>
    Public Structure CursorData
        Public CursorDate As Date
        Public CursorType As CursorKind
    End Structure

    Public Structure TimeAxisConstData
        ''' <summary>
        ''' Ticks of one time axis division.
        ''' </summary>
        Public DivisionIntervalX As Long
    End Structure

    ''' <summary>
    ''' One picture's scales, for the previous picture and the scale memories.
    ''' </summary>
    Private Class ScaleSetting
        ''' <summary>
        ''' DrawMinValue is kept per axis index; the arrays have GRAPH_CH_MAX entries because
        ''' AxisCount never exceeds GRAPH_CH_MAX.
        ''' </summary>
        Public DrawMinTime As Date
        Public DivisionIntervalX As TimeSpan
        Public DrawMinValue(GRAPH_CH_MAX - 1) As Single
        Public DivisionIntervalY(GRAPH_CH_MAX - 1) As Single
        Public DivisionPixelY(GRAPH_CH_MAX - 1) As Integer
    End Class
#End Region

#Region "メンバー"
    ''' <summary>
    ''' Controls owned by the caller; the builder sets their ranges and values, and their scroll
    ''' events come in through the public handlers.
    ''' </summary>
    Private DisplayPanel As PictureBox
    Private ScrollBarX As HScrollBar
    Private ScrollBarY As VScrollBar
    Private ScrollBarA As HScrollBar
    Private ScrollBarB As HScrollBar
    ''' <summary>
    ''' Lists the axes; its index follows ActiveAxisIndex.
    ''' </summary>
    Private ComboAxis As ComboBox

    ''' <summary>
    ''' The bound data; drawing, scrolling and operations exit while it is Nothing.
    ''' </summary>
    Private GraphData As ClassGraphData
    ''' <summary>
    ''' Draws the alarm marks; optional, and skipped while Nothing.
    ''' </summary>
    Private PartsOnGraph As ClassPartsOnGraphControl
    ''' <summary>
    ''' Axis i goes with _divisionIntervalY(i), _divisionPixelY(i) and SeriesBitmap(i); Initialize
    ''' and AxisCount keep at least one axis.
    ''' </summary>
    Private AxisList As New List(Of ClassAxis)
    ''' <summary>
    ''' One bitmap per axis, of the plot area's size; DrawSeries keeps their count and size in step
    ''' with AxisList and the plot.
    ''' </summary>
    Private SeriesBitmap As New List(Of Bitmap)
    ''' <summary>
    ''' The last composed picture, without the selection rectangle.
    ''' </summary>
    Private ComposedImage As Bitmap
    ''' <summary>
    ''' Indexed by CursorKind; DisplayPanel_DrawBitMap sets CursorPointX on each compose.
    ''' </summary>
    Private ABCursor(CURSOR_COUNT - 1) As ClassCursor

    Private _plotAreaMarginLeft As Integer = DEFAULT_MARGIN_LEFT
    Private _plotAreaMarginRight As Integer = 50
    Private _plotAreaMarginTop As Integer = 30
    Private _plotAreaMarginBottom As Integer = 100
    Private _plotAreaBackColor As Color = Color.White
    Private GridLineColor As Color = Color.Gray
    Private _gridLine As Boolean = True
    Private _timeAxisVisible As Boolean = True
    Private _gridXLabelFont As Font = Control.DefaultFont
    Private _gridYLabelFont As Font = Control.DefaultFont
    ''' <summary>
    ''' Divisions between vertical grid lines and time labels.
    ''' </summary>
    Private GridX_divisionCount As Integer = 4

    ''' <summary>
    ''' Time at the plot's left edge; DrawMaxTime follows from it, the plot width and TicksPerPixel.
    ''' </summary>
    Private _drawMinTime As Date
    ''' <summary>
    ''' With _divisionIntervalX this gives TicksPerPixel; the start is 13 pixels per hour.
    ''' </summary>
    Private _divisionPixelX As Integer = DEFAULT_DIVISION_PIXEL
    Private _divisionIntervalX As New TimeSpan(1, 0, 0)
    ''' <summary>
    ''' Per axis: value of one division and its height in pixels; DrawMaxValue follows from them and
    ''' the plot height.
    ''' </summary>
    Private _divisionIntervalY(GRAPH_CH_MAX - 1) As Single
    Private _divisionPixelY(GRAPH_CH_MAX - 1) As Integer

    ''' <summary>
    ''' Per-channel drawing settings, passed whole to every axis.
    ''' </summary>
    Private _seriesVisible(GRAPH_CH_MAX - 1) As Boolean
    Private _seriesColor(GRAPH_CH_MAX - 1) As Color
    Private _seriesLineWidth(GRAPH_CH_MAX - 1) As Single
    Private _isBarGraph(GRAPH_CH_MAX - 1) As Boolean

    ''' <summary>
    ''' The axis whose labels, Y scroll bar and single-axis operations apply.
    ''' </summary>
    Private _activeAxisIndex As Integer
    Private _allAxisMode As Boolean = True
    ''' <summary>
    ''' While True, DisplayPanel_DrawGraph and DisplayPanel_DrawBitMap do nothing.
    ''' </summary>
    Private _isSuspendDraw As Boolean
    Private _isSelectRectangleMode As Boolean
    ''' <summary>
    ''' Corners of the selection in picture box pixels, in drag order.
    ''' </summary>
    Private SelectStart As Point
    Private SelectEnd As Point

    ''' <summary>
    ''' Undo stack of scales: pushed before each scale operation and each memory recall, cleared by
    ''' Initialize.
    ''' </summary>
    Private PrePictureList As New Stack(Of ScaleSetting)
    ''' <summary>
    ''' Six memory slots (0 to 5); Nothing marks a free slot.
    ''' </summary>
    Private ScaleMemory(5) As ScaleSetting

    ''' <summary>
    ''' Position of the X scroll bar's 0 and the pixels of one of its steps; the last value seen,
    ''' so that a scroll moves the picture by the difference.
    ''' </summary>
    Private XScrollPixelPerUnit As Integer = 1
    ''' <summary>
    ''' The Y bar's last value, so that a scroll moves the axis by the difference.
    ''' </summary>
    Private XScrollValue As Integer
    Private YScrollValue As Integer
#End Region

#Region "イベント"
    Public Event ActiveAxisChange(ByVal index As Integer)
    ''' <summary>
    ''' Raised after a change of the scales.
    ''' </summary>
    Public Event Update_Division()
    ''' <summary>
    ''' Raised before the redraw whenever the plot area may have changed size.
    ''' </summary>
    Public Event Initialize_ScrollBarWidth()
#End Region

#Region "初期化"
    Public Sub New(ByVal displayPanel As PictureBox, ByVal scrollX As HScrollBar, ByVal scrollY As VScrollBar, _
                   ByVal scrollA As HScrollBar, ByVal scrollB As HScrollBar, ByVal comboAxis As ComboBox)
        Me.DisplayPanel = displayPanel
        Me.ScrollBarX = scrollX
        Me.ScrollBarY = scrollY
        Me.ScrollBarA = scrollA
        Me.ScrollBarB = scrollB
        Me.ComboAxis = comboAxis
        For i As Integer = 0 To CURSOR_COUNT - 1
            ABCursor(i) = New ClassCursor()
        Next
        ' Index CursorKind.CursorA is A and CursorKind.CursorB is B throughout.
        ABCursor(CursorKind.CursorA).CursorColor = Color.Red
        ABCursor(CursorKind.CursorB).CursorColor = Color.Blue
        ' Colors and widths start from a fresh SaveGraphSetting's tables.
        Dim defaults As New SaveGraphSetting()
        For i As Integer = 0 To GRAPH_CH_MAX - 1
            _seriesColor(i) = Color.FromArgb(defaults.SeriesColor(i))
            _seriesLineWidth(i) = defaults.SeriesLineWidth(i)
            _divisionPixelY(i) = DEFAULT_DIVISION_PIXEL
            _divisionIntervalY(i) = 1
        Next
        ' Resizing the panel redraws through PlotAreaChanged; RemoveEvent detaches it again.
        AddHandler Me.DisplayPanel.SizeChanged, AddressOf DisplayPanel_SizeChanged
    End Sub

    Public Sub BindGraphData(ByVal graph As ClassGraphData)
        GraphData = graph
        ' Alarm marks are refreshed only when both data and parts are bound; BindPartsOnGraph does
        ' the same, so either can be bound first.
        If PartsOnGraph IsNot Nothing AndAlso GraphData.AlarmList IsNot Nothing Then
            PartsOnGraph.UpdateParts(GraphData.AlarmList)
        End If
    End Sub

    Public Sub BindPartsOnGraph(ByVal parts As ClassPartsOnGraphControl)
        PartsOnGraph = parts
        ' The parts get the panel before any UpdateParts.
        PartsOnGraph.InitializeParts(DisplayPanel)
        If GraphData IsNot Nothing AndAlso GraphData.AlarmList IsNot Nothing Then
            PartsOnGraph.UpdateParts(GraphData.AlarmList)
        End If
    End Sub

    Public Sub RemoveEvent()
        RemoveHandler DisplayPanel.SizeChanged, AddressOf DisplayPanel_SizeChanged
        If PartsOnGraph IsNot Nothing Then
            PartsOnGraph.ClearMouseEventParts(DisplayPanel)
        End If
    End Sub

    ''' <summary>
    ''' Applies a saved graph setting to the bound data. Nothing shows every channel on one axis,
    ''' fitted to the data. A scale the setting does not hold (DivisionPixelX 0, DivisionIntervalY
    ''' 0), or every scale when IsAutoScale is set, is fitted to the data.
    ''' </summary>
    Public Sub Initialize(ByVal setting As SaveGraphSetting, ByVal IsAutoScale As Boolean)
        Dim isDefault As Boolean = setting Is Nothing
        If isDefault Then setting = New SaveGraphSetting()
        ' Drawing stays off while fields and axes are rebuilt, and is turned on before
        ' Draw_AxisSpace, whose margin setter redraws.
        IsSuspendDraw = True

        _plotAreaMarginLeft = setting.PlotAreaMarginLeft
        _plotAreaMarginRight = setting.PlotAreaMarginRight
        _plotAreaMarginTop = setting.PlotAreaMarginTop
        _plotAreaMarginBottom = setting.PlotAreaMarginBottom
        _plotAreaBackColor = Color.FromArgb(setting.PlotAreaBackColor)
        GridLineColor = Color.FromArgb(setting.GridLineColor)
        _gridLine = setting.GridLine
        ' Zero or negative values keep the builder's current X settings.
        If setting.GridX_divisionCount > 0 Then GridX_divisionCount = setting.GridX_divisionCount
        If setting.DivisionPixelX > 0 Then _divisionPixelX = setting.DivisionPixelX
        If setting.DivisionIntervalX > 0 Then _divisionIntervalX = New TimeSpan(setting.DivisionIntervalX)

        For i As Integer = 0 To GRAPH_CH_MAX - 1
            _seriesColor(i) = Color.FromArgb(setting.SeriesColor(i))
            ' A default setting shows every series; a saved one keeps its own visibility.
            _seriesVisible(i) = isDefault OrElse setting.SeriesVisible(i)
            _isBarGraph(i) = setting.IsBarGraph(i)
            ' Non-positive widths, intervals and pixels fall back to 1, 1 and 13.
            _seriesLineWidth(i) = CSng(IIf(setting.SeriesLineWidth(i) > 0, setting.SeriesLineWidth(i), 1.0F))
            _divisionIntervalY(i) = CSng(IIf(setting.DivisionIntervalY(i) > 0, setting.DivisionIntervalY(i), 1.0F))
            _divisionPixelY(i) = CInt(IIf(setting.DivisionPixelY(i) > 0, setting.DivisionPixelY(i), DEFAULT_DIVISION_PIXEL))
        Next

        ' New axes take GraphData, so BindGraphData must come before Initialize; the default path
        ' also reads GraphData.ChNum.
        AxisList.Clear()
        ' The axis count is clamped to 1 through GRAPH_CH_MAX; a saved AxisCount of 0 still gives
        ' one axis.
        For i As Integer = 0 To Math.Max(1, Math.Min(setting.AxisCount, GRAPH_CH_MAX)) - 1
            Dim ax As New ClassAxis(Me, GraphData, i)
            ' Axes without saved data start with no channel, except axis 0, which then shows every
            ' channel.
            If i < setting.AxisData.Count Then
                Dim sa As SaveAxisSetting = setting.AxisData(i)
                ax.AxisGraphKind = CType(sa.AxisKind, GraphKind)
                For ch As Integer = 0 To GRAPH_CH_MAX - 1
                    ax.CHVisible(ch) = sa.AxisMeasCHVisible(ch)
                Next
                ax.AxisComment = sa.AxisComment
                ax.DrawMinValue = sa.DrawMinValue
                ax.GridY_divisionCount = sa.GridY_divisionCount
                ax.IsBoundary = sa.IsBoundary
                ax.BoundaryMinValue = sa.BoundaryMinValue
                ax.BoundaryMaxValue = sa.BoundaryMaxValue
                ax.BoundaryKind = CType(sa.BoundaryKind, AxisBoundaryKind)
                ax.AxisVisible = sa.Visible
            ElseIf i = 0 Then
                For ch As Integer = 0 To GraphData.ChNum - 1
                    ax.CHVisible(ch) = True
                Next
            End If
            AxisList.Add(ax)
            ' The check reads the setting, not _divisionIntervalY, which the loop above already
            ' set to 1 for a missing value.
            If IsAutoScale OrElse setting.DivisionIntervalY(i) <= 0 Then AutoYAxis(i)
        Next
        ' A saved active index is clamped to the axes that exist.
        _activeAxisIndex = Math.Max(0, Math.Min(setting.ActiveAxisIndex, AxisList.Count - 1))
        _allAxisMode = setting.AxisMode

        ' Without a saved X scale, or when asked, the time is fitted; otherwise the left edge
        ' comes back as an offset from the display start.
        If IsAutoScale OrElse isDefault OrElse setting.DivisionPixelX <= 0 Then
            AutoTimeAxis()
        Else
            ' With an offset of 2 hours and a display start at midnight the left edge is 02:00; in
            ' compare and relative modes the offset is the time itself.
            _drawMinTime = ViewStartDate().AddTicks(setting.DrawOffsetTime.Ticks)
        End If

        ' A cursor without a saved place starts on the first (A) or last (B) time shown.
        For k As Integer = 0 To CURSOR_COUNT - 1
            Dim d As Date
            ' A zero offset counts as no saved place, so a cursor saved at the display start falls
            ' back to the first or last time shown.
            If setting.CursorOffsetTime(k) <> Nothing Then
                d = ViewStartDate().AddTicks(setting.CursorOffsetTime(k).Ticks)
            ElseIf k = CursorKind.CursorA Then
                d = _drawMinTime
            Else
                d = DrawMaxTime
            End If
            ' Cursors always sit on a record time.
            GraphData.CursorDate(CType(k, CursorKind)) = NearestMeasDate(d)
        Next
        If PartsOnGraph IsNot Nothing AndAlso GraphData.AlarmList IsNot Nothing Then
            PartsOnGraph.UpdateParts(GraphData.AlarmList)
        End If
        ' The undo history belonged to the previous picture.
        PrePictureList.Clear()

        IsSuspendDraw = False
        CreateAxisSetting()
        Draw_AxisSpace()
        RaiseEvent ActiveAxisChange(_activeAxisIndex)
        RaiseEvent Update_Division()
    End Sub

    ''' <summary>
    ''' After the bound data was read again: the axes' ranges follow the new data, and the time
    ''' axis (TimeAxis) or every axis (Auto) is fitted to it.
    ''' </summary>
    Public Sub Update(ByVal mode As EnumUpdateAxis)
        If GraphData Is Nothing OrElse AxisList.Count = 0 Then Exit Sub
        For Each ax As ClassAxis In AxisList
            ' In compare mode each comparison channel takes its channel's place on the axis (the
            ' setter mirrors the first half into the second).
            If GraphData.IsCompareMode Then
                ' Only the first half of the channels is visited.
                For ch As Integer = 0 To GraphData.ChNum \ 2 - 1
                    ax.CHVisible(ch) = ax.CHVisible(ch)
                Next
            End If
            ' Ranges run from the display start to the last data time.
            ax.Set_AxisAllMinMaxValue(GraphData.DispStartDate, GraphData.AllDataMaxTime, GraphData.TimeBase)
        Next
        ' TimeAxis and Auto fit the time axis; only Auto also fits every Y axis.
        If mode <> EnumUpdateAxis.NotChange Then AutoTimeAxis()
        If mode = EnumUpdateAxis.Auto Then
            For i As Integer = 0 To AxisList.Count - 1
                AutoYAxis(i)
            Next
        End If
        If PartsOnGraph IsNot Nothing AndAlso GraphData.AlarmList IsNot Nothing Then
            PartsOnGraph.UpdateParts(GraphData.AlarmList)
        End If
        ' Cursor values are computed again for the new data before drawing.
        GraphData.UpdateCalcCursorABData()
        DisplayPanel_DrawGraph()
        RaiseEvent Update_Division()
    End Sub

    Public Function SaveGraph() As SaveGraphSetting
        Dim s As New SaveGraphSetting()
        For Each ax As ClassAxis In AxisList
            ' One saved axis per axis, so AxisData.Count equals AxisCount.
            s.AxisData.Add(ax.SaveShaft())
        Next
        s.AxisCount = AxisList.Count
        s.ActiveAxisIndex = _activeAxisIndex
        s.DivisionPixelX = _divisionPixelX
        s.DivisionIntervalX = _divisionIntervalX.Ticks
        s.GridX_divisionCount = GridX_divisionCount
        s.PlotAreaMarginLeft = _plotAreaMarginLeft
        s.PlotAreaMarginRight = _plotAreaMarginRight
        s.PlotAreaMarginTop = _plotAreaMarginTop
        s.PlotAreaMarginBottom = _plotAreaMarginBottom
        s.PlotAreaBackColor = _plotAreaBackColor.ToArgb
        s.GridLineColor = GridLineColor.ToArgb
        s.GridLine = _gridLine
        For i As Integer = 0 To GRAPH_CH_MAX - 1
            s.DivisionPixelY(i) = _divisionPixelY(i)
            s.DivisionIntervalY(i) = _divisionIntervalY(i)
            s.SeriesColor(i) = _seriesColor(i).ToArgb
            s.SeriesVisible(i) = _seriesVisible(i)
            s.IsBarGraph(i) = _isBarGraph(i)
            s.SeriesLineWidth(i) = _seriesLineWidth(i)
        Next
        s.AxisMode = _allAxisMode
        If GraphData IsNot Nothing Then
            ' Places are kept as offsets from the display start, so that a view fits other data.
            s.DrawOffsetTime = New Date(Math.Max(0, (_drawMinTime - ViewStartDate()).Ticks))
            For k As Integer = 0 To CURSOR_COUNT - 1
                ' A cursor at or before the display start saves as 0, which Initialize treats as
                ' no saved place.
                s.CursorOffsetTime(k) = New Date(Math.Max(0, (GraphData.CursorDate(CType(k, CursorKind)) - ViewStartDate()).Ticks))
            Next
            s.CompareMode = GraphData.IsCompareMode
            s.CompareMethod = GraphData.CompareMethod
            s.CompareSpecifiedDate = GraphData.CompareSpecifiedDate
        End If
        Return s
    End Function
#End Region

#Region "プロットエリア"
    Public Property PlotAreaMarginLeft() As Integer
        Get
            Return _plotAreaMarginLeft
        End Get
        Set(ByVal value As Integer)
            ' Each margin setter redraws through PlotAreaChanged.
            _plotAreaMarginLeft = value
            PlotAreaChanged()
        End Set
    End Property

    Public Property PlotAreaMarginRight() As Integer
        Get
            Return _plotAreaMarginRight
        End Get
        Set(ByVal value As Integer)
            _plotAreaMarginRight = value
            PlotAreaChanged()
        End Set
    End Property

    Public Property PlotAreaMarginTop() As Integer
        Get
            Return _plotAreaMarginTop
        End Get
        Set(ByVal value As Integer)
            _plotAreaMarginTop = value
            PlotAreaChanged()
        End Set
    End Property

    Public Property PlotAreaMarginBottom() As Integer
        Get
            Return _plotAreaMarginBottom
        End Get
        Set(ByVal value As Integer)
            _plotAreaMarginBottom = value
            PlotAreaChanged()
        End Set
    End Property

    Public ReadOnly Property PlotAreaWidth() As Integer
        Get
            ' At least 1 so that bitmaps and divisions never get a zero size; a 100-pixel panel
            ' with margins 70 and 50 gives 1.
            Return Math.Max(1, DisplayPanel.ClientSize.Width - _plotAreaMarginLeft - _plotAreaMarginRight)
        End Get
    End Property

    Public ReadOnly Property PlotAreaHeight() As Integer
        Get
            Return Math.Max(1, DisplayPanel.ClientSize.Height - _plotAreaMarginTop - _plotAreaMarginBottom)
        End Get
    End Property

    Public Property PlotAreaBackColor() As Color
        Get
            Return _plotAreaBackColor
        End Get
        Set(ByVal value As Color)
            ' This setter and the ones below do not redraw; the change shows on the next draw.
            _plotAreaBackColor = value
        End Set
    End Property

    Public Property GridLine() As Boolean
        Get
            Return _gridLine
        End Get
        Set(ByVal value As Boolean)
            _gridLine = value
        End Set
    End Property

    Public Property TimeAxisVisible() As Boolean
        Get
            Return _timeAxisVisible
        End Get
        Set(ByVal value As Boolean)
            _timeAxisVisible = value
        End Set
    End Property

    Public Property GridXLabelFont() As Font
        Get
            Return _gridXLabelFont
        End Get
        Set(ByVal value As Font)
            _gridXLabelFont = value
        End Set
    End Property

    Public Property GridYLabelFont() As Font
        Get
            Return _gridYLabelFont
        End Get
        Set(ByVal value As Font)
            _gridYLabelFont = value
        End Set
    End Property

    Public Property IsSuspendDraw() As Boolean
        Get
            Return _isSuspendDraw
        End Get
        Set(ByVal value As Boolean)
            ' Setting it back to False does not redraw by itself.
            _isSuspendDraw = value
        End Set
    End Property

    Private Sub PlotAreaChanged()
        ' Scroll bar widths are set up before the redraw at the new size.
        RaiseEvent Initialize_ScrollBarWidth()
        DisplayPanel_DrawGraph()
    End Sub

    Private Sub DisplayPanel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        PlotAreaChanged()
    End Sub
#End Region

#Region "軸"
    Public ReadOnly Property Axis(ByVal index As Integer) As ClassAxis
        Get
            Return AxisList(index)
        End Get
    End Property

    ''' <summary>
    ''' Added axes start with no channel; channels of removed axes are no longer drawn.
    ''' </summary>
    Public Property AxisCount() As Integer
        Get
            Return AxisList.Count
        End Get
        Set(ByVal value As Integer)
            ' New axes are built on GraphData, so nothing changes before data is bound.
            If GraphData Is Nothing Then Exit Property
            value = Math.Max(1, Math.Min(value, GRAPH_CH_MAX))
            While AxisList.Count < value
                ' An added axis gets the next index and is fitted at once.
                AxisList.Add(New ClassAxis(Me, GraphData, AxisList.Count))
                AutoYAxis(AxisList.Count - 1)
            End While
            While AxisList.Count > value
                ' Axes go from the end; their bitmaps are disposed on the next DrawSeries.
                AxisList.RemoveAt(AxisList.Count - 1)
            End While
            ' Set through the property so that the combo and the events follow.
            If _activeAxisIndex >= AxisList.Count Then ActiveAxisIndex = AxisList.Count - 1
            CreateAxisSetting()
            Draw_AxisSpace()
        End Set
    End Property

    Public Property ActiveAxisIndex() As Integer
        Get
            Return _activeAxisIndex
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range and unchanged values are ignored, so no event is raised for them.
            If value < 0 OrElse value >= AxisList.Count OrElse value = _activeAxisIndex Then Exit Property
            _activeAxisIndex = value
            If ComboAxis.SelectedIndex <> value AndAlso value < ComboAxis.Items.Count Then ComboAxis.SelectedIndex = value
            RaiseEvent ActiveAxisChange(value)
            Draw_AxisSpace()
            RaiseEvent Update_Division()
        End Set
    End Property

    ''' <summary>
    ''' True draws every axis (the inactive ones left of the active one); False only the active one.
    ''' </summary>
    Public Property AllAxisMode() As Boolean
        Get
            Return _allAxisMode
        End Get
        Set(ByVal value As Boolean)
            If value = _allAxisMode Then Exit Property
            _allAxisMode = value
            Draw_AxisSpace()
        End Set
    End Property

    Public Sub AxisVisibleSetting(ByVal visible As Boolean)
        For Each ax As ClassAxis In AxisList
            ax.AxisVisible = visible
        Next
    End Sub

    ''' <summary>
    ''' Makes room left of the plot area for the inactive axes that are drawn.
    ''' </summary>
    Public Sub Draw_AxisSpace()
        ' Only visible inactive axes take room, and only in all-axis mode.
        Dim others As Integer = 0
        If _allAxisMode Then
            For i As Integer = 0 To AxisList.Count - 1
                If i <> _activeAxisIndex AndAlso AxisList(i).AxisVisible Then others += 1
            Next
        End If
        ' Three visible axes, one of them active, give 70 + 43 × 2 = 156; the setter redraws.
        PlotAreaMarginLeft = DEFAULT_MARGIN_LEFT + AXIS_SPACE * others
    End Sub

    ''' <summary>
    ''' Fills the axis choice with the axes' comments (or numbers).
    ''' </summary>
    Public Sub CreateAxisSetting()
        ComboAxis.Items.Clear()
        For i As Integer = 0 To AxisList.Count - 1
            ' An axis without a comment shows its 1-based number.
            ComboAxis.Items.Add(IIf(AxisList(i).AxisComment = "", (i + 1).ToString, AxisList(i).AxisComment))
        Next
        If _activeAxisIndex < ComboAxis.Items.Count Then ComboAxis.SelectedIndex = _activeAxisIndex
        ' The choice is hidden when there is only one axis.
        ComboAxis.Visible = AxisList.Count > 1
    End Sub

    Public Property DivisionIntervalY(ByVal axisIndex As Integer) As Single
        Get
            Return _divisionIntervalY(axisIndex)
        End Get
        Set(ByVal value As Single)
            ' Non-positive values are ignored.
            If value > 0 Then _divisionIntervalY(axisIndex) = value
        End Set
    End Property

    Public ReadOnly Property StandardDivisionCount() As Integer
        Get
            Return STANDARD_DIVISION_COUNT
        End Get
    End Property

    Public ReadOnly Property YAxisItem(ByVal index As Integer) As Single
        Get
            Return YAxisItems(index)
        End Get
    End Property

    ''' <summary>
    ''' Place of the axis's scale in the Y scale list, -1 for a scale the list does not hold.
    ''' </summary>
    Public ReadOnly Property YAxisIndex(ByVal axisIndex As Integer) As Integer
        Get
            For i As Integer = 0 To YAxisItems.Length - 1
                ' The 0.01 % tolerance lets a computed interval that drifted from e.g. 0.1 still
                ' match; a zoomed interval such as 0.37 gives -1.
                If Math.Abs(YAxisItems(i) - _divisionIntervalY(axisIndex)) <= YAxisItems(i) * 0.0001 Then Return i
            Next
            Return -1
        End Get
    End Property

    ''' <summary>
    ''' Fits an axis to the range of its channels: the smallest scale of the list that holds the
    ''' range, from a whole division below the lowest value, in divisions of at least
    ''' DEFAULT_DIVISION_PIXEL pixels that fill the plot height. A logic axis gets one lane of
    ''' three divisions for each channel.
    ''' </summary>
    Private Sub AutoYAxis(ByVal index As Integer)
        Dim ax As ClassAxis = AxisList(index)
        If ax.AxisGraphKind = GraphKind.LOGIC Then
            _divisionIntervalY(index) = 1
            ' Ranges are read again first, because the lane height follows AxisAllMaxValue.
            ax.Set_AxisAllMinMaxValue(GraphData.DispStartDate, GraphData.AllDataMaxTime, GraphData.TimeBase)
            ' Height 301 and a maximum of 5 give 300 \ 6 = 50 pixels per division, counted from
            ' -1.
            _divisionPixelY(index) = Math.Max(1, (PlotAreaHeight - 1) \ (CInt(ax.AxisAllMaxValue) + 1))
            ax.DrawMinValue = -1
            Exit Sub
        End If
        Dim min As Double = ax.AxisAllMinValue
        Dim max As Double = ax.AxisAllMaxValue
        ' A flat range is widened: min = max = 20 gives 40, and min = max = 0 gives 1.
        If max <= min Then max = min + Math.Max(Math.Abs(min), 1)
        ' Height 301 allows 300 \ 13 = 23 divisions.
        Dim maxDivisions As Integer = Math.Max(1, (PlotAreaHeight - 1) \ DEFAULT_DIVISION_PIXEL)
        Dim lo As Double
        Dim divisions As Integer
        For Each iv As Single In YAxisItems
            lo = Math.Floor(min / iv) * iv
            ' The bottom is stepped down when it is not below min, so min never sits on the bottom
            ' edge.
            If lo >= min Then lo -= iv
            divisions = CInt(Math.Ceiling((max - lo) / iv))
            _divisionIntervalY(index) = iv
            ' With min 3, max 47 and 23 divisions allowed, 1 needs 45 divisions, and 2 gives lo 2
            ' and 23 divisions, so 2 is taken; if none fits, the largest scale is kept.
            If divisions <= maxDivisions Then Exit For
        Next
        ' The 23 divisions of the example get 300 \ 23 = 13 pixels each.
        _divisionPixelY(index) = Math.Max(1, (PlotAreaHeight - 1) \ divisions)
        ax.DrawMinValue = CSng(lo)
    End Sub

    Private Sub UpdateAxisDrawMaxValue()
        For i As Integer = 0 To AxisList.Count - 1
            ' The example gives 2 + 2 × 301 / 13 ≈ 48.3 at the top.
            AxisList(i).DrawMaxValue = AxisList(i).DrawMinValue + _divisionIntervalY(i) * PlotAreaHeight / _divisionPixelY(i)
        Next
    End Sub
#End Region

#Region "時間軸"
    Public ReadOnly Property DrawMinTime() As Date
        Get
            Return _drawMinTime
        End Get
    End Property

    Public ReadOnly Property DrawMaxTime() As Date
        Get
            ' At 1 hour per 13 pixels a 520-pixel plot spans 40 hours.
            Return _drawMinTime.AddTicks(CLng(PlotAreaWidth * TicksPerPixel))
        End Get
    End Property

    Public ReadOnly Property DivisionIntervalX() As TimeSpan
        Get
            Return _divisionIntervalX
        End Get
    End Property

    Private ReadOnly Property TicksPerPixel() As Double
        Get
            Return _divisionIntervalX.Ticks / _divisionPixelX
        End Get
    End Property

    ''' <summary>
    ''' Names of the time axis scales, e.g. "30" and the seconds word.
    ''' </summary>
    Public ReadOnly Property dataTimeString() As String()
        Get
            Dim s(TimeAxisItems.Length - 1) As String
            For i As Integer = 0 To TimeAxisItems.Length - 1
                Dim t As New TimeSpan(TimeAxisItems(i))
                ' The largest whole unit is named, with the singular word only at exactly 1.
                If t.TotalDays >= 1 Then
                    s(i) = t.TotalDays.ToString & CStr(IIf(t.TotalDays = 1, Res_AwGraphBuilder.Res_day, Res_AwGraphBuilder.Res_days))
                ElseIf t.TotalHours >= 1 Then
                    s(i) = t.TotalHours.ToString & CStr(IIf(t.TotalHours = 1, Res_AwGraphBuilder.Res_hour, Res_AwGraphBuilder.Res_hours))
                ElseIf t.TotalMinutes >= 1 Then
                    s(i) = t.TotalMinutes.ToString & CStr(IIf(t.TotalMinutes = 1, Res_AwGraphBuilder.Res_minute, Res_AwGraphBuilder.Res_minutes))
                Else
                    s(i) = t.TotalSeconds.ToString & CStr(IIf(t.TotalSeconds = 1, Res_AwGraphBuilder.Res_second, Res_AwGraphBuilder.Res_seconds))
                End If
            Next
            Return s
        End Get
    End Property

    Public ReadOnly Property TimeAxisItem(ByVal index As Integer) As TimeAxisConstData
        Get
            Dim item As TimeAxisConstData
            item.DivisionIntervalX = TimeAxisItems(index)
            Return item
        End Get
    End Property

    ''' <summary>
    ''' Place of the time scale in the list, -1 for a scale the list does not hold (after a zoom).
    ''' </summary>
    Public ReadOnly Property TimeAxisIndex() As Integer
        Get
            ' Only exact tick counts match; intervals from SetTimeSpan and ScopeExpand usually
            ' give -1.
            Return Array.IndexOf(TimeAxisItems, _divisionIntervalX.Ticks)
        End Get
    End Property

    ''' <summary>
    ''' Fits all data into the plot width: the smallest time scale of the list that holds the span
    ''' in divisions of at least DEFAULT_DIVISION_PIXEL pixels that fill the width.
    ''' </summary>
    Private Sub AutoTimeAxis()
        Dim span As Long = (GraphData.AllDataMaxTime - GraphData.AllDataMinTime).Ticks
        ' A width of 521 allows 40 divisions.
        Dim maxDivisions As Integer = Math.Max(1, (PlotAreaWidth - 1) \ DEFAULT_DIVISION_PIXEL)
        Dim divisions As Integer
        For Each t As Long In TimeAxisItems
            _divisionIntervalX = New TimeSpan(t)
            ' A 3-day span with 40 allowed needs 72 at 1 hour and 36 at 2 hours, so 2 hours is
            ' taken; a zero span still counts one division.
            divisions = Math.Max(1, CInt(Math.Ceiling(span / t)))
            If divisions <= maxDivisions Then Exit For
        Next
        ' The 36 divisions get 520 \ 36 = 14 pixels each.
        _divisionPixelX = Math.Max(1, (PlotAreaWidth - 1) \ divisions)
        ' The left edge starts at the first data time.
        _drawMinTime = GraphData.AllDataMinTime
    End Sub

    Private Sub SetTimeSpan(ByVal fromDate As Date, ByVal toDate As Date)
        ' Empty or reversed spans change nothing.
        If toDate <= fromDate Then Exit Sub
        _drawMinTime = fromDate
        ' Pixels per division stay and the interval is rescaled: 6 hours over 520 pixels at 13
        ' pixels gives 9 minutes per division, at least 1 tick.
        _divisionIntervalX = New TimeSpan(Math.Max(1, CLng((toDate - fromDate).Ticks * _divisionPixelX / PlotAreaWidth)))
    End Sub

    ''' <summary>
    ''' The display start in the data's times: compare and relative modes count from 0001-01-01.
    ''' </summary>
    Private Function ViewStartDate() As Date
        If GraphData.IsCompareMode OrElse GraphData.IsRelativeMode Then Return Date.MinValue
        Return GraphData.DispStartDate
    End Function

    Public Sub MoveGraphCenter(ByVal d As Date)
        ' The left edge goes half a width before d, clamped to tick 0.
        _drawMinTime = New Date(Math.Max(0, d.Ticks - CLng(PlotAreaWidth / 2 * TicksPerPixel)))
        DisplayPanel_DrawGraph()
    End Sub

    ''' <summary>
    ''' Scrolls so that endTime stands rightMargin pixels left of the plot's right end.
    ''' </summary>
    Public Sub EndScrollDisplay(ByVal endTime As Date, ByVal rightMargin As Integer)
        ' A rightMargin of 0 puts endTime at the right edge.
        _drawMinTime = New Date(Math.Max(0, endTime.Ticks - CLng((PlotAreaWidth - rightMargin) * TicksPerPixel)))
        DisplayPanel_DrawGraph()
    End Sub
#End Region

#Region "系列"
    Public Property SeriesVisible(ByVal ch As Integer) As Boolean
        Get
            Return _seriesVisible(ch)
        End Get
        Set(ByVal value As Boolean)
            _seriesVisible(ch) = value
        End Set
    End Property

    Public Property SeriesColor(ByVal ch As Integer) As Color
        Get
            Return _seriesColor(ch)
        End Get
        Set(ByVal value As Color)
            _seriesColor(ch) = value
        End Set
    End Property

    Public Property SeriesLineWidth(ByVal ch As Integer) As Single
        Get
            Return _seriesLineWidth(ch)
        End Get
        Set(ByVal value As Single)
            _seriesLineWidth(ch) = value
            DisplayPanel_DrawGraph()
        End Set
    End Property

    Public Property IsBarGraph(ByVal ch As Integer) As Boolean
        Get
            Return _isBarGraph(ch)
        End Get
        Set(ByVal value As Boolean)
            _isBarGraph(ch) = value
        End Set
    End Property

    ''' <summary>
    ''' The default channel colors as Win32 colors (ColorDialog.CustomColors).
    ''' </summary>
    Public ReadOnly Property DefaultCHColor() As Integer()
        Get
            Dim defaults As New SaveGraphSetting()
            Dim c(GRAPH_CH_MAX - 1) As Integer
            For i As Integer = 0 To GRAPH_CH_MAX - 1
                c(i) = ColorTranslator.ToWin32(Color.FromArgb(defaults.SeriesColor(i)))
            Next
            Return c
        End Get
    End Property

    ''' <summary>
    ''' Place of a bar channel beside the other bar channels of its axis. The stacked bars of an
    ''' integrating axis share one place, in compare mode one for each half.
    ''' </summary>
    Public Function Get_BarGraphIndex(ByVal ax As ClassAxis, ByVal data As ClassMeasCHData) As Integer
        If ax.AxisGraphKind = GraphKind.INTEGRATE Then
            ' All integrated channels share place 0, or place 1 for the second half in compare
            ' mode.
            Return CInt(IIf(GraphData.IsCompareMode AndAlso data.CHIndex >= GraphData.ChNum \ 2, 1, 0))
        End If
        Dim index As Integer = 0
        ' Counts the visible bar channels of this axis that come before data, e.g. channel 5 after
        ' visible bar channels 0 and 2 gets place 2.
        For Each d As ClassMeasCHData In GraphData.AllClassDatas
            If d.CHIndex = data.CHIndex Then Exit For
            If ax.CHVisible(d.CHIndex) AndAlso _seriesVisible(d.CHIndex) AndAlso _isBarGraph(d.CHIndex) Then index += 1
        Next
        Return index
    End Function

    ''' <summary>
    ''' Bars of one time share the pixels of the shortest record interval.
    ''' </summary>
    Public Function GetBarGraphWidth(ByVal divisionPixelX As Integer) As Integer
        ' Starts at 1 so the width never divides by zero.
        Dim count As Integer = 1
        For Each ax As ClassAxis In AxisList
            Dim n As Integer = 0
            If ax.AxisGraphKind = GraphKind.INTEGRATE Then
                n = CInt(IIf(GraphData.IsCompareMode, 2, 1))
            Else
                For Each d As ClassMeasCHData In GraphData.AllClassDatas
                    If ax.CHVisible(d.CHIndex) AndAlso _seriesVisible(d.CHIndex) AndAlso _isBarGraph(d.CHIndex) Then n += 1
                Next
            End If
            count = Math.Max(count, n)
        Next
        ' The shortest interval's pixels: 10 minutes at 60 pixels per hour gives 10, and with 2
        ' bars floor(10 × 0.8 / 2) = 4.
        Dim pixels As Double = GraphData.AllMinInterval.Ticks * divisionPixelX / _divisionIntervalX.Ticks
        Return Math.Max(1, CInt(Math.Floor(pixels * 0.8 / count)))
    End Function
#End Region

#Region "描画"
    ''' <summary>
    ''' Draws the series of every axis again; IsUpdateAxis first takes the axes' ranges from the
    ''' channels again.
    ''' </summary>
    Public Sub DisplayPanel_DrawGraph(Optional ByVal IsUpdateAxis As Boolean = False)
        If IsSuspendDraw OrElse GraphData Is Nothing OrElse AxisList.Count = 0 Then Exit Sub
        If IsUpdateAxis Then
            For Each ax As ClassAxis In AxisList
                ax.Set_AxisAllMinMaxValue(GraphData.DispStartDate, GraphData.AllDataMaxTime, GraphData.TimeBase)
            Next
        End If
        ' -1 redraws every axis.
        DrawSeries(-1)
        ' The bars read DrawMaxValue, which DrawSeries has just updated.
        UpdateScrollBars()
        DisplayPanel_DrawBitMap()
    End Sub

    Private Sub DrawSeries(ByVal onlyAxis As Integer)
        ' DrawMaxValue follows the current plot height before the axes draw.
        UpdateAxisDrawMaxValue()
        ' Bitmaps of removed axes are disposed.
        While SeriesBitmap.Count > AxisList.Count
            SeriesBitmap(SeriesBitmap.Count - 1).Dispose()
            SeriesBitmap.RemoveAt(SeriesBitmap.Count - 1)
        End While
        For i As Integer = 0 To AxisList.Count - 1
            ' A new or resized bitmap is always drawn, even when onlyAxis names another axis,
            ' because it would otherwise stay blank.
            If i >= SeriesBitmap.Count Then
                SeriesBitmap.Add(New Bitmap(PlotAreaWidth, PlotAreaHeight))
            ElseIf SeriesBitmap(i).Width <> PlotAreaWidth OrElse SeriesBitmap(i).Height <> PlotAreaHeight Then
                SeriesBitmap(i).Dispose()
                SeriesBitmap(i) = New Bitmap(PlotAreaWidth, PlotAreaHeight)
            ElseIf onlyAxis >= 0 AndAlso onlyAxis <> i Then
                Continue For
            End If
            ' Each axis draws its channels with the shared per-channel arrays and its own Y scale.
            AxisList(i).Draw_Graph(SeriesBitmap(i), _seriesVisible, _isBarGraph, _seriesColor, _seriesLineWidth, True, _
                                   _drawMinTime, DrawMaxTime, _divisionPixelX, _divisionIntervalX, _
                                   _divisionPixelY(i), _divisionIntervalY(i), GraphData.TimeBase)
        Next
    End Sub

    ''' <summary>
    ''' Lays axes, grid, limits, series, alarm marks and cursors into the picture box.
    ''' </summary>
    Public Sub DisplayPanel_DrawBitMap()
        If IsSuspendDraw OrElse GraphData Is Nothing OrElse AxisList.Count = 0 Then Exit Sub
        ' Series are drawn again when the axis count changed since the last draw.
        If SeriesBitmap.Count <> AxisList.Count Then
            DrawSeries(-1)
        End If
        Dim w As Integer = DisplayPanel.ClientSize.Width
        Dim h As Integer = DisplayPanel.ClientSize.Height
        ' A panel of zero size, e.g. when minimized, is not composed.
        If w <= 0 OrElse h <= 0 Then Exit Sub
        UpdateAxisDrawMaxValue()
        Dim bmp As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(DisplayPanel.BackColor)
        Dim plot As New Rectangle(_plotAreaMarginLeft, _plotAreaMarginTop, PlotAreaWidth, PlotAreaHeight)
        Using b As New SolidBrush(_plotAreaBackColor)
            g.FillRectangle(b, plot)
        End Using

        'Y軸
        Dim drawIndex As Integer = 0
        ' drawIndex counts the inactive axes drawn, so each takes the next place to the left.
        For i As Integer = 0 To AxisList.Count - 1
            Dim item As New DrawAxisItem()
            item.MarginLeft = _plotAreaMarginLeft
            item.MarginTop = _plotAreaMarginTop
            item.GraphSize = plot.Size
            item.GridLineColor = GridLineColor
            item.GridLineThick = 1
            item.GridLine = _gridLine
            item.DivisionPixelY = _divisionPixelY(i)
            item.DivisionIntervalY = _divisionIntervalY(i)
            item.GridYLabelFont = _gridYLabelFont
            item.PlotAreaBorderLineThick = 1
            item.StandardDivisionCount = STANDARD_DIVISION_COUNT
            item.IsActive = (i = _activeAxisIndex)
            If item.IsActive Then
                If AxisList(i).AxisGraphKind = GraphKind.LOGIC Then
                    AxisList(i).Draw_LogicAxis(g, item)
                Else
                    AxisList(i).Draw_ActiveAxis(g, item)
                End If
            ElseIf _allAxisMode AndAlso AxisList(i).AxisVisible Then
                ' The inactive axes stand left of the active axis's labels (Draw_AxisSpace).
                item.MarginLeft = _plotAreaMarginLeft - DEFAULT_MARGIN_LEFT \ 2
                item.DrawIndex = drawIndex
                drawIndex += 1
                If AxisList(i).AxisGraphKind = GraphKind.LOGIC Then
                    AxisList(i).Draw_LogicAxis(g, item)
                Else
                    AxisList(i).Draw_UsuallyAxis(g, item)
                End If
            End If
        Next
        Draw_TimeAxis(g, plot)

        '上下限枠
        For i As Integer = 0 To AxisList.Count - 1
            Dim ax As ClassAxis = AxisList(i)
            ' Logic axes and axes without limits get no limit marks.
            If Not ax.IsBoundary OrElse ax.AxisGraphKind = GraphKind.LOGIC Then Continue For
            If ax.BoundaryKind = AxisBoundaryKind.FillPaint Then
                Using b As New SolidBrush(Color.FromArgb(60, Color.Red))
                    ' Fill paint shades the band above the upper limit and below the lower limit
                    ' in translucent red.
                    Dim maxWidth As Integer = ax.Get_BoundaryMaxWidth(plot.Height, _divisionIntervalY(i), _divisionPixelY(i))
                    Dim minWidth As Integer = ax.Get_BoundaryMinWidth(plot.Height, _divisionIntervalY(i), _divisionPixelY(i))
                    If maxWidth > 0 Then g.FillRectangle(b, plot.X, plot.Y, plot.Width, maxWidth)
                    If minWidth > 0 Then g.FillRectangle(b, plot.X, plot.Bottom - minWidth, plot.Width, minWidth)
                End Using
            Else
                For Each y As Integer In New Integer() { _
                        ax.Get_BoundaryMaxPixel(plot.Y, plot.Height, _divisionIntervalY(i), _divisionPixelY(i)), _
                        ax.Get_BoundaryMinPixel(plot.Y, plot.Height, _divisionIntervalY(i), _divisionPixelY(i))}
                    ' A negative pixel means that limit gets no line.
                    If y >= 0 Then g.DrawLine(Pens.Red, plot.X, y, plot.Right, y)
                Next
            End If
        Next

        '系列
        For i As Integer = 0 To AxisList.Count - 1
            ' Series lie over the limit shading, in axis order.
            g.DrawImageUnscaled(SeriesBitmap(i), plot.X, plot.Y)
        Next
        ' The border goes on last, over the series.
        g.DrawRectangle(Pens.Black, plot)

        'アラームマーク
        If PartsOnGraph IsNot Nothing Then
            PartsOnGraph.DrawParts(g, New ClassDrawArea(Me, _plotAreaMarginLeft, _plotAreaMarginTop, _divisionPixelX))
        End If

        'カーソル
        For k As Integer = 0 To CURSOR_COUNT - 1
            Dim d As Date = GraphData.CursorDate(CType(k, CursorKind))
            ' Reset on every compose, so a cursor not drawn reports -1.
            ABCursor(k).CursorPointX = -1
            If d < _drawMinTime OrElse d > DrawMaxTime Then Continue For
            ' At 13 pixels per hour, a cursor 2 hours after the left edge stands at plot.X + 26.
            Dim x As Integer = plot.X + CInt((d - _drawMinTime).Ticks / TicksPerPixel)
            If x > plot.Right Then Continue For
            ABCursor(k).CursorPointX = x
            Using p As New Pen(ABCursor(k).CursorColor, ABCursor(k).LineThick), b As New SolidBrush(ABCursor(k).CursorColor)
                g.DrawLine(p, x, plot.Y, x, plot.Bottom)
                g.DrawString(IIf(k = CursorKind.CursorA, "A", "B").ToString, _gridXLabelFont, b, x - 4, plot.Y - 14)
            End Using
        Next
        g.Dispose()

        ' The previous picture is disposed once the new one replaces it.
        If ComposedImage IsNot Nothing Then ComposedImage.Dispose()
        ComposedImage = bmp
        ShowImage()
    End Sub

    ''' <summary>
    ''' Vertical grid lines and time labels every GridX_divisionCount divisions, counted from the
    ''' start of the first day shown.
    ''' </summary>
    Private Sub Draw_TimeAxis(ByVal g As Graphics, ByVal plot As Rectangle)
        ' 1 hour per division with 4 divisions gives a grid every 4 hours.
        Dim gridTicks As Long = _divisionIntervalX.Ticks * GridX_divisionCount
        Dim baseTicks As Long = _drawMinTime.Date.Ticks
        ' Grid times are multiples of gridTicks from midnight of the left edge's day: a left edge
        ' at 05:30 with a 4-hour grid gives a first line at 08:00.
        Dim t As Long = baseTicks + CLng(Math.Ceiling((_drawMinTime.Ticks - baseTicks) / gridTicks)) * gridTicks
        Dim labelOffset As Long = 0
        ' Compare and relative modes hold times from 0001-01-01; labels show the source's dates.
        If GraphData.IsCompareMode OrElse GraphData.IsRelativeMode Then labelOffset = GraphData.SourceStartDate.Ticks
        ' A label is skipped when it would start within 4 pixels of the last label drawn.
        Dim lastLabelRight As Integer = Integer.MinValue
        Using gridPen As New Pen(GridLineColor, 1), b As New SolidBrush(Color.Black)
            gridPen.DashStyle = Drawing2D.DashStyle.Dash
            While t <= DrawMaxTime.Ticks
                Dim x As Integer = plot.X + CInt((t - _drawMinTime.Ticks) / TicksPerPixel)
                ' Grid lines are drawn only inside the plot; the tick below it always.
                If _gridLine AndAlso x > plot.X AndAlso x < plot.Right Then g.DrawLine(gridPen, x, plot.Y, x, plot.Bottom)
                g.DrawLine(Pens.Black, x, plot.Bottom, x, plot.Bottom + 3)
                If _timeAxisVisible Then
                    Dim labelDate As New Date(t + labelOffset)
                    Dim s As String = labelDate.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False)) & vbCrLf & labelDate.ToString("HH:mm:ss")
                    Dim size As SizeF = g.MeasureString(s, _gridXLabelFont)
                    Dim left As Integer = x - CInt(size.Width / 2)
                    If left > lastLabelRight + 4 Then
                        g.DrawString(s, _gridXLabelFont, b, left, plot.Bottom + 4)
                        lastLabelRight = left + CInt(size.Width)
                    End If
                End If
                t += gridTicks
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Shows the composed picture, with the selection rectangle while one is being drawn.
    ''' </summary>
    Private Sub ShowImage()
        ' The rectangle goes on a clone, so ComposedImage, which Print and the clipboard use,
        ' never holds it.
        Dim shown As Bitmap = CType(ComposedImage.Clone(), Bitmap)
        If _isSelectRectangleMode Then
            Using g As Graphics = Graphics.FromImage(shown), p As New Pen(Color.Black)
                p.DashStyle = Drawing2D.DashStyle.Dot
                g.DrawRectangle(p, SelectedRectangle())
            End Using
        End If
        Dim old As Image = DisplayPanel.Image
        DisplayPanel.Image = shown
        ' The old image is disposed only after the box holds the new one.
        If old IsNot Nothing Then old.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the picture shown, scaled to graphSize at (left, top) within the page.
    ''' </summary>
    Public Sub Print(ByVal g As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal pageSize As Size, ByVal graphSize As Size)
        If ComposedImage Is Nothing Then Exit Sub
        ' Clipped to the page: left 100 on an 800-wide page limits a 900-wide graph to 700.
        g.DrawImage(ComposedImage, New Rectangle(left, top, _
                    Math.Min(graphSize.Width, pageSize.Width - left), Math.Min(graphSize.Height, pageSize.Height - top)))
    End Sub
#End Region

#Region "スクロール"
    ''' <summary>
    ''' X bar: one step is XScrollPixelPerUnit pixels over the data and the picture shown. Y bar: one
    ''' step is one division of the active axis, 0 at the top. A/B bars: one step is one record time.
    ''' </summary>
    Private Sub UpdateScrollBars()
        Dim lo As Date = GraphData.AllDataMinTime
        Dim hi As Date = GraphData.AllDataMaxTime
        If _drawMinTime < lo Then lo = _drawMinTime
        ' The range covers both the data and the view, so the bar still reaches a view scrolled
        ' past the data.
        If DrawMaxTime > hi Then hi = DrawMaxTime
        Dim pixels As Double = (hi - lo).Ticks / TicksPerPixel
        ' Steps are capped near 100,000,000; 300,000,000 pixels give 3 pixels per step.
        XScrollPixelPerUnit = Math.Max(1, CInt(Math.Ceiling(pixels / 100000000.0)))
        SetScrollBar(ScrollBarX, CInt(pixels / XScrollPixelPerUnit), Math.Max(1, PlotAreaWidth \ XScrollPixelPerUnit), _
                     Math.Max(1, _divisionPixelX \ XScrollPixelPerUnit), CInt((_drawMinTime - lo).Ticks / TicksPerPixel / XScrollPixelPerUnit))
        XScrollValue = ScrollBarX.Value

        Dim ax As ClassAxis = AxisList(_activeAxisIndex)
        Dim iv As Single = _divisionIntervalY(_activeAxisIndex)
        Dim top As Double = Math.Max(ax.AxisAllMaxValue, ax.DrawMaxValue)
        Dim bottom As Double = Math.Min(ax.AxisAllMinValue, ax.DrawMinValue)
        ' The Y bar counts divisions down from the top: top 50, bottom 0 and interval 5 give 10
        ' steps, and DrawMaxValue 40 gives value 2.
        SetScrollBar(ScrollBarY, CInt(Math.Ceiling((top - bottom) / iv)), Math.Max(1, PlotAreaHeight \ _divisionPixelY(_activeAxisIndex)), _
                     1, CInt((top - ax.DrawMaxValue) / iv))
        YScrollValue = ScrollBarY.Value

        Dim dates As List(Of Date) = GraphData.AllMeasDate
        For k As Integer = 0 To CURSOR_COUNT - 1
            Dim bar As HScrollBar = CType(IIf(k = CursorKind.CursorA, ScrollBarA, ScrollBarB), HScrollBar)
            ' A cursor time not in the list takes the place where it would be inserted.
            Dim index As Integer = dates.BinarySearch(GraphData.CursorDate(CType(k, CursorKind)))
            SetScrollBar(bar, Math.Max(1, dates.Count), 1, 1, CInt(IIf(index < 0, Not index, index)))
        Next
    End Sub

    Private Shared Sub SetScrollBar(ByVal bar As ScrollBar, ByVal total As Integer, ByVal largeChange As Integer, ByVal smallChange As Integer, ByVal value As Integer)
        bar.Minimum = 0
        ' Maximum is total - 1 (at least largeChange - 1), so the largest value reachable by
        ' scrolling, Maximum - LargeChange + 1, shows the end.
        bar.Maximum = Math.Max(total, largeChange) - 1
        bar.LargeChange = largeChange
        bar.SmallChange = smallChange
        ' The value is clamped to what the bar can reach.
        bar.Value = Math.Max(0, Math.Min(value, bar.Maximum - largeChange + 1))
    End Sub

    ''' <summary>
    ''' Moves the picture by the bar's change; the pixels already drawn move along and only the
    ''' uncovered strip is drawn.
    ''' </summary>
    Public Sub ScrollBarX_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        If GraphData Is Nothing OrElse AxisList.Count = 0 OrElse e.NewValue = XScrollValue Then Exit Sub
        ' Bar units become pixels; a positive change moves the view later in time.
        Dim changeValue As Integer = (e.NewValue - XScrollValue) * XScrollPixelPerUnit
        XScrollValue = e.NewValue
        Dim oldMin As Date = _drawMinTime
        Dim oldMax As Date = DrawMaxTime
        _drawMinTime = oldMin.AddTicks(CLng(changeValue * TicksPerPixel))
        ' A move of a full width or more, or bitmaps out of step with the axes, redraws
        ' everything.
        If Math.Abs(changeValue) >= PlotAreaWidth OrElse SeriesBitmap.Count <> AxisList.Count Then
            DrawSeries(-1)
        Else
            For i As Integer = 0 To AxisList.Count - 1
                If changeValue > 0 Then
                    ' Moving right draws the new strip from the old right edge to the new one.
                    AxisList(i).XScroll_DrawGraph(SeriesBitmap(i), changeValue, changeValue, _seriesVisible, _isBarGraph, _seriesColor, _seriesLineWidth, True, _
                                                  oldMax, DrawMaxTime, _drawMinTime, _divisionPixelX, _divisionIntervalX, _
                                                  _divisionPixelY(i), _divisionIntervalY(i), GraphData.TimeBase, GraphData.AllDataMaxTime)
                Else
                    ' Moving left draws the new strip from the new left edge to the old one.
                    AxisList(i).XScroll_DrawGraph(SeriesBitmap(i), changeValue, 0, _seriesVisible, _isBarGraph, _seriesColor, _seriesLineWidth, True, _
                                                  _drawMinTime, oldMin, _drawMinTime, _divisionPixelX, _divisionIntervalX, _
                                                  _divisionPixelY(i), _divisionIntervalY(i), GraphData.TimeBase, GraphData.AllDataMaxTime)
                End If
            Next
        End If
        DisplayPanel_DrawBitMap()
    End Sub

    Public Sub ScrollBarY_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        If GraphData Is Nothing OrElse AxisList.Count = 0 OrElse e.NewValue = YScrollValue Then Exit Sub
        Dim ax As ClassAxis = AxisList(_activeAxisIndex)
        ' The bar grows downward while values grow upward, so one step down lowers DrawMinValue by
        ' one division.
        ax.DrawMinValue -= (e.NewValue - YScrollValue) * _divisionIntervalY(_activeAxisIndex)
        YScrollValue = e.NewValue
        ' Only the active axis moves, so only its bitmap is drawn again.
        DrawSeries(_activeAxisIndex)
        DisplayPanel_DrawBitMap()
    End Sub
#End Region

#Region "カーソル"
    ''' <summary>
    ''' Pixel column of a cursor in the picture box, -1 while it is outside the picture.
    ''' </summary>
    Public ReadOnly Property CursorPointX(ByVal kind As CursorKind) As Integer
        Get
            Return ABCursor(kind).CursorPointX
        End Get
    End Property

    Private Function NearestMeasDate(ByVal d As Date) As Date
        Dim dates As List(Of Date) = GraphData.AllMeasDate
        ' Without records, d is kept as it is.
        If dates.Count = 0 Then Return d
        Dim i As Integer = dates.BinarySearch(d)
        If i >= 0 Then Return dates(i)
        i = Not i
        If i = 0 Then Return dates(0)
        If i >= dates.Count Then Return dates(dates.Count - 1)
        ' A tie goes to the earlier time: between 10:00 and 10:10, 10:05 gives 10:00.
        If (d - dates(i - 1)) <= (dates(i) - d) Then Return dates(i - 1)
        Return dates(i)
    End Function

    ''' <summary>
    ''' Puts a cursor on the record time nearest to d; a cursor outside the picture brings the
    ''' picture to it.
    ''' </summary>
    Private Sub SetCursor(ByVal kind As CursorKind, ByVal d As Date)
        GraphData.CursorDate(kind) = NearestMeasDate(d)
        ' An off-screen cursor centres the view, which redraws everything; otherwise the series
        ' stay and only the bars and the picture are redone.
        If GraphData.CursorDate(kind) < _drawMinTime OrElse GraphData.CursorDate(kind) > DrawMaxTime Then
            MoveGraphCenter(GraphData.CursorDate(kind))
        Else
            UpdateScrollBars()
            DisplayPanel_DrawBitMap()
        End If
    End Sub

    Public Sub CursorScroll(ByVal bar As HScrollBar, ByVal e As ScrollEventArgs)
        If GraphData Is Nothing OrElse AxisList.Count = 0 OrElse GraphData.AllMeasDate.Count = 0 Then Exit Sub
        ' The bar's Tag holds its CursorKind, and its value is clamped to the last record.
        SetCursor(CType(bar.Tag, CursorKind), GraphData.AllMeasDate(Math.Min(e.NewValue, GraphData.AllMeasDate.Count - 1)))
    End Sub

    ''' <summary>
    ''' Drags a cursor line to the record time under the mouse.
    ''' </summary>
    Public Sub CursorMouseMove(ByVal bar As HScrollBar, ByVal location As Point, ByVal oldLocation As Point)
        If GraphData Is Nothing OrElse AxisList.Count = 0 OrElse location.X = oldLocation.X Then Exit Sub
        ' The mouse column is clamped to the plot, so a drag left of it goes to the left edge.
        Dim x As Integer = Math.Max(0, Math.Min(location.X - _plotAreaMarginLeft, PlotAreaWidth))
        SetCursor(CType(bar.Tag, CursorKind), _drawMinTime.AddTicks(CLng(x * TicksPerPixel)))
    End Sub
#End Region

#Region "範囲選択・拡大"
    Public Property IsSelectRectangleMode() As Boolean
        Get
            Return _isSelectRectangleMode
        End Get
        Set(ByVal value As Boolean)
            If value = _isSelectRectangleMode Then Exit Property
            _isSelectRectangleMode = value
            If ComposedImage IsNot Nothing Then ShowImage()
        End Set
    End Property

    Public Sub Initialize_SelectRectangle(ByVal x As Integer, ByVal y As Integer)
        SelectStart = New Point(x, y)
        SelectEnd = SelectStart
        ' A new drag stays hidden until the first Draw_SelectRectangle.
        IsSelectRectangleMode = False
    End Sub

    Public Sub Draw_SelectRectangle(ByVal x As Integer, ByVal y As Integer)
        SelectEnd = New Point(x, y)
        ' The field is set directly because ShowImage runs right after.
        _isSelectRectangleMode = True
        If ComposedImage IsNot Nothing Then ShowImage()
    End Sub

    Private Function SelectedRectangle() As Rectangle
        ' Normalised so a drag in any direction gives the same rectangle.
        Return Rectangle.FromLTRB(Math.Min(SelectStart.X, SelectEnd.X), Math.Min(SelectStart.Y, SelectEnd.Y), _
                                  Math.Max(SelectStart.X, SelectEnd.X), Math.Max(SelectStart.Y, SelectEnd.Y))
    End Function

    ''' <summary>
    ''' Zooms every axis so that the selected rectangle fills the plot area.
    ''' </summary>
    Private Sub ScopeExpand()
        ' Clipped to the plot; a rectangle under 2 pixels in either direction changes nothing.
        Dim r As Rectangle = Rectangle.Intersect(SelectedRectangle(), New Rectangle(_plotAreaMarginLeft, _plotAreaMarginTop, PlotAreaWidth, PlotAreaHeight))
        If r.Width < 2 OrElse r.Height < 2 Then Exit Sub
        SetTimeSpan(_drawMinTime.AddTicks(CLng((r.Left - _plotAreaMarginLeft) * TicksPerPixel)), _
                    _drawMinTime.AddTicks(CLng((r.Right - _plotAreaMarginLeft) * TicksPerPixel)))
        Dim bottom As Integer = _plotAreaMarginTop + PlotAreaHeight
        For i As Integer = 0 To AxisList.Count - 1
            ' Logic axes keep their lanes.
            If AxisList(i).AxisGraphKind = GraphKind.LOGIC Then Continue For
            Dim perPixel As Single = _divisionIntervalY(i) / _divisionPixelY(i)
            AxisList(i).DrawMinValue += (bottom - r.Bottom) * perPixel
            ' Interval 2 at 13 pixels with a 60-pixel-high selection on a 300-pixel plot gives 60
            ' × (2 / 13) × 13 / 300 = 0.4.
            _divisionIntervalY(i) = r.Height * perPixel * _divisionPixelY(i) / PlotAreaHeight
        Next
        IsSelectRectangleMode = False
    End Sub

    Private Function GetScaleSetting() As ScaleSetting
        Dim s As New ScaleSetting()
        s.DrawMinTime = _drawMinTime
        s.DivisionIntervalX = _divisionIntervalX
        For i As Integer = 0 To AxisList.Count - 1
            s.DrawMinValue(i) = AxisList(i).DrawMinValue
        Next
        ' The arrays are copied, so later scale changes do not alter a stored setting.
        Array.Copy(_divisionIntervalY, s.DivisionIntervalY, GRAPH_CH_MAX)
        Array.Copy(_divisionPixelY, s.DivisionPixelY, GRAPH_CH_MAX)
        Return s
    End Function

    Private Sub SetScaleSetting(ByVal s As ScaleSetting)
        _drawMinTime = s.DrawMinTime
        _divisionIntervalX = s.DivisionIntervalX
        For i As Integer = 0 To AxisList.Count - 1
            ' Only axes that still exist take a DrawMinValue.
            AxisList(i).DrawMinValue = s.DrawMinValue(i)
        Next
        Array.Copy(s.DivisionIntervalY, _divisionIntervalY, GRAPH_CH_MAX)
        Array.Copy(s.DivisionPixelY, _divisionPixelY, GRAPH_CH_MAX)
    End Sub

    Private Sub PushPrePicture()
        PrePictureList.Push(GetScaleSetting())
    End Sub

    Public Function IsEnabledPrePicture() As Boolean
        Return PrePictureList.Count > 0
    End Function

    ''' <summary>
    ''' Goes back to the scales before the last change.
    ''' </summary>
    Public Sub Menu_PrePicture()
        If PrePictureList.Count = 0 Then Exit Sub
        SetScaleSetting(PrePictureList.Pop())
        RaiseEvent Update_Division()
        DisplayPanel_DrawGraph()
    End Sub

    Public Function IsNoScaleData() As Boolean
        For Each s As ScaleSetting In ScaleMemory
            If s IsNot Nothing Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' A free memory keeps the scales shown and offers the next memory; a used one shows its scales
    ''' again.
    ''' </summary>
    Public Sub MenuItemScale_Click(ByVal menu As ContextMenuStrip, ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripItem = CType(sender, ToolStripItem)
        Dim no As Integer = CInt(item.Tag)
        ' A free slot stores the current scales and its menu text becomes the time range shown.
        If ScaleMemory(no) Is Nothing Then
            ScaleMemory(no) = GetScaleSetting()
            item.Text = "No." & (no + 1).ToString & "  " & _drawMinTime.ToString("MM/dd HH:mm:ss") & " - " & DrawMaxTime.ToString("MM/dd HH:mm:ss")
            ' The next free slot's item (named ScaleMemory with its 1-based number) is shown.
            If no + 1 <= ScaleMemory.GetUpperBound(0) AndAlso ScaleMemory(no + 1) Is Nothing Then
                Dim nextItem As ToolStripItem = menu.Items("ScaleMemory" & (no + 2).ToString)
                nextItem.Text = Res_AwGraphBuilder.Res_SaveScale & "(No." & (no + 2).ToString & ")"
                nextItem.Visible = True
            End If
        Else
            ' Recalling a memory can be undone with Menu_PrePicture.
            PushPrePicture()
            SetScaleSetting(ScaleMemory(no))
            RaiseEvent Update_Division()
            DisplayPanel_DrawGraph()
        End If
    End Sub
#End Region

#Region "操作"
    Public Sub GraphOperation(ByVal item As GraphOperationItem, ByVal param As Object)
        If GraphData Is Nothing OrElse AxisList.Count = 0 Then Exit Sub
        Select Case item
            ' These three cases leave the scales alone and push nothing.
            Case GraphOperationItem.ClipBoard
                Try
                    Clipboard.SetImage(ComposedImage)
                Catch ex As Exception
                    ModuleSystem.ClassLog.OutLog("Clipboard.SetImage," & ex.Message, 900)
                End Try
                Exit Sub
            Case GraphOperationItem.MoveCursor
                Dim c As CursorData = CType(param, CursorData)
                SetCursor(c.CursorType, c.CursorDate)
                Exit Sub
            Case GraphOperationItem.MoveWave
                MoveGraphCenter(CDate(param))
                Exit Sub
        End Select

        ' Pushed before any scale change so that Menu_PrePicture returns to it.
        PushPrePicture()
        Select Case item
            Case GraphOperationItem.ScopeExpand
                ScopeExpand()
            Case GraphOperationItem.A_BScopeExpand
                Dim a As Date = GraphData.CursorDate(CursorKind.CursorA)
                Dim b As Date = GraphData.CursorDate(CursorKind.CursorB)
                ' A and B may stand in either order.
                SetTimeSpan(CDate(IIf(a < b, a, b)), CDate(IIf(a < b, b, a)))
            Case GraphOperationItem.AutoAxisSetting
                AutoTimeAxis()
                For i As Integer = 0 To AxisList.Count - 1
                    AutoYAxis(i)
                Next
            Case GraphOperationItem.AutoTimeAxisSetting
                AutoTimeAxis()
            Case GraphOperationItem.AutoYAxisSetting
                AutoYAxis(_activeAxisIndex)
            Case GraphOperationItem.AutoAllYAxisSetting
                For i As Integer = 0 To AxisList.Count - 1
                    AutoYAxis(i)
                Next
            Case GraphOperationItem.TimeAxis
                _divisionIntervalX = New TimeSpan(CType(param, TimeAxisConstData).DivisionIntervalX)
            Case GraphOperationItem.YAxis
                ' Through the property, so non-positive values are ignored.
                DivisionIntervalY(_activeAxisIndex) = CSng(param)
            Case GraphOperationItem.DrawTimeSpanSetting
                Dim span As DrawMinMax = CType(param, DrawMinMax)
                SetTimeSpan(span.DrawStart, span.DrawStop)
            Case GraphOperationItem.DrawYSpanSetting
                Dim span As DrawMinMax = CType(param, DrawMinMax)
                AxisList(_activeAxisIndex).DrawMinValue = span.DrawMinValue
                ' The interval makes the span fill the height: 0 to 100 at 13 pixels on 260 pixels
                ' gives 5.
                DivisionIntervalY(_activeAxisIndex) = (span.DrawMaxValue - span.DrawMinValue) * _divisionPixelY(_activeAxisIndex) / PlotAreaHeight
        End Select
        RaiseEvent Update_Division()
        DisplayPanel_DrawGraph()
    End Sub
#End Region

End Class
