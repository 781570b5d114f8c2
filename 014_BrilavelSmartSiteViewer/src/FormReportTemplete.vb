' Lets the user choose measurement items and build a daily and/or a monthly report template file.
' The constructor fills the interval combo from ComboNum and adds the second-based entries only
' when Module9768Option.IsOptionPVEnabled returns True. Template paths come from a save dialog or
' from a file dropped on either text box, and only .xlt or .xltx names are kept. On confirmation,
' ButtonOpen_Click checks the items, the file names and the interval, may ask whether to show a
' graph, and then passes everything to ClassMakeReport.MakeTemplete with the interval in seconds.
Imports Brilavel.SmartSite.Lib.ModuleSystem
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Dialog
Imports Brilavel.SmartSite.Report
Imports Brilavel.SmartSite.Data

Public Class FormReportTemplete
    Inherits FormBaseList

    ''' <summary>
    ''' Index of the last minute entry in ComboNum. Entries up to this index are minutes and later
    ''' ones are seconds, so both the combo text and the conversion to seconds depend on it.
    ''' </summary>
    Private INDEX_1MINUTE As Integer = 7

    '秒間隔
    Private Shared ComboNum() As Integer = {60, 30, 20, 15, 10, 5, 2, 1, _
                                            30, 20, 15, 10, 5, 2, 1}

    ''' <summary>
    ''' Parameterless constructor. It passes no member lists to the base class and leaves the
    ''' interval combo empty.
    ''' </summary>
    Public Sub New()
        AutoScaleModeSetting(Me)
        '画面デザイン関連の初期化
        InitializeComponent()
        DefaultFontSetting(Me)
        InitResources()
    End Sub

    Public Sub New(ByVal MemberList As List(Of ClassRecMember), ByVal DispList As List(Of ClassRecMember))
        MyBase.New(MemberList, DispList, My.Resources.Res_FormReportTemplete.Res_MakeReportFormat)

        AutoScaleModeSetting(Me)
        '画面デザイン関連の初期化
        InitializeComponent()
        DefaultFontSetting(Me)
        InitResources()


        LabelNoteDisp = My.Resources.Res_FormReportTemplete.Res_ReportFormatSetting

        Dim strMinute As String = My.Resources.Res_Common.Res_Minute

        For I As Integer = 0 To ComboNum.GetUpperBound(0)
            ' The item at INDEX_1MINUTE is added before the suffix switches, so it reads as 1
            ' minute. Only later items get the seconds suffix.
            ComboInterval.Items.Add(ComboNum(I).ToString & strMinute)
            If I = INDEX_1MINUTE Then
                If Module9768Option.IsOptionPVEnabled() Then '高速ロガーオプションがあれば
                    strMinute = My.Resources.Res_Common.Res_second
                Else
                    ' Without the option the combo holds just the eight minute entries, so a
                    ' selected index can never reach the second values.
                    Exit For
                End If
            End If
        Next
        ' Defaults to the first entry, 60 minutes.
        ComboInterval.SelectedIndex = 0

        If Module9768Option.IsOptionPVEnabled() Then
            Me.Text = Me.Text & My.Resources.Res_FormReportTemplete.Res_Note
        End If

    End Sub

    '-----------------------------------------------------------------------------
    '機能：リソース文字列初期化
    '-----------------------------------------------------------------------------
    Private Sub InitResources()
        CheckD.Text = My.Resources.Res_FormReportTemplete.Res_MakeDailyReport
        CheckM.Text = My.Resources.Res_FormReportTemplete.Res_MakeMonthlyReport
        LabelFileD.Text = My.Resources.Res_FormReportTemplete.Res_FileName
        LabelFileM.Text = My.Resources.Res_FormReportTemplete.Res_FileName

        LabelInterval.Text = My.Resources.Res_FormReportTemplete.Res_Interval
        ButtonD.Text = My.Resources.Res_FormReportTemplete.Res_Settings
        ButtonM.Text = My.Resources.Res_FormReportTemplete.Res_Settings

        ButtonOK.Text = My.Resources.Res_FormReportTemplete.Res_MakeFormat
        ButtonCancel.Text = My.Resources.Res_Common.Res_Close
    End Sub

    'レポート フォーマットファイル選択ボタン押下
    Private Sub ButtonD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            ButtonD.Click, ButtonM.Click

        ' One handler serves both buttons, and the sender decides which text box seeds the dialog
        ' and receives the result.
        Using dlg As New SaveFileDialog

        With dlg
            .Filter = My.Resources.Res_FormReportTemplete.Res_Template
            .Title = My.Resources.Res_FormReportTemplete.Res_FormatNameSetting
            .InitialDirectory = ModuleSystem.DataPath
            .FileName = CStr(IIf(sender Is ButtonD, TextD.Text, TextM.Text))
        End With

        If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If sender Is ButtonD Then
            SetTempleteFile(TextD, dlg.FileName)
        Else
            SetTempleteFile(TextM, dlg.FileName)
        End If
        End Using

    End Sub

    'テンプレートファイル設定
    Private Sub SetTempleteFile(ByVal Text As TextBox, ByVal XltFile As String)
        ' The extension check ignores case. Any other extension returns without changing the box
        ' and shows no message.
        Dim Extension As String = System.IO.Path.GetExtension(XltFile)
        If String.Compare(".xLt", Extension, True) <> 0 AndAlso _
            String.Compare(".xLtx", Extension, True) <> 0 Then
            Exit Sub
        End If

        Text.Text = XltFile
        ' Puts the caret after the last character of the path.
        Text.SelectionStart = Len(Text.Text)
    End Sub

    'フォーマットファイル ドラック確認
    Private Sub TextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                                                Handles TextD.DragEnter, TextM.DragEnter
        ' Only file drops show the copy cursor; other data is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    'フォーマットファイル ドロップした場合の処理
    Private Sub TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                                                Handles TextD.DragDrop, TextM.DragDrop
        Dim FileList As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Only the first dropped file is used, and it goes through the same extension check as the
        ' dialog.
        SetTempleteFile(CType(sender, TextBox), FileList(0))
    End Sub

    Private Sub Check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                            Handles CheckD.CheckedChanged, CheckM.CheckedChanged

        PanelD.Enabled = CheckD.Checked
        PanelM.Enabled = CheckM.Checked

        ' Generation is possible only while at least one report type is ticked.
        ButtonOK.Enabled = CheckD.Checked OrElse CheckM.Checked

    End Sub

    '-----------------------------------------------------------------------------
    '機能：フォーマットファイルの生成
    '-----------------------------------------------------------------------------
    Protected Overrides Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The base handler runs first, and then SelectedMember is checked.
        MyBase.ButtonOpen_Click(sender, e)

        If SelectedMember.Count = 0 Then
            AppMsgBox(My.Resources.Res_FormReportTemplete.Res_MeasItemSelect, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim FileNameD As String = Nothing
        Dim FileNameM As String = Nothing

        If CheckD.Checked Then
            FileNameD = Trim(TextD.Text)
            If FileNameD = String.Empty Then
                AppMsgBox(My.Resources.Res_FormReportTemplete.Res_FileNameSetting, MsgBoxStyle.Exclamation)
                ' Each failed check focuses the Settings button of the report concerned and stops
                ' before anything is generated.
                ButtonD.Focus()
                Exit Sub
            End If

            ' When this returns False the handler stops here without showing a message of its own.
            If Not ClassExcelCheck.IsTempleteFileEnabled(FileNameD, True) Then
                ButtonD.Focus()
                Exit Sub
            End If
        End If

        If CheckM.Checked Then
            FileNameM = Trim(TextM.Text)
            If FileNameM = String.Empty Then
                AppMsgBox(My.Resources.Res_FormReportTemplete.Res_FileNameSetting, MsgBoxStyle.Exclamation)
                ButtonM.Focus()
                Exit Sub
            End If

            If Not ClassExcelCheck.IsTempleteFileEnabled(FileNameM, True) Then
                ButtonM.Focus()
                Exit Sub
            End If

            ' When only the monthly report is ticked, FileNameD is Nothing and never matches, so
            ' this blocks only two reports aimed at the same file.
            If String.Compare(FileNameD, FileNameM, True) = 0 Then
                AppMsgBox(My.Resources.Res_FormReportTemplete.Res_Attemtion1, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' The interval ends up in seconds. Index 1 gives 30 × 60 = 1800, and index 9 gives 20.
        Dim Interval As Integer = ComboNum(ComboInterval.SelectedIndex)
        If ComboInterval.SelectedIndex <= INDEX_1MINUTE Then
            Interval *= 60
        End If


        ' Interval equals 1 only at index 14, since index 7 yields 60. A one-second daily report
        ' must use an Excel 2007 file name.
        If (Interval = 1) AndAlso CheckD.Checked AndAlso Not ClassExcelCheck.IsFileExtentionExcel2007(FileNameD) Then
            MsgBox(My.Resources.Res_FormReportTemplete.Res_Message1 & vbCrLf & _
                   My.Resources.Res_FormReportTemplete.Res_Message2, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        '↑ここまでチェック

        Dim ShowGraph As Boolean = False
        If CheckD.Checked AndAlso Module9768Option.IsOptionPVEnabled() Then
            Dim ret As MsgBoxResult
            ' OR-ing AbortRetryIgnore (2) with OKCancel (1) gives 3, the YesNoCancel value, so the
            ' box offers Yes, No and Cancel. Yes turns on the graph and No leaves it off.
            ret = MsgBox(My.Resources.Res_FormReportTemplete.Res_Message3, _
                     MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel _
                      Or MsgBoxStyle.Information)

            ' キャンセルなら何もしない
            If ret = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            ShowGraph = (ret = MsgBoxResult.Yes)
        End If

        ' Both buttons stay disabled and the wait cursor shows while MakeTemplete runs, so
        ' generation cannot be started twice or the form closed mid-run.
        ButtonOK.Enabled = False
        ButtonCancel.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        ClassMakeReport.MakeTemplete(SelectedMember, FileNameD, Interval, FileNameM, ShowGraph)

        Cursor.Current = Cursors.Default

        ButtonOK.Enabled = True
        ButtonCancel.Enabled = True

        ' Focus moves to Close once generation finishes.
        ButtonCancel.Focus()

    End Sub

End Class
