' A user control that shows and edits the settings of one graph axis. The constructor stores the
' builder, the graph data and the axis, fills the scale list and the CH check boxes, pushes the
' axis values into the controls, then subscribes to graph and builder update events. Whenever
' values are pushed into the controls, DisableCounter is raised so that the change handlers skip
' writing back. Otherwise the handlers write user edits to the axis or send an operation to the
' builder, then ask the builder to redraw. On Disposed the subscriptions are removed and the
' references cleared, so later handler calls exit at their null guard.
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Graph.My.Resources

Public Class ControlYMultiAxisSetting

    Private _clsAxis As ClassAxis

    Private Builder As AwGraphBuilder
    Private Graph As Data.ClassGraphData
    Private Axis As ClassAxis
    Private CheckCHList As CheckBox()
    ''' <summary>
    ''' Nesting depth of handler suppression. Each Disable call is paired with an Enable call, so
    ''' handlers stay suppressed until the outermost pair ends; any value above zero suppresses
    ''' them.
    ''' </summary>
    Private DisableCounter As Integer

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Public Sub New(ByVal graphBuilder As AwGraphBuilder, ByVal g As Data.ClassGraphData, ByVal a As ClassAxis)
        Dim s() As String
        ' この呼び出しはデザイナーで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Builder = graphBuilder
        Graph = g
        Axis = a
        ' Scale choices in a 1-2-5 series from 0.0001 up to 1000000, 31 entries in all, whose
        ' positions are the combo indexes used below.
        s = New String() {"0.0001", "0.0002", "0.0005", "0.001", "0.002", "0.005", "0.01", "0.02", "0.05", "0.1", "0.2", "0.5", _
                          "1", "2", "5", "10", "20", "50", "100", "200", "500", _
                          "1000", "2000", "5000", "10000", "20000", "50000", "100000", "200000", "500000", "1000000"}
        ControlYScale1.Initialize_Data(s)
        ' The array order fixes the index mapping: position i is box chkCH(i+1). The CHVisible
        ' property and the CHChange event index rely on this mapping.
        CheckCHList = New CheckBox() {chkCH1, chkCH2, chkCH3, chkCH4, chkCH5, chkCH6, chkCH7, chkCH8, chkCH9, chkCH10, chkCH11, chkCH12, chkCH13, chkCH14, chkCH15, chkCH16}

        ' InitResources needs CheckCHList, and Update_GraphSetting needs Builder, Graph and Axis,
        ' so this order is required. The handlers are attached only after the first sync.
        InitResources()
        InitControlLocation()
        Update_GraphSetting(Graph)
        AddHandler Graph.UpdateData, AddressOf Update_GraphSetting
        AddHandler Builder.Update_Division, AddressOf Update_Division
    End Sub

    Private Sub InitResources()
        Dim i As Integer
        gbComment.Text = Res_ControlYMultiAxisSetting.Res_AxisComment
        gbDispCH.Text = ModuleAwGraphBuilder.CHDispString
        gbYScale.Text = Res_ControlYMultiAxisSetting.Res_AxisScale
        Button1.Text = Res_ControlYMultiAxisSetting.Res_AxisAutoSetting
        GroupBox4.Text = Res_ControlYMultiAxisSetting.Res_ExpressionSpan
        ButtonRange.Text = Res_ControlYMultiAxisSetting.Res_Practice
        GroupBox3.Text = Res_ControlYMultiAxisSetting.Res_Grid
        chkIntegrate.Text = Res_ControlYMultiAxisSetting.Res_Integrate
        chkLogic.Text = Res_ControlYMultiAxisSetting.Res_Logic
        gbLimit.Text = Res_ControlYMultiAxisSetting.Res_Boundary
        chkDispLimit.Text = Res_ControlYMultiAxisSetting.Res_BoundarySetting
        lblHi.Text = Res_ControlYMultiAxisSetting.Res_BoundaryMaxValue
        lblLo.Text = Res_ControlYMultiAxisSetting.Res_BoundaryMinValue
        ButtonLine.Text = Res_ControlYMultiAxisSetting.Res_Practice
        RadioButton1.Text = Res_ControlYMultiAxisSetting.Res_BoundaryFillPaint
        RadioButton2.Text = Res_ControlYMultiAxisSetting.Res_BoundaryDrawLine
        Label3.Text = Res_ControlYMultiAxisSetting.Res_kara

        For i = 0 To CheckCHList.GetUpperBound(0)
            ' Captions are 1-based, so position 0 shows the header followed by 1.
            CheckCHList(i).Text = ModuleAwGraphBuilder.CHNumHeader + (i + 1).ToString
        Next
    End Sub

    Private Sub InitControlLocation()
        Dim w As Integer
        ' Centres Button1 horizontally with integer division. For example, width 300 and button
        ' 100 give x = 100; a negative result such as -10 is turned into 10.
        w = (Me.Width - Button1.Width) \ 2
        w = CInt(IIf(w < 0, -w, w))
        Button1.Location = New Point(w, Button1.Location.Y)
    End Sub

    ''' <summary>
    ''' Unhooks from the graph and the builder so their later events no longer reach this disposed
    ''' control. Nulling Builder then makes every guarded handler exit.
    ''' </summary>
    Private Sub ControlYMultiAxisSetting_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If Graph IsNot Nothing Then
            RemoveHandler Graph.UpdateData, AddressOf Update_GraphSetting
        End If
        If Builder IsNot Nothing Then
            RemoveHandler Builder.Update_Division, AddressOf Update_Division
        End If
        Graph = Nothing
        Builder = Nothing
        CheckCHList = Nothing
    End Sub

    Private Sub DisableEventHandler()
        DisableCounter += 1
    End Sub

    Private Sub EnableEventHandler()
        DisableCounter -= 1
    End Sub

    Private Function IsDisableEventHandler() As Boolean
        ' Any nonzero depth converts to True.
        Return CBool(DisableCounter)
    End Function

    Private Sub Update_Division()
        ' Suppression stops the combo change from sending a YAxis operation back to the builder
        ' that raised this event. GridSettingChanged still runs, because the handler calls it
        ' before its guard.
        DisableEventHandler()
        With ControlYScale1
            .cboYScale.SelectedIndex = Builder.YAxisIndex(Axis.AxisIndex)
        End With
        EnableEventHandler()
    End Sub

    ''' <summary>
    ''' Shows the axis's settings: comment, channels, scale, grid, kind, limits and span.
    ''' </summary>
    Public Sub Update_GraphSetting(ByVal sender As Data.ClassGraphData)
        ' Each control assignment below raises its change handler, and the handlers return at the
        ' guard instead of writing the same values back to the axis.
        DisableEventHandler()
        txtComment.Text = Axis.AxisComment
        For i As Integer = 0 To CheckCHList.GetUpperBound(0)
            ' Boxes at or beyond the graph's real CH count are hidden but still get their Checked
            ' state from the axis.
            CheckCHList(i).Visible = i < Graph.RealCHCount
            CheckCHList(i).Checked = Axis.CHVisible(i)
        Next
        ControlYScale1.cboYScale.SelectedIndex = Builder.YAxisIndex(Axis.AxisIndex)
        ' The track bar holds an index into the division table, not the division count itself.
        ControlGridSetting2.TrackBar1.Value = ToYGridIndex(Axis.GridY_divisionCount)
        chkIntegrate.Checked = Axis.AxisGraphKind = GraphKind.INTEGRATE
        chkLogic.Checked = Axis.AxisGraphKind = GraphKind.LOGIC
        chkDispLimit.Checked = Axis.IsBoundary
        RadioButton1.Checked = Axis.BoundaryKind = AxisBoundaryKind.FillPaint
        RadioButton2.Checked = Axis.BoundaryKind = AxisBoundaryKind.DrawLine
        TextLo.Text = Axis.DrawMinValue.ToString
        TextHi.Text = Axis.DrawMaxValue.ToString
        EnableEventHandler()
    End Sub

    ''' <summary>
    ''' Maps a division count of 1, 2, 4, 8 or 16 to index 0 to 4. Any other count falls back to
    ''' index 2, so 8 gives 3 and 3 gives 2.
    ''' </summary>
    Private Function ToYGridIndex(ByVal g As Integer) As Integer
        Dim i As Integer, DivisionCount() As Integer = {1, 2, 4, 8, 16}
        For i = 0 To DivisionCount.GetUpperBound(0)
            If DivisionCount(i) = g Then
                Return i
            End If
        Next
        Return 2
    End Function

    ''' <summary>
    ''' Inverse of ToYGridIndex. An index outside 0 to 4 throws inside the Try and yields 4, which
    ''' matches the fallback index 2.
    ''' </summary>
    Private Function ToYGridValue(ByVal Index As Integer) As Integer
        Dim ret As Integer
        Dim DivisionCount() As Integer = {1, 2, 4, 8, 16}
        Try
            ret = DivisionCount(Index)
        Catch ex As Exception
            ret = 4
        End Try
        Return ret
    End Function

    Private Sub chkIntegrate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIntegrate.CheckedChanged, chkLogic.CheckedChanged
        ' The enabled states are set before the guard, so they also follow values pushed in by
        ' Update_GraphSetting. Logic mode disables the limit, scale and span groups.
        gbLimit.Enabled = chkLogic.Checked = False
        gbYScale.Enabled = chkLogic.Checked = False
        GroupBox4.Enabled = chkLogic.Checked = False

        GridSettingChanged()

        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        Dim kind As GraphKind
        Dim control As CheckBox = CType(sender, CheckBox)
        ' The two kinds exclude each other. For example, checking Integrate while Logic is on sets
        ' INTEGRATE and unchecks Logic. That raises this handler again for chkLogic, which is now
        ' unchecked while Integrate is still checked, so the nested call reaches Else and exits.
        ' Unchecking the only checked box selects WAVE.
        If control Is chkIntegrate AndAlso chkIntegrate.Checked Then
            kind = GraphKind.INTEGRATE
            chkLogic.Checked = False
        ElseIf control Is chkLogic AndAlso chkLogic.Checked Then
            kind = GraphKind.LOGIC
            chkIntegrate.Checked = False
        ElseIf chkIntegrate.Checked = False AndAlso chkLogic.Checked = False Then
            kind = GraphKind.WAVE
        Else
            Exit Sub
        End If
        ' Repaints the check box before the auto axis setting and the full redraw, which run under
        ' a wait cursor.
        chkIntegrate.Refresh()
        Cursor.Current = Cursors.WaitCursor
        Axis.AxisGraphKind = kind
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.AutoYAxisSetting, Nothing)
        Builder.DisplayPanel_DrawGraph(True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtComment.TextChanged
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        ' Runs on every keystroke, rebuilding the axis setting and the bitmap each time.
        Axis.AxisComment = txtComment.Text
        Builder.CreateAxisSetting()
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    Private Sub ControlYScale1_SelectDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlYScale1.SelectDataChanged
        ' The sender is the inner combo box. The builder's value at the selected index, not the
        ' index itself, is sent as the YAxis operation.
        Dim SelectIndex As Integer = CType(sender, ComboBox).SelectedIndex
        GridSettingChanged()
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.YAxis, CType(Builder.YAxisItem(SelectIndex), Object))
    End Sub

    Private Sub GridSettingChanged()
        If ControlYScale1.cboYScale.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Scales of 0.0002 and below (the first two entries) have no grid, so the grid group is
        ' disabled and the track bar is reset to the builder's standard division. Above that, the
        ' grid stays disabled only in logic mode.
        If Builder.YAxisItem(ControlYScale1.cboYScale.SelectedIndex) <= 0.0002 Then
            'グリッドなし
            GroupBox3.Enabled = False
            ControlGridSetting2.TrackBar1.Value = ToYGridIndex(Builder.StandardDivisionCount)
        Else
            'グリッド有り
            If chkLogic.Checked Then
                GroupBox3.Enabled = False
            Else
                GroupBox3.Enabled = True
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.AutoYAxisSetting, Nothing)
    End Sub

    Private Sub ButtonRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRange.Click
        Dim dm As AwGraphBuilder.DrawMinMax
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        ' Both bounds must be numeric and Lo must be strictly below Hi. Lo 10 with Hi 5, or equal
        ' values, show the input error. A conversion overflow in CSng is caught and reported the
        ' same way.
        If Not (IsNumeric(TextLo.Text) AndAlso IsNumeric(TextHi.Text)) Then
            GoTo InputError
        End If
        Try
            If CSng(TextLo.Text) < CSng(TextHi.Text) Then
                dm.DrawMinValue = CSng(TextLo.Text)
                dm.DrawMaxValue = CSng(TextHi.Text)
                Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.DrawYSpanSetting, dm)
            Else
                GoTo InputError
            End If
        Catch ex As Exception
            GoTo InputError
        End Try
        Exit Sub
InputError:
        MsgBox(Res_ControlYMultiAxisSetting.Res_InputError, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub ControlGridSetting2_StandardSetting(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlGridSetting2.StandardSetting
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        ' Resets the track bar to the index of the builder's standard division count, using index
        ' 2 if that count is not in the table.
        ControlGridSetting2.TrackBar1.Value = ToYGridIndex(Builder.StandardDivisionCount)
    End Sub

    Private Sub ControlGridSetting2_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ControlGridSetting2.ValueChanged
        Dim num As Integer
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        ' Converts the track bar index back to a division count. Only the bitmap is redrawn, not
        ' the whole graph.
        num = ToYGridValue(CType(sender, TrackBar).Value)
        Axis.GridY_divisionCount = num
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    Public Event CHChange(ByVal sender As ControlYMultiAxisSetting, ByVal chIndex As Integer)
    Private Sub chkCH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCH1.CheckedChanged, chkCH10.CheckedChanged, chkCH11.CheckedChanged, chkCH12.CheckedChanged, chkCH13.CheckedChanged, chkCH14.CheckedChanged, chkCH15.CheckedChanged, chkCH16.CheckedChanged, chkCH2.CheckedChanged, chkCH3.CheckedChanged, chkCH4.CheckedChanged, chkCH5.CheckedChanged, chkCH6.CheckedChanged, chkCH7.CheckedChanged, chkCH8.CheckedChanged, chkCH9.CheckedChanged
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        ' Raises a 0-based index, so chkCH1 gives 0. This control does not change Axis.CHVisible
        ' itself; that is left to the subscriber.
        RaiseEvent CHChange(Me, Array.IndexOf(CheckCHList, sender))
    End Sub

    ''' <summary>
    ''' Index must be 0 to 15. Setting a value raises CHChange through the check box handler unless
    ''' suppression is active.
    ''' </summary>
    Default Public Property CHVisible(ByVal Index As Integer) As Boolean
        Get
            Return CheckCHList(Index).Checked
        End Get
        Set(ByVal value As Boolean)
            CheckCHList(Index).Checked = value
        End Set
    End Property

    Public Property CheckIntegVisible() As Boolean
        Get
            Return chkIntegrate.Visible
        End Get
        Set(value As Boolean)
            chkIntegrate.Visible = value
        End Set
    End Property

    Public Property CheckLogicVisible() As Boolean
        Get
            Return chkLogic.Visible
        End Get
        Set(value As Boolean)
            chkLogic.Visible = value
        End Set
    End Property

    Private Sub chkDispLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispLimit.CheckedChanged
        Dim blnFlag As Boolean = CType(sender, CheckBox).Checked
        Panel1.Enabled = blnFlag
        ' Single.MinValue and Single.MaxValue are the axis's marks for an unset bound, so those
        ' sides show an empty box. This part runs even under suppression, which fills the boxes
        ' during Update_GraphSetting.
        TextLineLo.Text = ""
        TextLineHi.Text = ""
        If blnFlag AndAlso Axis IsNot Nothing Then
            With Axis
                If .BoundaryMinValue <> Single.MinValue Then
                    TextLineLo.Text = .BoundaryMinValue.ToString
                End If
                If .BoundaryMaxValue <> Single.MaxValue Then
                    TextLineHi.Text = .BoundaryMaxValue.ToString
                End If
            End With
        End If

        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        Axis.IsBoundary = blnFlag
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    Private Sub ButtonLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonLine.Click
        Dim s As String, single_ret As Single
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        s = TextLineLo.Text
        ' Each bound is handled on its own. Empty or unparsable text stores the unset mark for
        ' that side and clears the box.
        If IsNumeric(s) AndAlso Single.TryParse(s, single_ret) Then
            Axis.BoundaryMinValue = CSng(s)
        Else
            Axis.BoundaryMinValue = Single.MinValue
            TextLineLo.Text = ""
        End If
        s = TextLineHi.Text
        If IsNumeric(s) AndAlso Single.TryParse(s, single_ret) Then
            Axis.BoundaryMaxValue = CSng(s)
        Else
            Axis.BoundaryMaxValue = Single.MaxValue
            TextLineHi.Text = ""
        End If
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        Dim control As RadioButton
        If Builder Is Nothing OrElse Axis Is Nothing OrElse IsDisableEventHandler() Then
            Exit Sub
        End If
        control = CType(sender, RadioButton)
        ' Chooses the boundary kind from which button raised the event.
        If control Is RadioButton1 Then
            Axis.BoundaryKind = AxisBoundaryKind.FillPaint
        ElseIf control Is RadioButton2 Then
            Axis.BoundaryKind = AxisBoundaryKind.DrawLine
        End If
        Builder.DisplayPanel_DrawBitMap()
    End Sub

    Private Sub TextLine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextLineLo.KeyPress, TextHi.KeyPress, TextLineHi.KeyPress, TextLo.KeyPress
        ' Enter applies the boundary boxes or the span boxes, depending on the sender. The Click
        ' handlers ignore their arguments, so Nothing is passed.
        If e.KeyChar = ChrW(Keys.Return) Then
            If sender Is TextLineLo OrElse sender Is TextLineHi Then
                ButtonLine_Click(Nothing, Nothing)
            Else
                ButtonRange_Click(Nothing, Nothing)
            End If
        ElseIf IsNumeric(e.KeyChar) OrElse e.KeyChar = "+"c OrElse e.KeyChar = "-"c OrElse e.KeyChar = "."c OrElse e.KeyChar = "e"c OrElse e.KeyChar = "E"c OrElse e.KeyChar = ChrW(Keys.Back) Then
            'キャンセル不要
        Else
            'キャンセル
            e.Handled = True
        End If
    End Sub

End Class
