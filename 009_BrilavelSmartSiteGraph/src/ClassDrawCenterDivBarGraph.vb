' A bar graph variant that draws a narrowed bar inside each slot. Set_Rectagle turns one data
' point into a rectangle: X comes from the bar index plus the time offset from DrawMinTime, Y0 is
' the pixel top of the value, and Y1 is a height measured to a baseline chosen by the sign of the
' axis range.
Imports HiData
Imports Brilavel.SmartSite.Data

Public Class ClassDrawCenterDivBarGraph
    Inherits ClassDrawStandardBarGraph

#Region "コンストラクタ"

    Public Sub New(ByVal cAxis As ClassAxis, ByVal barWidth As Integer)
        MyBase.New(cAxis, barWidth)
    End Sub

#End Region

#Region "関数"

    Protected Overrides Function Set_Rectagle(ByVal bmpSize As Size, targetData As ClassPlotData, ByVal IndexX As Integer, ByVal IndexY As Integer, drawGraphItem As DrawGraphItem) As Rectangle

        Dim DivisionPixelMultiplierY As Single = drawGraphItem.DivisionPixelY / drawGraphItem.DivisionIntervalY
        Dim DiffTime As Long = (targetData.MeasDate - drawGraphItem.DrawMinTime).Ticks
        Dim X0 As Integer = BarWidth * IndexX + CInt(DiffTime * (drawGraphItem.DivisionPixelX / drawGraphItem.DivisionIntervalX.Ticks))
        Dim Y0 As Single = bmpSize.Height - (targetData.Value - drawGraphItem.DrawMinValue) * DivisionPixelMultiplierY
        Dim Y1 As Single
        ' The baseline is the bottom when the range is non-negative, the top when it is all
        ' negative, and otherwise the zero line. For example, with height 200, min -50, max 50 and
        ' 2 px per unit, zero sits at 100. A value of 30 gives Y0 40 and height 60, and a value of
        ' -20 gives Y0 100 and height 40.
        If drawGraphItem.DrawMinValue >= 0 Then
            Y1 = bmpSize.Height - Y0
        Else
            If drawGraphItem.DrawMaxValue < 0 Then
                Y1 = Y0
                Y0 = 0
            Else
                If targetData.Value <= 0 Then
                    Y1 = Y0
                    Y0 = bmpSize.Height + drawGraphItem.DrawMinValue * DivisionPixelMultiplierY
                    Y1 -= Y0
                Else
                    Y1 = bmpSize.Height + drawGraphItem.DrawMinValue * DivisionPixelMultiplierY - Y0
                End If
            End If
        End If

        ' When Y0 is clamped, Y1 is shifted by the same amount, so the bottom edge Y0+Y1 stays
        ' where it was.
        If Y0 < -10000.0F Then
            Y1 += Y0 + 10000.0F
            Y0 = -10000.0F
        ElseIf Y0 > 10000.0F Then
            Y1 += Y0 - 10000.0F
            Y0 = 10000.0F
        End If

        If Y1 < -10000.0F Then
            Y1 = -10000.0F
        ElseIf Y1 > FLOW_MAX_PIXEL + bmpSize.Height Then
            Y1 = FLOW_MAX_PIXEL + bmpSize.Height
        End If

        Dim L_Father As Integer = 5  '親棒Lサイズ
        Dim Single_l As Integer = BarWidth + L_Father '単個l
        Dim rate As Integer = 70 '子棒幅比率

        '幅計算
        Dim w_son As Integer = Single_l * (rate / 100.0) '子棒幅結果
        Dim X_Son As Integer = X0 + CInt((Single_l + L_Father) * ((100 - rate) / 2 / 100.0)) '子棒 X　シフト

        Return New Rectangle(X_Son, Y0, w_son, Y1)

    End Function

#End Region


End Class
