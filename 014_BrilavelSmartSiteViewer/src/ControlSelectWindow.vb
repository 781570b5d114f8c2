' A selection control whose three buttons each raise SelectedWindow with the tag stored for that
' button, so a host subscribes once and picks the window to show by the tag. The graph and table
' tags start as "graph" and "table" and can be replaced through the constructor or the tag
' properties, while the alarm tag is always "alarm". The enabled properties pass straight through
' to the graph and table buttons.
Imports Brilavel.SmartSite.Lib

Public Class ControlSelectWindow
    Private graphTag As String
    Private tableTag As String
    Private alarmTag As String
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        ' Runs after InitializeComponent, because the buttons exist only from then on and the
        ' resource captions must replace the designer text.
        Call InitResources()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        graphTag = "graph"
        tableTag = "table"
        alarmTag = "alarm"

    End Sub
    Private Sub InitResources()
        btnTable.Text = My.Resources.Res_Common.Res_Table
        btnGraph.Text = My.Resources.Res_Common.Res_Graph
        btnAlarm.Text = My.Resources.Res_Common.Res_Alarm
    End Sub
    ''' <summary>
    ''' Only the graph and table tags can be chosen here; no member changes the alarm tag.
    ''' </summary>
    Public Sub New(ByVal _graphTag As String, ByVal _tableTag As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        graphTag = _graphTag
        tableTag = _tableTag
        alarmTag = "alarm"
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
#Region "プロパティー"
    Public Property GraphEnabled() As Boolean
        Get
            Return btnGraph.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnGraph.Enabled = Value
        End Set
    End Property
    Public Property TableEnabled() As Boolean
        Get
            Return btnTable.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnTable.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' A new tag applies from the next click, since each handler reads the field when it raises the
    ''' event.
    ''' </summary>
    Public Property Graph_Tag() As String
        Get
            Return graphTag
        End Get
        Set(ByVal Value As String)
            graphTag = Value
        End Set
    End Property
    Public Property Table_Tag() As String
        Get
            Return tableTag
        End Get
        Set(ByVal Value As String)
            tableTag = Value
        End Set
    End Property

#End Region

#Region "イベント"
    Public Event SelectedWindow(ByVal strWindowTagName As String)
    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        RaiseEvent SelectedWindow(graphTag)
    End Sub
    Private Sub btnTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTable.Click
        RaiseEvent SelectedWindow(tableTag)
    End Sub
    Private Sub btnAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlarm.Click
        RaiseEvent SelectedWindow(alarmTag)
    End Sub
#End Region

End Class
