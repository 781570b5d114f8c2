' Hosts a graph window that ties one ClassGraphData to the graph builder, the cursor view and the
' channel settings tab, and keeps them in step. The data-taking constructor binds the builder to
' the data first, then hands that builder to both views. Data updates and channel color or
' visibility changes are routed back through this form to every part. Alarm and wave events from
' the parts-on-graph control are relayed to the form's owner. Handlers added in the constructor
' are removed again when the form closes.
Imports System.Windows.Forms
Imports Brilavel.SmartSite
Imports Brilavel.SmartSite.Data

Friend Class FormGraph

    Private _graphBuilder As Graph.AwGraphBuilder
    Private _graphData As ClassGraphData

    Private WithEvents _partsCtrl As Graph.ClassPartsOnGraphControl

    Private Const LIST_HEIGHT As Integer = 172

    Public Sub New()

        [Lib].ModuleFormTool.AutoScaleModeSetting(Me)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        [Lib].ModuleFormTool.DefaultFontSetting(Me)

        ''リソース設定
        InitResources()

    End Sub

    Public Sub New(ByVal graphData As ClassGraphData, _
                   ByVal strTag As String, Optional ByVal title As String = "")

        [Lib].ModuleFormTool.AutoScaleModeSetting(Me)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        [Lib].ModuleFormTool.DefaultFontSetting(Me)

        ''リソース設定
        InitResources()

        _graphData = graphData
        Me.Text = title
        Me.Tag = strTag

        ' グラフ
        _graphBuilder = Me.AwGraph1.GraphBuilder
        ' The builder is bound to the data before the views below receive it, so they attach to a
        ' builder that already holds this data.
        _graphBuilder.BindGraphData(Me._graphData)

        ' カーソルビュー
        Me.ControlCursorView1.Bind(Me._graphBuilder, graphData)

        'パーツオングラフコントロール
        Me._partsCtrl = New Graph.ClassPartsOnGraphControl
        _graphBuilder.BindPartsOnGraph(_partsCtrl)

        ' チャンネル設定タブ
        Me.ControlCHSettingTab1.Bind(Me._graphBuilder, graphData)
        ' Refreshes the tab for 16 channels using the data's source and destination start dates,
        ' the same call Event_UpdateData repeats later.
        Me.ControlCHSettingTab1.RefleshData(16, Me._graphData.SourceStartDate, Me._graphData.DestinationStartDate) ' ver 1.13 チャンネル数(16)を追加
        If ([Lib].Module9768Option.IsAppForLR5000()) Then

            'グラフエリア最大化
            With SplitContainer1
                ' Puts the splitter at the full container height and fixes it, which collapses the
                ' lower list panel and leaves the graph area maximized.
                .SplitterDistance = .Height
                .IsSplitterFixed = True
            End With

        End If
        'イベント登録
        AddHandler _graphData.UpdateData, AddressOf Event_UpdateData
        AddHandler Me.ControlCursorView1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        AddHandler Me.ControlCHSettingTab1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        AddHandler Me.ControlCHSettingTab1.Event_CHVisibleChanged, AddressOf Event_CHVisibleChanged

    End Sub

    ''' <summary>
    ''' Removes every handler added in the constructor so later UpdateData raises or view events no
    ''' longer reach this closed form. _graphData is Nothing when the parameterless constructor was
    ''' used, hence the check.
    ''' </summary>
    Private Sub FormGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'イベント解除 2011.05.13
        If Not _graphData Is Nothing Then RemoveHandler _graphData.UpdateData, AddressOf Event_UpdateData
        RemoveHandler Me.ControlCursorView1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        RemoveHandler Me.ControlCHSettingTab1.Event_CHColorChanged, AddressOf Event_CHColorChanged
        RemoveHandler Me.ControlCHSettingTab1.Event_CHVisibleChanged, AddressOf Event_CHVisibleChanged

    End Sub


    Public Property ListHeight() As Integer
        Get
            ' Returns the lower panel's height, for example 600 - 428 = 172.
            Return (Me.SplitContainer1.Height - Me.SplitContainer1.SplitterDistance)
        End Get
        Set(ByVal Value As Integer)

            ' On LR5000 the setter does nothing, so the maximized, fixed graph layout set in the
            ' constructor is kept.
            If ([Lib].Module9768Option.IsAppForLR5000()) Then
            Else

                With Me.SplitContainer1

                    ' A negative value means the default, so Value -1 with Height 600 sets
                    ' SplitterDistance to 428.
                    If (Value < 0) Then Value = LIST_HEIGHT

                    ' A value larger than the container height is ignored, leaving the splitter
                    ' where it is.
                    If (.Height >= Value) Then
                        .SplitterDistance = .Height - Value
                    End If

                End With

            End If

        End Set

    End Property


    ' 上下分割ボタンを 2 クリックすると、ｸﾞﾗﾌｴﾘｱを最大化されるｲﾍﾞﾝﾄ
    Private Sub SplitContainer1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitContainer1.DoubleClick
        With SplitContainer1
            ' Moves the splitter to the bottom so the graph takes the whole height.
            .SplitterDistance = .Height
        End With
    End Sub

    Public ReadOnly Property graphBuilder() As Graph.AwGraphBuilder
        Get
            Return Me._graphBuilder
        End Get
    End Property

    ''' <summary>リソース設定処理を行う</summary>
    Private Sub InitResources()
        Me.TabCHInfo.Text = My.Resources.Res_FormGraph.Res_StatisticsInformation
        Me.TabCHSet.Text = My.Resources.Res_FormGraph.Res_CHSettings
    End Sub

    ' グラフデータ更新
    Private Sub Event_UpdateData(ByVal sender As ClassGraphData)
        ' Ignores a raise that carries no data object.
        If (sender Is Nothing) Then Return

        Me.ControlCursorView1.RefleshData()
        Me.ControlCHSettingTab1.RefleshData(16, sender.SourceStartDate, sender.DestinationStartDate)

    End Sub

    ' チャンネルの色を変更
    Private Sub Event_CHColorChanged(ByVal ch_index As Integer, ByVal new_color As System.Drawing.Color)
        ' The color is applied to the graph series and the graph is redrawn. Both views are then
        ' updated, so they match whichever of them raised the change.
        Me._graphBuilder.SeriesColor(ch_index) = new_color
        Me._graphBuilder.DisplayPanel_DrawGraph(True)
        Me.ControlCHSettingTab1.UpdateCHColor(ch_index, new_color)
        Me.ControlCursorView1.UpdateCHColor(ch_index, new_color)
    End Sub

    ' チャンネルの可視属性を変更
    Private Sub Event_CHVisibleChanged(ByVal ch_index As Integer, ByVal visible As Boolean)
        ' Only the graph changes here. The views are not told about visibility changes.
        Me._graphBuilder.SeriesVisible(ch_index) = visible
        Me._graphBuilder.DisplayPanel_DrawGraph(True)
    End Sub

    ''' <summary>チャンネル情報印刷</summary>
    Public Function PrintCHInfo( _
                                ByVal g As Graphics, _
                                ByVal landscape As Boolean, _
                                ByVal color_print As Boolean, _
                                ByVal left_margin As Integer, _
                                ByVal top_margin As Integer, _
                                ByVal x0 As Integer, _
                                ByVal y0 As Integer _
                                ) As Integer

        Return Me.ControlCursorView1.PrintCHInfo(g, landscape, color_print, left_margin, top_margin, x0, y0)

    End Function

    ''' <summary>統計情報エクセル出力で使用するDatagridviewの値を取得する</summary>
    Public Function GetCellString(ByVal column_index As Integer, ByVal row_index As Integer) As String
        Try
            ' Any failure yields Nothing, for example indices outside the grid or a cell whose
            ' Value is Nothing.
            Return Me.ControlCursorView1.CursorDataGridView(column_index, row_index).Value.ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Event DispAlarmListEvent(ByVal alarmData As ClassAlarmData)
    Public Event DispWaveDataEvent(ByVal FileNameList As List(Of String))

    Private Sub _graphBuilder_DispAlarmInfo(ByVal Message As String) Handles _partsCtrl.DispAlarmInfoEvent

        Me.LabelAlarmInfo.Text = Message
        ' The group box is sized to the label width plus a 12-pixel margin. An empty message hides
        ' it.
        GroupBox1.Width = LabelAlarmInfo.Width + 12
        If Message = String.Empty Then
            GroupBox1.Visible = False
        Else
            GroupBox1.Visible = True
        End If

    End Sub

    Private Sub _graphBuilder_DispAlarmListEvent(ByVal alarmData As ClassAlarmData) Handles _partsCtrl.DispAlarmListEvent

        ' Relays the parts control's alarm list request to the owner of this form unchanged.
        RaiseEvent DispAlarmListEvent(alarmData)

    End Sub

    Private Sub _graphBuilder_DispWaveDataEvent(ByVal FileNameList As System.Collections.Generic.List(Of String)) Handles _partsCtrl.DispWaveDataEvent

        ' Relays the wave file name list to the owner unchanged.
        RaiseEvent DispWaveDataEvent(FileNameList)

    End Sub

End Class
