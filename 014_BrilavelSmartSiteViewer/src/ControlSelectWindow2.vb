' A two-button window selector whose graph and table buttons raise SelectedWindow with the fixed
' strings "graph" and "table", which cannot be changed. Only the graph button's enabled state is
' exposed, and the captions come from shared resources.
Imports Brilavel.SmartSite.Lib

Public Class ControlSelectWindow2
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        ' Must follow InitializeComponent, because the buttons are created there.
        Call InitResources()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


    End Sub
    Private Sub InitResources()
        ButtonTable.Text = My.Resources.Res_Common.Res_Table
        ButtonGraph.Text = My.Resources.Res_Common.Res_Graph
    End Sub
#Region "プロパティー"
    Public Property GraphEnabled() As Boolean
        Get
            Return ButtonGraph.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ButtonGraph.Enabled = Value
        End Set
    End Property
#End Region

#Region "イベント"

    Public Event SelectedWindow(ByVal strWindowTagName As String)
    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGraph.Click
        RaiseEvent SelectedWindow("graph")
    End Sub
    Private Sub btnTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTable.Click
        RaiseEvent SelectedWindow("table")
    End Sub
#End Region

End Class
