''' <summary>
''' Dialog that takes its title from a resource, loads its embedded info control from the given
''' builder and graph data, and closes that control when the form closes.
''' </summary>
Public Class FormGraphInfo

    Public Sub New(ByVal Builder As Brilavel.SmartSite.Graph.AwGraphBuilder, ByVal Graph As Brilavel.SmartSite.Data.ClassGraphData)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        InitResources()

        ControlGraphInfo1.LoadSetting(Builder, Graph)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub FormGraphInfo_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ControlGraphInfo1.Close()
    End Sub

    Private Sub InitResources()

        Me.Text = My.Resources.Res_CommonLR5000.Res_StatAndItem

    End Sub

End Class
