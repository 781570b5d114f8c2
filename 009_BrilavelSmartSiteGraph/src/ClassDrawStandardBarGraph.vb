' Draws plain bars from a baseline, one pass per channel in list order, and leaves the range and
' same-pixel merging to the base class. Set_Rectagle picks the baseline from the axis range and
' then clamps the rectangle.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public Class ClassDrawStandardBarGraph
    Inherits ClassDrawBarGraph

    Public Sub New(ByVal cAxis As ClassAxis, ByVal barWidth As Integer)
        MyBase.New(cAxis, barWidth)
    End Sub

    Protected Overrides Sub Draw_PluralBarGraph(ByVal bmp As System.Drawing.Bitmap, ByVal data As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

        For Each d As ClassMeasCHData In data
            Draw_GraphPlot(bmp, d, drawGraphItem)
        Next

    End Sub

    Protected Overrides Function Set_Rectagle(ByVal bmpSize As System.Drawing.Size, ByVal targetData As Brilavel.SmartSite.Data.ClassPlotData, ByVal IndexX As Integer, ByVal IndexY As Integer, ByVal drawGraphItem As DrawGraphItem) As System.Drawing.Rectangle

        ' shiftY is pixels per data unit, and plotHeightTop starts as the value's Y.
        Dim shiftY As Single = drawGraphItem.DivisionPixelY / drawGraphItem.DivisionIntervalY
        Dim plotHeight As Single
        Dim plotHeightTop As Single

        Dim timeX As Long = (targetData.MeasDate - drawGraphItem.DrawMinTime).Ticks

        Dim plotPointX As Integer = BarWidth * IndexX + CInt(timeX * CSng(drawGraphItem.DivisionPixelX / drawGraphItem.DivisionIntervalX.Ticks))
        plotHeightTop = bmpSize.Height - (targetData.Value - drawGraphItem.DrawMinValue) * shiftY


        ' For an all-positive range, the bar runs from the value down to the bottom. For an
        ' all-negative range, it runs from the top edge down to the value.
        If drawGraphItem.DrawMinValue >= 0 Then

            plotHeight = bmpSize.Height - plotHeightTop
            GoTo INIT_PARAMETER
        End If

        If drawGraphItem.DrawMaxValue < 0 Then

            plotHeight = plotHeightTop
            plotHeightTop = 0
            GoTo INIT_PARAMETER
        End If


        ' For a mixed range, the zero line lies at height + DrawMinValue × shiftY, and bars run
        ' between it and the value. Example: height 400, shiftY 2 and minimum -50 put zero at 300.
        ' A value of 20 gives top 260 and height 40, and a value of -10 gives top 300 and height
        ' 20.
        If targetData.Value <= 0 Then

            plotHeight = plotHeightTop
            plotHeightTop = bmpSize.Height + drawGraphItem.DrawMinValue * shiftY
            plotHeight = plotHeight - plotHeightTop
            GoTo INIT_PARAMETER
        End If

        plotHeight = bmpSize.Height + drawGraphItem.DrawMinValue * shiftY - plotHeightTop
        GoTo INIT_PARAMETER


INIT_PARAMETER:

        ' Keeps Y within ±10000 without moving the bottom edge, then bounds the height.
        If plotHeightTop < -10000 Then
            plotHeight += plotHeightTop + 10000
            plotHeightTop = -10000
        ElseIf plotHeightTop > 10000 Then
            plotHeight += plotHeightTop - 10000
            plotHeightTop = 10000
        End If

        If plotHeight < -10000 Then
            plotHeight = -10000
        ElseIf plotHeight > FLOW_MAX_PIXEL + bmpSize.Height Then
            plotHeight = FLOW_MAX_PIXEL + bmpSize.Height
        End If

        Return New Rectangle(plotPointX, plotHeightTop, BarWidth, plotHeight)

    End Function

End Class
