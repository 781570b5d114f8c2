''' <summary>
''' Dialog that hosts a graph-setting control with its logic section hidden, loads the control from
''' the builder and graph, then refreshes it from the same graph.
''' </summary>
Public Class FormGraphSetting2

    Public Sub New(ByVal Builder As Brilavel.SmartSite.Graph.AwGraphBuilder, ByVal Graph As Brilavel.SmartSite.Data.ClassGraphData)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        InitResources()

        Me.ControlGraphSetting1.LogicVisible = False

        ControlGraphSetting1.LoadSetting(Builder, Graph)

        ControlGraphSetting1.Update_GraphSetting(Graph)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub InitResources()

        Me.Text = My.Resources.Res_CommonLR5000.Res_GraphSetting

    End Sub

End Class
