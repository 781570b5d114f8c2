' Template for graph drawers: Draw_Graph forwards to the subclass's Draw_PluralGraph, and
' FLOW_MAX_PIXEL bounds how far bars may extend past the bitmap.
Imports System.Drawing
Imports Brilavel.SmartSite.Data

Public MustInherit Class ClassDrawGraph

    Protected Const FLOW_MAX_PIXEL As Integer = 10000

    Protected MustOverride Sub Draw_PluralGraph(ByVal bmp As Bitmap, ByVal data As List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)

    Public Sub Draw_Graph(ByVal bmp As Bitmap, ByVal data As List(Of ClassMeasCHData), ByVal drawGraphItem As DrawGraphItem)
        Draw_PluralGraph(bmp, data, drawGraphItem)
    End Sub

End Class
