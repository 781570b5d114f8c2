' Defines the sentinel values that mark error, invalid, over-range and under-range readings, and
' tests whether a value may be shown. It also maps sentinels to the special Single values used
' when saving, and ClassMeasCHData.FormatValue performs the reverse mapping.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Math

''' <summary>
''' フォーマットした表示用データと、保存用データの転換用メソッドを提供
''' </summary>
''' <remarks></remarks>
Public Module ModuleData
#Region "Const"
    ''' <summary>
    ''' Each sentinel is larger in magnitude than DATA_ABS_MAX, so IsDispEnabledValue rejects the
    ''' sentinels along with any other value of greater magnitude.
    ''' </summary>
    Public Const DATA_ABS_MAX As Single = 1.0E+14F
    ' 通信として保存される値
    ' 下の3つの値以外のデータであっても、絶対値が DATA_ABS_MAX を超えるデータは
    ' OF/UF として扱われる
    Public Const DATA_ERROR As Single = 1.003E+14F     ' 1.003E+14
    Public Const DATA_INVALID As Single = 1.002E+14F   ' 1.002E+14
    Public Const DATA_RANGE_OF As Single = 1.001E+14F  ' 1.001E+14
    Public Const DATA_RANGE_UF As Single = -1.001E+14F
#End Region
#Region "表示、保存データ関連"
    ''' <summary>
    ''' 表示用であれば使ってよいデータ
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDispEnabledValue(ByVal s As Single) As Boolean
        If Single.IsNaN(s) Then Return False
        Return (Math.Abs(s) <= DATA_ABS_MAX)
    End Function
    ''' <summary>
    ''' データを保存用に転換する
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToSavedValue(ByVal s As Single) As Single
        ' For example, DATA_RANGE_OF becomes Single.MaxValue, while every non-sentinel value, NaN
        ' included, passes through unchanged.
        If s = ModuleData.DATA_ERROR Then
            Return Single.PositiveInfinity
        ElseIf s = ModuleData.DATA_INVALID Then
            Return Single.NegativeInfinity
        ElseIf s = ModuleData.DATA_RANGE_OF Then
            Return Single.MaxValue
        ElseIf s = ModuleData.DATA_RANGE_UF Then
            Return Single.MinValue
        Else
            Return s
        End If
    End Function
#End Region
End Module
