' Base class for bar graphs. Draw_Graph reaches Draw_PluralBarGraph, and each subclass calls
' Draw_GraphPlot once per channel. Draw_GraphPlot gets the channel's bars from Set_DrawRectangle,
' which asks the subclass's Set_Rectagle for each bar's geometry, and then fills all the bars in
' one opaque color. The bar's X slot comes from the ClassAxis passed to the constructor, and its
' stacking position comes from Get_DrawIndexY over the list held in drawGraphItem.tag.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public MustInherit Class ClassDrawBarGraph
    Inherits ClassDrawGraph

    Private clsAxis As ClassAxis

    Protected BarWidth As Integer = 2

    Protected MustOverride Sub Draw_PluralBarGraph(ByVal bmp As Bitmap, ByVal data As List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

    Protected MustOverride Function Set_Rectagle(ByVal bmpSize As Size, ByVal targetData As ClassPlotData, ByVal IndexX As Integer, ByVal IndexY As Integer, ByVal drawGraphItem As DrawGraphItem) As Rectangle


    Public Sub New(ByVal cAxis As ClassAxis, ByVal _BarWidth As Integer)

        clsAxis = cAxis
        BarWidth = _BarWidth

    End Sub

    ''' <summary>
    ''' Returns the position of targetData's channel in data by matching CHIndex. It returns 0 when
    ''' data is Nothing and data.Count when no entry matches.
    ''' </summary>
    Private Function Get_DrawIndexY(ByVal targetData As ClassMeasCHData, ByVal data As List(Of ClassMeasCHData)) As Integer

        If data Is Nothing Then Return Nothing

        Dim i As Integer

        For Each d As ClassMeasCHData In data
            If d.CHIndex = targetData.CHIndex Then

                Return i
            End If
            i += 1
        Next

        Return i

    End Function

    Private Function Set_DrawRectangle(ByVal bmpSize As Size, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem) As Rectangle()

        ' A negative lookup falls back to the first or last sample. The range is then widened by
        ' one sample on each side, unless it is already at the array end, so bars just outside
        ' DrawStart and DrawStop are still produced.
        Dim plotStart As Integer = data.GetIndexSameOrMore(drawGraphItem.DrawStart)
        Dim plotEnd As Integer = data.GetIndexLessOrSame(drawGraphItem.DrawStop)

        If plotStart < 0 Then plotStart = 0
        If plotEnd < 0 Then plotEnd = data.CHMeasData.Count - 1

        If plotStart <> 0 Then plotStart -= 1
        If plotEnd <> data.CHMeasData.Count - 1 Then plotEnd += 1

        Dim plotPoint As Rectangle
        Dim oldData As Boolean = True

        Dim iCount As Integer
        Dim rectArray(plotEnd - plotStart) As Rectangle

        For i = plotStart To plotEnd
            If Single.IsNaN(data.CHMeasData(i).Value) Then
                Continue For
            End If

            plotPoint = Set_Rectagle(bmpSize, _
                        data.CHMeasData(i), _
                        clsAxis.Get_DrawIndexX(data), _
                        Get_DrawIndexY(data, drawGraphItem.tag), _
                        drawGraphItem)

            ' Samples that land on the same X pixel collapse into one bar that keeps the taller
            ' height. For example, heights 5 and then 12 at X 10 leave only the 12 bar. A new X
            ' opens the next slot.
            If oldData Then

                rectArray(iCount) = plotPoint
                oldData = False

            Else

                If rectArray(iCount).X = plotPoint.X Then
                    If rectArray(iCount).Height < plotPoint.Height Then

                        rectArray(iCount) = plotPoint
                    End If
                Else

                    iCount += 1
                    rectArray(iCount) = plotPoint
                End If
            End If
        Next

        ' Trims the array to the slots that were filled.
        ReDim Preserve rectArray(iCount)

        Return rectArray

    End Function

    Protected Overrides Sub Draw_PluralGraph(ByVal bmp As System.Drawing.Bitmap, ByVal data As List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

        Draw_PluralBarGraph(bmp, data, drawGraphItem)

    End Sub

    Protected Sub Draw_GraphPlot(ByVal bmp As Bitmap, ByVal data As ClassMeasCHData, ByVal drawGraphItem As DrawGraphItem)

        Dim g As Graphics = Graphics.FromImage(bmp)

        Dim orgColor As Color = drawGraphItem.SeriesColor(data.CHIndex)
        Dim barBrush As New SolidBrush(Color.FromArgb(255, orgColor.R, orgColor.G, orgColor.B))

        Dim rectArray As Rectangle() = Set_DrawRectangle(bmp.Size, data, drawGraphItem)

        If rectArray.Length > 0 Then
            g.FillRectangles(barBrush, rectArray)
        End If

        barBrush.Dispose()
        g.Dispose()

    End Sub

End Class
