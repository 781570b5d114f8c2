' Draws two-level step lines with one band per channel: each sample is low when it is at or below
' VerdictValue and high when it is above it. Draw_PluralGraph walks the channels from last to
' first and puts the band index in drawGraphItem.tag, so the last channel gets band 0 at the
' bottom. Draw_GraphPlot gets polylines from Set_DrawPoints, which places points through
' Set_PlotPoint, and draws each polyline with the channel's color and line width.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public Class ClassDrawLogicGraph
    Inherits ClassDrawGraph

    Private _verdictValue As Single

    Public Property VerdictValue() As Single
        Get
            Return _verdictValue
        End Get
        Set(ByVal Value As Single)
            _verdictValue = Value
        End Set
    End Property

    Private Function Set_DrawPoints(ByVal bmpSize As Size, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem) As List(Of List(Of Point))

        If data.CHMeasData.Count = 0 Then
            Return New List(Of List(Of Point))
        End If

        Dim lastPosX As Integer
        Dim lastPosY As Integer

        ' As with the bars, the range is widened by one sample past DrawStart and DrawStop where
        ' the array allows, so the line continues beyond them.
        Dim plotStart As Integer = data.GetIndexSameOrMore(drawGraphItem.DrawStart)
        Dim plotEnd As Integer = data.GetIndexLessOrSame(drawGraphItem.DrawStop)

        If plotStart < 0 Then plotStart = 0
        If plotEnd < 0 Then plotEnd = data.CHMeasData.Count - 1

        If plotStart <> 0 Then plotStart -= 1
        If plotEnd <> data.CHMeasData.Count - 1 Then plotEnd += 1

        Dim strtPlot As Boolean = True
        Dim plotEndMark As Boolean = False
        Dim datePosList As New List(Of List(Of Point))
        Dim sameYList As New List(Of Point)

        For i = plotStart To plotEnd
            ' A NaN at the last index still closes the open polyline with the last plotted point.
            If Single.IsNaN(data.CHMeasData(i).Value) Then
                If i = plotEnd AndAlso Not strtPlot Then
                    sameYList.Add(New Point(lastPosX, lastPosY))
                    datePosList.Add(sameYList)
                End If
                Continue For
            End If

            Dim targetDate As Date = data.CHMeasData(i).MeasDate

            Dim plotPoint As Point = Set_PlotPoint(bmpSize, _
                        (targetDate - drawGraphItem.DrawMinTime).Ticks, _
                        drawGraphItem.tag, _
                        data.CHMeasData(i).Value, _
                        drawGraphItem)

            If strtPlot Then

                lastPosX = plotPoint.X
                lastPosY = plotPoint.Y
                strtPlot = False
                plotEndMark = True

            Else

                ' Consecutive samples on the same pixel are skipped, except at the last index, so
                ' long flat runs add no extra points.
                If plotPoint.X = lastPosX AndAlso plotPoint.Y = lastPosY Then

                    If i <> plotEnd Then

                        plotEndMark = True
                        Continue For
                    End If
                End If

                ' The previous point is committed only when a different point arrives. When
                ' IsDataLuckJudge is set and Search_DecisionLackData returns True for the previous
                ' and current samples, the polyline is closed and a new one is started, so no line
                ' joins those two samples.
                sameYList.Add(New Point(lastPosX, lastPosY))

                lastPosX = plotPoint.X
                lastPosY = plotPoint.Y

                If drawGraphItem.IsDataLuckJudge AndAlso i > 0 AndAlso data.Search_DecisionLackData(data.CHMeasData(i - 1), data.CHMeasData(i)) Then
                    datePosList.Add(sameYList)
                    sameYList = New List(Of Point)
                Else
                    ' Otherwise a level change adds the corner at the new X and old Y, so the line
                    ' runs across before it steps. Example: (0,340) then (10,300) gives the points
                    ' 0,340, 10,340 and 10,300.
                    If sameYList(sameYList.Count - 1).Y <> lastPosY Then
                        sameYList.Add(New Point(lastPosX, sameYList(sameYList.Count - 1).Y))
                    End If
                End If

                ' At the last index the final point is appended and the polyline is closed. A list
                ' left with a single point is skipped by Draw_GraphPlot's Count check.
                If i = plotEnd AndAlso plotEndMark Then

                    sameYList.Add(New Point(lastPosX, lastPosY))
                End If

                If i = plotEnd Then datePosList.Add(sameYList)

            End If
        Next

        Return datePosList

    End Function

    Protected Overrides Sub Draw_PluralGraph(ByVal bmp As System.Drawing.Bitmap, ByVal data As System.Collections.Generic.List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

        If data.Count = 0 Then
            Return
        End If

        Dim AxisIndex As Integer

        For i = data.Count - 1 To 0 Step -1

            drawGraphItem.tag = AxisIndex
            Draw_GraphPlot(bmp, data(i), drawGraphItem)

            AxisIndex += 1

        Next

    End Sub

    Private Sub Draw_GraphPlot(ByVal bmp As Bitmap, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem)

        Dim g As Graphics = Graphics.FromImage(bmp)

        Dim orgColor As Color = drawGraphItem.SeriesColor(data.CHIndex)
        Dim plotPen As New Pen(Color.FromArgb(255, orgColor.R, orgColor.G, orgColor.B), _
                        drawGraphItem.SeriesLineWidth(data.CHIndex))

        Dim datePosList As New List(Of List(Of Point))
        datePosList = Set_DrawPoints(bmp.Size, data, _
                        drawGraphItem)

        If datePosList.Count = 0 Then
            plotPen.Dispose()
            g.Dispose()
            Return
        End If

        For Each l As List(Of Point) In datePosList
            If l.Count > 1 Then
                g.DrawLines(plotPen, l.ToArray)
            End If
        Next

        plotPen.Dispose()
        g.Dispose()

    End Sub

    Private Function Set_PlotPoint(ByVal bmpSize As Size, ByVal targetTimeLong As Long, ByVal IndexY As Integer, _
                                    ByVal targetValue As Single, ByVal drawGraphItem As DrawGraphItem) As Point

        Dim posX As Integer = targetTimeLong * CSng(drawGraphItem.DivisionPixelX _
                                                / drawGraphItem.DivisionIntervalX.Ticks)
        Dim posY As Integer

        '軸識別の為に描画領域を指定
        Dim drawOffsetHeight As Integer = IndexY * (drawGraphItem.DivisionPixelY * 3) - _
                                    CInt(drawGraphItem.DrawMinValue / drawGraphItem.DivisionIntervalY) * _
                                    drawGraphItem.DivisionPixelY

        ' Each band is three Y divisions tall, shifted down by DrawMinValue rounded to whole
        ' divisions. Low sits at the band's base and high sits two divisions above it. Example: 20
        ' px divisions, minimum 0, band 1 and height 400 give an offset of 60, low Y 340 and high
        ' Y 300.
        If targetValue <= VerdictValue Then

            posY = bmpSize.Height - drawOffsetHeight
        Else

            posY = bmpSize.Height - drawOffsetHeight - drawGraphItem.DivisionPixelY * 2
        End If

        Return New Point(posX, posY)

    End Function

End Class
