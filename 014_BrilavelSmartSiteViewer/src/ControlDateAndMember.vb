''' <summary>
''' A user control for picking one or two measurement members from combo boxes and a date range,
''' which comes either from an embedded span selector or from a graph's A/B cursor dates.
''' LoadSetting must run before anything is read back: it copies the member list and fills both
''' combos in that list's order, so a combo index is also a list index. It also stores the cursor
''' dates and passes the readers' oldest and newest dates to the span control. Member1, Member2 and
''' GetSelectedDateSpan then read back the choices. The visibility setters re-stack the optional
''' panels vertically.
''' </summary>
Public Class ControlDateAndMember

    ''' <summary>
    ''' Raised only when the first combo's selection changes; the member argument is Member1 and can
    ''' be Nothing when no index is selected.
    ''' </summary>
    Public Event SelectedMemberChanged(ByVal sender As ControlDateAndMember, ByVal SelectedMember As Brilavel.SmartSite.Data.ClassRecMember)

    ''' <summary>
    ''' 測定項目コンボボックス2を選択可能かどうか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property EnableMember2() As Boolean
        Get
            Return PanelMember2.Enabled
        End Get
        Set(ByVal value As Boolean)
            PanelMember2.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' 測定項目コンボボックス2を表示するか(非表示にする場合、選択できるコンボボックスは1つ)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property VisibleMember2() As Boolean
        Get
            Return PanelMember2.Visible
        End Get
        Set(ByVal value As Boolean)
            PanelMember2.Visible = value
            ' The requested value is kept in a field because a WinForms control's Visible getter
            ' returns False while its parent is hidden, and the layout should follow what was
            ' asked for.
            _visibleMember2 = value
            ' Restacks the panels whenever visibility changes, so the span panel never leaves a
            ' gap or overlaps another panel.
            SetPanelTop()
        End Set
    End Property

    ''' <summary>
    ''' ABカーソル間選択があるか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property VisibleAB() As Boolean
        Get
            Return PanelAB.Visible
        End Get
        Set(ByVal value As Boolean)
            PanelAB.Visible = value
            _visibleAB = value
            SetPanelTop()
        End Set
    End Property

    Private _visibleMember2 As Boolean
    Private _visibleAB As Boolean

    ''' <summary>
    ''' PanelAB,Member2を使っているかで位置設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPanelTop()
        ' The first row takes the top 36 pixels, and each visible optional panel adds another
        ' 36-pixel row below it. With both panels visible, Member2 goes to 36, AB to 72 and the
        ' span panel to 108; with only AB visible, AB goes to 36 and the span panel to 72. Hidden
        ' panels keep their old Top.
        Dim y As Integer = 36

        If _visibleMember2 Then
            PanelMember2.Top = y
            y += 36
        End If

        If _visibleAB Then
            PanelAB.Top = y
            y += 36
        End If
        PanelSpan.Top = y
    End Sub


#Region "プロパティ(変換)"

    ''' <summary>
    ''' 日付指定テキスト
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SpanText() As String
        Get
            Return ControlSelectDateSpan1.SpanText
        End Get
        Set(ByVal value As String)
            ControlSelectDateSpan1.SpanText = value
        End Set
    End Property

    ''' <summary>
    ''' 測定項目１テキスト
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Member1Text() As String
        Get
            Return LabelMember1.Text
        End Get
        Set(ByVal value As String)
            LabelMember1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' 測定項目２テキスト
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Member2Text() As String
        Get
            Return LabelMember2.Text
        End Get
        Set(ByVal value As String)
            LabelMember2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' ABカーソルテキスト
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SpanABText() As String
        Get
            Return LabelSpanAB.Text
        End Get
        Set(ByVal value As String)
            LabelSpanAB.Text = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' Seeds the layout flags from the designer-set visibility so that SetPanelTop starts from
        ' the panel states built by InitializeComponent.
        _visibleMember2 = PanelMember2.Visible
        _visibleAB = PanelAB.Visible

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitResources()
    End Sub


    Private Sub InitResources()

        ' Both member labels get the same resource caption.
        LabelMember1.Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        LabelMember2.Text = My.Resources.Res_CommonLR5000.Res_CalcItem

        LabelSpanAB.Text = My.Resources.Res_CommonLR5000.Res_CalcSpan
        CheckBox1.Text = My.Resources.Res_CommonLR5000.Res_CalcAB
    End Sub


    Private MemberList As List(Of Brilavel.SmartSite.Data.ClassRecMember)
    Private DateA As Date
    Private DateB As Date
    ''' <summary>
    ''' ロード時にコンボボックスのアイテムを設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadSetting(ByVal dr As Brilavel.SmartSite.Data.IDataReader, ByVal g As Brilavel.SmartSite.Data.ClassGraphData, _
                           ByVal DispMember As List(Of Brilavel.SmartSite.Data.ClassRecMember))

        ' Copied so that later edits to the caller's list cannot shift the index mapping that
        ' Member1 and Member2 rely on.
        MemberList = New List(Of Brilavel.SmartSite.Data.ClassRecMember)(DispMember)

        ComboMember1.Items.Clear()
        ComboMember2.Items.Clear()

        For Each m As Brilavel.SmartSite.Data.ClassRecMember In MemberList
            Dim name As String = m.ModelComment & " - " & m.Comment
            ComboMember1.Items.Add(name)
            ComboMember2.Items.Add(name)
        Next

        ' Needs at least one member, because index 0 cannot be selected in an empty combo. Setting
        ' it also raises SelectedIndexChanged, so SelectedMemberChanged fires during loading.
        ComboMember1.SelectedIndex = 0

        ' Defaults the second choice to the second member when there is one. With a single member,
        ' both combos select index 0.
        ComboMember2.SelectedIndex = IIf(MemberList.Count >= 2, 1, 0)

        ' The cursor dates are captured only here, so later cursor moves are not seen until
        ' LoadSetting runs again.
        DateA = g.CursorAbsoluteData(Brilavel.SmartSite.Data.CursorKind.A)
        DateB = g.CursorAbsoluteData(Brilavel.SmartSite.Data.CursorKind.B)

        Dim StartDate = dr.GetSmallestOldDate(DispMember)
        Dim EndDate = dr.GetBiggestNewDate(DispMember)

        ControlSelectDateSpan1.SetDateSpan(StartDate, EndDate)
    End Sub

    ''' <summary>
    ''' 選択した日付範囲を取得
    ''' </summary>
    ''' <param name="FromDate"></param>
    ''' <param name="ToDate"></param>
    ''' <remarks></remarks>
    Public Sub GetSelectedDateSpan(ByRef FromDate As Date, ByRef ToDate As Date)
        ' In A/B mode the span control is ignored and the two dates are ordered so that From is
        ' never after To. For example, A at 10:00 and B at 09:00 give From 09:00 and To 10:00.
        If IsSpanAB Then
            If DateA <= DateB Then
                FromDate = DateA
                ToDate = DateB
            Else
                FromDate = DateB
                ToDate = DateA
            End If
        Else
            ControlSelectDateSpan1.GetSelectedDateSpan(FromDate, ToDate)
        End If
    End Sub


    ''' <summary>
    ''' 1つめの選択項目
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Member1() As Brilavel.SmartSite.Data.ClassRecMember
        Get
            ' The index is -1 before LoadSetting or when nothing is selected. That case returns
            ' before MemberList, which may still be Nothing, is touched.
            If ComboMember1.SelectedIndex = -1 Then
                Return Nothing
            Else
                Return MemberList(ComboMember1.SelectedIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' 2つめの選択項目
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Member2() As Brilavel.SmartSite.Data.ClassRecMember
        Get
            If ComboMember2.SelectedIndex = -1 Then
                Return Nothing
            Else
                Return MemberList(ComboMember2.SelectedIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' ABカーソルを使用するか
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsSpanAB() As Boolean
        Get
            Return CheckBox1.Checked
        End Get
    End Property


#Region "測定項目コンボボックス1選択ボックス"

    ''' <summary>
    ''' SelectedIndexChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboMember1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles ComboMember1.SelectedIndexChanged
        ' Only the first combo raises this event; changes to the second combo are not reported.
        RaiseEvent SelectedMemberChanged(Me, Member1)
    End Sub

#End Region

End Class
