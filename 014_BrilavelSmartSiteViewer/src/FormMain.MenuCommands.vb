' Connects the main window's menus and toolbar buttons to report generation, graph printing, CSV
' and Excel export, save-as, help, automatic reload, the calculation dialogs, read options and the
' graph info and settings windows. Most handlers take state the form already holds (ReaderList,
' DispMember, Builder, Graph), pass it to a dialog or helper, and then call ReReadData or OpenFile
' when the result changes what is shown. The report object, the reload timer and the two tool
' windows each live in a form field; tearing one down removes its event handlers and clears the
' field so a new one can take its place. Automatic reload is driven by timer ticks that count
' down, check idle time and post ReLoad to the UI thread. fRequestingReLoad, guarded by SyncObj,
' stops a tick from queueing a reload while an earlier request is still pending. Printing lays out
' the channel information first and gives the graph the rest of the printable area.
Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------
	' ExcelReport

    ''' <summary>
    ''' レポートオブジェクトを生成する
    ''' </summary>
    Private Sub CreateReportObject(ByVal RecFileName As String)

        ' Dropping the previous report object first unhooks its events, so an old object can no
        ' longer recolour or hide the status strip once a new file is loaded.
        DisposeReportObject()

        ExcelReport = New SmartSite.Report.ClassReport(Me, RecFileName)

        With ExcelReport
            AddHandler .AutoReportStatusChanged, AddressOf Report_StatusChanged
            AddHandler .Running, AddressOf Report_Running
            AddHandler .Completed, AddressOf Report_Completed
        End With

        ' The status event reports only changes, so the strip's visibility is synced once by hand
        ' with the state the new object starts in, and the red colour is applied at once if a
        ' report is already being made.
        Report_StatusChanged(ExcelReport, ExcelReport.IsRunning)

        If ExcelReport.IsMakingReport Then Report_Running(ExcelReport, True)

    End Sub


    ''' <summary>
    ''' レポートオブジェクトを破棄する
    ''' </summary>
    Private Sub DisposeReportObject()
        ' With no report object this does nothing; the handlers are removed before Dispose so none
        ' of them fire during or after teardown.
        If ExcelReport IsNot Nothing Then
            With ExcelReport
                RemoveHandler .AutoReportStatusChanged, AddressOf Report_StatusChanged
                RemoveHandler .Running, AddressOf Report_Running
                RemoveHandler .Completed, AddressOf Report_Completed

                .Dispose()
            End With

            ExcelReport = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The strip's visibility follows the running state. Report_Running turns it red and
    ''' Report_Completed turns it blue, so its colour shows whether a report is being made.
    ''' </summary>
    Private Sub Report_StatusChanged(ByVal sender As SmartSite.Report.ClassReport, ByVal IsRunning As Boolean)
        ToolStrip_ReportStatus.Visible = IsRunning
    End Sub

    Private Sub Report_Running(ByVal sender As SmartSite.Report.ClassReport, ByVal fAuto As Boolean)
        ToolStrip_ReportStatus.BackColor = Color.Red
    End Sub

    Private Sub Report_Completed(ByVal sender As SmartSite.Report.ClassReport)
        ToolStrip_ReportStatus.BackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' This runs when the Report menu is clicked, before its items are used. With no report object,
    ''' the auto and manual items are disabled. With one, manual is blocked while running and
    ''' make-now is offered only while running. With no report object, MenuReportAutoMake keeps its
    ''' last state and its handler returns early.
    ''' </summary>
    Private Sub MenuReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuReport.Click

        If ExcelReport Is Nothing Then
            MenuReportAuto.Enabled = False
            MenuReportManual.Enabled = False
        Else
            MenuReportAuto.Enabled = True
            MenuReportManual.Enabled = Not ExcelReport.IsRunning

            MenuReportAutoMake.Enabled = ExcelReport.IsRunning
        End If
    End Sub

    Private Sub MenuReportFormatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReportFormatFile.Click

        ' This assumes ReaderList holds at least one reader. The template dialog gets every member
        ' of the first reader plus the displayed members, and it is disposed after it closes.
        Dim f As New FormReportTemplete(ReaderList(0).GetAllMember, DispMember)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub MenuReportAutoOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReportAutoOpen.Click
        ' Each report command returns quietly when no report object exists.
        If ExcelReport Is Nothing Then Exit Sub
        ExcelReport.ShowDialogAuto()
    End Sub

    Private Sub MenuReportManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReportManual.Click
        If ExcelReport Is Nothing Then Exit Sub
        ExcelReport.ShowDialogManual()
    End Sub

    Private Sub MenuReportAutoMake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuReportAutoMake.Click

        If ExcelReport Is Nothing Then Exit Sub
        ExcelReport.MakeReport()
    End Sub

    '--------------------------------------------------------------------------
    ' 印刷


    ''' <summary>
    ''' 印刷メニュー
    ''' </summary>
    Private Sub MenuFilePrintGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFilePrintGraph.Click
        ' Nothing is printed without a graph builder.
        If Builder Is Nothing Then Exit Sub
        Try
            ' The PrintDocument is created once and reused, so the printer and page choices made
            ' in the dialog persist between prints. Because printDoc_PrintPage is bound with
            ' Handles, assigning a new document to the field connects its PrintPage event.
            If printDoc Is Nothing Then         'まだ未選択なら
                printDoc = New Drawing.Printing.PrintDocument()
                With printDoc
                    .DocumentName = "SSViewer Graph"
                    .DefaultPageSettings.Landscape = True
                End With
            End If

            With PrintDialog1
                .AllowSomePages = False
                .ShowHelp = False
                .Document = printDoc
            End With

            ' Only OK continues; cancelling leaves printDoc and its settings as they were.
            Dim dr As DialogResult = PrintDialog1.ShowDialog()

            If dr = Windows.Forms.DialogResult.OK Then
                Dim p = printDoc.DefaultPageSettings.PaperSize

                '-- 用紙情報を修正 20110111
                '最近発売の機種は正しい用紙サイズになるので、ここには来ない
                If p.Height = 1169 AndAlso p.Width = 827 Then   'A4 の寸法なのに用紙種類が A4 として返ってこない場合がある
                    ' Paper sizes are in hundredths of an inch, so 827 x 1169 is 8.27 x 11.69
                    ' inches, an A4 sheet in portrait. Setting RawKind makes the Kind test below
                    ' see A4.
                    p.RawKind = Drawing.Printing.PaperKind.A4
                End If

                ' Only A4, A3, B4 and Letter are accepted; any other paper kind shows the resource
                ' message and nothing is printed.
                Dim fOK = (p.Kind = Drawing.Printing.PaperKind.A4 Or _
                           p.Kind = Drawing.Printing.PaperKind.A3 Or _
                           p.Kind = Drawing.Printing.PaperKind.B4 Or _
                           p.Kind = Drawing.Printing.PaperKind.Letter)
                '-- 用紙情報を修正 20110111

                If fOK Then
                    printDoc.Print()
                Else
                    Dim msg = My.Resources.Res_FormMain.Res_Print_PaperSizeError
                    MsgBox(msg, MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            ' Any exception from the dialog or from Print is logged with code 900 and the document
            ' is discarded, so the next print click builds a fresh landscape document.
            SmartSite.Lib.ModuleSystem.ClassLog.OutLog("PrintDialog.ShowDialog," + ex.Message, 900)
            If printDoc IsNot Nothing Then
                printDoc.Dispose()
                printDoc = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 実際に印刷するデータを作成する
    ''' </summary>
    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDoc.PrintPage

        '--------------------------------------------------------
        '-- 印刷エリア
        '--------------------------------------------------------
        Dim iLeft As Integer = mm2inch(17)
        ' iLeft and iTop are 17 mm and 10 mm in hundredths of an inch: 17 / 0.254 = 66.9, which
        ' rounds to 67, and 10 / 0.254 = 39.4, which rounds to 39.
        Dim iTop As Integer = mm2inch(10)

        Dim W_Size, H_Size As Integer
        Dim oldW_Size As Integer
        Dim oldArea_W As Integer
        Dim Area_L, Area_T As Integer
        Dim PageSize As Size

        ' Mono leaves PrintableArea empty; the whole paper is taken then, in portrait as Windows
        ' gives the printable area here.
        Dim PrintableArea As RectangleF = printDoc.DefaultPageSettings.PrintableArea
        If PrintableArea.IsEmpty Then PrintableArea = New RectangleF(0, 0, printDoc.DefaultPageSettings.PaperSize.Width, printDoc.DefaultPageSettings.PaperSize.Height)

        ' Both extents lose one unit and the origin moves in by one, which keeps drawing one unit
        ' inside the printable rectangle. oldArea_W takes the printable width and oldW_Size its
        ' height; the landscape branch below swaps their roles.
        oldArea_W = CInt(PrintableArea.Width) - 1
        oldW_Size = CInt(PrintableArea.Height) - 1

        Area_L = 1 + CInt(PrintableArea.X)
        Area_T = 1 + CInt(PrintableArea.Y)

        '--------------------------------------------------------
        '-- 印刷情報
        '--------------------------------------------------------

        Dim p As Graphics = e.Graphics

        'CH設定を印刷するとともに、印字量を返す
        Dim Area_P As Integer = FormGraph.PrintCHInfo(p, printDoc.DefaultPageSettings.Landscape, _
                                                printDoc.DefaultPageSettings.Color, _
                                                Area_L, Area_T, iLeft, iTop)

        ' Area_L2 is the amount PrintCHInfo reports as printed, plus 5 mm (20 units). Area_W2 is
        ' the 67-unit left margin less the printable origin, so with Area_L = 1 it is 66. Both are
        ' clamped at zero.
        Dim Area_L2 As Integer = Area_P + mm2inch(5)
        If Area_L2 < 0 Then Area_L2 = 0
        Dim Area_W2 As Integer = iLeft - Area_L
        If Area_W2 < 0 Then Area_W2 = 0
        ' OffsetH is a fixed 80 units taken off H_Size in addition to Area_L2.
        Dim OffsetH As Integer = 80

        ' Worked example with the 827 x 1169 fallback area in landscape: oldArea_W = 826,
        ' oldW_Size = 1168 and Area_W2 = 66. If PrintCHInfo returns 300, then Area_L2 = 320,
        ' H_Size = 826 - 320 - 80 = 426, W_Size = 1168 - 66 = 1102 and PageSize = 1168 x 826. The
        ' portrait branch uses the same terms with width and height exchanged.
        If printDoc.DefaultPageSettings.Landscape Then
            H_Size = oldArea_W - Area_L2 - OffsetH
            W_Size = oldW_Size - Area_W2
            PageSize = New Size(oldW_Size, oldArea_W)
        Else
            H_Size = oldW_Size - Area_L2 - OffsetH
            W_Size = oldArea_W - Area_W2
            PageSize = New Size(oldArea_W, oldW_Size)
        End If

        ' When Area_L2 plus the offsets exceed the available extent, the size falls back to 100
        ' mm, which is 394 units.
        If H_Size < 0 Then H_Size = mm2inch(100)
        If W_Size < 0 Then W_Size = mm2inch(100)

        ' Builder.Print receives Area_W2 and Area_L2 in that order, the whole page size and the
        ' graph size. Output stays on one page because e.HasMorePages is left at its default
        ' False.
        Builder.Print(p, Area_W2, Area_L2, PageSize, _
                 New Size(W_Size, H_Size))

        ' The page's Graphics belongs to the print controller, which ends the page with it.
    End Sub

    ''' <summary>
    ''' The result is in hundredths of an inch, the unit of PrintDocument page settings, rounded by
    ''' CInt (banker's rounding at .5). For example, 5 mm gives 19.69, which rounds to 20.
    ''' </summary>
    Private Function mm2inch(ByVal mm As Single) As Integer
        Return CInt(mm / 0.254F)
    End Function

    '--------------------------------------------------------------------------
    '

    Private Sub MenuFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFile.DropDownOpened

        ' This runs when the File menu drops down; with no active child, both A/B export items
        ' keep their last state. Children tagged "alarm" disable the A/B CSV and Excel exports,
        ' leaving only the "All" variants.
        Dim f = ActiveMdiChild
        If f Is Nothing Then Exit Sub

        Dim fEnabled = f.Tag.ToString <> "alarm"
        MenuFileCsvAB.Enabled = fEnabled
        MenuFileExcelAB.Enabled = fEnabled

    End Sub


    ''' <summary>
    ''' The "All" items pass True as fAll and the "AB" items pass False. Only
    ''' FormTable.SaveCSVOrExcel receives fAll; the alarm export paths take no such argument.
    ''' </summary>
    Private Sub MenuFileCsvAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileCsvAll.Click
        OutCSV(True)
    End Sub

    Private Sub MenuFileCsvAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileCsvAB.Click
        OutCSV(False)
    End Sub

    Private Sub MenuFileExcelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileExcelAll.Click
        OutExcel(True)
    End Sub

    Private Sub MenuFileExcelAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileExcelAB.Click
        OutExcel(False)
    End Sub

    Private Sub OutCSV(ByVal fAll As Boolean)

        ' Static keeps the last chosen name for this form instance across calls, so the next
        ' dialog reopens in that folder with that name.
        Static strSaveCSVName As String = ""

        Dim f = ActiveMdiChild
        If f Is Nothing Then Exit Sub


        Dim dlg = New SaveFileDialog
        With dlg
            .AddExtension = True
            .CheckFileExists = False
            .CheckPathExists = True
            .CreatePrompt = False
            .OverwritePrompt = True
            .DefaultExt = "csv"
            .Filter = My.Resources.Res_FormMain.Res_SaveCSV_FileDialog_Filter
            .Title = My.Resources.Res_FormMain.Res_SaveCSV_FileDialog_Title

            ' A remembered path whose folder no longer exists, or which makes GetDirectoryName
            ' throw, falls back to DataPath. The first call always starts in DataPath.
            If strSaveCSVName <> "" Then
                Try
                    If IO.Directory.Exists(IO.Path.GetDirectoryName(strSaveCSVName)) = True Then
                        .InitialDirectory = IO.Path.GetDirectoryName(strSaveCSVName)
                        .FileName = IO.Path.GetFileName(strSaveCSVName)
                    Else
                        .InitialDirectory = SmartSite.Lib.ModuleSystem.DataPath
                    End If
                Catch ex As Exception
                    .InitialDirectory = SmartSite.Lib.ModuleSystem.DataPath
                End Try
            Else
                .InitialDirectory = SmartSite.Lib.ModuleSystem.DataPath
            End If

        End With

        Dim dr = dlg.ShowDialog()
        ' The name is stored before the result is checked, so even a cancelled dialog changes what
        ' the next one shows.
        strSaveCSVName = dlg.FileName
        dlg.Dispose()

        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Repainting first clears the area left by the closed dialog before the wait cursor
        ' appears for the save.
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor

        Dim fOK As Boolean

        ' Alarm children save through FormAlarm. All other children save through FormTable with
        ' False as the second argument, while OutExcel passes True.
        If f.Tag.ToString = "alarm" Then
            fOK = FormAlarm.SaveCSV(strSaveCSVName)
        Else
            fOK = FormTable.SaveCSVOrExcel(strSaveCSVName, False, fAll)
        End If

        Cursor.Current = Cursors.Default
        ' On success the file path is shown between two resource strings; a failed save shows
        ' nothing here.
        If fOK Then
            Dim msg = My.Resources.Res_Common.Res_File + vbCrLf + vbCrLf + strSaveCSVName + vbCrLf + vbCrLf + My.Resources.Res_FormMain.Res_SaveCSV_Success2
            MsgBox(msg, MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub OutExcel(ByVal fAll As Boolean)

        ' The user must answer Yes before anything is written; any other answer leaves without
        ' making a file.
        Dim dr As MsgBoxResult = MsgBox(My.Resources.Res_FormMain.Res_PasteInExcel_1 + vbCrLf + vbCrLf + My.Resources.Res_FormMain.Res_PasteInExcel_2, MsgBoxStyle.Information + MsgBoxStyle.YesNo)

        If dr <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Dim f = ActiveMdiChild
        If f Is Nothing Then Exit Sub

        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor

        Dim fOK As Boolean
        Dim strTmpName As String
        ' The data goes to a randomly named file in the system temp folder with ".csv" appended,
        ' so each export gets a new name.
        strTmpName = System.IO.Path.GetTempPath

        strTmpName = strTmpName + System.IO.Path.GetRandomFileName + ".csv"

        ' Alarm children use FormAlarm.ExcelOut; the rest use FormTable.SaveCSVOrExcel with True
        ' as the second argument.
        If f.Tag.ToString = "alarm" Then
            fOK = FormAlarm.ExcelOut(strTmpName)
        Else
            fOK = FormTable.SaveCSVOrExcel(strTmpName, True, fAll)
        End If

        Cursor.Current = Cursors.Default

    End Sub


    '--------------------------------------------------------------------------
    ' 上書き保存

    ''' <summary>
    ''' メニュー：上書き保存
    ''' </summary>
    Private Sub MenuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileSave.Click

        ' Save opens the same save-as dialog, with the member selection left at its default.
        OpenDialogSaveAsHrp2()
    End Sub

    ''' <summary>
    ''' hrp2形式の名前を付けて保存ダイアログを開く
    ''' </summary>
    ''' <param name="fDispMemberOnly">表示項目をデフォルト選択に</param>
    Private Sub OpenDialogSaveAsHrp2(Optional ByVal fDispMemberOnly As Boolean = False)

        Dim Start As Date
        Dim Stop_ As Date
        ' The dialog gets the start and stop dates filled in by GetStartStopDate, together with
        ' all readers and the displayed members.
        GetStartStopDate(Start, Stop_)

		Dim Dlg As DialogSaveAsHrp2 = New DialogSaveAsHrp2(ReaderList, DispMember, Start, Stop_)
        If fDispMemberOnly Then
            Dlg.SetSelectOnlyDisplayMember()
        End If

        ' FileName stays Nothing unless the dialog returns OK, and SavedFileName is read before
        ' Dispose.
        Dim FileName As String = Nothing
		If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
			FileName = Dlg.SavedFileName
		End If
		Dlg.Dispose()

		If FileName IsNot Nothing Then

            ' Graph settings are captured only when a builder exists; otherwise Nothing is passed
            ' to SavePrevViewForSaveAs with the members, span and start. The saved file is then
            ' opened without messages.
            Dim gs As SmartSite.Graph.SaveGraphSetting = Nothing
            If Builder IsNot Nothing Then
                gs = Builder.SaveGraph()
            End If

            ClassView.SavePrevViewForSaveAs(gs, DispMember, DispSpan, DispFrom, FileName)

            OpenFile(FileName, OpenFlags.NoMsg)

        End If
    End Sub

    '--------------------------------------------------------------------------
    ' ヘルプ

    ''' <summary>
    ''' ヘルプメニュー
    ''' </summary>
    Private Sub MenuHelp_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelp_Help.Click

        'ヘルプがあるか？
        Dim strHelpName As String
        ' The help file is looked for under HomePathYen. If it is missing, the error shows its
        ' path and the method stops before the help object is created.
        strHelpName = SmartSite.Lib.ModuleSystem.HomePathYen + "LR5000J.chm"

        If System.IO.File.Exists(strHelpName) = False Then
            MsgBox(String.Format(My.Resources.Res_FormMain.Res_HelpOpenError1, strHelpName), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The help object is built once, from AppPathYen, and kept for later clicks. Any exception
        ' from ShowHelp becomes the second error message.
        If LR5000Help Is Nothing Then
            LR5000Help = New LR5000.Lib.LR5000Help(SmartSite.Lib.ModuleSystem.AppPathYen)
        End If

        Try
            Me.LR5000Help.ShowHelp(LR5000.Lib.LR5000Help.UtilityScreenKind.Viewer)

        Catch ex As Exception
            MsgBox(My.Resources.Res_FormMain.Res_HelpOpenError2, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' メニュー：バージョン情報を見る（2014/04/16 にて追加）
    ''' </summary>
    Private Sub MenuHelp_VersionInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelp_VersionInfo.Click
        ' The about box is shown modally and disposed after it closes.
        Dim dlg = New FormAbout
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    '--------------------------------------------------------------------------
    '  オートリロード

    ''' <summary>
    ''' メニュー：オートリロード設定
    ''' </summary>
    Private Sub MenuFileReLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileReLoad.Click

        ' The dialog starts from the current setting. On OK the new setting is stored, the
        ' countdown restarts from its interval, and the last-operation time is reset so the idle
        ' wait begins again. Cancel changes nothing.
        Dim Dlg As DialogAutoReLoad = New DialogAutoReLoad(SysMain.AutoReLoadSetting)

        If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SysMain.AutoReLoadSetting = Dlg.GetSetting
            IntervalCount = SysMain.AutoReLoadSetting.IntervalSecond
            SetOperationDate()
        End If
        Dlg.Dispose()
    End Sub


    ''' <summary>
    ''' オートリロードを初期化する
    ''' </summary>
    ''' <remarks>SetView が呼ばれた後に実施</remarks>
    Private Sub InitAutoReLoad()

        'カウントを再初期化
        IntervalCount = SysMain.AutoReLoadSetting.IntervalSecond

        '最終操作日時を初期化
        SetOperationDate()

        ' Each TimeArrived tick takes one from IntervalCount, which was just reset along with the
        ' idle reference before the timer is created.
        ReLoadTimer = New SmartSite.Lib.ClassConstTimer2(SmartSite.Lib.ClassConstTimer2.EnumMode.Interval, 1, Nothing)
        AddHandler ReLoadTimer.TimeArrived, AddressOf ReLoadTimer_TimeArrived
    End Sub

    Private Sub DisposeAutoReLoad()

        ' With no timer this returns at once. The handler is removed before Dispose so no further
        ' tick reaches the form.
        If ReLoadTimer Is Nothing Then Exit Sub

        RemoveHandler ReLoadTimer.TimeArrived, AddressOf ReLoadTimer_TimeArrived
        ReLoadTimer.Dispose()
        ReLoadTimer = Nothing
    End Sub

    Private Sub SetOperationDate()
        ' LastOperationDate is the reference point for the idle check in ReLoadTimer_TimeArrived.
        LastOperationDate = Now
    End Sub


    Private Sub ReLoadTimer_TimeArrived(ByVal sender As SmartSite.Lib.ClassConstTimer2)

        'アラーム更新ファイルがあれば削除して、条件チェックなしでリロードする
        Dim strFile = System.IO.Path.Combine(SmartSite.Lib.ModuleSystem.HomePath, "AlarmRefresh.tmp")

        ' The marker file forces a reload on this tick, skipping the enabled, countdown and idle
        ' checks; a failure to delete it is ignored.
        If System.IO.File.Exists(strFile) Then
            Try
                System.IO.File.Delete(strFile)
            Catch ex As Exception
            End Try
        Else
            Dim s As ClassSSVSetting.ClassAutoReLoadSetting = SysMain.AutoReLoadSetting

            ' While auto reload is disabled, the countdown is frozen and ticks do nothing.
            If s.Enabled = False Then Exit Sub

            '残り秒数をデクリメント
            IntervalCount -= 1

            '残り秒数が0より大きい場合は何もしない
            If IntervalCount > 0 Then Exit Sub

            '残り秒数をリセット
            IntervalCount = s.IntervalSecond


            '非操作時間のチェック
            Dim t As TimeSpan = Now - LastOperationDate

            ' Example with IntervalSecond = 3 and NoOperationSecond = 60: the ticks leave 2, then
            ' 1, then 0. At 0 the count is reset to 3 and the idle time is tested. If the last
            ' operation was 20 s ago, the tick exits and the next test comes three ticks later.
            ' Only 60 s or more of idle time lets it through.
            If t.TotalSeconds < SysMain.AutoReLoadSetting.NoOperationSecond Then Exit Sub
        End If


        ' The flag is read and set under SyncObj, so a tick cannot queue a second reload while one
        ' is still waiting or running; ReLoad clears the flag when it finishes.
        SyncLock SyncObj
            If fRequestingReLoad = True Then Exit Sub
            fRequestingReLoad = True
        End SyncLock

        '全てのチェックを満たした場合は実行

        Dim d1 As New SysMain.Delegate_ArgumentIsBoolean _
            (AddressOf ReLoad)

        ' BeginInvoke posts ReLoad(False) to the form's UI thread and returns without waiting, so
        ' the tick handler never blocks on the reload.
        Me.BeginInvoke(d1, New Object() {False})
    End Sub

    Private Sub ToolStrip_OriginalButton1_ClickButtonEvent() Handles ToolStrip_OriginalButton1.ClickButtonEvent
        ' The toolbar reload runs at once with fManual True and skips the timer's flag check,
        ' though ReLoad still clears the flag at the end.
        ReLoad(True)
    End Sub

    Private Sub ReLoad(ByVal fManual As Boolean)

        '各ファイルの日付情報を更新
        For Each r In ReaderList
            ' Each reader's date info is refreshed first, so the oldest and newest dates include
            ' data written since the last read.
            r.RefreshDateInfo()
        Next

        Dim OldestDate As Date = GetOldestDate(ReaderList)
        Dim NewestDate As Date = GetNewestDate(ReaderList)

        ' The standard date is recomputed from the new range and the current start and span. The
        ' range control is then reinitialised with all five values before the data is reread.
        StandardDate = CalcNewestStandardDate(OldestDate, NewestDate, DispFrom, DispSpan)
        ToolStrip_ViewRange1.InitDate(OldestDate, NewestDate, StandardDate, DispFrom, DispSpan)


        ReReadData(fManual)  '再読込＆再描画

        '-- roop防止
        SyncLock SyncObj
            ' Clearing the flag only after ReReadData returns stops any tick arriving before then
            ' from queueing another reload.
            fRequestingReLoad = False
        End SyncLock

    End Sub


    '--------------------------------------------------------------------------
    ' 項目追加

    ''' <summary>
    ''' 表示項目に追加して再読込する
    ''' </summary>
    ''' <param name="r">追加する項目</param>
    Private Sub AddReadData(ByVal r As SmartSite.Data.ClassRecMember)
        ' The calculation dialogs call this with each new result, and Nothing is ignored. The
        ' member is appended, so its index is DispMember.Count - 1; it is made visible on the
        ' active axis before a manual reread.
        If r Is Nothing Then Exit Sub
        DispMember.Add(r)
        ' The new channel is drawn on the active axis.
        If Builder IsNot Nothing Then Builder.Axis(Builder.ActiveAxisIndex).CHVisible(DispMember.Count - 1) = True
        ReReadData(True)
    End Sub


    '--------------------------------------------------------------------------
    ' 計算

    Private Function GetReaderHrp2() As SmartSite.Data.IDataReader
        ' Calculation needs exactly one open reader of the hrp2 type. Two files, or one file of
        ' another type, give Nothing, and every calculation menu then does nothing.
        If ReaderList.Count = 1 AndAlso TypeOf ReaderList(0) Is SmartSite.Data.ClassDataReaderHrp2 Then
            Return ReaderList(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 統計処理ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcScaling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcScaling.Click
        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        ' Like most calculation dialogs, this one receives AddReadData so its result can be added
        ' as a displayed member. DialogElectricBill and DialogOperatingRatio are not given it.
        Dim Dlg As New DialogScaling(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' 消費電力量ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcPower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcPower.Click
        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As New DialogPower(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    '''  電力料金ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcBill.Click
        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        ' With no callback passed, this dialog cannot add members to the display.
        Dim Dlg As New DialogElectricBill(Rd, Graph, DispMember)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' 稼働率ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcOperatingRatio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcOperatingRatio.Click
        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As DialogOperatingRatio = New DialogOperatingRatio(Rd, Graph, DispMember)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' 積算ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcInteg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcInteg.Click

        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As DialogInteg = New DialogInteg(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' 露点温度ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcDewPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcDewPoint.Click
        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As DialogDewPoint = New DialogDewPoint(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' ｃｈ間演算ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcCHCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcCHCalc.Click

        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As New DialogChCalc(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' 上限下限補正ダイアログを開く
    ''' </summary>
    Private Sub MenuCalcOverCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCalcOverCorrect.Click

        Dim Rd As SmartSite.Data.IDataReader = GetReaderHrp2()
        If Rd Is Nothing Then Exit Sub

        Dim Dlg As DialogOverCorrect = New DialogOverCorrect(Rd, Graph, DispMember, AddressOf AddReadData)
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub


    '--------------------------------------------------------------------------
    ' ツール

    ''' <summary>
    ''' 積算で読み込む
    ''' </summary>
    Private Property ReadWithIntegrating() As Boolean

    ''' <summary>
    ''' 表示フィルタなしで読み込む
    ''' </summary>
    Private Property NotUseDispSetting() As Boolean

    ''' <summary>
    ''' 表示設定に応じた読込
    ''' </summary>
    Private ReadOnly Property ReadForDisplay() As Boolean
        Get
            ' ReadForDisplay is True unless NotUseDispSetting is set; both auto-properties start
            ' as False.
            Return (Not Me.NotUseDispSetting)
        End Get
    End Property

    ''' <summary>
    ''' メニュー：オプション
    ''' </summary>
    Private Sub MenuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToolOption.Click
        ' fReRead records whether either option changed, so one reread covers both changes, and an
        ' unchanged OK or a Cancel rereads nothing.
        Dim fReRead As Boolean = False

        Dim Dlg As New DialogOption()
        With Dlg
            .ReadWithIntegrating = Me.ReadWithIntegrating
			.NotUseDispSetting = Me.NotUseDispSetting

            If .ShowDialog = DialogResult.OK Then
                If .ReadWithIntegrating <> Me.ReadWithIntegrating Then
                    Me.ReadWithIntegrating = .ReadWithIntegrating
                    fReRead = True
                End If

				If .NotUseDispSetting <> Me.NotUseDispSetting Then
					Me.NotUseDispSetting = .NotUseDispSetting
					fReRead = True
				End If
			End If
		End With

        If fReRead Then ReReadData(True)
    End Sub

    '--------------------------------------------------------------------------
    ' ツールバー

    Private Sub ToolStripLR5000Open_Click() Handles ToolStripLR5000Open.ClickButtonEvent
        ' Passing Nothing leaves the choice of file to OpenFile, with no flags.
        OpenFile(Nothing, OpenFlags.None)
    End Sub


    Private Sub ToolStripLR5000Select_Click() Handles ToolStripLR5000Select.ClickButtonEvent
        ' IIf returns Object, converted here to OpenFlags: RelativeMode when the graph is in
        ' relative mode, otherwise 0 (None). OpenData gets a new list holding the same readers, so
        ' changes to that list leave ReaderList as it is.
        Dim Flags As OpenFlags = IIf(Graph.IsRelativeMode, OpenFlags.RelativeMode, 0)
        OpenData(New List(Of SmartSite.Data.IDataReader)(ReaderList), Flags, False, "")
    End Sub

    Private Sub ToolStripLR5000Print_Click() Handles ToolStripLR5000Print.ClickButtonEvent
        ' This reuses the print menu handler, which reads neither argument.
        MenuFilePrintGraph_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripLR5000Info_Click() Handles ToolStripLR5000Info.ClickButtonEvent

        ' Only one info window exists at a time; a second click brings the open one forward.
        If Builder Is Nothing Then Exit Sub
        If GraphInfo IsNot Nothing Then
            GraphInfo.Select()
            Exit Sub
        End If

        GraphInfo = New FormGraphInfo(Builder, Graph)

        With GraphInfo
            AddHandler .FormClosing, AddressOf GraphInfo_FormClosing
            AddHandler .FormClosed, AddressOf GraphInfo_FormClosed

            .Owner = Me

            'ウィンドウ位置の決定
            Dim LocationSaveData As Point = SysMain.FormMDISetting.GraphInfoLocation
            Dim SizeSaveData As Size = SysMain.FormMDISetting.GraphInfoSize
            ' A saved location of (0,0) is treated as unset. In that case, or when CanUseLocation
            ' rejects the saved rectangle, the window goes to the main form's left edge with its
            ' bottom level with the main form's bottom.
            If LocationSaveData = New Point(0, 0) OrElse Not CanUseLocation(LocationSaveData, SizeSaveData) Then
                .Left = Me.Left
                .Top = Me.Top + Me.Height - .Height
            Else
                .Location = LocationSaveData
                .Size = SizeSaveData
            End If

            .Show()
        End With
    End Sub

    Private Sub GraphInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        With SysMain.FormMDISetting
            ' The position and size are saved while the window still exists, so the next open
            ' restores them.
            .GraphInfoLocation = GraphInfo.Location
            .GraphInfoSize = GraphInfo.Size
        End With
    End Sub

    Private Sub GraphInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        ' The handlers are removed and the field is cleared, so the next toolbar click builds a
        ' fresh window.
        RemoveHandler GraphInfo.FormClosing, AddressOf GraphInfo_FormClosing
        RemoveHandler GraphInfo.FormClosed, AddressOf GraphInfo_FormClosed

        GraphInfo = Nothing
    End Sub

    ''' <summary>
    ''' ウィンドウ表示位置が画面内にあるか？
    ''' </summary>
    ''' <param name="Location">表示位置</param>
    ''' <param name="Size">ウィンドウサイズ</param>
    ''' <returns>True = 表示可能, False = 表示不可</returns>
    Private Function CanUseLocation(ByVal Location As Point, ByVal Size As Size) As Boolean

        'ウィンドウ情報をメインウィンドウが有る画面のワーキングエリア内に修正
        Dim MyWorkingArea As Rectangle = Screen.GetWorkingArea(Me)
        ' Example: with a working area of 0,0,1920,1040 and a window at (1900,100) sized 300 x
        ' 200, the overlap is 20 x 200; 20 is under 75, so the result is False. A rectangle fully
        ' off the working area gives an empty overlap and also False.
        Dim R As New Rectangle(Location, Size)
        Dim RInMyArea As Rectangle = Rectangle.Intersect(MyWorkingArea, R)
        If RInMyArea.Height < 75 OrElse RInMyArea.Width < 75 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' ビューウィンドウを閉じる
    ''' </summary>
    ''' <remarks>
    ''' アプリケーションが終了される時に呼ばれる
    ''' </remarks>
    Private Sub CloseGraphSetting()

        ' After Close, each window's FormClosed handler clears its own field.
        If GraphSetting IsNot Nothing Then
            GraphSetting.Close()
        End If
        If GraphInfo IsNot Nothing Then
            GraphInfo.Close()
        End If
    End Sub

    Private Sub ToolStripLR5000Graph_Click() Handles ToolStripLR5000Graph.ClickButtonEvent

        If Builder Is Nothing Then Exit Sub

        If GraphSetting IsNot Nothing Then

            GraphSetting.Select()
            Exit Sub
        End If

        GraphSetting = New FormGraphSetting2(Builder, Graph)

        With GraphSetting

            AddHandler .FormClosing, AddressOf GraphSetting_FormClosing
            AddHandler .FormClosed, AddressOf GraphSetting_FormClosed

            .Owner = Me

            'ウィンドウ位置の決定
            Dim LocationSaveData As Point = SysMain.FormMDISetting.GraphSettingLocation
            ' Only the location is saved for this window, and its size stays its own. An unset or
            ' unusable position puts it against the main form's top-right corner.
            If LocationSaveData = New Point(0, 0) OrElse Not CanUseLocation(LocationSaveData, .Size) Then
                .Left = Me.Left + Me.Width - .Width
                .Top = Me.Top
            Else
                .Location = LocationSaveData
            End If

            .Show()

        End With
    End Sub


    Private Sub GraphSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' The location is read while the window is still open, for the next one to reuse.
        SysMain.FormMDISetting.GraphSettingLocation = GraphSetting.Location
    End Sub

    Private Sub GraphSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        RemoveHandler GraphSetting.FormClosing, AddressOf GraphSetting_FormClosing
        RemoveHandler GraphSetting.FormClosed, AddressOf GraphSetting_FormClosed

        GraphSetting = Nothing
    End Sub

    ''' <summary>
    ''' The values are distinct powers of two, so they combine with Or into one OpenFlags value, and
    ''' 0 means no options.
    ''' </summary>
    Private Enum OpenFlags
        None = 0
        NoMsg = 1
        AllMemberSelect = 2
        AllSpan = 4
        RelativeMode = 8
        TableTop = 16
        Append = 32
    End Enum

End Class
