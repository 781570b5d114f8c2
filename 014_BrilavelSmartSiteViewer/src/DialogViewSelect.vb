' Lets the user pick one view name from a caller-supplied list and set a display date range. The
' constructor fills the combo box and seeds the date control. The read-only properties then pass
' the current control state back to the caller after the dialog closes.
Imports Brilavel.SmartSite.Lib

Public Class DialogViewSelect
    ''' <summary>
    ''' 表示ビュー
    ''' </summary>
    Public ReadOnly Property DispView() As String
        Get
            ' Before the user changes anything, this returns the first name in the supplied list,
            ' because the constructor selects it.
            Return ComboView.SelectedItem.ToString
        End Get
    End Property
    ''' <summary>
    ''' 表示日付
    ''' </summary>
    Public ReadOnly Property DispDate() As Date
        Get
            Return ControlDispDate.DispDate
        End Get
    End Property
    ''' <summary>
    ''' 表示日付を起点とする？
    ''' </summary>
    Public ReadOnly Property DispFrom() As Boolean
        Get
            Return ControlDispDate.DispFrom
        End Get
    End Property
    ''' <summary>
    ''' 表示期間のスパン
    ''' </summary>
    Public ReadOnly Property DispSpan() As ModuleSpan.EnumSpan
        Get
            Return ControlDispDate.DispSpan
        End Get
    End Property

    Public Sub New(ByVal l As List(Of String), ByVal StartDate As Date, ByVal StopDate As Date)
        ' 複数フォームをAutoScaleMode=Font として参照されたフォームを生成する時に
        ' データの起動時間が長い問題の対策のため、コメントアウトを解除する 2014/06/16
        Call Brilavel.SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。        
        Call Brilavel.SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)
        ' Must run after InitializeComponent, which creates the buttons and labels whose captions
        ' it sets.
        InitResources()

        ' フォームの共有変数源をコピー
        With Me.ComboView
            .Items.Clear()
            For i As Integer = 0 To l.Count - 1 Step 1
                .Items.Add(l.Item(i))
            Next
            ' Preselects the first view; if the list is empty, this assignment throws
            ' ArgumentOutOfRangeException.
            .SelectedIndex = 0
        End With
        ' StopDate goes in both the second and third positions, alongside False and the Day1 span.
        Call Me.ControlDispDate.LoadSetting(StartDate, StopDate, StopDate, False, ModuleSpan.EnumSpan.Day1)

    End Sub

    Private Sub InitResources()
        Me.ButtonCancel.Text = My.Resources.Res_DialogViewSelect.Res_Cancel
        Me.ButtonOpen.Text = My.Resources.Res_DialogViewSelect.Res_Open
        Me.Label4.Text = My.Resources.Res_DialogViewSelect.Res_DisplayRange
        Me.Label2.Text = My.Resources.Res_DialogViewSelect.Res_View
        Me.Label1.Text = My.Resources.Res_DialogViewSelect.Res_Comment
        Me.Button1.Text = My.Resources.Res_DialogViewSelect.Res_ToItemListScreen
        Me.Text = My.Resources.Res_DialogViewSelect.Res_ViewScreen
    End Sub

End Class
