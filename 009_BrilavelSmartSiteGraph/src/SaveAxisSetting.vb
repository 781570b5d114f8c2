' Holds the serializable settings for one graph axis: channel visibility, label, index, kind, Y
' grid divisions, boundary range and visibility. The constructor fills in defaults through
' Initialized. It creates a 16-entry channel array, all False, sets four Y divisions, sets an
' unlimited boundary range and sets Visible to True. DrawMinValue and IsBoundary keep their
' language defaults, 0 and False.
Imports Brilavel.SmartSite.Lib

<Serializable(), CLSCompliant(True)> _
Public Class SaveAxisSetting

#Region "Field"

    ''' <summary>
    ''' グラフに表示している測定データのチャンネル表示有無
    ''' </summary>
    Public AxisMeasCHVisible() As Boolean

    Public AxisComment As String

    ''' <summary>
    ''' block index
    ''' </summary>
    Public AxisIndex As Integer

    Public AxisKind As Integer

    Public DrawMinValue As Single

    Public GridY_divisionCount As Integer

    Public IsBoundary As Boolean

    ''' <summary>
    ''' boundary's min y value
    ''' </summary>
    Public BoundaryMinValue As Single

    ''' <summary>
    ''' boundary's max y value
    ''' </summary>
    Public BoundaryMaxValue As Single

    Public BoundaryKind As Integer

    Public Visible As Boolean

#End Region

#Region "Constructor"

    Public Sub New()

        Me.AxisComment = ""

        Me.Initialized()

    End Sub

#End Region

#Region "Method"

    Private Sub Initialized()
        ' 最少単位ID(16)
        Me.AxisMeasCHVisible = New Boolean(15) {}

        Me.AxisIndex = 0

        If Not Module9768Option.IsAppForLR5000() Then
            ' With AxisIndex 0, the default label is the axis resource text followed by "1". When
            ' the module option check returns True, the label stays empty.
            Me.AxisComment = My.Resources.Res_ClassAxis.Res_Axis & (Me.AxisIndex + 1).ToString()
        Else
            Me.AxisComment = ""
        End If

        Me.AxisKind = 0

        ' Y軸分割数の設定（デフォルト値は４分割にしておく）
        Me.GridY_divisionCount = 4

        ' 上下限枠
        Me.BoundaryKind = 0

        ' The boundary starts at the full Single range, so it does not restrict Y values until it
        ' is changed.
        Me.BoundaryMinValue = Single.MinValue
        Me.BoundaryMaxValue = Single.MaxValue

        Me.Visible = True

    End Sub

#End Region

End Class
