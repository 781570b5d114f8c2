' Draws stacked bars, where each channel's bar sits on the summed values that earlier channels
' have at the same timestamp. Draw_PluralBarGraph first stores the channel list in
' drawGraphItem.tag, which both the base stacking index and Get_DataValue read. It then draws each
' channel in list order.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public Class ClassDrawIntegrateGraph
    Inherits ClassDrawBarGraph

    Public Sub New(ByVal cAxis As ClassAxis, ByVal barWidth As Integer)
        MyBase.New(cAxis, barWidth)
    End Sub

    ''' <summary>
    ''' Sums the values that the channels before position index in the tag list have at exactly
    ''' targetDate. Channels without that date add nothing, and neither do negative or NaN values.
    ''' An index of 0 or less gives 0.
    ''' </summary>
    Public Function Get_DataValue(ByVal targetDate As Date, ByVal drawGraphItem As DrawGraphItem, _
                                    ByVal index As Integer) As Single

        If index <= 0 Then
            Return Nothing
        End If

        Dim allData As List(Of ClassMeasCHData) = drawGraphItem.tag

        Dim localTargetIndex As Integer
        Dim targetValue As Single

        For i = 0 To index - 1
            localTargetIndex = allData(i).GetIndex(targetDate)
            If localTargetIndex = -1 Then Continue For

            targetValue = allData(i).CHMeasData(localTargetIndex).Value
            If targetValue >= 0 Then

                Get_DataValue += targetValue
            End If
        Next

    End Function

    Protected Overrides Sub Draw_PluralBarGraph(ByVal bmp As System.Drawing.Bitmap, ByVal data As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

        drawGraphItem.tag = data

        For Each d As ClassMeasCHData In data
            Draw_GraphPlot(bmp, d, drawGraphItem)
        Next

    End Sub

    Protected Overrides Function Set_Rectagle(ByVal bmpSize As System.Drawing.Size, ByVal targetData As Brilavel.SmartSite.Data.ClassPlotData, ByVal IndexX As Integer, ByVal IndexY As Integer, ByVal drawGraphItem As DrawGraphItem) As System.Drawing.Rectangle

        Dim sectionHeight As Single
        Dim plotHeight As Single
        Dim plotHeightTop As Single

        Dim timeX As Long = (targetData.MeasDate - drawGraphItem.DrawMinTime).Ticks
        Dim drawOffsetHeight As Single = Get_DataValue(targetData.MeasDate, drawGraphItem, IndexY)

        Dim plotPointX As Integer = BarWidth * IndexX + _
                                    CInt(timeX * CSng(drawGraphItem.DivisionPixelX _
                                    / drawGraphItem.DivisionIntervalX.Ticks))

        ' plotHeightTop is the stack top in pixels above the bottom edge, plotHeight turns that
        ' into the rectangle's top Y, and sectionHeight is this segment's own pixel height plus
        ' one. Example: height 400, 2 px per unit, minimum 0, 30 stacked below and value 20 give a
        ' top of 100, Y 300 and a section of 100 - 60 + 1 = 41.
        plotHeightTop = (targetData.Value + drawOffsetHeight - drawGraphItem.DrawMinValue) * _
                                    (drawGraphItem.DivisionPixelY / drawGraphItem.DivisionIntervalY)
        plotHeight = bmpSize.Height - plotHeightTop
        sectionHeight = (drawOffsetHeight - drawGraphItem.DrawMinValue) * _
                                    (drawGraphItem.DivisionPixelY / drawGraphItem.DivisionIntervalY)
        sectionHeight = plotHeightTop - sectionHeight + 1

        ' When Y is clamped to ±10000, the excess moves into the height, so the bar's bottom edge
        ' stays where it was.
        If plotHeight < -10000 Then
            sectionHeight += plotHeight + 10000
            plotHeight = -10000
        ElseIf plotHeight > 10000 Then
            sectionHeight += plotHeight - 10000
            plotHeight = 10000
        End If

        If sectionHeight < -10000 Then
            sectionHeight = -10000
        ElseIf sectionHeight > FLOW_MAX_PIXEL + bmpSize.Height Then
            sectionHeight = FLOW_MAX_PIXEL + bmpSize.Height

        End If

        Return New Rectangle(plotPointX, plotHeight, BarWidth, sectionHeight)

    End Function

End Class
