''' <summary>自動データ更新ダイアログ</summary>
Public Class DialogAutoReLoad

    ''' <summary>ラジオボタン配列</summary>
    Private Buttons As RadioButton() = New RadioButton(2) {}

    ''' <summary>設定クラス</summary>
    Private Setting As ClassSSVSetting.ClassAutoReLoadSetting

    ''' <summary>コンストラクタ</summary>
    Public Sub New(ByVal s As Brilavel.SmartSiteViewer.ClassSSVSetting.ClassAutoReLoadSetting)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Brilavel.SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        Brilavel.SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'リソースから文字列を初期配置する
        InitResources()
        'コンボボックスの初期化
        For i As Integer = 0 To 23
            ComboH.Items.Add(i.ToString)
        Next
        For i As Integer = 0 To 59
            ComboM.Items.Add(i.ToString)
        Next
        For i As Integer = 0 To 59
            ComboS.Items.Add(i.ToString)
        Next
        For i As Integer = 0 To 60
            ComboOpe.Items.Add(i.ToString)
        Next
        Buttons(0) = RadioButton1
        Buttons(1) = RadioButton2
        Buttons(2) = RadioButton3
        Try
            ' The stored interval in seconds is split into hours, minutes and seconds, and each
            ' part is used directly as a list index because each list holds 0, 1, 2 and so on in
            ' order. For example, 3725 seconds gives hour 1, minute 2 (125 \ 60) and second 5.
            ComboH.SelectedIndex = s.IntervalSecond \ 3600
            ComboM.SelectedIndex = (s.IntervalSecond Mod 3600) \ 60
            ComboS.SelectedIndex = s.IntervalSecond Mod 60
            ComboOpe.SelectedIndex = s.NoOperationSecond \ 60
            ' AutoAxisMode is used as the radio button index. A value outside 0 to 2, or any index
            ' past a list's end (such as 24 hours or more), throws and sends control to the Catch
            ' block.
            Buttons(s.AutoAxisMode).Checked = True
        Catch ex As Exception
            'デフォルトに初期化
            ComboH.SelectedIndex = 0
            ' All controls are reset here, including any that were set before the throw. The
            ' defaults are a 1-minute interval, a 1-minute wait and the first radio button.
            ComboM.SelectedIndex = 1
            ComboS.SelectedIndex = 0
            ComboOpe.SelectedIndex = 1
            Buttons(0).Checked = True
        End Try
        ' If this changes the check state, CheckBox1_CheckedChanged runs and shows or hides Panel1
        ' to match.
        CheckEnabled.Checked = s.Enabled
        ' GetSetting returns this same field, which OK_Button_Click updates in place. Cancel
        ' leaves it as it was received.
        Me.Setting = s
    End Sub

    ''' <summary>
    ''' Fills the captions from the resource tables so the dialog shows text in the current UI
    ''' language.
    ''' </summary>
    Private Sub InitResources()
        Me.Text = My.Resources.Res_DialogAutoReLoad.Res_DataRenew
        Me.CheckEnabled.Text = My.Resources.Res_DialogAutoReLoad.Res_RegularDataRenew
        Me.Label1.Text = My.Resources.Res_DialogAutoReLoad.Res_RenewCycle
        Me.LabelH.Text = My.Resources.Res_Common.Res_hour
        Me.LabelM.Text = My.Resources.Res_Common.Res_Minute
        Me.LabelS.Text = My.Resources.Res_Common.Res_second
        Me.LabelOpe.Text = My.Resources.Res_DialogAutoReLoad.Res_WaitRenewTime
        Me.GroupBox1.Text = My.Resources.Res_DialogAutoReLoad.Res_RenewGraphScale
        Me.RadioButton1.Text = My.Resources.Res_DialogAutoReLoad.Res_NotChange
        Me.RadioButton2.Text = My.Resources.Res_DialogAutoReLoad.Res_TimeAxisAutoSetting
        Me.RadioButton3.Text = My.Resources.Res_DialogAutoReLoad.Res_AutoSetting
        Me.Cancel_Button.Text = My.Resources.Res_Common.Res_Cancel
    End Sub

    ''' <summary>取得</summary>
    Public Function GetSetting() As ClassSSVSetting.ClassAutoReLoadSetting
        Return Me.Setting
    End Function

    ''' <summary>データ更新使用・不使用チェックボックスチェック時処理</summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEnabled.CheckedChanged
        Panel1.Visible = CheckEnabled.Checked
    End Sub

    ''' <summary>OKボタンクリック時処理</summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '時間が設定されていない場合はキャンセル
        Dim Sec As Integer = ComboH.SelectedIndex * 3600 + ComboM.SelectedIndex * 60 + ComboS.SelectedIndex
        ' A zero interval is refused only while auto update is enabled. Returning here leaves the
        ' dialog open and the setting unchanged.
        If CheckEnabled.Checked AndAlso Sec = 0 Then
            MsgBox(My.Resources.Res_DialogAutoReLoad.Res_Note, MsgBoxStyle.Exclamation)
            Return
        End If
        With Setting
            '設定をコピー
            .Enabled = Me.CheckEnabled.Checked
            ' When disabled, only Enabled is written, so the earlier interval, wait time and axis
            ' mode are kept.
            If .Enabled Then
                .IntervalSecond = Sec
                ' The wait list index is minutes, so index 5 is stored as 300 seconds.
                .NoOperationSecond = ComboOpe.SelectedIndex * 60
                ' The index of the first checked button becomes AutoAxisMode. If none is checked,
                ' the old mode stays.
                For i As Integer = 0 To Buttons.GetUpperBound(0)
                    If Buttons(i).Checked Then
                        .AutoAxisMode = i
                        Exit For
                    End If
                Next
            End If
        End With
        ' DialogResult is set before Close so the code that showed the dialog can tell OK from
        ' Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>キャンセルボタンクリック時処理</summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '次回データ読込時刻入力欄を開く処理
    ''' <summary>詳細部分を表示する処理</summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.DoubleClick
        ' Only a double-click shows Panel2, and nothing in this class hides it again.
        Panel2.Visible = True
    End Sub

    ''' <summary>データ読込時刻入力欄に1か月加算した日付を表示する処理</summary>
    Private Sub ButtonPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPlus.Click
        ' Only displays the result. The picker value is not changed. AddMonths clamps to the
        ' month's last day, so 31 January gives the end of February.
        MsgBox(Me.DateTimePicker1.Value.AddMonths(1))
    End Sub

    ''' <summary>データ読込時刻入力欄から1か月減算した日付を表示する処理</summary>
    Private Sub ButtonMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinus.Click
        MsgBox(Me.DateTimePicker1.Value.AddMonths(-1))
    End Sub

End Class
