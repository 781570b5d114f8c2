' Provides the editor for one report setting: the run switch, the daily, monthly and yearly
' template files with their sheet counts, the save folder, and the file name header and footer.
' LoadSetting copies a ClassOneReportSetting into the controls and stores the graph-name delegate.
' SaveSetting reads the controls back into a new setting and validates it, returning Nothing after
' a shared error exit. The browse buttons and drag-and-drop fill the text boxes, and only files
' passing SetTempleteFile's extension test are accepted. ButtonCheck_Click depends on LoadSetting
' having stored the delegate first.
Imports Brilavel.SmartSite.Data

Partial Friend Class ControlReport

#Region " 追加コード "  '============================================================

    ''' <summary>エラー・警告メッセージを表示するイベントハンドラー</summary>
    Public Delegate Sub CallBackSelectMe(Caller As ControlReport)
    ''' <summary>グラフ名称を取得するデリゲート</summary>
    Public Delegate Function DelegateGetRecName() As String

    ' 年報のない月報専用コントロール表示
    Public Sub SetYearlyReportDisabled()
        ' The file panel moves into the hidden yearly panel's position, so no empty gap is left
        ' where the yearly controls were.
        PanelYAll.Visible = False
        PanelFile.Location = PanelYAll.Location
        LabelXlsFile1.Text = "Y20xxMxx"
        LabelYear.Visible = False
    End Sub

    ' コンストラクタをPublicで定義していないと、デザイナビュー(左下拡大鏡)でエラー。
    Public Sub New()
        '' 2014.04.24 DPI設定に対応
        [Lib].ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ' Shift-JIS以外で、フォントがおかしくなる現象対策
        [Lib].ModuleFormTool.DefaultFontSetting(Me)
        ' This runs after InitializeComponent and the font setup, because the controls must
        ' already exist and the resource strings replace the designer's text.
        Call InitResources()
    End Sub

#End Region

    ''' <summary>表示リソースを初期化する</summary>
    Private Sub InitResources()
        CheckExec.Text = Res_ControlReport.Res_MakeReport
        CheckD.Text = Res_ControlReport.Res_DailyReportFormat
        CheckM.Text = Res_ControlReport.Res_MonthlyReportFormat
        LabelSheetD.Text = Res_ControlReport.Res_UseSheetCount
        LabelSheetM.Text = Res_ControlReport.Res_UseSheetCount
        LabelSheetY.Text = Res_ControlReport.Res_UseSheetCount

        ButtonD.Text = Res_ControlReport.Res_Reference
        ButtonM.Text = Res_ControlReport.Res_Reference
        ButtonY.Text = Res_ControlReport.Res_Reference
        ButtonFolder.Text = Res_ControlReport.Res_Reference
        LabelFolder.Text = Res_ControlReport.Res_SaveFolder
        LabelFileName.Text = Res_ControlReport.Res_SaveFileName

        ButtonCheck.Text = Res_ControlReport.Res_ConfirmationItem
        CheckCellAutoWidth.Text = Res_ControlReport.Res_CellWidthAdjustment
        CheckUseMacro.Text = Res_ControlReport.Res_PracticeFormatFile
    End Sub

#Region " 表示情報のロード、セーブ処理 "  '=========================================

    ''' <summary>レポート設定をコントロールにロードする</summary>
    Public Sub LoadSetting(_GetFunc As DelegateGetRecName, s As ClassOneReportSetting)
        ' This delegate is kept for ButtonCheck_Click; if LoadSetting was never called, that
        ' button does nothing.
        GetFunc = _GetFunc
        With s
            CheckExec.Checked = .Enabled

            TextHeader.Text = .FileNameHeader
            TextFooter.Text = .FileNameFooter
            TextFolder.Text = .SaveFolder
            CheckUseMacro.Checked = .MacroEnabled
            CheckCellAutoWidth.Checked = .AutoCellWidth

            TextD.Text = .Daily.FileName
            CheckD.Checked = .Daily.Enabled
            Try
                ' The stored count is one-based and the combo index is zero-based, so a count of 3
                ' selects index 2. A count beyond the list's items throws, and the catch falls
                ' back to index 0, which is one sheet.
                ComboD.SelectedIndex = .Daily.SheetCount - 1
            Catch ex As Exception
                ComboD.SelectedIndex = 0
            End Try
            TextM.Text = .Monthly.FileName
            CheckM.Checked = .Monthly.Enabled
            Try
                ComboM.SelectedIndex = .Monthly.SheetCount - 1
            Catch ex As Exception
                ComboM.SelectedIndex = 0
            End Try
            TextY.Text = .Yearly.FileName
            CheckY.Checked = .Yearly.Enabled
            Try
                ComboY.SelectedIndex = .Yearly.SheetCount - 1
            Catch ex As Exception
                ComboY.SelectedIndex = 0
            End Try

        End With
    End Sub

    ''' <summary>コントロールからレポート設定を取得する</summary>
    Public Function SaveSetting(Func As CallBackSelectMe) As ClassOneReportSetting
        Dim ctl As Control
        Dim lstFileName As List(Of String)
        Dim msg As String = Nothing

        ' エラーチェックOK (レポート出力＝OFF)
        Dim s As New ClassOneReportSetting

        With s
            .Enabled = CheckExec.Checked

            ' The header and footer keep their spaces, while the folder and template paths below
            ' are trimmed.
            .FileNameHeader = TextHeader.Text ' trimしない
            .FileNameFooter = TextFooter.Text ' trimしない
            .SaveFolder = Trim(TextFolder.Text)
            .AutoCellWidth = CheckCellAutoWidth.Checked
            .MacroEnabled = CheckUseMacro.Checked

            .Daily.FileName = Trim(TextD.Text)
            .Daily.Enabled = CheckD.Checked
            ' This is the inverse of LoadSetting, so index 2 is saved as 3 sheets. A combo with no
            ' selection (index -1) saves 0.
            .Daily.SheetCount = ComboD.SelectedIndex + 1

            .Monthly.FileName = Trim(TextM.Text)
            .Monthly.Enabled = CheckM.Checked
            .Monthly.SheetCount = ComboM.SelectedIndex + 1

            .Yearly.FileName = Trim(TextY.Text)
            .Yearly.Enabled = CheckY.Checked
            .Yearly.SheetCount = ComboY.SelectedIndex + 1
        End With
        ' With output switched off, the setting is returned once the fields are read. Nothing
        ' is checked and the callback is not invoked.
        If Not CheckExec.Checked Then Return s

        ' エラーチェック
        If Not [Lib].ModuleString.IsNullOrEmpty(s.FileNameHeader) _
        AndAlso Not [Lib].ModuleString.CheckFileNameString(s.FileNameHeader, False, msg) Then
            ' NG!
            ctl = TextHeader
        ElseIf Not [Lib].ModuleString.IsNullOrEmpty(s.FileNameFooter) _
        AndAlso Not [Lib].ModuleString.CheckFileNameString(s.FileNameFooter, False, msg) Then
            ' NG!
            ctl = TextFooter
        ElseIf Not s.Daily.Enabled AndAlso Not s.Monthly.Enabled AndAlso Not s.Yearly.Enabled Then
            ' The checks run in order: header, then footer, then at least one format, then the
            ' folder and the files. This branch is reached only when both name parts are valid but
            ' all three formats are off. No control is focused.
            msg = Res_ControlReport.Res_Message1
            ctl = Nothing
        Else
            Try
                ' The folder is checked before any template. Each failure jumps straight to the
                ' shared exit, so only the first problem is reported.
                If s.SaveFolder = String.Empty OrElse Not IO.Directory.Exists(s.SaveFolder) Then
                    msg = Res_ControlReport.Res_Message2
                    ctl = ButtonFolder
                    GoTo lblErrReturn
                End If

                ' A disabled format is never checked, so a stale or empty path for it is accepted.
                If s.Daily.Enabled AndAlso (s.Daily.FileName = String.Empty OrElse Not IO.File.Exists(s.Daily.FileName)) Then
                    msg = Res_ControlReport.Res_Message3
                    ctl = ButtonD
                    GoTo lblErrReturn
                End If

                If s.Monthly.Enabled AndAlso (s.Monthly.FileName = String.Empty OrElse Not IO.File.Exists(s.Monthly.FileName)) Then
                    msg = Res_ControlReport.Res_Message4
                    ctl = ButtonM
                    GoTo lblErrReturn
                End If

                If s.Yearly.Enabled AndAlso (s.Yearly.FileName = String.Empty OrElse Not IO.File.Exists(s.Yearly.FileName)) Then
                    ' Unlike the other messages, this one is a literal and is not taken from the
                    ' resources.
                    msg = "年報フォーマットファイルが無効または存在しません。再度設定してください。"
                    ctl = ButtonY
                    GoTo lblErrReturn
                End If
            Catch ex As Exception
                ' Any exception from the file-system checks is reported with one generic message
                ' and no focus.
                msg = Res_ControlReport.Res_Message5
                ctl = Nothing
                GoTo lblErrReturn
            End Try

            ' エラーチェックOK
            lstFileName = New List(Of String)
            ' The list holds only the enabled templates, in daily, monthly, yearly order.
            If s.Daily.Enabled Then lstFileName.Add(s.Daily.FileName)
            If s.Monthly.Enabled Then lstFileName.Add(s.Monthly.FileName)
            If s.Yearly.Enabled Then lstFileName.Add(s.Yearly.FileName)
            ' When this check fails, msg and ctl are cleared, so the shared exit only runs the
            ' callback, with no message box from here and no focus change.
            If Not ClassExcelCheck.IsTempleteFileEnabled(lstFileName, True) Then
                msg = Nothing
                ctl = Nothing
            Else
                Return s
            End If
        End If

' This is the shared failure exit. It calls the callback first, then shows the message, then
' focuses the control, and it always returns Nothing, which callers treat as failure.
lblErrReturn:
        If Func IsNot Nothing Then Func(Me)
        ' 警告メッセージ
        If msg IsNot Nothing Then MsgBox(msg, MsgBoxStyle.Exclamation)
        If ctl IsNot Nothing Then ctl.Focus()

        Return Nothing
    End Function

#End Region

#Region " ボタン・テキストボックス他ハンドラー "  '=========================================

    Private Sub ButtonFolder_Click(sender As Object, e As EventArgs) _
    Handles ButtonFolder.Click
        ' The dialog opens at the current folder text, and the text changes only when OK is
        ' pressed.
        Dim d As New FolderBrowserDialog()
        With d
            .SelectedPath = TextFolder.Text
            .ShowNewFolderButton = True
            .Description = Res_ControlReport.Res_Message6
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                TextFolder.Text = .SelectedPath
            End If
        End With
        d.Dispose()
    End Sub

    Private Sub ButtonD_Click(sender As Object, e As EventArgs) _
    Handles ButtonD.Click, ButtonM.Click, ButtonY.Click
        ' 選択されたコントロールで分岐
        Dim box As TextBox
        ' One handler serves three buttons, and the sender picks the target box. Any sender other
        ' than ButtonD or ButtonM falls through to TextY.
        If sender Is ButtonD Then
            box = TextD
        ElseIf sender Is ButtonM Then
            box = TextM
        Else
            box = TextY
        End If

        Dim d As New OpenFileDialog
        With d
            .Filter = Res_ControlReport.Res_Template
            .Title = Res_ControlReport.Res_ReportFormatFileSelect
            ' The current path is preloaded, so the dialog reopens on the file already chosen.
            .FileName = box.Text
        End With
        If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SetTempleteFile(box, d.FileName)
        End If
        d.Dispose()
    End Sub

    Private Sub SetTempleteFile(Text As TextBox, XltFile As String)
        ' テンプレートファイルに入っているか？
        Dim s As String = IO.Path.GetExtension(XltFile)
        ' String.Compare returns 0 on a case-insensitive match, and a nonzero result converts to
        ' True. The condition is therefore True only when the extension matches none of the three.
        ' For example, ".XLTX" compares 0 against ".xLtx", so the path is taken; ".xlsx" matches
        ' none and is silently ignored.
        If String.Compare(".xLt", s, True) AndAlso _
           String.Compare(".xLtx", s, True) AndAlso _
           String.Compare(".xLtm", s, True) Then
            ' NG!!
        Else
            Text.Text = XltFile
        End If
    End Sub

#End Region

#Region " テキストボックスＤ＆Ｄ処理 "  ''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub TextBox_DragEnter(sender As Object, e As DragEventArgs) _
    Handles TextFolder.DragEnter, TextD.DragEnter, TextM.DragEnter, TextY.DragEnter
        ' ファイルのドラッグ＆ドロップ以外ならドロップ禁止！
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops show the copy cursor, so text or other data cannot be dropped.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox_DragDrop(sender As Object, e As DragEventArgs) _
    Handles TextFolder.DragDrop, TextD.DragDrop, TextM.DragDrop, TextY.DragDrop
        ' Only the first dropped path is used, even when several items are dropped.
        Dim fileNames() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())

        If sender Is TextFolder Then
            ' 変換できればドロップする
            Try
                ' The folder box takes the path only if it is an existing directory. Any exception
                ' simply abandons the drop.
                If Not IO.Directory.Exists(fileNames(0)) Then Exit Sub
                TextFolder.Text = fileNames(0)
            Catch ex As Exception
                Exit Sub
            End Try
        Else
            ' 変換できればドロップする
            SetTempleteFile(CType(sender, TextBox), fileNames(0))
        End If

    End Sub

#End Region

#Region " チェックボックスの追加処理など "

    ' CheckExec
    Private Sub CheckExec_CheckedChanged(sender As Object, e As EventArgs) _
    Handles CheckExec.CheckedChanged
        ' Hiding this panel hides every report option while output is off. SaveSetting still reads
        ' the hidden controls.
        Panel1.Visible = CheckExec.Checked
    End Sub
    ' 日報、月報、年報チェックボックス
    Private Sub CheckD_CheckedChanged(sender As Object, e As EventArgs) _
    Handles CheckD.CheckedChanged
        ' The format panels are disabled rather than hidden, so their values stay visible while
        ' unchecked.
        PanelD.Enabled = CheckD.Checked
    End Sub
    Private Sub CheckM_CheckedChanged(sender As Object, e As EventArgs) _
    Handles CheckM.CheckedChanged
        PanelM.Enabled = CheckM.Checked
    End Sub
    Private Sub CheckY_CheckedChanged(sender As Object, e As EventArgs) _
    Handles CheckY.CheckedChanged
        PanelY.Enabled = CheckY.Checked
    End Sub

    ' 出力確認ボタン
    Private GetFunc As DelegateGetRecName
    Private Sub ButtonCheck_Click(sender As Object, e As EventArgs) _
    Handles ButtonCheck.Click

        ' With a Nothing callback, validation still shows its message and focus, but nothing is
        ' called back. Nothing means the settings were invalid.
        Dim s As ClassOneReportSetting = SaveSetting(Nothing)
        If s Is Nothing Then Exit Sub

        ' Both the stored delegate and a non-empty graph name are required before the report
        ' object is built.
        If GetFunc Is Nothing Then Exit Sub
        Dim GraphName As String = GetFunc()
        If [Lib].ModuleString.IsNullOrEmpty(GraphName) Then Exit Sub

        Dim rep As New ClassMakeReport(GraphName)
        ' A Nothing list ends the check quietly. Otherwise the members are shown modally, and the
        ' dialog is disposed once it closes.
        Dim lst As List(Of ClassRecMember) = rep.GetUsedMember(s)
        If lst Is Nothing Then Exit Sub

        Dim d As New DialogUsedMember(lst)
        d.ShowDialog()
        d.Dispose()
    End Sub

#End Region


End Class
