' A user control for choosing a display period: a span combo, a before/after combo and a date
' picker. The constructor fills both combos, so LoadSetting can then select items in them.
' LoadSetting pushes the caller's limits and choices into the controls, and DispDate, DispSpan and
' DispFrom read them back. Whenever the span changes, SetControlEnabled disables the direction
' combo and the date picker if the span is All.
Imports Brilavel.SmartSite.Lib

Public Class ControlDispDate

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        Me.InitializeComponent()

        ModuleFormTool.DefaultFontSetting(Me)

        '初期化を InitializeComponent() 呼び出しの後で追加します。
        InitResources()

        '以前/以降のコンボボックスに文言を設定する
        Dim sFromTo() As String = {My.Resources.Res_Common.Res_Until, My.Resources.Res_Common.Res_From}
        ' Index 0 is Until and index 1 is From; LoadSetting and DispFrom both rely on this order.
        With ComboFromTo
            .Items.Add(sFromTo(0))
            .Items.Add(sFromTo(1))
        End With

        '期間のコンボボックスにデータセット
        ModuleSpan.SetSpanComboBoxItem(ComboSpan)

        '初期化後に位置調整
        If ModuleString.IsLanguageEnglish() Then
            ' In English the controls are packed left to right with 6-pixel gaps: ComboSpan at 3
            ' with width w puts ComboFromTo at 3 + w + 6.
            Me.ComboSpan.Left = 3
            Me.ComboFromTo.Left = Me.ComboSpan.Left + Me.ComboSpan.Width + 6
            Me.DateTimePicker1.Left = Me.ComboFromTo.Left + Me.ComboFromTo.Width + 6
        End If

    End Sub

    Public Sub InitResources()
        Me.DateTimePicker1.CustomFormat = ModuleString.getDateFormat(True, True, True, False, "", True)
    End Sub

    Public Sub LoadSetting(ByVal MinDate As DateTime, ByVal MaxDate As DateTime, ByVal DispDate As DateTime, ByVal DateFrom As Boolean, ByVal Span As ModuleSpan.EnumSpan)
        Try
            With DateTimePicker1
                'スピンの範囲内判定のためにMin,Maxを一度リセット
                '(でないと更新できない)
                .MinDate = DateTimePicker.MinimumDateTime
                .MaxDate = DateTimePicker.MaximumDateTime
                '表示日時を設定
                .Value = ModuleValue.ToYMD(DispDate)
                ' If MinDate and MaxDate are crossed, one of these setters throws, and the outer
                ' Catch handles it.
                .MinDate = ModuleValue.ToYMD(MinDate)
                .MaxDate = ModuleValue.ToYMD(MaxDate)
            End With
            '以前/以降の選択
            If DateFrom Then
                ComboFromTo.SelectedIndex = 1
            Else
                ComboFromTo.SelectedIndex = 0
            End If
            '期間コンボの表示
            '(期間コンボセットはログ種別の判定が完了していないとできない)
            Try
                ' If this fails, the selection is cleared, and DispSpan then reports Day1.
                ComboSpan.SelectedValue = CInt(Span)
            Catch ex As Exception
                ComboSpan.SelectedIndex = -1

            End Try

        Catch ex As Exception
            ' Any failure in the date or direction setup skips the remaining steps, but
            ' SetControlEnabled below still runs.
            MsgBox("ControlDispDate() error", MsgBoxStyle.Critical)
        End Try

        ' Called explicitly so the enabled state matches the loaded span even when no selection
        ' event fires.
        SetControlEnabled()

    End Sub

    Public ReadOnly Property DispDate() As DateTime
        Get
            ' Passed through the same ModuleValue.ToYMD conversion used when loading.
            Return ModuleValue.ToYMD(DateTimePicker1.Value)
        End Get
    End Property
    Public ReadOnly Property DispSpan() As ModuleSpan.EnumSpan
        Get
            If ComboSpan.SelectedIndex = -1 Then
                '選択なしの場合 Day 
                Return ModuleSpan.EnumSpan.Day1
            End If
            '値を返す
            Return DirectCast(ComboSpan.SelectedValue, ModuleSpan.EnumSpan)
        End Get
    End Property
    Public ReadOnly Property DispFrom() As Boolean
        Get
            ' True only for index 1 (From); no selection counts as Until.
            Return ComboFromTo.SelectedIndex = 1
        End Get
    End Property


    Private Sub SetControlEnabled()
        '日時指定
        ComboFromTo.Enabled = DispSpan <> ModuleSpan.EnumSpan.All
        DateTimePicker1.Enabled = DispSpan <> ModuleSpan.EnumSpan.All
    End Sub
#Region "コンボイベント"
    Private Sub ComboSpan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSpan.SelectedIndexChanged
        SetControlEnabled()
    End Sub

#End Region


End Class
