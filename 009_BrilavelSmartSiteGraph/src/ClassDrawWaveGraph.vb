' Turns each channel's measurement samples into a polyline on a bitmap, optionally marking every
' sample with a filled square. Draw_PluralGraph hands each channel to Draw_GraphPlot, which
' creates its own Graphics, pen and brush and asks Set_DrawPoints for point runs. Set_DrawPoints
' maps samples to pixels through Set_PlotPoint and collapses samples sharing one pixel column into
' a vertical min/max stroke. It starts a new run wherever the lack judgement reports a gap, so
' separate runs are never joined by a line.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public Class ClassDrawWaveGraph
    Inherits ClassDrawGraph


    ''' <summary>
    ''' One unbroken run: valPoint holds two points per pixel column, and DotPoint holds one square
    ''' per column.
    ''' </summary>
    Private Structure GraphPointData
        ''' <summary>
        ''' 端点座標
        ''' </summary>
        ''' <remarks></remarks>
        Public valPoint As List(Of Point)
        ''' <summary>
        ''' 四角(測定点）座標
        ''' </summary>
        ''' <remarks></remarks>
        Public DotPoint As List(Of RectangleF)
    End Structure

    Private Function Set_DrawPoints(ByVal bmpSize As Size, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem) As List(Of GraphPointData)
        ' An empty channel yields no runs, which makes Draw_GraphPlot release its resources and
        ' return.
        If data.CHMeasData.Count = 0 Then Return New List(Of GraphPointData)
        Dim strIndex As Integer = data.GetIndexSameOrMore(drawGraphItem.DrawStart)
        Dim endIndex As Integer = data.GetIndexLessOrSame(drawGraphItem.DrawStop)
        ' A negative start or stop lookup falls back to the first or last sample. Both ends are
        ' then widened by one sample so the line reaches the plot edges. For example, with 100
        ' samples, start 10 and stop 50, the loop covers 9 to 51.
        If strIndex < 0 Then strIndex = 0
        If endIndex < 0 Then endIndex = data.CHMeasData.Count - 1
        If strIndex <> 0 Then strIndex -= 1
        If endIndex <> data.CHMeasData.Count - 1 Then endIndex += 1

        Dim FirstFlag As Boolean = True
        Dim Minune_Flag As Boolean = False
        Dim JuncDotFlag As Boolean = False
        Dim ret As New List(Of ClassDrawWaveGraph.GraphPointData)
        ' The marker square is the line width plus 4 pixels. A 2-pixel line gives a 6-by-6 square
        ' centred on the point.
        Dim dotSize As Integer = CInt(drawGraphItem.SeriesLineWidth(data.CHIndex) + 4)
        Dim dotSizePoint As New Size(dotSize, dotSize)
        Dim DrawPoint As New ClassDrawWaveGraph.GraphPointData
        DrawPoint.valPoint = New List(Of Point)
        DrawPoint.DotPoint = New List(Of RectangleF)
        Dim X, YMin, YMax As Integer

        For i As Integer = strIndex To endIndex
            ' NaN samples are skipped without ending the run, so the line bridges them.
            If Single.IsNaN(data.CHMeasData(i).Value) Then
                Continue For
            End If

            Dim meastime As DateTime = data.CHMeasData(i).MeasDate
            Dim tmpDrawPos As Point = Set_PlotPoint(bmpSize, (meastime - drawGraphItem.DrawMinTime).Ticks, data.CHMeasData(i).Value - drawGraphItem.DrawMinValue, drawGraphItem)

            ' The first valid sample opens the first column.
            If FirstFlag Then
                X = tmpDrawPos.X
                YMin = tmpDrawPos.Y
                YMax = tmpDrawPos.Y
                FirstFlag = False
                Minune_Flag = True
            Else
                ' Samples in the same pixel column only widen the column's extremes. Screen Y
                ' grows downward, so YMax ends up with the smallest Y, which is the highest value.
                ' The column stays open unless this is the last index.
                If tmpDrawPos.X = X Then
                    If YMax > tmpDrawPos.Y Then
                        YMax = tmpDrawPos.Y
                    ElseIf YMin < tmpDrawPos.Y Then
                        YMin = tmpDrawPos.Y
                    End If
                    If i <> endIndex Then
                        Minune_Flag = True
                        Continue For
                    End If
                End If
                ' Closes the previous column as a vertical segment with its marker at YMax. The
                ' current sample then opens the next column.
                DrawPoint.valPoint.Add(New Point(X, YMin))
                DrawPoint.valPoint.Add(New Point(X, YMax))
                DrawPoint.DotPoint.Add(New RectangleF(X - dotSizePoint.Width * 0.5F, YMax - dotSizePoint.Height * 0.5F, dotSizePoint.Width, dotSizePoint.Height))
                X = tmpDrawPos.X
                YMin = tmpDrawPos.Y
                YMax = tmpDrawPos.Y

                If drawGraphItem.IsDataLuckJudge Then
                    ' DrawPoint is a structure, so ret keeps a copy whose fields point to the same
                    ' lists. Giving DrawPoint new lists afterwards leaves the stored run intact.
                    ' The column just opened becomes the start of the new run.
                    If 0 < i AndAlso data.Search_DecisionLackData(data.CHMeasData(i - 1), data.CHMeasData(i)) Then
                        ret.Add(DrawPoint)
                        DrawPoint.valPoint = New List(Of Point)
                        DrawPoint.DotPoint = New List(Of RectangleF)
                    End If
                End If

                ' At the last index the column opened by this sample is closed too. The run is
                ' then stored.
                If i = endIndex AndAlso Minune_Flag Then
                    DrawPoint.valPoint.Add(New Point(X, YMin))
                    DrawPoint.valPoint.Add(New Point(X, YMax))
                    DrawPoint.DotPoint.Add(New RectangleF(X - dotSizePoint.Width * 0.5F, YMax - dotSizePoint.Height * 0.5F, dotSizePoint.Width, dotSizePoint.Height))
                End If
                If i = endIndex Then
                    ret.Add(DrawPoint)
                End If
            End If
        Next

        ' A run whose last column is still open, for example after a trailing NaN or a single
        ' valid sample, is closed and stored here.
        If Not FirstFlag AndAlso (ret.Count = 0 OrElse ret(ret.Count - 1).valPoint IsNot DrawPoint.valPoint) Then
            ' Reference identity, not content, tells whether the open run was already stored at
            ' endIndex, because the stored copy shares DrawPoint's list object.
            DrawPoint.valPoint.Add(New Point(X, YMin))
            DrawPoint.valPoint.Add(New Point(X, YMax))
            DrawPoint.DotPoint.Add(New RectangleF(X - dotSizePoint.Width * 0.5F, YMax - dotSizePoint.Height * 0.5F, dotSizePoint.Width, dotSizePoint.Height))
            ret.Add(DrawPoint)
        End If

        Return ret
    End Function

    Protected Overrides Sub Draw_PluralGraph(ByVal bmp As Bitmap, ByVal data As List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)
        For Each tmpdata As ClassMeasCHData In data
            Draw_GraphPlot(bmp, tmpdata, drawGraphItem)
        Next
    End Sub

    ''' <summary>
    ''' 測定データの描画をする
    ''' </summary>
    ''' <param name="bmp"></param>
    ''' <param name="data"></param>
    ''' <param name="drawGraphItem"></param>
    ''' <remarks></remarks>
    Private Sub Draw_GraphPlot(ByVal bmp As Bitmap, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem)
        Dim g As Graphics
        g = Graphics.FromImage(bmp)
        Dim selectColor As Color = drawGraphItem.SeriesColor(data.CHIndex)
        ' Lines are fully opaque, while the brush uses alpha 200, so markers are slightly
        ' translucent over the lines.
        Dim pen As Pen = New Pen(Color.FromArgb(255, selectColor.R, selectColor.G, selectColor.B), drawGraphItem.SeriesLineWidth(data.CHIndex))
        Dim brush As SolidBrush = New SolidBrush(Color.FromArgb(200, selectColor.R, selectColor.G, selectColor.B))

        Dim drawpoints As List(Of ClassDrawWaveGraph.GraphPointData) = New List(Of ClassDrawWaveGraph.GraphPointData)
        Dim dotSize As Integer = CInt(drawGraphItem.SeriesLineWidth(data.CHIndex) + 4)
        Dim dotSizePoint As Size = New Size(dotSize, dotSize)
        drawpoints = Set_DrawPoints(bmp.Size, data, drawGraphItem)

        If drawpoints.Count = 0 Then
            pen.Dispose()
            brush.Dispose()
            g.Dispose()
            Exit Sub
        End If

        For Each tmpdrawpoint As ClassDrawWaveGraph.GraphPointData In drawpoints
            If tmpdrawpoint.valPoint.Count > 0 Then
                ' Each run is drawn on its own, so a gap found by the lack judgement shows as a
                ' break in the line.
                g.DrawLines(pen, tmpdrawpoint.valPoint.ToArray())
            End If

        Next
        ' データ盛り
        If drawGraphItem.DivisionIntervalX > New TimeSpan(data.Interval * drawGraphItem.BaseTime) Then
            ' Markers are left out when one X division spans more time than data.Interval ×
            ' BaseTime ticks. For example, a 10-minute division over 1-minute data is drawn as
            ' lines only.
            pen.Dispose()
            brush.Dispose()
            g.Dispose()
            Exit Sub
        Else
            If dotSizePoint.Width <= 0 OrElse dotSizePoint.Height <= 0 Then
                Exit Sub
            End If
            For Each tmpdrawpoint As ClassDrawWaveGraph.GraphPointData In drawpoints
                If tmpdrawpoint.valPoint.Count > 0 Then
                    ' Markers are filled only after all lines, so they sit on top of every run's
                    ' line.
                    g.FillRectangles(brush, tmpdrawpoint.DotPoint.ToArray())
                End If

            Next
        End If

        ''グラフ描画用のリソース破棄
        pen.Dispose()
        brush.Dispose()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' プロット座標を設定する
    ''' </summary>
    ''' <param name="targetTimeLong">座標化する時間</param>
    ''' <param name="targetValue">座標化する値</param>
    ''' <returns>プロット座標</returns>
    ''' <remarks></remarks>
    Private Function Set_PlotPoint(ByVal bmpSize As Size, ByVal targetTimeLong As Long, ByVal targetValue As Single, ByVal DrawGraphItem As DrawGraphItem) As Point
        ' Pixels per tick are DivisionPixelX divided by DivisionIntervalX.Ticks. With 60 pixels
        ' per 10 minutes (6,000,000,000 ticks), a sample 5 minutes after DrawMinTime lands at X =
        ' 30.
        Dim convTimeX As Single = targetTimeLong * CSng((DrawGraphItem.DivisionPixelX / DrawGraphItem.DivisionIntervalX.Ticks))
        ' Y is inverted against the bitmap height. With height 400 and 40 pixels per 10 units, a
        ' value 25 above DrawMinValue maps to 400 − 100 = 300.
        Dim convValue As Single = bmpSize.Height - targetValue * CSng(DrawGraphItem.DivisionPixelY / DrawGraphItem.DivisionIntervalY)
        ' Far off-screen coordinates are clamped between −10000 and the bitmap size plus
        ' FLOW_MAX_PIXEL. This keeps their direction for the line while keeping the CInt
        ' conversion below within Integer range.
        If convTimeX < -10000 Then
            convTimeX = -10000
        ElseIf convTimeX > bmpSize.Width + FLOW_MAX_PIXEL Then
            convTimeX = bmpSize.Width + FLOW_MAX_PIXEL
        End If
        If convValue < -10000 Then
            convValue = -10000
        ElseIf convValue > bmpSize.Height + FLOW_MAX_PIXEL Then
            convValue = bmpSize.Height + FLOW_MAX_PIXEL
        End If


        ' CInt rounds to the nearest integer, with halves going to the even neighbour.
        Return New Point(CInt(convTimeX), CInt(convValue))
    End Function

End Class
