' Shows two tabs for a graph, one with channel settings and one with cursor and statistics values,
' and keeps them in step with the graph builder. LoadSetting stores the builder and data, binds
' both child controls and subscribes to data and channel events. Close removes those same
' handlers, so it must follow LoadSetting. Color changes from either tab go to the builder first,
' then back to both tabs.
Imports System.Windows.Forms

Imports Brilavel.SmartSite.Data

Public Class ControlGraphInfo

#Region "メンバ変数"
    Private _graphBuilder As AwGraphBuilder
    Private _graphData As ClassGraphData
#End Region

#Region "初期処理"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' **********************************************
        ' デザイナのサポートに必須です。
        ' **********************************************
        InitializeComponent()
        ' **********************************************
        ' デザイナのサポートに必須以降に初期化を追加して
        ' ください。
        ' **********************************************

    End Sub
#End Region

#Region "外部インターフェイス"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    Public Sub LoadSetting(ByVal Builder As AwGraphBuilder, ByVal Graph As ClassGraphData)
        _graphBuilder = Builder
        _graphData = Graph

        InitResources()

        ' The children must be bound before the handlers below are attached, so the settings tab
        ' is filled once here with the current start dates.
        ControlCHSettingTab1.Bind(_graphBuilder, _graphData)
        ControlCHSettingTab1.RefleshData(GRAPH_CH_MAX, _graphData.SourceStartDate, _graphData.DestinationStartDate)

        ControlCursorView1.Bind(_graphBuilder, _graphData)

        AddHandler _graphData.UpdateData, AddressOf Event_UpdateData
        AddHandler ControlCursorView1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        AddHandler ControlCHSettingTab1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        AddHandler ControlCHSettingTab1.Event_CHVisibleChanged, AddressOf Event_CHVisibleChanged
    End Sub

    ''' <summary>
    ''' 使用済イベントハンドラの追い出し
    ''' </summary>
    Public Sub Close()
        RemoveHandler _graphData.UpdateData, AddressOf Event_UpdateData
        RemoveHandler ControlCursorView1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        RemoveHandler ControlCHSettingTab1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        RemoveHandler ControlCHSettingTab1.Event_CHVisibleChanged, AddressOf Event_CHVisibleChanged
    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' 総合UIリソースの設定
    ''' </summary>
    Private Sub InitResources()
        TabCHInfo.Text = CommonResource.My.Resources.Res_ControlGraph.Res_StatisticsInformation
        TabCHSet.Text = ModuleAwGraphBuilder.CHSettingString
    End Sub

    ''' <summary>
    '''  データ更新時に統計データも更新
    ''' </summary>
    Private Sub Event_UpdateData(ByVal sender As ClassGraphData)
        ' A data update with no sender is ignored; otherwise both tabs are refreshed from the
        ' sender's start dates instead of the stored _graphData.
        If sender Is Nothing Then Exit Sub
        ControlCursorView1.RefleshData()
        ControlCHSettingTab1.RefleshData(GRAPH_CH_MAX, sender.SourceStartDate, sender.DestinationStartDate)
    End Sub

    ''' <summary>
    ''' グラフ表示に反映
    ''' </summary>
    Private Sub Event_CHColorChanged(ByVal ch_index As Integer, ByVal new_color As Drawing.Color)
        ' Both children are told the new color, including the one that raised the event, so the
        ' two tabs always show the same channel color.
        _graphBuilder.SeriesColor(ch_index) = new_color
        _graphBuilder.DisplayPanel_DrawGraph()
        ControlCHSettingTab1.UpdateCHColor(ch_index, new_color)
        ControlCursorView1.UpdateCHColor(ch_index, new_color)
    End Sub

    ''' <summary>
    ''' グラフ表示に反映
    ''' </summary>
    Private Sub Event_CHVisibleChanged(ByVal ch_index As Integer, ByVal visible As Boolean)
        ' Visibility changes come only from the settings tab, so only the builder is updated and
        ' the graph redrawn.
        _graphBuilder.SeriesVisible(ch_index) = visible
        _graphBuilder.DisplayPanel_DrawGraph()
    End Sub
#End Region

End Class
