''' <summary>
''' A date selector control that keeps one day inside a min–max range, plus an Until/From choice and
''' a data span, and raises ChangeDate with all three whenever the user changes any of them.
''' InitDate sets the range and initial values, and every change flows through the SelectedDate
''' setter or the combo box handlers into Value_Changed. Value_Changed refreshes button states via
''' SetControlEnabled and raises the event. The EventDisable counter is shared state: while it is
''' above zero, changes made by the code itself update the display without raising ChangeDate.
''' Because it is a counter, nested suppressions unwind correctly.
''' </summary>
Public Class ControlDatePicker

    Public Event ChangeDate(ByVal new_date As DateTime, ByVal new_from As Boolean, ByVal new_span As ModuleSpan.EnumSpan)

#Region " ﾌｨｰﾙﾄﾞ"
    Private _SelectedDate As DateTime

    Private MinDate As DateTime
    Private MaxDate As DateTime
    ''' <summary>
    ''' Suppression depth; every increment must be paired with a decrement, or ChangeDate stops
    ''' firing for good.
    ''' </summary>
    Private EventDisable As Integer = 0
    Private _toolTip As ToolTip
#End Region

#Region "初期化"

    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        Brilavel.SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        Brilavel.SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        ' Filling the combo boxes in init changes their selected index, which would otherwise
        ' raise ChangeDate during construction.
        EventDisable += 1
        init()
        EventDisable -= 1
    End Sub

    Private Sub init()

        'From/To
        Dim TermItems() As String = {My.Resources.Res_Common.Res_Until, My.Resources.Res_Common.Res_From}
        With cboBegin
            For i As Integer = 0 To TermItems.Length - 1
                .Items.Add(TermItems(i))
            Next
            .SelectedIndex = 0
        End With

        'データスパン
        ModuleSpan.SetSpanComboBoxItem(cboEnd)
        cboEnd.SelectedValue = CInt(ModuleSpan.EnumSpan.Day1)

        SpanControlVisible = False

        'ヒントの設定
        _toolTip = New ToolTip
        With _toolTip
            .AutomaticDelay = 50
            .AutoPopDelay = 6000
        End With

    End Sub

    Private Sub ControlDatePicker_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        _toolTip.Dispose()
        _toolTip = Nothing
    End Sub

#End Region

#Region "日付の初期化"

    ''' <summary>
    ''' 表示する日付の範囲を初期化します
    ''' </summary>
    ''' <param name="start_date">選択可能な最小の日付</param>
    ''' <param name="end_date">選択可能な最大の日付</param>
    ''' <param name="selected_date">選択されている日付</param>
    ''' <param name="disp_from">コンボボックスのFrom/Toの初期値</param>
    ''' <param name="disp_span">コンボボックスのデータスパンの初期値</param>
    Public Sub InitDate(ByVal start_date As Date, ByVal end_date As Date, _
                         ByVal selected_date As Date, ByVal disp_from As Boolean, ByVal disp_span As ModuleSpan.EnumSpan)
        ' Suppressed for the whole method, so setting SelectedDate, DispFrom and DispSpan raises
        ' no event, even if each one changes.
        EventDisable += 1

        'パラメータのチェック
        start_date = Brilavel.SmartSite.Lib.ModuleValue.ToYMD(start_date)
        end_date = Brilavel.SmartSite.Lib.ModuleValue.ToYMD(end_date)
        selected_date = Brilavel.SmartSite.Lib.ModuleValue.ToYMD(selected_date)

        ' A reversed range is swapped rather than rejected, and the selected date is then clamped
        ' into it, e.g. selected after end_date becomes end_date.
        If start_date > end_date Then
            Dim tmp As Date = start_date
            start_date = end_date
            end_date = tmp
        End If
        If selected_date > end_date Then selected_date = end_date
        If selected_date < start_date Then selected_date = start_date

        'フィールドに保持
        MinDate = start_date
        MaxDate = end_date
        SelectedDate = selected_date
        DispFrom = disp_from
        DispSpan = disp_span

        'ヒントの設定
        Dim tip_txt As String = My.Resources.Res_Common.Res_DataSpan & " : " & start_date.ToShortDateString & My.Resources.Res_Common.Res_kara & end_date.ToShortDateString
        ' The tooltip is released on Disposed, so a late call skips the hints instead of failing.
        If Not _toolTip Is Nothing Then
            With _toolTip
                .SetToolTip(btnBack2, tip_txt)
                .SetToolTip(btnBack1, tip_txt)
                .SetToolTip(btnForward1, tip_txt)
                .SetToolTip(btnForward2, tip_txt)
                .SetToolTip(LabelDate, tip_txt)
                .SetToolTip(Button1, tip_txt)
            End With
        End If

        ' Called directly because Value_Changed is suppressed here, so the buttons still match the
        ' new range.
        SetControlEnabled()

        EventDisable -= 1
    End Sub

#End Region

#Region "コントロールの配置変更"

    Public Property SpanControlVisible() As Boolean
        Get
            Return cboBegin.Visible
        End Get
        Set(ByVal value As Boolean)

            ' Only when showing the span controls in English: the date row moves down to Top 23
            ' and both combos share the top row, with cboBegin placed 6 pixels right of cboEnd.
            ' Hiding them does not restore the old positions.
            If value AndAlso Brilavel.SmartSite.Lib.ModuleString.IsLanguageEnglish Then
                btnBack1.Top = 23
                btnBack2.Top = 23
                btnForward1.Top = 23
                btnForward2.Top = 23
                LabelDate.Top = 23
                Button1.Top = 23

                cboEnd.Location = New Point(47, 1)
                cboBegin.Location = New Point(47 + cboEnd.Width + 6, 1)
            End If
            cboBegin.Visible = value
            cboEnd.Visible = value
            btnForward2.Visible = value
            btnBack2.Visible = value
        End Set
    End Property

#End Region

#Region "基本プロパティ"

    ''' <summary>
    ''' 選択した日付
    ''' </summary>
    ''' <remarks>最小値より前の日付がセットされた場合は最小値に、最大値より後の日付がセットされた場合は最大値になります</remarks>
    <System.ComponentModel.Browsable(False)> _
    Public Property SelectedDate() As DateTime
        Get
            Return _SelectedDate
        End Get
        Set(ByVal value As DateTime)
            ' The value is clamped before the equality check, so an out-of-range value that clamps
            ' to the current date changes nothing and raises no event.
            If value < MinDate Then
                value = MinDate
            ElseIf value > MaxDate Then
                value = MaxDate
            End If
            If _SelectedDate = value Then Exit Property

            _SelectedDate = value
            LabelDate.Text = _SelectedDate.ToString(Brilavel.SmartSite.Lib.ModuleString.getDateFormat(True, True, True, False, "", True))

            ' Reuses the combo handler so that a date change takes the same refresh-and-raise path
            ' as a combo change.
            Value_Changed(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' 開始日(True)/終了日(False)のどちらを表示するか？
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property DispFrom() As Boolean
        Get
            ' Index 1 is the From entry, matching the item order added in init (Until, From).
            Return (cboBegin.SelectedIndex = 1)
        End Get
        Set(ByVal value As Boolean)

            If DispFrom = value Then Exit Property

            cboBegin.SelectedIndex = IIf(value, 1, 0)
        End Set
    End Property

    ''' <summary>
    ''' データスパン
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property DispSpan() As ModuleSpan.EnumSpan
        Get
            ' With no selection, Day1 is reported, so callers never see an empty span.
            If cboEnd.SelectedIndex = -1 Then Return ModuleSpan.EnumSpan.Day1
            Return cboEnd.SelectedValue
        End Get
        Set(ByVal value As ModuleSpan.EnumSpan)
            If DispSpan = value Then Exit Property

            Try
                ' The list's DataTable keeps the values as Integer, and Mono's ComboBox matches them by Equals.
                cboEnd.SelectedValue = CInt(value)
            Catch ex As Exception
                ' If the value cannot be selected, the combo is cleared, and the getter then
                ' reports Day1.
                cboEnd.SelectedIndex = -1
            End Try

        End Set
    End Property

    ''' <summary>
    ''' いずれかの表示内容が変更されたとき
    ''' </summary>
    Private Sub Value_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEnd.SelectedIndexChanged, cboBegin.SelectedIndexChanged

        ' Also skips SetControlEnabled, so any caller that suppresses events must refresh the
        ' buttons itself.
        If EventDisable <> 0 Then Exit Sub

        SetControlEnabled()

        RaiseEvent ChangeDate(SelectedDate, DispFrom, DispSpan)
    End Sub

#End Region

#Region "表示の決定"

    ''' <summary>
    ''' スパンや年月日の選択によってコントロールの表示を変更します
    ''' </summary>
    Private Sub SetControlEnabled()

        '全期間のとき
        If DispSpan = ModuleSpan.EnumSpan.All Then
            ' Suppressed because setting these would re-enter Value_Changed and this method, and
            ' would raise a second ChangeDate.
            EventDisable += 1
            DispFrom = True
            SelectedDate = MinDate
            EventDisable -= 1
        End If

        Dim isAll As Boolean = (DispSpan = ModuleSpan.EnumSpan.All)
        Dim isMonth As Boolean = (DispSpan = ModuleSpan.EnumSpan.ThisMonth)

        ' Back buttons are disabled at MinDate and forward buttons at MaxDate. The two-step
        ' buttons are also disabled for ThisMonth, and everything except the span combo is
        ' disabled for All.
        btnBack2.Enabled = (SelectedDate <> MinDate) AndAlso (Not isAll) AndAlso (Not isMonth)
        btnBack1.Enabled = (SelectedDate <> MinDate) AndAlso (Not isAll)
        LabelDate.Enabled = (Not isAll)
        btnForward1.Enabled = (SelectedDate <> MaxDate) AndAlso (Not isAll)
        btnForward2.Enabled = (SelectedDate <> MaxDate) AndAlso (Not isAll) AndAlso (Not isMonth)

        cboBegin.Enabled = (Not isAll)
        Button1.Enabled = (Not isAll)

    End Sub

#End Region

#Region "ボタンのClick"

    Private Sub btnForward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward1.Click
        SelectedDate = SelectedDate.AddDays(1)
    End Sub

    Private Sub btnBack1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack1.Click
        SelectedDate = SelectedDate.AddDays(-1)
    End Sub

    Private Sub btnForward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward2.Click
        ChangeDate_OneSpan(True)
    End Sub

    Private Sub btnBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack2.Click
        ChangeDate_OneSpan(False)
    End Sub

    Private Sub ChangeDate_OneSpan(ByVal fFoward As Boolean)

        Dim fForward_n As Integer = IIf(fFoward, 1, -1)
        Dim new_date As Date = SelectedDate

        Select Case DispSpan
            ' A span whose numeric value is below 7 moves by value+1 days, e.g. value 2 steps
            ' forward 3 days. The setter then clamps the result into the range.
            Case Is < 7
                SelectedDate = new_date.AddDays(fForward_n * (DispSpan + 1))
            Case ModuleSpan.EnumSpan.OneMonth
                SelectedDate = new_date.AddMonths(fForward_n)
            ' Other spans have no step, so the buttons do nothing.
            Case Else
                Exit Sub
        End Select

    End Sub

#End Region

#Region "カレンダー表示"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The dialog receives the same range, and it opens just below the date label, 2 pixels
        ' under it, in screen coordinates.
        Dim dlg As New Brilavel.SmartSite.Graph.DialogMonthCalendar(SelectedDate, MinDate, MaxDate)
        With Me.LabelDate
            dlg.StartPosition = FormStartPosition.Manual
            dlg.Location = Me.PointToScreen(New Point(.Left, .Top + .Height + 2))
        End With
        ' Nothing is Date.MinValue and acts as the "no choice" marker. Cancel leaves it unset, so
        ' SelectedDate stays unchanged.
        Dim ret_dt As Date = Nothing
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ret_dt = dlg.SelectedDate
        End If
        dlg.Dispose()

        Me.Refresh()
        If ret_dt <> Nothing Then
            SelectedDate = ret_dt
        End If
    End Sub

#End Region

End Class
