' Represents one Y axis of a time-series graph. It holds which of sixteen measurement channels are
' plotted against it, its value range, its grid spacing and an optional boundary band, and it both
' draws its own scale and renders its channels into a bitmap. Changing channel visibility or the
' graph kind recomputes the data extent at once through Set_AxisAllMinMaxValue, which reads the
' shared ClassGraphData and AwGraphBuilder passed to the constructor. Scales are drawn by
' Draw_ActiveAxis, Draw_UsuallyAxis or Draw_LogicAxis, and data by Draw_Graph or
' XScroll_DrawGraph, which pick a ClassDrawGraph subtype for each kind. Axes sort by index, and
' their settings can be exported as a SaveAxisSetting.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports System
Imports System.Collections.Generic
Imports System.Drawing
Imports Brilavel.SmartSite.Graph.My.Resources.Res_ClassAxis
Public Class ClassAxis
    Implements IComparable(Of ClassAxis)
    ''' <summary>
    ''' Supplies bar-graph positions and widths, the Y interval for this axis and each channel's bar
    ''' flag.
    ''' </summary>
    Private clsGraphBuilder As AwGraphBuilder
    ''' <summary>
    ''' Graph-wide data: the channel list iterated throughout this class, the compare-mode flag, the
    ''' channel count and the time span used when extents are recomputed.
    ''' </summary>
    Private GraphData As ClassGraphData
    ''' <summary>
    ''' One flag per channel, indexes 0 to 15, telling whether that channel is plotted against this
    ''' axis. All start False, so a new axis plots nothing until channels are assigned.
    ''' </summary>
    Private _CHVisible(15) As Boolean
    Private _stColor As Color = Color.Black
    Private _graphKind As GraphKind
    Private _axisIndex As Integer
    Private _axisComment As String
    Private _axisVisible As Boolean = True
    ''' <summary>
    ''' Values at the bottom and top edges of the plot area. Labels, logic offsets and boundary
    ''' pixels are all computed from DrawMinValue, while DrawMaxValue only limits the upper boundary
    ''' and is passed on to the renderers.
    ''' </summary>
    Private _drawMinValue As Single
    Private _drawMaxValue As Single
    ''' <summary>
    ''' Number of divisions between labelled grid lines; 4 means every fourth division line carries
    ''' a value.
    ''' </summary>
    Private _gridY_divisionCount As Integer = 4
    Private _scopeMinValue As Single
    Private _scopeMaxValue As Single
    ''' <summary>
    ''' Extent of the visible channels' data, recomputed by Set_AxisAllMinMaxValue. Both are 0 when
    ''' no visible channel has data.
    ''' </summary>
    Private _axisAllMinValue As Single
    Private _axisAllMaxValue As Single
    Private _isBoundary As Boolean
    ''' <summary>
    ''' Single.MinValue and Single.MaxValue mark a boundary as unset; the boundary width functions
    ''' return 0 for either extreme.
    ''' </summary>
    Private _boundaryMinValue As Single = Single.MinValue
    Private _boundaryMaxValue As Single = Single.MaxValue
    Private _BoundaryKind As AxisBoundaryKind

    ''' <summary>
    ''' ロジックグラフの分割数
    ''' </summary>
    Private LOGIC_DIVISION_COUNT As Integer = 3

    ''' <summary>
    ''' 標準軸の間隔
    ''' </summary>
    Private DRAW_STANDARAD_AXIS_SPACE As Integer = 43

    ''' <summary>
    ''' Keeps references to the shared graph data and builder. The extent is not computed here and
    ''' stays 0 until a visibility or kind setter, or Set_AxisAllMinMaxValue, runs.
    ''' </summary>
    Public Sub New(ByVal graphBuilder As AwGraphBuilder, ByVal a_GraphData As ClassGraphData, ByVal index As Integer)
        clsGraphBuilder = graphBuilder
        GraphData = a_GraphData
        _axisIndex = index
        ' The label uses the 1-based axis number, so index 0 becomes the resource prefix followed
        ' by 1.
        If Not Module9768Option.IsAppForLR5000 Then       'READY or LR5000のときは軸のコメントを表示しない、他の機種の時は表示する
            _axisComment = Res_Axis & (index + 1).ToString
        Else
            _axisComment = ""
        End If

    End Sub
    Public Property CHVisible(ByVal CHIndex As Integer) As Boolean
        Get
            ' Unlike the setter, the getter has no range check, so callers must pass an index from
            ' 0 to 15 or an IndexOutOfRangeException is raised.
            Return _CHVisible(CHIndex)
        End Get
        Set(ByVal value As Boolean)
            ' Out-of-range indexes are ignored, but the extent is still recomputed below.
            If CHIndex >= 0 AndAlso CHIndex <= _CHVisible.GetUpperBound(0) Then
                _CHVisible(CHIndex) = value
                If GraphData.IsCompareMode = True Then
                    '比較グラフ時　連動
                    Dim tmpIndx As Integer = GraphData.AllClassDatas.Count \ 2
                    If CHIndex < tmpIndx Then
                        _CHVisible(CHIndex + tmpIndx) = value
                    End If
                End If
            End If
            ' Recomputing here means AxisAllMinValue and AxisAllMaxValue reflect the new visible
            ' set as soon as the flag changes.
            Set_AxisAllMinMaxValue(GraphData.DispStartDate, GraphData.AllDataMaxTime, GraphData.TimeBase)
        End Set
    End Property
    Public Property AxisComment() As String
        Get
            Return _axisComment
        End Get
        Set(ByVal value As String)
            ' A null assignment leaves the previous label in place; an empty string is accepted.
            If Not (value Is Nothing) Then
                _axisComment = value
            End If
        End Set
    End Property
    Public Property AxisVisible() As Boolean
        Get
            Return _axisVisible
        End Get
        Set(ByVal value As Boolean)
            _axisVisible = value
        End Set
    End Property
    Public ReadOnly Property AxisIndex() As Integer
        Get
            Return _axisIndex
        End Get
    End Property
    Public Property AxisGraphKind() As GraphKind
        Get
            Return _graphKind
        End Get
        Set(ByVal kind As GraphKind)
            ' Only INTEGRATE and LOGIC are kept as given; any other kind is stored as WAVE. The
            ' extent is recomputed because each kind derives it differently.
            Select Case kind
                Case GraphKind.INTEGRATE, GraphKind.LOGIC
                    _graphKind = kind
                Case Else
                    _graphKind = GraphKind.WAVE
            End Select
            Set_AxisAllMinMaxValue(GraphData.DispStartDate, GraphData.AllDataMaxTime, GraphData.TimeBase)
        End Set
    End Property
    Public Property AxisColor() As Color
        Get
            Return _stColor
        End Get
        Set(ByVal value As Color)
            _stColor = value
        End Set
    End Property
    Public Property DrawMinValue() As Single
        Get
            Return _drawMinValue
        End Get
        Set(ByVal value As Single)
            _drawMinValue = value
        End Set
    End Property
    Public Property DrawMaxValue() As Single
        Get
            Return _drawMaxValue
        End Get
        Set(ByVal value As Single)
            _drawMaxValue = value
        End Set
    End Property
    Public Property GridY_divisionCount() As Integer
        Get
            Return _gridY_divisionCount
        End Get
        Set(ByVal value As Integer)
            ' Zero or negative values are ignored, which keeps the divisor in GridFirstLine and
            ' the Mod in Draw_ActiveAxis above zero.
            If value <= 0 Then
                Exit Property
            End If
            _gridY_divisionCount = value
        End Set
    End Property
    Public Property ScopeMinValue() As Single
        Get
            Return _scopeMinValue
        End Get
        Set(ByVal value As Single)
            _scopeMinValue = value
        End Set
    End Property
    Public Property ScopeMaxValue() As Single
        Get
            Return _scopeMaxValue
        End Get
        Set(ByVal value As Single)
            _scopeMaxValue = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only to callers; the value comes from Set_AxisAllMinMaxValue.
    ''' </summary>
    Public Property AxisAllMinValue() As Single
        Get
            Return _axisAllMinValue
        End Get
        Private Set(ByVal value As Single)
            _axisAllMinValue = value
        End Set
    End Property
    Public Property AxisAllMaxValue() As Single
        Get
            Return _axisAllMaxValue
        End Get
        Private Set(ByVal value As Single)
            _axisAllMaxValue = value
        End Set
    End Property
    Public Property IsBoundary() As Boolean
        Get
            Return _isBoundary
        End Get
        Set(ByVal value As Boolean)
            _isBoundary = value
        End Set
    End Property
    Public Property BoundaryMinValue() As Single
        Get
            Return _boundaryMinValue
        End Get
        Set(ByVal value As Single)
            _boundaryMinValue = value
        End Set
    End Property
    Public Property BoundaryMaxValue() As Single
        Get
            Return _boundaryMaxValue
        End Get
        Set(ByVal value As Single)
            _boundaryMaxValue = value
        End Set
    End Property
    Public Property BoundaryKind() As AxisBoundaryKind
        Get
            Return _BoundaryKind
        End Get
        Set(ByVal value As AxisBoundaryKind)
            _BoundaryKind = value
        End Set
    End Property
    ''' <summary>
    ''' Delegates entirely to the builder, passing this axis together with the channel.
    ''' </summary>
    Public Function Get_DrawIndexX(ByVal targetData As ClassMeasCHData) As Integer
        Return clsGraphBuilder.Get_BarGraphIndex(Me, targetData)
    End Function
    ''' <summary>
    ''' Finds the peak stacked total. It steps from AllMinTime up to, but not including, AllMaxTime
    ''' in TimeBase steps, sums the non-negative samples of visible channels at each step, and keeps
    ''' the largest sum. A channel with no sample at that time (GetIndex below 0) adds nothing, and
    ''' negative values are left out, so values 3 and -2 at one step give 3. TimeBase must be
    ''' positive or the loop never ends. An empty span returns 0.
    ''' </summary>
    Private Function Get_AllIntegrateMaxValue(ByVal AllMinTime As Date, ByVal AllMaxTime As Date, ByVal TimeBase As Long) As Single
        Dim totalValue As Single = 0
        Dim totalMax As Single = 0
        Dim targetTime As Date = AllMinTime
        While targetTime < AllMaxTime
            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not Me.CHVisible(data.CHIndex) Then
                    Continue For
                End If
                Dim index As Integer = data.GetIndex(targetTime)
                If index < 0 Then
                    Continue For
                End If
                Dim tmp As Single = data.CHMeasData(index).Value
                If tmp >= 0 Then
                    totalValue += tmp
                End If
            Next
            If totalMax < totalValue Then
                totalMax = totalValue
            End If
            totalValue = 0

            ' New TimeSpan(Long) takes 100-nanosecond ticks, so TimeBase is the step measured in
            ' ticks.
            targetTime += New TimeSpan(TimeBase)



        End While
        Return totalMax
    End Function
    ''' <summary>
    ''' Returns the pixel height from the plot bottom to the target channel's 0 level. That height
    ''' is the channel's position among visible channels times three divisions, minus the scroll
    ''' given by DrawMinValue in whole divisions. With DivisionPixelY 20, the second visible channel
    ''' sits at 60; with DrawMinValue 1 and interval 0.5, it drops two divisions to 20. CType to
    ''' Integer rounds to nearest, with ties to even. If the target is not visible, the count of
    ''' visible channels is returned.
    ''' </summary>
    Private Function Get_LogicDrawStartCount(ByVal targetCls As ClassMeasCHData, ByVal divisionPixelY As Integer, ByVal divisionIntervalY As Single) As Integer
        Dim index As Integer
        For Each data As ClassMeasCHData In GraphData.AllClassDatas
            If Not Me.CHVisible(data.CHIndex) Then
                Continue For
            End If
            If data.CHIndex = targetCls.CHIndex Then
                Return (divisionPixelY * LOGIC_DIVISION_COUNT * index) - CType((DrawMinValue / divisionIntervalY), Integer) * divisionPixelY
            End If
            index += 1
        Next
        Return index
    End Function
    ''' <summary>
    ''' Draws the scale of the axis that owns the plot grid. Walking up from the plot bottom one
    ''' division at a time, it draws the dashed grid line and a value label only on the divisions
    ''' GridFirstLine selects. It then writes the rotated axis label further left, by an amount that
    ''' depends on the longest value label.
    ''' </summary>
    Public Sub Draw_ActiveAxis(ByVal g As Graphics, ByVal drawAxisItem As DrawAxisItem)
        Dim startLowerLeft As New Point(drawAxisItem.MarginLeft, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height)
        Dim startUpperRight As New Point(drawAxisItem.MarginLeft + drawAxisItem.GraphSize.Width, drawAxisItem.MarginTop)
        Dim myPen As New Pen(drawAxisItem.GridLineColor, drawAxisItem.GridLineThick)
        Dim axisBrush As New SolidBrush(Me.AxisColor)
        Dim stringfmtRight As New StringFormat()
        Dim stringfmtCenter As New StringFormat()
        stringfmtRight.Alignment = StringAlignment.Far
        stringfmtCenter.Alignment = StringAlignment.Center
        myPen.DashStyle = Drawing2D.DashStyle.Dash
        Dim yStep As Integer = 0 '描画する目盛りの数
        Dim nextY As Integer = startLowerLeft.Y '軸の長さ
        ' Phase within each group of GridY_divisionCount divisions where labelled lines fall,
        ' chosen so that labelled values are multiples of the group's span.
        Dim splitYear As Integer = GridFirstLine(drawAxisItem.DivisionIntervalY)


        Dim maxY As Integer = 0

        ' The loop runs while the current line is not above the plot top; DivisionPixelY must be
        ' positive or it never ends.
        While startUpperRight.Y <= nextY
            If (yStep Mod GridY_divisionCount) = splitYear Then
                'X軸の点線を描画する
                If drawAxisItem.GridLine Then
                    g.DrawLine(myPen, New Point(startLowerLeft.X, nextY), New Point(startLowerLeft.X + drawAxisItem.GraphSize.Width, nextY))
                End If
                ' Value of this division line; SingleAdjust removes float noise before the value
                ' is turned into text.
                Dim target As Single = Me.SingleAdjust(DrawMinValue + (drawAxisItem.DivisionIntervalY * yStep))
                Dim strData As String = target.ToString

                ' The label box is 55 pixels wide and right-aligned, so it ends 3 pixels left of
                ' the plot, and it is raised 5 pixels to sit roughly centred on the line.
                If Me.AxisVisible Then
                    'Y軸に書かれている数字
                    g.DrawString(strData, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(startLowerLeft.X - 58, startLowerLeft.Y - (drawAxisItem.DivisionPixelY * yStep) - 5, 55, 15), stringfmtRight)
                End If
                ' Length in characters, used below as an approximate width at 5 pixels per
                ' character.
                If maxY < strData.Length Then
                    maxY = strData.Length
                End If
            End If
            yStep += 1
            nextY -= drawAxisItem.DivisionPixelY
        End While
        If Me.AxisVisible Then
            ' The rotated label moves right as value labels get shorter: with MarginLeft 100 and
            ' labels of at most 4 characters, it is placed at 100 - 68 + 20 = 52. Rotating by 270
            ' degrees turns the local x axis upward, so a box as wide as the plot height runs from
            ' the plot bottom to its top and centres the text along it.
            g.TranslateTransform(drawAxisItem.MarginLeft - 68 + (40 - 5 * maxY), drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop)
            g.RotateTransform(270)
            'Y軸に書かれている文字
            g.DrawString(Me.AxisComment, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, drawAxisItem.GraphSize.Height, 15), stringfmtCenter)
            ' The reset must follow, otherwise later drawing on g would stay rotated and shifted.
            g.ResetTransform()
        End If
        myPen.Dispose()
        axisBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Round-trips the value through scientific text with six significant digits, using implicit
    ''' string-to-Single conversion, so digits beyond the sixth significant one are dropped before
    ''' printing. Any result below 0.000001 in magnitude becomes exactly 0, so a value such as
    ''' -1.5E-08 prints as 0.
    ''' </summary>
    Private Function SingleAdjust(ByVal s As Single) As Single
        s = s.ToString("0.00000E+00")
        If Math.Abs(s) < 0.000001 Then
            s = 0
        End If
        Return s
    End Function
    ''' <summary>
    ''' Draws a secondary axis to the left of the plot. It draws a vertical line with a 3-pixel tick
    ''' on every division and at the top and bottom ends, puts values rotated 270 degrees beside the
    ''' labelled ticks, and places the rotated axis label outside them.
    ''' </summary>
    Public Sub Draw_UsuallyAxis(ByVal g As Graphics, ByVal drawAxisItem As DrawAxisItem)
        Dim startLowerLeft As New Point(drawAxisItem.MarginLeft, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height)
        Dim startUpperRight As New Point(drawAxisItem.MarginLeft + drawAxisItem.GraphSize.Width, drawAxisItem.MarginTop)
        Dim myPen As New Pen(drawAxisItem.GridLineColor, drawAxisItem.GridLineThick)
        Dim axisPen As New Pen(Me.AxisColor, drawAxisItem.PlotAreaBorderLineThick)
        Dim axisBrush As New SolidBrush(Me.AxisColor)
        Dim stringfmtRight As New StringFormat()
        Dim stringfmtCenter As New StringFormat()
        stringfmtRight.Alignment = StringAlignment.Far
        stringfmtCenter.Alignment = StringAlignment.Center
        myPen.DashStyle = Drawing2D.DashStyle.Dash

        ' Horizontal offset from the plot's left edge, 43 pixels per axis position: DrawIndex 0
        ' gives 35 and DrawIndex 1 gives 78, so successive axes stack outward.
        Dim zurasu As Integer = DRAW_STANDARAD_AXIS_SPACE * (drawAxisItem.DrawIndex + 1) - 8 '軸を描画するためのずらす値

        ' The label origin sits another 33 pixels (43 minus 10) outside the axis line, for example
        ' MarginLeft - 68 for DrawIndex 0.
        g.TranslateTransform(drawAxisItem.MarginLeft - zurasu - DRAW_STANDARAD_AXIS_SPACE + 10, drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop)

        g.RotateTransform(270)
        'Y軸に書かれている文字
        g.DrawString(Me.AxisComment, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, drawAxisItem.GraphSize.Height, 15), stringfmtCenter)
        g.ResetTransform()

        Dim yStep As Integer = 0 '描画する目盛りの数
        Dim splitYear As Integer = GridFirstLine(drawAxisItem.DivisionIntervalY)   '0目盛りの場所
        Dim nextY As Integer = startLowerLeft.Y '軸の長さ

        g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height), New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop))               '垂直の線
        Dim drawStepCount As Integer
        While startUpperRight.Y <= nextY
            ' Labels are spaced at the larger of the builder's standard count and this axis's own
            ' count, so a secondary axis is labelled no more often than the standard spacing.
            drawStepCount = drawAxisItem.StandardDivisionCount
            If drawStepCount < GridY_divisionCount Then
                drawStepCount = GridY_divisionCount
            End If
            If (yStep Mod (drawStepCount) = splitYear) Then '目盛りの間隔
                ' After the 270-degree rotation the 60-wide box runs upward from the origin, so
                ' starting 30 pixels below the tick centres the value on it. The text's 15-pixel
                ' height ends 5 pixels left of the axis line.
                g.TranslateTransform(startLowerLeft.X - zurasu - 20, startLowerLeft.Y - (drawAxisItem.DivisionPixelY * yStep) + 30)
                g.RotateTransform(270)
                g.DrawString(SingleAdjust(DrawMinValue + (drawAxisItem.DivisionIntervalY * yStep)).ToString, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, 60, 15), stringfmtCenter)
            End If
            ' The reset runs on every step, whether or not a label was drawn, so the tick below is
            ' always drawn in plain coordinates.
            g.ResetTransform()
            g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, nextY), New Point(startLowerLeft.X - zurasu - 3, nextY))
            yStep += 1
            nextY -= drawAxisItem.DivisionPixelY
        End While
        ' The ticks mark the plot's top and bottom ends. The top one is needed because the walk
        ' stops at the last division at or below the top edge.
        g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop), New Point(startLowerLeft.X - zurasu - 3, drawAxisItem.MarginTop))                     '上
        g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height), New Point(startLowerLeft.X - zurasu - 3, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height))

        myPen.Dispose()
        axisPen.Dispose()
        axisBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the 0/1 scale for a logic axis. Each visible channel gets its own pair of levels,
    ''' stacked by Get_LogicDrawStartCount, and a label is drawn only if its position lies within
    ''' the plot. The active form writes right-aligned labels beside the plot; the inactive form
    ''' uses the same offset line and rotated text as Draw_UsuallyAxis.
    ''' </summary>
    Public Sub Draw_LogicAxis(ByVal g As Graphics, ByVal drawAxisItem As DrawAxisItem)
        Dim startLowerLeft As New Point(drawAxisItem.MarginLeft, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height)
        Dim startUpperRight As New Point(drawAxisItem.MarginLeft + drawAxisItem.GraphSize.Width, drawAxisItem.MarginTop)
        Dim myPen As New Pen(drawAxisItem.GridLineColor, drawAxisItem.GridLineThick)
        Dim axisPen As New Pen(Me.AxisColor, drawAxisItem.PlotAreaBorderLineThick)
        Dim axisBrush As New SolidBrush(Me.AxisColor)
        Dim stringfmtRight As New StringFormat()
        Dim stringfmtCenter As New StringFormat()
        stringfmtRight.Alignment = StringAlignment.Far
        stringfmtCenter.Alignment = StringAlignment.Center
        myPen.DashStyle = Drawing2D.DashStyle.Dash
        If drawAxisItem.IsActive Then
            '軸の目盛を描画する
            Dim stepCount As Integer = 0
            Dim nextY As Integer = startLowerLeft.Y
            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not Me.CHVisible(data.CHIndex) Then
                    Continue For
                End If

                ' The channel's 0 level in screen coordinates, raised 5 pixels so the
                ' 15-pixel-high label box is roughly centred on it. Level 1 is two divisions
                ' higher.
                Dim y0 As Integer = (drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop) - Get_LogicDrawStartCount(data, drawAxisItem.DivisionPixelY, drawAxisItem.DivisionIntervalY) - 5
                Dim y1 As Integer = y0 - (drawAxisItem.DivisionPixelY * 2)

                If Me.AxisVisible Then
                    ' Labels scrolled out of the plot are skipped so they do not spill into the
                    ' margins.
                    If y0 <= drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop AndAlso y0 >= drawAxisItem.MarginTop Then
                        '0の表記
                        g.DrawString("0", drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(startLowerLeft.X - 58, y0, 55, 15), stringfmtRight)
                    End If

                    If y1 <= drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop AndAlso y1 >= drawAxisItem.MarginTop Then
                        '1の表記
                        g.DrawString("1", drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(startLowerLeft.X - 58, y1, 55, 15), stringfmtRight)
                    End If
                End If
            Next
            ' The active logic axis label sits at a fixed 33 pixels left of the plot, whereas the
            ' value axis label shifts with label length.
            g.TranslateTransform(drawAxisItem.MarginLeft - DRAW_STANDARAD_AXIS_SPACE + 10, drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop)


            g.RotateTransform(270)
            If Me.AxisVisible Then
                'Y軸に書かれている文字
                g.DrawString(Me.AxisComment, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, drawAxisItem.GraphSize.Height, 15), stringfmtCenter)

            End If
            g.ResetTransform()

        Else
            Dim zurasu As Integer = DRAW_STANDARAD_AXIS_SPACE * (drawAxisItem.DrawIndex + 1) - 8 '軸を描画するためのずらす値

            g.TranslateTransform(drawAxisItem.MarginLeft - zurasu - DRAW_STANDARAD_AXIS_SPACE + 10, drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop)
            g.RotateTransform(270)
            'Y軸に書かれている文字
            g.DrawString(Me.AxisComment, drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, drawAxisItem.GraphSize.Height, 15), stringfmtCenter)
            g.ResetTransform()

            Dim stepCount As Integer = 0
            Dim nextY As Integer = startLowerLeft.Y '軸の長さ

            g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height), New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop))              '垂直の線

            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not Me.CHVisible(data.CHIndex) Then
                    Continue For
                End If

                ' Here the offset is +5 because the rotated 10-wide label box extends upward from
                ' its origin, spanning from 5 pixels below the level to 5 above it. The ticks
                ' below subtract the 5 again so they sit exactly on the levels.
                Dim y0 As Integer = (drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop) - Get_LogicDrawStartCount(data, drawAxisItem.DivisionPixelY, drawAxisItem.DivisionIntervalY) + 5
                Dim y1 As Integer = y0 - (drawAxisItem.DivisionPixelY * 2)
                If y0 <= drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop AndAlso y0 >= drawAxisItem.MarginTop Then
                    g.TranslateTransform(startLowerLeft.X - zurasu - 20, y0)
                    g.RotateTransform(270)
                    '0の表記
                    g.DrawString("0", drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, 10, 15))
                    g.ResetTransform()
                End If

                If y1 <= drawAxisItem.GraphSize.Height + drawAxisItem.MarginTop AndAlso y1 >= drawAxisItem.MarginTop Then
                    g.TranslateTransform(startLowerLeft.X - zurasu - 20, y1)
                    g.RotateTransform(270)
                    '1の表記
                    g.DrawString("1", drawAxisItem.GridYLabelFont, axisBrush, New RectangleF(0, 0, 10, 15))
                    g.ResetTransform()
                End If

                g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, y0 - 5), New Point(startLowerLeft.X - zurasu - 3, y0 - 5))
                g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, y1 - 5), New Point(startLowerLeft.X - zurasu - 3, y1 - 5))
            Next

            g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop), New Point(startLowerLeft.X - zurasu - 3, drawAxisItem.MarginTop))                     '上
            g.DrawLine(axisPen, New Point(startLowerLeft.X - zurasu, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height), New Point(startLowerLeft.X - zurasu - 3, drawAxisItem.MarginTop + drawAxisItem.GraphSize.Height))

        End If
        myPen.Dispose()
        axisPen.Dispose()
        axisBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Computes how many divisions above DrawMinValue the first multiple of a full label group
    ''' (interval times GridY_divisionCount) lies. With interval 10 and count 4 the group is 40.
    ''' DrawMinValue 30 gives 30 Mod 40 = 30, or three divisions, so it returns 1 and the label
    ''' falls on 40. DrawMinValue -30 keeps its sign under Mod, gives -3 and returns 3, where the
    ''' value is 0.
    ''' </summary>
    Private Function GridFirstLine(ByVal DivisionIntervalY As Single) As Integer
        Dim stepCount As Integer
        Dim totalDivision As Single = DivisionIntervalY * GridY_divisionCount
        stepCount = CType((DrawMinValue Mod totalDivision) / DivisionIntervalY, Integer)
        If stepCount = 0 Then
            Return 0
        ElseIf stepCount < 0 Then
            stepCount = -stepCount
            ' A negative remainder that rounds to a full group means the start is already on a
            ' multiple, so it maps to 0, keeping the phase below GridY_divisionCount.
            If stepCount = GridY_divisionCount Then
                stepCount = 0
            End If
            Return stepCount
        Else
            Return (GridY_divisionCount - stepCount)
        End If
    End Function
    ''' <summary>
    ''' Height in pixels from the plot bottom up to BoundaryMinValue, at DivisionPixelY pixels per
    ''' DivisionIntervalY. With DrawMinValue 0, boundary 25, interval 10 and 40 pixels per division,
    ''' the height is 100. An unset boundary, or one below the visible range, gives 0, and heights
    ''' are capped at the plot height. Math.Round rounds halves to even.
    ''' </summary>
    Public Function Get_BoundaryMinWidth(ByVal PlotAreaHeight As Integer, ByVal DivisionIntervalY As Single, ByVal DivisionPixelY As Integer) As Integer
        If Me.BoundaryMinValue <= Single.MinValue OrElse Me.BoundaryMinValue >= Single.MaxValue Then
            Return 0
        End If

        If BoundaryMinValue < DrawMinValue Then
            Return 0
        End If

        Dim rtnHeight As Long = Math.Round(CType(((BoundaryMinValue - DrawMinValue) / DivisionIntervalY * DivisionPixelY), Single))
        If rtnHeight > PlotAreaHeight Then
            rtnHeight = PlotAreaHeight
        End If
        Return rtnHeight
    End Function
    Public Function Get_BoundaryMaxWidth(ByVal PlotAreaHeight As Integer, ByVal DivisionIntervalY As Single, ByVal DivisionPixelY As Integer) As Integer
        If Me.BoundaryMaxValue <= Single.MinValue OrElse Me.BoundaryMaxValue >= Single.MaxValue Then
            Return 0
        End If

        If BoundaryMaxValue > DrawMaxValue Then
            Return 0
        End If

        ' Measured downward from the plot top: the boundary's height above the bottom is
        ' subtracted from the plot height. With a 400-pixel plot, boundary 75 and the same scale
        ' as above, the result is 400 - 300 = 100. A boundary above DrawMaxValue, or an unset one,
        ' gives 0.
        Dim rtnHeight As Long = PlotAreaHeight - Math.Round(CType(((BoundaryMaxValue - DrawMinValue) / DivisionIntervalY * DivisionPixelY), Single))
        ' A boundary below DrawMinValue makes the height exceed the plot, so it is capped to the
        ' full height.
        If rtnHeight > PlotAreaHeight Then
            rtnHeight = PlotAreaHeight
        End If
        Return rtnHeight
    End Function
    ''' <summary>
    ''' Converts the width into a Y coordinate: with top 20, height 400 and width 100, it returns
    ''' 320. A position on or beyond either plot edge returns -1. That covers an unset boundary,
    ''' whose width 0 lands on the bottom edge, and a capped one.
    ''' </summary>
    Public Function Get_BoundaryMinPixel(ByVal PlotAreaMarginTop As Integer, ByVal PlotareaHeight As Integer, ByVal DivisionIntervalY As Single, ByVal DivisionPixelY As Integer) As Integer
        Dim rtnPixel As Integer = PlotAreaMarginTop + PlotareaHeight - Get_BoundaryMinWidth(PlotareaHeight, DivisionIntervalY, DivisionPixelY)
        If rtnPixel <= PlotAreaMarginTop Or rtnPixel >= PlotAreaMarginTop + PlotareaHeight Then
            Return -1
        End If
        Return rtnPixel
    End Function
    ''' <summary>
    ''' Works the same way from the top: top plus width, so top 20 and width 100 give 120. An unset
    ''' boundary gives width 0, lands on the top edge and returns -1.
    ''' </summary>
    Public Function Get_BoundaryMaxPixel(ByVal PlotAreaMarginTop As Integer, ByVal PlotareaHeight As Integer, ByVal DivisionIntervalY As Single, ByVal DivisionPixelY As Integer) As Integer
        Dim rtnPixel As Integer = PlotAreaMarginTop + Get_BoundaryMaxWidth(PlotareaHeight, DivisionIntervalY, DivisionPixelY)
        If rtnPixel <= PlotAreaMarginTop Or rtnPixel >= PlotAreaMarginTop + PlotareaHeight Then
            Return -1
        End If
        Return rtnPixel
    End Function
    ''' <summary>
    ''' Recomputes this axis's data extent according to its kind. INTEGRATE spans 0 to the peak
    ''' stacked total over the given time span. LOGIC spans 0 to three intervals per visible
    ''' channel, so four channels with interval 1 give 12. Other kinds take the smallest Min and
    ''' largest Max from the precomputed statistics of visible channels that have data, and any bar
    ''' channel pulls the minimum down to at least 0.
    ''' </summary>
    Public Sub Set_AxisAllMinMaxValue(ByVal AllMinTime As Date, ByVal AllMaxTime As Date, ByVal TimeBase As Long)
        Dim tmpMin As Single
        Dim tmpMax As Single
        If Me.AxisGraphKind = GraphKind.INTEGRATE Then
            '最小値求める
            tmpMin = 0
            tmpMax = Get_AllIntegrateMaxValue(AllMinTime, AllMaxTime, TimeBase)
        ElseIf Me.AxisGraphKind = GraphKind.LOGIC Then
            tmpMin = 0
            tmpMax = 0
            Dim index As Integer = 0
            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not CHVisible(data.CHIndex) Then
                    Continue For
                End If
                index += 1
            Next
            ' The interval is read from the builder for this axis index rather than passed in.
            tmpMax = index * (clsGraphBuilder.DivisionIntervalY(Me.AxisIndex) * LOGIC_DIVISION_COUNT)
        Else
            tmpMin = Single.MaxValue
            tmpMax = Single.MinValue
            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not CHVisible(data.CHIndex) Then
                    Continue For
                End If
                Dim clsCalcData As ClassMeasCHData.StructCalcData = data.CalcData
                If clsCalcData.DataCount = 0 Then
                    Continue For
                End If
                ' Because tmpMin starts at Single.MaxValue, the first bar channel resets it to 0
                ' before its own minimum is compared; a negative minimum then still wins.
                If clsGraphBuilder.IsBarGraph(data.CHIndex) AndAlso tmpMin > 0 Then
                    tmpMin = 0
                End If
                If tmpMin > clsCalcData.Min Then
                    tmpMin = clsCalcData.Min
                End If
                If tmpMax < clsCalcData.Max Then
                    tmpMax = clsCalcData.Max
                End If
            Next
        End If

        ' Sentinels that remain mean no visible channel contributed, so the extent collapses to 0
        ' and 0.
        If tmpMin = Single.MaxValue Then
            tmpMin = 0
        End If
        If tmpMax = Single.MinValue Then
            tmpMax = 0
        End If

        _axisAllMinValue = tmpMin
        _axisAllMaxValue = tmpMax
    End Sub
    ''' <summary>
    ''' Chooses the renderer. Integrate and logic kinds each have their own, and other kinds use a
    ''' bar or wave renderer according to IsBarGraph. Bar-style renderers receive this axis and a
    ''' bar width that the builder derives from the horizontal division size.
    ''' </summary>
    Private Function Get_clsDrawGraph(ByVal gKind As GraphKind, ByVal IsBarGraph As Boolean, ByVal divX As Integer) As ClassDrawGraph
        Dim rtnDrawCls As ClassDrawGraph
        Select Case gKind
            Case GraphKind.INTEGRATE
                rtnDrawCls = New ClassDrawIntegrateGraph(Me, clsGraphBuilder.GetBarGraphWidth(divX))
            Case GraphKind.LOGIC
                rtnDrawCls = New ClassDrawLogicGraph()
            Case Else
                If IsBarGraph = True Then
                    rtnDrawCls = New ClassDrawStandardBarGraph(Me, clsGraphBuilder.GetBarGraphWidth(divX))
                Else
                    rtnDrawCls = New ClassDrawWaveGraph()
                End If
        End Select
        Return rtnDrawCls
    End Function
    ''' <summary>
    ''' Collects the channels that are both assigned to this axis and switched on in SeriesVisible,
    ''' and hands them to the renderer for the axis kind. SeriesVisible and IsBarGraph are indexed
    ''' by channel index, so they must cover every CHIndex in the channel list.
    ''' </summary>
    Private Sub Set_DrawGraphData(ByVal bmp As Bitmap, ByVal dgi As DrawGraphItem, ByVal SeriesVisible As Boolean(), ByVal IsBarGraph As Boolean())
        '描画データ抽出クラス設定
        Dim drawAllList As New List(Of ClassMeasCHData)
        Dim drawAllListBarGraph As New List(Of ClassMeasCHData)
        Dim clsDrawGraph As ClassDrawGraph
        If AxisGraphKind = GraphKind.INTEGRATE Then
            clsDrawGraph = Get_clsDrawGraph(AxisGraphKind, False, dgi.DivisionPixelX)
            If GraphData.IsCompareMode = True Then
                '比較モードはリスト分ける
                For Each data As ClassMeasCHData In GraphData.AllClassDatas
                    If Not Me.CHVisible(data.CHIndex) OrElse Not SeriesVisible(data.CHIndex) Then
                        Continue For
                    End If

                    ' In compare mode, the first half of the channels by CHIndex and the second
                    ' half are drawn in separate calls; the second list reuses the bar-graph list
                    ' only as storage.
                    If data.CHIndex < GraphData.ChNum \ 2 Then
                        drawAllList.Add(data)
                    Else
                        drawAllListBarGraph.Add(data)
                    End If
                Next
                clsDrawGraph.Draw_Graph(bmp, drawAllList, dgi)
                clsDrawGraph.Draw_Graph(bmp, drawAllListBarGraph, dgi)
            Else
                For Each data As ClassMeasCHData In GraphData.AllClassDatas
                    If Not Me.CHVisible(data.CHIndex) OrElse Not SeriesVisible(data.CHIndex) Then
                        Continue For
                    End If
                    drawAllList.Add(data)
                Next
                clsDrawGraph.Draw_Graph(bmp, drawAllList, dgi)
            End If
        ElseIf AxisGraphKind = GraphKind.LOGIC Then
            clsDrawGraph = Get_clsDrawGraph(AxisGraphKind, False, dgi.DivisionPixelX)
            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not Me.CHVisible(data.CHIndex) OrElse Not SeriesVisible(data.CHIndex) Then
                    Continue For
                End If
                drawAllList.Add(data)
            Next
            clsDrawGraph.Draw_Graph(bmp, drawAllList, dgi)
        Else

            ' Both renderers are created up front. Waves are drawn onto the bitmap first and bars
            ' after them.
            Dim clsDrawGraphWave As ClassDrawGraph = Get_clsDrawGraph(AxisGraphKind, False, dgi.DivisionPixelX)
            Dim clsDrawGraphBar As ClassDrawGraph = Get_clsDrawGraph(AxisGraphKind, True, dgi.DivisionPixelX)

            For Each data As ClassMeasCHData In GraphData.AllClassDatas
                If Not Me.CHVisible(data.CHIndex) OrElse Not SeriesVisible(data.CHIndex) Then
                    Continue For
                End If
                If IsBarGraph(data.CHIndex) Then
                    drawAllListBarGraph.Add(data)
                Else
                    drawAllList.Add(data)
                End If
            Next
            ' Empty lists are skipped only in this branch; the integrate and logic branches call
            ' the renderer even with an empty list.
            If drawAllList.Count <> 0 Then
                clsDrawGraphWave.Draw_Graph(bmp, drawAllList, dgi)
            End If

            If drawAllListBarGraph.Count <> 0 Then
                clsDrawGraphBar.Draw_Graph(bmp, drawAllListBarGraph, dgi)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Full redraw: the bitmap is cleared to transparent first, so only the newly plotted data
    ''' remains on it. The range drawn runs from DrawMinTime to DrawMaxTime.
    ''' </summary>
    Public Sub Draw_Graph(ByVal bmp As Bitmap, ByVal SeriesVisible As Boolean(), ByVal IsBarGraph As Boolean(), ByVal SeriesColor As Color(), ByVal SeriesLineWidth As Single(), ByVal IsDataLuckJudge As Boolean, ByVal DrawMinTime As Date, ByVal DrawMaxTime As Date, ByVal DivisionPixelX As Integer, ByVal DivisionIntervalX As TimeSpan, ByVal DivisionPixelY As Integer, ByVal DivisionIntervalY As Single, ByVal timeBase As Long)
        Dim BackImg As Graphics = Graphics.FromImage(bmp)
        BackImg.Clear(Color.Transparent)
        BackImg.Dispose()
        Dim dgi As New DrawGraphItem()
        '基本的な描画項目格納
        dgi.DrawMaxValue = DrawMaxValue
        dgi.DrawMinTime = DrawMinTime
        dgi.DrawMinValue = DrawMinValue
        dgi.DrawStart = DrawMinTime
        dgi.DrawStop = DrawMaxTime
        dgi.DivisionIntervalX = DivisionIntervalX
        dgi.DivisionPixelX = DivisionPixelX
        dgi.DivisionIntervalY = DivisionIntervalY
        dgi.DivisionPixelY = DivisionPixelY
        dgi.SeriesColor = SeriesColor
        dgi.IsDataLuckJudge = IsDataLuckJudge
        dgi.BaseTime = timeBase
        dgi.SeriesLineWidth = SeriesLineWidth
        Set_DrawGraphData(bmp, dgi, SeriesVisible, IsBarGraph)
    End Sub
    ''' <summary>
    ''' Scrolls the plotted data horizontally by the absolute changeValue in pixels instead of
    ''' redrawing everything. The old image is copied, shifted, back into bmp, and the newly exposed
    ''' strip is then filled by rendering DrawStart to DrawStop. If DrawStart lies past the end of
    ''' the data, only the shift is done.
    ''' </summary>
    Public Sub XScroll_DrawGraph(ByVal bmp As Bitmap, ByVal changeValue As Integer, ByVal mvStartPoint As Integer, ByVal SeriesVisible As Boolean(), ByVal IsBarGraph As Boolean(), ByVal SeriesColor As Color(), ByVal SeriesLineWidth As Single(), ByVal IsDataLuckJudge As Boolean, ByVal DrawStart As Date, ByVal DrawStop As Date, ByVal drawMinTime As Date, ByVal DivisionPixelX As Integer, ByVal DivisionIntervalX As TimeSpan, ByVal DivisionPixelY As Integer, ByVal DivisionIntervalY As Single, ByVal timeBase As Long, ByVal AllMaxTime As Date)
        '移動元ビットマップと移動先ビットマップ
        Dim bmpMv As New Bitmap(bmp.Width, bmp.Height)
        Dim bfg As Graphics = Graphics.FromImage(bmpMv)
        ' Absolute shift in pixels; the direction is decided by mvStartPoint, not by the sign of
        ' changeValue.
        Dim tmpChangeValue As Integer = CType(IIf(changeValue > 0, changeValue, -changeValue), Integer)

        ' Copies the width minus the shift, starting at source x mvStartPoint, to destination x
        ' equal to the shift minus mvStartPoint. With width 800 and shift 50, mvStartPoint 0 moves
        ' the image 50 pixels right and leaves columns 0 to 49 empty. With mvStartPoint 50 it
        ' moves the image 50 pixels left and leaves the last 50 columns empty.
        bfg.DrawImage(bmp, New Rectangle(tmpChangeValue - mvStartPoint, 0, bmp.Width - tmpChangeValue, bmp.Height), mvStartPoint, 0, bmp.Width - tmpChangeValue, bmp.Height, GraphicsUnit.Pixel)

        bfg.Dispose()
        ' bmp is cleared before the shifted copy is drawn back, so the vacated strip is
        ' transparent rather than keeping the old pixels.
        bfg = Graphics.FromImage(bmp)
        bfg.Clear(Color.Transparent)
        bfg.DrawImage(bmpMv, 0, 0)
        bmpMv.Dispose()
        '移動元ビットマップと移動先ビットマップ

        If DrawStart > AllMaxTime Then
            bfg.Dispose()
            Exit Sub
        End If
        Dim dgi As New DrawGraphItem()
        dgi.DrawMaxValue = DrawMaxValue
        dgi.DrawMinTime = drawMinTime
        dgi.DrawMinValue = DrawMinValue
        dgi.DrawStart = DrawStart
        dgi.DrawStop = DrawStop
        dgi.DivisionIntervalX = DivisionIntervalX
        dgi.DivisionPixelX = DivisionPixelX
        dgi.DivisionIntervalY = DivisionIntervalY
        dgi.DivisionPixelY = DivisionPixelY
        dgi.SeriesColor = SeriesColor
        dgi.IsDataLuckJudge = IsDataLuckJudge
        dgi.BaseTime = timeBase
        dgi.SeriesLineWidth = SeriesLineWidth


        ' With a positive mvStartPoint, the range is rendered straight onto the shifted bitmap.
        ' Otherwise it is rendered into a separate bitmap, and only a strip as wide as the shift
        ' is copied in: at the left edge when mvStartPoint is 0, and at the right edge otherwise.
        If mvStartPoint > 0 Then
            '左にドラッグした時
            Set_DrawGraphData(bmp, dgi, SeriesVisible, IsBarGraph)
        Else
            '右にドラッグした時
            Dim bmpAdd As New Bitmap(bmp.Width, bmp.Height)
            Set_DrawGraphData(bmpAdd, dgi, SeriesVisible, IsBarGraph)
            Dim targetStartTime As Integer = IIf(mvStartPoint <> 0, bmp.Width - tmpChangeValue, 0)
            bfg.DrawImage(bmpAdd, New Rectangle(targetStartTime, 0, tmpChangeValue, bmp.Height), targetStartTime, 0, tmpChangeValue, bmp.Height, GraphicsUnit.Pixel)
            bmpAdd.Dispose()
        End If
        bfg.Dispose()
    End Sub
    ''' <summary>
    ''' Exports the state needed to rebuild the axis: all 16 channel flags, the label, index, kind,
    ''' DrawMinValue, grid count, visibility and boundary settings. Boundary values are copied only
    ''' when IsBoundary is set, so a disabled boundary leaves SaveAxisSetting's own values in place.
    ''' </summary>
    Public Function SaveShaft() As SaveAxisSetting
        Dim rtnSetting As New SaveAxisSetting
        For i As Integer = 0 To _CHVisible.GetUpperBound(0) Step 1
            rtnSetting.AxisMeasCHVisible(i) = Me.CHVisible(i)
        Next
        rtnSetting.AxisComment = Me.AxisComment
        rtnSetting.AxisIndex = Me.AxisIndex
        rtnSetting.AxisKind = Me.AxisGraphKind
        rtnSetting.DrawMinValue = Me.DrawMinValue
        rtnSetting.GridY_divisionCount = Me.GridY_divisionCount
        rtnSetting.IsBoundary = Me.IsBoundary
        If Me.IsBoundary Then
            rtnSetting.BoundaryMinValue = Me.BoundaryMinValue
            rtnSetting.BoundaryMaxValue = Me.BoundaryMaxValue
        End If
        rtnSetting.BoundaryKind = Me.BoundaryKind
        rtnSetting.Visible = Me.AxisVisible
        Return rtnSetting
    End Function
    ''' <summary>
    ''' Orders axes by ascending AxisIndex, so sorting a list of axes puts them in index order
    ''' regardless of their other settings.
    ''' </summary>
    Public Function CompareTo(ByVal other As ClassAxis) As Integer Implements IComparable(Of ClassAxis).CompareTo
        Return Me.AxisIndex - other.AxisIndex
    End Function
End Class
