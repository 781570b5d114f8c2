' Provides a graph settings panel whose tabs edit the shared AwGraphBuilder and ClassGraphData
' objects. Values flow in from the builder and graph into the controls, and user edits flow back
' out. Edits are applied through Builder.GraphOperation or direct property writes, or are raised
' as compare and relative-mode events for the host. LoadSetting must run before any handler does
' work: until then Builder is Nothing and every guarded handler exits. The controls are filled
' when Graph raises UpdateData, which calls Update_GraphSetting. While code writes into controls,
' DisableCounter is raised so the resulting change events are not sent back to the builder. The
' Disposed handler removes the subscriptions made in Load and LoadSetting.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

Partial Public Class ControlGraphSetting


    ''' <summary>
    ''' True only when the direct parent is a FormGraphSetting. In that host the optional extra tab
    ''' is not added, and the Y-axis tabs hide their integration checkbox.
    ''' </summary>
    Private Function IsUsedAsTrendGraph() As Boolean
        Return TypeOf Parent Is FormGraphSetting
    End Function
#Region "プロパティ"
    ''' <summary>
    ''' Read only when an axis tab is created in CreateTabYMultiAxis, so changing it later affects
    ''' only axis tabs created after the change.
    ''' </summary>
    Private _LogicVisible As Boolean = True
    Public Property LogicVisible() As Boolean
        Get
            Return _LogicVisible
        End Get
        Set(ByVal Value As Boolean)
            _LogicVisible = Value
        End Set
    End Property
#End Region
#Region "コンストラクタ"
    ''' <summary>
    ''' Scale mode is set before InitializeComponent and the default font after it. Resources and
    ''' positions need the designer controls, so they come last, and positions follow InitResources
    ''' so the labels already carry their localized text.
    ''' </summary>
    Sub New()
        MyBase.New()
        '##########################################################
        '### AutoScaleModeでは解像度が１６００x１２００しか
        '### デザイナーで作成できないため
        '##########################################################
        Call ModuleFormTool.AutoScaleModeSetting(Me)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        '============================================
        'リソースの読み込み
        '============================================
        Call InitResources()
        Call InitControlLocation()

    End Sub
#End Region

#Region "ファームウェアオプション有効処理"

    ''' <summary>
    ''' Builds the optional extra tab and hooks the comparison date picker. If LoadSetting runs
    ''' before Load, CtrlTestCondition is still Nothing at that point and never receives
    ''' LoadSettings.
    ''' </summary>
    Private Sub ControlGraphSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''オプションが有効な場合、
        ''▲判定と参照波形設定タブを追加
        Dim IsTabAddAtBravirexMultiTest As Boolean
        ' The extra tab is added only when the option check is on and the control is not hosted in
        ' FormGraphSetting.
        IsTabAddAtBravirexMultiTest = (Module9768Option.IsOptionBravirexMultiTestEnabled() AndAlso _
                                        Not IsUsedAsTrendGraph())
        Dim testCondition As ControlTestCondition
        If IsTabAddAtBravirexMultiTest Then
            Dim t As TabControl = TabControl1
            Dim page As TabPage
            Dim p As Panel
            t.SuspendLayout()
            ' The page is titled with the Res_Special literal. The panel is sized to the child
            ' control so the child fills it from the origin.
            page = New TabPage(Res_Special)
            p = New Panel()
            testCondition = New ControlTestCondition()
            p.Size = testCondition.Size
            p.Controls.Add(testCondition)
            testCondition.Location = New Point(0, 0)
            page.Controls.Add(p)
            p.Location = New Point(0, 0)
            t.TabPages.Add(page)
            ' Kept in a field so LoadSetting can pass it the settings and Disposed can unhook it.
            CtrlTestCondition = testCondition
            t.ResumeLayout()
            ' The child's RelativeModeChanged is relayed by DispModeChanged as this control's own
            ' RelativeModeChanged.
            AddHandler CtrlTestCondition.RelativeModeChanged, AddressOf DispModeChanged
            t = Nothing

        End If
        ''▲判定と参照波形設定タブを追加
        '■LR5000からの分析ソフトでは、比較設定ができない様にする
        If Module9768Option.IsAppForLR5000() Then
            ' When this option check is True the comparison tab is removed for good. LoadSetting
            ' removes it too when Graph.IsSpanAll is set.
            Me.TabControl1.TabPages.Remove(Me.TabDiff)
        End If
        ' Unhooked in the Disposed handler.
        AddHandler ControlDatePicker_DiffDate.ChangeDate, AddressOf ChangeDateOfDiff
    End Sub
#End Region

#Region "リソース文字列"
    ''' <summary>
    ''' Assigns localized captions to the designer controls. Button2, Button3 and btnX_Jump all get
    ''' the same Res_Practice text.
    ''' </summary>
    Private Sub InitResources()
        TabCommon.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Common
        btnXY_AutoSet.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_AutoSetting
        chkGridEnable.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Grid
        lblBackColor.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_BackgroundColor
        btnClipboad.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_ClipBoard
        TabXAxis.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_TimeAxis
        btnX_AutoSet.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_TimeAutoSetting
        btnAB_Spread.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_ExpansionAB
        gbX_Scale.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_TimeAxisScale
        gbX_Range.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_ExpressionSpan
        Button2.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Practice
        bgABCursor.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_CursorABSetting
        Button3.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Practice
        gbX_Jump.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_MoveGraph
        Radio_X_Jump_Time.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_MoveAssignmentTime
        Radio_X_Jump_A.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_MoveCursorA
        Radio_X_Jump_B.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_MoveCursorB
        btnX_Jump.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Practice
        TabPage1.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_YAxis
        btnY_AllAxisAutoSet.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_AllYAxisAutoSetting
        Label2.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_AxisCount
        TabDiff.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Comparison
        chkDiffView.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_DataComparison
        GroupBox_DiffMethod.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_ComparisonData
        Label1.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_kara
        Check_AllAxis.Text = CommonResource.My.Resources.Res_ControlGraphSetting.Res_AllAxis

        ' Each of the five pickers shows the date part from ModuleString.getDateFormat followed by
        ' a 24-hour time with seconds.
        DateTimePicker_XLower.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "/", False) & " HH:mm:ss"
        DateTimePicker_XUpper.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "/", False) & " HH:mm:ss"
        DateTimePicker_A.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "/", False) & " HH:mm:ss"
        DateTimePicker1.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "/", False) & " HH:mm:ss"
        DateTimePicker2.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "/", False) & " HH:mm:ss"
    End Sub
    ''' <summary>
    ''' Places each input next to its label, using the helper from ModuleFormTool.
    ''' </summary>
    Private Sub InitControlLocation()
        ControlColorSelect1.Location = ModuleFormTool.BetweenControlWidth(lblBackColor, ControlColorSelect1)
        ComboBox1.Location = ModuleFormTool.BetweenControlWidth(Label2, ComboBox1)

    End Sub
#End Region

#Region "クラス破棄"

    ''' <summary>
    ''' Removes every subscription made in Load and LoadSetting so the builder, graph and child
    ''' control stop calling into a disposed control. The Nothing checks cover the case where
    ''' LoadSetting never ran.
    ''' </summary>
    Private Sub ControlGraphSetting_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler ControlDatePicker_DiffDate.ChangeDate, AddressOf ChangeDateOfDiff

        If Builder IsNot Nothing Then
            RemoveHandler Builder.Update_Division, AddressOf Update_Division
            RemoveHandler Builder.ActiveAxisChange, AddressOf ActiveAxisChange
        End If
        If Graph IsNot Nothing Then
            RemoveHandler Graph.UpdateData, AddressOf Update_GraphSetting
        End If

        ' CtrlTestCondition is Nothing when the control sits in FormGraphSetting even with the
        ' option on, hence the inner check.
        If Module9768Option.IsOptionBravirexMultiTestEnabled() Then
            If CtrlTestCondition IsNot Nothing Then
                RemoveHandler CtrlTestCondition.RelativeModeChanged, AddressOf DispModeChanged
            End If
        End If

    End Sub
#End Region

#Region "初期データロード"

    ''' <summary>
    ''' Stores the builder and graph first, because Initialize_GraphControl reads both. Handlers are
    ''' attached last, so builder and graph events raised during initialization are not seen. Call
    ''' it once per instance: a second call adds the handlers again and appends another set of
    ''' method items to cboDiffMethod.
    ''' </summary>
    Public Sub LoadSetting(ByVal b As AwGraphBuilder, ByVal g As ClassGraphData)

        Builder = b
        Graph = g
        Initialize_GraphControl(g.RealCHCount)
        ' A graph spanning all data has no comparison tab.
        If Graph.IsSpanAll Then
            TabControl1.TabPages.Remove(TabDiff)
        End If
        ' Only present when Load has already created the extra tab.
        If CtrlTestCondition IsNot Nothing Then
            CtrlTestCondition.LoadSettings(b, g, Me)
        End If


        AddHandler Builder.Update_Division, AddressOf Update_Division
        AddHandler Graph.UpdateData, AddressOf Update_GraphSetting
        AddHandler Builder.ActiveAxisChange, AddressOf ActiveAxisChange
    End Sub
    ''' <summary>
    ''' Any exception from the assignment is swallowed, so a rejected index leaves the current
    ''' selection as it was.
    ''' </summary>
    Public Property TabSelectedIndex() As Integer
        Get
            Return TabControl1.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Try
                TabControl1.SelectedIndex = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Exposes inner controls directly so the host can read or subscribe to them.
    ''' </summary>
    Public ReadOnly Property TabGraphSetting() As TabControl
        Get
            Return TabControl1
        End Get
    End Property
    Public ReadOnly Property CheckAllAxis() As CheckBox
        Get
            Return Check_AllAxis
        End Get
    End Property
    Public ReadOnly Property ComboAxis() As ComboBox
        Get
            Return ComboBox1
        End Get
    End Property

#End Region

#Region "イベントハンドラの同期"
    ''' <summary>
    ''' Uses a counter rather than a flag so suppressions nest. If one update raises it to 1 and an
    ''' inner call raises it to 2, the inner EnableEventHandler only brings it back to 1 and events
    ''' stay suppressed. Each Disable must be paired with an Enable. Nothing guards the pair with
    ''' Try/Finally, so an exception in between leaves every guarded handler silent.
    ''' </summary>
    Private DisableCounter As Integer

    'ｴレメントの内容が書き換わって、イベントが発生したの防止する
    Private Sub DisableEventHandler()
        DisableCounter += 1
    End Sub
    'ｴレメントの内容が書き換わって、イベントが発生したのを回復する
    Private Sub EnableEventHandler()
        DisableCounter -= 1

    End Sub
    'イベントのハンドラ処理を実行するかしないか
    Private Function IsDisableEventHandler() As Boolean

        ' Any nonzero count means suppressed, including a negative count from an unpaired Enable.
        Return DisableCounter <> 0
    End Function

    ''' <summary>
    ''' Makes the suppression state readable from outside this class.
    ''' </summary>
    Public Function IsDisableCounter() As Boolean
        Return IsDisableEventHandler()
    End Function
#End Region

#Region "Ｘ軸の組み込み"


    ''' <summary>
    ''' A count of zero or less is clamped to 1, so the axis-count combo always has at least one
    ''' item. For example, ChNum 3 gives the items "1", "2" and "3", and selected index i means i+1
    ''' axes.
    ''' </summary>
    Private Sub Initialize_GraphControl(ByVal ChNum As Integer)


        If ChNum <= 0 Then ChNum = 1
        'イベントの抑止
        DisableEventHandler()

        'Ｘ軸
        ControXScale1.Initialize_Data(Builder.dataTimeString)

        ' In relative mode the jump, range and cursor groups start disabled.
        Set_DateControlChanged(Graph.IsRelativeMode)

        'Ｙ軸
        TabYMultiAxis.Controls.Clear()
        ' The list is kept parallel to the pages of TabYMultiAxis, so both are emptied together.
        ctrlYMultiAxis.Clear()
        ComboBox1.Items.Clear()
        For intCount As Integer = 0 To ChNum - 1
            ComboBox1.Items.Add((intCount + 1).ToString)
        Next

        '比較タブ
        Dim items() As String = New String() {CommonResource.My.Resources.Res_ControlGraphSetting.Res_DayBefore, CommonResource.My.Resources.Res_ControlGraphSetting.Res_LastWeek, CommonResource.My.Resources.Res_ControlGraphSetting.Res_MonthAgo _
                                      , CommonResource.My.Resources.Res_ControlGraphSetting.Res_YearAgo, CommonResource.My.Resources.Res_ControlGraphSetting.Res_DateSpecified}
        For Each Item As String In items
            cboDiffMethod.Items.Add(Item)
        Next
        'イベントの開始
        EnableEventHandler()

    End Sub

    ''' <summary>
    ''' Handler for Builder.Update_Division. It mirrors TimeAxisIndex into the scale combo while
    ''' suppressed, so ControXScale1_SelectDataChanged does not send a TimeAxis operation back to
    ''' the builder.
    ''' </summary>
    Private Sub Update_Division()
        'イベントの抑止
        DisableEventHandler()

        'タイムスパンの選択
        ControXScale1.cboYScale.SelectedIndex = Builder.TimeAxisIndex

        'イベントの開始
        EnableEventHandler()
    End Sub

    'ファイルから新しく読み込んだ時
    Public Sub Update_GraphSetting(ByVal sender As ClassGraphData)
        'イベントの抑止
        DisableEventHandler()

        'グラフバックカラー
        ControlColorSelect1.color = Builder.PlotAreaBackColor
        'グリッドラインの表示
        chkGridEnable.Checked = Builder.GridLine


        'タイムスパンの選択
        ControXScale1.cboYScale.SelectedIndex = Builder.TimeAxisIndex

        '最後の設定されている時間軸範囲を表示
        With Graph
            ' In plain mode AllDataMinTime and AllDataMaxTime are used as dates directly. In
            ' compare or relative mode they are offsets, so SourceStartDate's ticks are added: a
            ' minimum one hour past Date's zero shows as one hour after SourceStartDate.
            If Not (.IsCompareMode Or .IsRelativeMode) Then
                DispSpanChanged(.AllDataMinTime, .AllDataMaxTime)
            Else
                DispSpanChanged(.AllDataMinTime.AddTicks(.SourceStartDate.Ticks), .AllDataMaxTime.AddTicks(.SourceStartDate.Ticks))
            End If
        End With

        'チャンネルコントロール
        If ComboBox1.Items.Count <> Graph.RealCHCount Then
            ' Appends only the missing channel numbers. For example, 3 items and RealCHCount 5 add
            ' "4" and "5". A smaller channel count removes nothing.
            For itr As Integer = ComboBox1.Items.Count + 1 To Graph.RealCHCount
                ComboBox1.Items.Add(itr.ToString)
            Next
        End If
        ' If the assignment throws, for example when AxisCount exceeds the item count, the first
        ' item is selected instead. The Check_AllAxis visibility update in the combo handler still
        ' runs, because it comes before that handler's suppression check.
        Try
            ComboBox1.SelectedIndex = Builder.AxisCount - 1
        Catch ex As Exception
            ComboBox1.SelectedIndex = 0
        End Try

        'y軸のcreate
        CreateTabYMultiAxis(Builder.AxisCount)

        ' Check_AllAxis_CheckedChanged has no suppression check, so a change here writes the same
        ' AllAxisMode value back to Builder.
        Check_AllAxis.Checked = Builder.AllAxisMode
        'タブ比較のアップデート
        InitTabDiff_ForUpdate()

        ' Done after CreateTabYMultiAxis so the page exists. The suppression keeps
        ' TabYMultiAxis_SelectedIndexChanged from echoing the value back.
        TabYMultiAxis.SelectedIndex = Builder.ActiveAxisIndex
        'イベントの開始
        EnableEventHandler()

    End Sub

    ''' <summary>
    ''' Handles the ChengeColor event: stores the color in the builder and redraws the plot bitmap.
    ''' </summary>
    Private Sub ControlColorSelect1_ChengeColor(ByVal new_color As System.Drawing.Color) Handles ControlColorSelect1.ChengeColor
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub

        Builder.PlotAreaBackColor = new_color
        '描画
        Builder.DisplayPanel_DrawBitMap()
    End Sub

#End Region

#Region "Ｘ軸部品"

    ''' <summary>
    ''' Each of these buttons maps to one GraphOperation item with no argument.
    ''' </summary>
    Private Sub btnXY_AutoSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXY_AutoSet.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.AutoAxisSetting, Nothing)
    End Sub

    ''' <summary>
    ''' The builder holds the grid state; the redraw makes the change visible.
    ''' </summary>
    Private Sub chkGridEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGridEnable.CheckedChanged
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Builder.GridLine = chkGridEnable.Checked
        '再描画
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    ''' <summary>
    ''' Sends the ClipBoard operation to the builder with no argument.
    ''' </summary>
    Private Sub btnClipboad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClipboad.Click

        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.ClipBoard, Nothing)

    End Sub

    ''' <summary>
    ''' True disables the jump, range and cursor groups. It is called with IsRelativeMode at
    ''' initialization and with the compare checkbox state afterwards, so the most recent call
    ''' decides.
    ''' </summary>
    Private Sub Set_DateControlChanged(ByVal comparMode As Boolean)
        gbX_Jump.Enabled = Not comparMode
        gbX_Range.Enabled = Not comparMode
        bgABCursor.Enabled = Not comparMode
    End Sub

    ''' <summary>
    ''' Bounds all five pickers to the span. The upper range picker starts at toDate; the others
    ''' start at fromdate.
    ''' </summary>
    Private Sub DispSpanChanged(ByVal fromdate As Date, ByVal toDate As Date)

        set_dateTImePickerSub(DateTimePicker_XLower, fromdate, toDate, fromdate)
        set_dateTImePickerSub(DateTimePicker_XUpper, fromdate, toDate, toDate)
        set_dateTImePickerSub(DateTimePicker_A, fromdate, toDate, fromdate)
        set_dateTImePickerSub(DateTimePicker1, fromdate, toDate, fromdate)
        set_dateTImePickerSub(DateTimePicker2, fromdate, toDate, fromdate)
    End Sub
    ''' <summary>
    ''' Widens the bounds to the full DateTimePicker range first, so the new Value cannot fall
    ''' outside the previous bounds. It then narrows them. If fromdate is after toDate, or a bound
    ''' is outside what DateTimePicker accepts, the exception is swallowed and the later assignments
    ''' in the Try are skipped.
    ''' </summary>
    Private Sub set_dateTImePickerSub(ByVal obj As DateTimePicker, ByVal fromdate As Date, ByVal toDate As Date, _
                                      ByVal selectedData As Date)

        With obj
            .MinDate = DateTimePicker.MinimumDateTime
            .MaxDate = DateTimePicker.MaximumDateTime
            Try
                .Value = selectedData
                .MinDate = fromdate
                .MaxDate = toDate

            Catch ex As Exception
                'MaxDate、minDateの設定時エラーは起きる。
            End Try

        End With

    End Sub

    ''' <summary>
    ''' Sends the automatic time-axis setting; the builder redraws.
    ''' </summary>
    Private Sub btnX_AutoSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX_AutoSet.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        '再描画
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.AutoTimeAxisSetting, Nothing)
    End Sub

    ''' <summary>
    ''' Sends the A-B cursor span expansion; the builder redraws.
    ''' </summary>
    Private Sub btnAB_Spread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAB_Spread.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        '再描画
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.A_BScopeExpand, Nothing)
    End Sub

    ''' <summary>
    ''' The sender is cast to a ComboBox. Its index selects a Builder.TimeAxisItem entry, and -1,
    ''' seen when the selection is cleared, is ignored.
    ''' </summary>
    Private Sub ControXScale1_SelectDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControXScale1.SelectDataChanged
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Dim intIndex As Integer = CType(sender, ComboBox).SelectedIndex
        If intIndex < 0 Then Exit Sub
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.TimeAxis, CType(Builder.TimeAxisItem(intIndex), AwGraphBuilder.TimeAxisConstData))
    End Sub

    ''' <summary>
    ''' Start and stop come straight from the two range pickers; their order is not checked here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Dim Span As AwGraphBuilder.DrawMinMax
        Span.DrawStart = DateTimePicker_XLower.Value
        Span.DrawStop = DateTimePicker_XUpper.Value
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.DrawTimeSpanSetting, Span)
    End Sub

    ''' <summary>
    ''' Sends two MoveCursor operations, cursor A from DateTimePicker_A and then cursor B from
    ''' DateTimePicker1.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Dim CursorData As AwGraphBuilder.CursorData
        CursorData.CursorDate = DateTimePicker_A.Value
        CursorData.CursorType = CursorKind.CursorA
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.MoveCursor, CursorData)
        CursorData.CursorDate = DateTimePicker1.Value
        CursorData.CursorType = CursorKind.CursorB
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.MoveCursor, CursorData)
    End Sub


    ''' <summary>
    ''' The target is the picker time or Graph's cursor A or B date. If no radio button is checked,
    ''' JamDate keeps Date's default value and is still sent.
    ''' </summary>
    Private Sub btnX_Jump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX_Jump.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Dim JamDate As Date
        If Radio_X_Jump_Time.Checked Then
            JamDate = DateTimePicker2.Value
        ElseIf Radio_X_Jump_A.Checked Then
            JamDate = Graph.CursorDate(CursorKind.CursorA)
        ElseIf Radio_X_Jump_B.Checked Then
            JamDate = Graph.CursorDate(CursorKind.CursorB)
        End If
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.MoveWave, JamDate)
    End Sub

    ''' <summary>
    ''' Sends automatic scaling for every Y axis at once.
    ''' </summary>
    Private Sub btnY_AllAxisAutoSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY_AllAxisAutoSet.Click
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.AutoAllYAxisSetting, Nothing)
    End Sub


#End Region

#Region "Ｙ軸"

    'Y軸の数が切り替えられる
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Runs before the guard, so even during suppressed updates the all-axis checkbox shows
        ' only when more than one axis is chosen (index 0 means one axis).
        Check_AllAxis.Visible = CType(sender, ComboBox).SelectedIndex <> 0
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub


        ' Index 2, for example, sets 3 axes and rebuilds the tabs to 3.
        Builder.AxisCount = CType(sender, ComboBox).SelectedIndex + 1
        CreateTabYMultiAxis(ComboBox1.SelectedIndex + 1)

    End Sub

    'y軸のコントロールを作る
    Private Sub CreateTabYMultiAxis(ByVal count As Integer)

        ' Pages are added or removed only at the end, so existing axis tabs keep their state. With
        ' 2 pages and count 4 it creates the tabs for axes 3 and 4 (itr 2 and 3), bound to
        ' Builder.Axis(2) and Builder.Axis(3).
        Dim ItemCount As Integer = TabYMultiAxis.TabPages.Count
        ' Hidden during the rebuild and shown again at the end.
        TabYMultiAxis.Visible = False

        '軸の数が増えた時
        If ItemCount < count Then
            For itr As Integer = ItemCount To count - 1
                Dim P As New TabPage(CommonResource.My.Resources.Res_ControlGraphSetting.Res_Axis & (itr + 1).ToString)
                Dim c As New ControlYMultiAxisSetting(Builder, Graph, Builder.Axis(itr))
                ' The integration checkbox is hidden in the FormGraphSetting host.
                c.CheckIntegVisible = Not IsUsedAsTrendGraph()
                c.CheckLogicVisible = LogicVisible
                AddHandler c.CHChange, AddressOf CHChange

                ctrlYMultiAxis.Add(c)
                ' ctrlYMultiAxis(itr) is the control just added, because the list and the pages
                ' grow in step. List index equals tab index and axis index, which CHChange relies
                ' on through IndexOf.
                P.Controls.Add(ctrlYMultiAxis(itr))
                ctrlYMultiAxis(itr).Dock = DockStyle.Top
                TabYMultiAxis.TabPages.Add(P)
            Next
        ElseIf ItemCount > count Then
            '軸の数が減った時
            For itr As Integer = count To ItemCount - 1
                ' Always removes at position count, since each removal shifts the next entry down.
                ' Going from 4 to 2 removes index 2 twice. The list entry, its handler and the
                ' page go together, and disposing the page disposes the axis control on it.
                RemoveHandler ctrlYMultiAxis(count).CHChange, AddressOf CHChange
                ctrlYMultiAxis.Remove(ctrlYMultiAxis(count))
                Dim rem_c As TabPage = TabYMultiAxis.TabPages(count)
                TabYMultiAxis.TabPages.Remove(rem_c)
                rem_c.Dispose()
            Next
        End If
        'y軸用タブのコントロールを選択する。
        TabYMultiAxis.Visible = True
    End Sub
    ''' <summary>
    ''' A channel box of an axis tab shows or hides the channel on that axis.
    ''' </summary>
    Private Sub CHChange(ByVal sender As ControlYMultiAxisSetting, ByVal chIndex As Integer)
        ' The axis number is the sender's position in ctrlYMultiAxis, so the list must stay
        ' aligned with the tabs.
        If Builder Is Nothing OrElse IsDisableEventHandler() OrElse chIndex < 0 Then Exit Sub
        Builder.Axis(ctrlYMultiAxis.IndexOf(sender)).CHVisible(chIndex) = sender.CHVisible(chIndex)
        Builder.DisplayPanel_DrawGraph(True)
    End Sub

    ''' <summary>
    ''' The user's tab choice becomes the builder's active axis; -1 means there are no tabs.
    ''' </summary>
    Private Sub TabYMultiAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabYMultiAxis.SelectedIndexChanged

        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        Dim index As Integer = CType(sender, TabControl).SelectedIndex

        If index < 0 Then Exit Sub
        Builder.ActiveAxisIndex = index
    End Sub
    ''' <summary>
    ''' Handler for Builder.ActiveAxisChange. It does not suppress events, so the tab handler then
    ''' writes the same index back to Builder.ActiveAxisIndex.
    ''' </summary>
    Private Sub ActiveAxisChange(ByVal index As Integer)
        If index < 0 Then Exit Sub
        TabYMultiAxis.SelectedIndex = index
    End Sub

    '全軸表示
    Private Sub Check_AllAxis_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check_AllAxis.CheckedChanged
        ' Guarded only by the Builder check, not by suppression, so programmatic changes are
        ' written to the builder as well.
        If Builder Is Nothing Then Exit Sub
        Dim AllAxis As Boolean = CType(sender, CheckBox).Checked
        Builder.AllAxisMode = AllAxis
    End Sub
#End Region


#Region "比較・前回比波形タブ"
    ''' <summary>
    ''' The comparison choices are only reported to the host through these events; this control
    ''' never changes Graph's compare state itself.
    ''' </summary>
    Public Event CompareModeChanged(ByVal sender As ControlGraphSetting, ByVal OnOff As Boolean, _
                                    ByVal comp_method As ClassGraphData.EnumCompareMethod, _
                                    ByVal destStartDate As Date)
    Public Event CompareMethodChanged(ByVal sender As ControlGraphSetting, ByVal m As ClassGraphData.EnumCompareMethod, _
                                      ByVal destStartDate As Date)
    Public ReadOnly Property CompareTab() As TabPage
        Get
            Return TabDiff
        End Get
    End Property


    ''' <summary>
    ''' Sets up the comparison tab in three cases. First, Graph is Nothing, or it is not in compare
    ''' mode and has more than 8 channels: the UI is disabled with a message built from Res_Diff1,
    ''' the number 9, Res_Diff2 and Res_Diff3. Second, the ToYMD days of OldestDate and NewestDate
    ''' are equal, or the oldest is the newest plus one day: the UI is disabled with the other
    ''' message. Otherwise the UI is enabled.
    ''' </summary>
    Private Sub InitTabDiff_ForUpdate()

        Dim DiffScript As String = ""

        '１０色以上の波形に対して比較、前回サイクル比が掛けられたときの処理(２波形まで処理を認める)
        If Graph Is Nothing OrElse (Not Graph.IsCompareMode And Graph.ChNum > 8) Then
            chkDiffView.Enabled = False
            GroupBox_DiffMethod.Enabled = False
            DiffScript = CommonResource.My.Resources.Res_ControlGraphSetting.Res_Diff1 & _
                                    9.ToString & CommonResource.My.Resources.Res_ControlGraphSetting.Res_Diff2 & _
                                    vbCrLf & CommonResource.My.Resources.Res_ControlGraphSetting.Res_Diff3
        ElseIf (ToYMD(Graph.OldestDate).Equals(ToYMD(Graph.NewestDate))) Or _
               (ToYMD(Graph.OldestDate).Equals(ToYMD(Graph.NewestDate).AddDays(1))) Then
            chkDiffView.Enabled = False
            GroupBox_DiffMethod.Enabled = False
            DiffScript = CommonResource.My.Resources.Res_ControlGraphSetting.Res_DiffMessage1 & _
                         vbCrLf & CommonResource.My.Resources.Res_ControlGraphSetting.Res_DiffMessage2
        Else
            '比較メソッドUIの初期化     
            chkDiffView.Enabled = True
            ' Setting Checked can raise chkDiffView_CheckedChanged. That handler updates the
            ' enabled state of the groups, while its event is held back by the suppression in
            ' Update_GraphSetting.
            chkDiffView.Checked = Graph.IsCompareMode
            GroupBox_DiffMethod.Enabled = chkDiffView.Checked
        End If

        ' The message label is shown only when one of the disabling cases set a reason.
        If DiffScript = "" Then
            lblDiffMessage.Visible = False
        Else
            lblDiffMessage.Visible = True
            lblDiffMessage.Text = DiffScript
        End If

        ' The picker spans the graph's oldest to newest date with the stored specified date
        ' selected. It is enabled only for the SpecifiedDate method.
        With ControlDatePicker_DiffDate
            If Graph Is Nothing Then
                .InitDate(DateTimePicker.MinimumDateTime, Today, Today)
            Else
                .InitDate(Graph.OldestDate, Graph.NewestDate, Graph.CompareSpecifiedDate)
            End If
            .Enabled = Graph.CompareMethod = ClassGraphData.EnumCompareMethod.SpecifiedDate
        End With

        chkDiffView.Checked = Graph.IsCompareMode
        ' Relies on the item order set in Initialize_GraphControl matching the enum.
        cboDiffMethod.SelectedIndex = CType(Graph.CompareMethod, Integer)

    End Sub

    '比較するかしないか
    Private Sub chkDiffView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiffView.CheckedChanged
        ' The UI state is updated before the guard, so it also follows programmatic changes.
        ' Checking the box enables the method group and disables the time jump, range and cursor
        ' groups.
        Dim c As CheckBox = CType(sender, CheckBox)
        Dim i As Boolean = c.Checked

        GroupBox_DiffMethod.Enabled = i
        Set_DateControlChanged(c.Checked)

        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub

        RaiseEvent CompareModeChanged(Me, c.Checked, CType(cboDiffMethod.SelectedIndex, ClassGraphData.EnumCompareMethod), _
                                      ControlDatePicker_DiffDate.SelectedDate)

    End Sub

    '比較データの選択
    Private Sub cboDiffMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDiffMethod.SelectedIndexChanged
        ' The picker is enabled only for SpecifiedDate. Only that method sends the picker's date;
        ' the others send Nothing, which is Date's default value.
        Dim meth As ClassGraphData.EnumCompareMethod = CType(cboDiffMethod.SelectedIndex, ClassGraphData.EnumCompareMethod)
        ControlDatePicker_DiffDate.Enabled = meth = ClassGraphData.EnumCompareMethod.SpecifiedDate

        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub

        If meth = ClassGraphData.EnumCompareMethod.SpecifiedDate Then
            RaiseEvent CompareMethodChanged(Me, meth, ControlDatePicker_DiffDate.SelectedDate)
        Else
            RaiseEvent CompareMethodChanged(Me, meth, Nothing)
        End If
    End Sub
    Public Event CompareDateChanged(ByVal sender As ControlGraphSetting, ByVal d As Date)
    ''' <summary>
    ''' Raises CompareDateChanged with the picker's SelectedDate read at that moment rather than the
    ''' new_date argument.
    ''' </summary>
    Private Sub ChangeDateOfDiff(ByVal new_date As Date)
        If Builder Is Nothing OrElse IsDisableEventHandler() Then Exit Sub
        RaiseEvent CompareDateChanged(Me, ControlDatePicker_DiffDate.SelectedDate)
    End Sub

#End Region


#Region "絶対・相対モード切り替えタブ"
    Public Event RelativeModeChanged(ByVal sender As Object, ByVal IsRelativeTime As Boolean)

    ''' <summary>
    ''' Relays the child control's mode change with this control as the sender.
    ''' </summary>
    Private Sub DispModeChanged(ByVal sender As ControlTestCondition, ByVal IsRelativeTime As Boolean)
        RaiseEvent RelativeModeChanged(Me, IsRelativeTime)
    End Sub

#End Region

#Region ""
    ''' <summary>
    ''' Set only by LoadSetting. Until then it is Nothing, which every guarded handler checks.
    ''' </summary>
    Private Builder As AwGraphBuilder

    Private Graph As ClassGraphData
    ''' <summary>
    ''' Kept parallel to the pages of TabYMultiAxis: item i is the axis control on page i.
    ''' </summary>
    Private ctrlYMultiAxis As List(Of ControlYMultiAxisSetting) = New List(Of ControlYMultiAxisSetting)

    ''' <summary>
    ''' Created only in Load, when the option is on and the host is not FormGraphSetting.
    ''' </summary>
    Private CtrlTestCondition As ControlTestCondition
    ''' <summary>
    ''' Caption of the optional extra tab.
    ''' </summary>
    Const Res_Special As String = "専用"
#End Region

End Class
