Imports System.IO
Imports Brilavel.SmartSite.Data

''' <summary>
''' レポート作成ダイアログ
''' 自動（定期作成）: OKで自動作成を開始する。自動作成中はOKで終了する。
''' 手動: 作成ボタンで指定期間のレポートを作成する。
''' </summary>
Public Class DialogReport

    ''' <summary>レポートのタブの数 (ClassReportSetting.ReportList の数)</summary>
    Private Const ReportCount As Integer = 3

    ''' <summary>
    ''' The report object whose setting is edited; ButtonRecFile_Click swaps its record file and
    ''' takes the setting for the new file.
    ''' </summary>
    Private ClsRpt As ClassReport
    ''' <summary>
    ''' The setting being edited; LoadSetting pads its ReportList, SaveSetting writes into it in
    ''' place, and GetSetting returns it.
    ''' </summary>
    Private Setting As ClassReportSetting
    ''' <summary>
    ''' True for a manual make (date range, make button, dialog stays open); False for automatic
    ''' making (timing, mail, OK starts or ends the run).
    ''' </summary>
    Private fManual As Boolean
    ''' <summary>
    ''' One ControlReport per report tab, in the same order as Setting.ReportList.
    ''' </summary>
    Private Controls_Report As New List(Of ControlReport)

    Private MailManager As LibMail.ClassMailManager
    ''' <summary>
    ''' The common mail settings edited here; they reach MailManager only when OK saves them with
    ''' fMailChanged set.
    ''' </summary>
    Private MailCommon As LibMail.ClassMailSettingCommon
    ''' <summary>
    ''' This report object's mail setting, or Nothing if it has none yet; ButtonMailRef_Click
    ''' creates one when needed.
    ''' </summary>
    Private MailObject As LibMail.ClassMailManager.ClassObjectMailSetting
    ''' <summary>
    ''' Set when the mail dialog is confirmed and cleared when the record file changes; only then
    ''' does OK save the mail settings.
    ''' </summary>
    Private fMailChanged As Boolean

    ''' <param name="Report">レポートオブジェクト</param>
    ''' <param name="s">設定(クローン)。OKの時 GetSetting で返す</param>
    ''' <param name="Manual">True:手動作成　False:自動(定期作成)</param>
    Public Sub New(ByVal Report As ClassReport, ByVal s As ClassReportSetting, ByVal Manual As Boolean)
        [Lib].ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()

        ClsRpt = Report
        Setting = s
        fManual = Manual

        ' レポートのタブ（一般タブと拡張タブの間）
        For i As Integer = 1 To ReportCount
            Dim ctl As New ControlReport
            Dim page As New TabPage(Res_DialogReport.Res_Report & i.ToString)
            ' Yearly reports are turned off in every report tab.
            ctl.SetYearlyReportDisabled()
            page.Controls.Add(ctl)
            ' Inserting at i puts the report tabs at indexes 1 to 3, after the General tab at 0;
            ' SaveSetting relies on this when it selects tab i + 1.
            TabControl1.TabPages.Insert(i, page)
            Controls_Report.Add(ctl)
        Next

        [Lib].ModuleFormTool.DefaultFontSetting(Me)
        InitResources()

        MailManager = New LibMail.ClassMailManager
        MailCommon = MailManager.SettingCommon.Clone
        ' Edits go to the objects returned by Clone; MailManager.SaveSetting is called only from
        ' ButtonOK_Click.
        MailObject = MailManager.GetObjectSetting(ClsRpt)
        If MailObject IsNot Nothing Then MailObject = MailObject.Clone

        ' Runs after the report tabs exist, because LoadSetting indexes Controls_Report.
        LoadSetting()
    End Sub

    ''' <summary>ダイアログで設定したレポート設定</summary>
    Public Function GetSetting() As ClassReportSetting
        ' This is the same object that was passed in or that SetRecFile returned; in manual mode
        ' it already holds the values of the last make.
        Return Setting
    End Function

    Private Sub InitResources()
        Me.Text = Res_DialogReport.Res_MakeReportFile
        TabGeneral.Text = Res_DialogReport.Res_General
        TabExtend.Text = Res_DialogReport.Res_Extend
        LabelRecFile.Text = Res_DialogReport.Res_RecordFile
        ButtonRecFile.Text = Res_DialogReport.Res_Reference
        GroupTiming.Text = Res_DialogReport.Res_MakeReportTiming
        RadioInterval.Text = Res_DialogReport.Res_RegularInterval
        LabelHour.Text = Res_DialogReport.Res_Hour
        LabelMinute.Text = Res_DialogReport.Res_Minute
        RadioTime.Text = Res_DialogReport.Res_AssignmentTime
        LabelMakeStart.Text = Res_DialogReport.Res_MakeStartDate
        LabelMakeStop.Text = Res_DialogReport.Res_MakeStopDate
        CheckMailSend.Text = Res_DialogReport.Res_MailSend
        GroupMail.Text = Res_DialogReport.Res_MailSend
        ButtonMailRef.Text = Res_DialogReport.Res_MailRef
        LabelMailEx.Text = Res_DialogReport.Res_MailEx
        LabelReportEx.Text = Res_DialogReport.Res_ReportEx
        CheckCSV.Text = Res_DialogReport.Res_CSV
        LabelCSV1.Text = Res_DialogReport.Res_LabelCSV1
        LabelCSV2.Text = Res_DialogReport.Res_LabelCSV2
        CheckContain.Text = Res_DialogReport.Res_Contain
        LabelContain.Text = Res_DialogReport.Res_LabelContain
        LabelMessage.Text = Res_DialogReport.Res_MakeReportMessage

        ' 手動は作成期間、自動は作成タイミングとメール送信
        GroupDate.Visible = fManual
        ' Manual mode shows the date range; automatic mode shows the timing and mail groups
        ' instead.
        GroupTiming.Visible = Not fManual
        GroupMail.Visible = Not fManual
        If fManual Then
            ButtonOK.Text = Res_DialogReport.Res_Make
            ButtonCancel.Text = Res_DialogReport.Res_Close
        Else
            ' While automatic making runs, OK ends it, as ButtonOK_Click does; otherwise OK starts
            ' it.
            ButtonOK.Text = If(ClsRpt.IsRunning, Res_DialogReport.Res_Completion, Res_DialogReport.Res_Practice)
            ButtonCancel.Text = Res_DialogReport.Res_Cancel
        End If
    End Sub

    ''' <summary>設定をコントロールに表示する</summary>
    Private Sub LoadSetting()
        ' Padding to ReportCount keeps the per-tab index below inside the list; entries beyond the
        ' third are kept but not shown.
        Do While Setting.ReportList.Count < ReportCount
            Setting.ReportList.Add(New ClassOneReportSetting)
        Loop

        TextRecFile.Text = Setting.RecFile
        For i As Integer = 0 To ReportCount - 1
            ' Each tab reads the record name through GetRecName, so it sees the text box's current
            ' value and not the one at load.
            Controls_Report(i).LoadSetting(AddressOf GetRecName, Setting.ReportList(i))
        Next

        RadioTime.Checked = Setting.fConstTime
        RadioInterval.Checked = Not Setting.fConstTime
        ' Only hours and minutes of Interval are shown; its default of 1:00 shows as 1 and 0.
        NumHour.Value = Setting.Interval.Hour
        NumMinute.Value = Setting.Interval.Minute
        Dim Times As New List(Of String)
        For Each t As Date In Setting.TimeList
            ' Times appear as "HH:mm" joined by commas, e.g. "08:00,17:30", which SaveSetting
            ' parses back.
            Times.Add(t.ToString("HH:mm"))
        Next
        TextTime.Text = String.Join(",", Times.ToArray)

        CheckMailSend.Checked = Setting.MailSend
        CheckCSV.Checked = Setting.CSVOut
        ' The shared check box shows the first report's flag; SaveSetting writes its value into
        ' every report.
        CheckContain.Checked = Setting.ReportList(0).IsTopContainLastNotContain

        ' 記録のデータ期間
        Dim Reader As IDataReader = Nothing
        ' With a missing file, or Nothing from CreateDataReader, the labels show no dates and the
        ' pickers keep their values.
        If File.Exists(Setting.RecFile) Then Reader = ModuleDataReader.CreateDataReader(Setting.RecFile)
        If Reader Is Nothing Then
            LabelDataStart.Text = Res_DialogReport.Res_DataStartDate
            LabelDataStop.Text = Res_DialogReport.Res_DataStopDate
        Else
            Reader.CreateMember()
            LabelDataStart.Text = Res_DialogReport.Res_DataStartDate & " " & Reader.OldestDate.ToShortDateString
            LabelDataStop.Text = Res_DialogReport.Res_DataStopDate & " " & Reader.NewestDate.ToShortDateString
            ' A zero date leaves its picker unchanged; otherwise the pickers default to the whole
            ' days of the record.
            If Reader.OldestDate <> Nothing Then DateStart.Value = Reader.OldestDate.Date
            If Reader.NewestDate <> Nothing Then DateStop.Value = Reader.NewestDate.Date
        End If

        ' 自動作成中は終了だけ
        For Each page As TabPage In TabControl1.TabPages
            ' While automatic making runs, every tab is disabled and only the buttons act; manual
            ' dialogs stay editable.
            page.Enabled = fManual OrElse Not ClsRpt.IsRunning
        Next
    End Sub

    Private Function GetRecName() As String
        Return TextRecFile.Text
    End Function

    Private Sub SelectMe(ByVal Caller As ControlReport)
        ' A ControlReport calls this to bring its own tab forward; its Parent is the TabPage the
        ' constructor added it to.
        TabControl1.SelectedTab = CType(Caller.Parent, TabPage)
    End Sub

    ''' <summary>コントロールから設定を取り込む。エラーならメッセージを出してFalse</summary>
    Private Function SaveSetting() As Boolean
        ' Nothing is taken from the controls unless the record file exists.
        If Not File.Exists(TextRecFile.Text) Then
            [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message6, MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim List As New List(Of ClassOneReportSetting)
        Dim fEnabled As Boolean = False
        For i As Integer = 0 To ReportCount - 1
            ' Nothing from a tab stops the save; the tab gets SelectMe to show itself.
            Dim s As ClassOneReportSetting = Controls_Report(i).SaveSetting(AddressOf SelectMe)
            If s Is Nothing Then Return False
            If s.Enabled Then
                ' 保存ファイル名が同じになるレポートは作れない
                For Each o As ClassOneReportSetting In List
                    ' Each enabled report is compared with the earlier enabled ones by folder plus
                    ' header_footer, ignoring case, so "C:\R\day_a" and "c:\r\DAY_A" clash.
                    If o.Enabled AndAlso String.Compare(Path.Combine(o.SaveFolder, o.FileNameHeader & "_" & o.FileNameFooter), _
                                                         Path.Combine(s.SaveFolder, s.FileNameHeader & "_" & s.FileNameFooter), True) = 0 Then
                        ' Report i is on tab i + 1 because the General tab is at index 0.
                        TabControl1.SelectedIndex = i + 1
                        [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_SameName, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
                fEnabled = True
            End If
            ' The CSV and containment check boxes apply to every report, enabled or not.
            s.CSVOut = CheckCSV.Checked
            s.IsTopContainLastNotContain = CheckContain.Checked
            ' 自動作成は前回書き込んだ日から続ける
            s.WriteDate = If(fManual, DateStart.Value.Date, Setting.ReportList(i).WriteDate)
            List.Add(s)
        Next
        ' At least one report must be enabled.
        If Not fEnabled Then
            [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message1, MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim TimeList As New List(Of Date)
        If fManual Then
            ' A start after the stop is refused; equal dates make one day.
            If DateStart.Value.Date > DateStop.Value.Date Then
                [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message4, MsgBoxStyle.Exclamation)
                Return False
            End If
        ElseIf RadioInterval.Checked Then
            ' An interval of 0:00 is refused.
            If NumHour.Value = 0 AndAlso NumMinute.Value = 0 Then
                [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message2, MsgBoxStyle.Exclamation)
                Return False
            End If
        Else
            ' Empty pieces are dropped, so "8:00,,9:00" and a trailing comma pass; text with no
            ' times leaves the list empty, which is refused below.
            For Each s As String In TextTime.Text.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim t As Date
                ' One- and two-digit hours are accepted ("8:00" or "08:00"); seconds are not.
                If Not Date.TryParseExact(s.Trim, New String() {"H:mm", "HH:mm"}, Nothing, Globalization.DateTimeStyles.None, t) Then
                    [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message3, MsgBoxStyle.Exclamation)
                    Return False
                End If
                TimeList.Add([Lib].ToHMS(t))
            Next
            If TimeList.Count = 0 Then
                [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message3, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        ' Automatic mail needs an individual mail setting with sending on; the dialog's copy is
        ' checked, so a setting just made in the mail dialog counts before it is saved.
        If Not fManual AndAlso CheckMailSend.Checked AndAlso _
           (MailObject Is Nothing OrElse MailObject.MailSettingIndividual Is Nothing OrElse Not MailObject.MailSettingIndividual.MailSend) Then
            [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Message5, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' Setting is written only after every check has passed, so a refused save leaves it
        ' unchanged.
        With Setting
            .RecFile = TextRecFile.Text
            .ReportList = List
            .CSVOut = CheckCSV.Checked
            ' Timing and mail change only in automatic mode; a manual make keeps the saved timing.
            If Not fManual Then
                .fConstTime = RadioTime.Checked
                ' The timing not chosen keeps its old value, e.g. choosing the interval leaves
                ' TimeList as it was.
                If RadioInterval.Checked Then
                    ' Hours and minutes are added to 0001-01-01 00:00, so 1 h 30 min gives
                    ' 01:30:00, whose Hour and Minute LoadSetting shows.
                    .Interval = New Date(1, 1, 1, 0, 0, 0).AddHours(CDbl(NumHour.Value)).AddMinutes(CDbl(NumMinute.Value))
                Else
                    .TimeList = TimeList
                End If
                .MailSend = CheckMailSend.Checked
            End If
        End With
        Return True
    End Function

#Region " ボタン・イベント "

    Private Sub ButtonRecFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonRecFile.Click
        Dim d As New OpenFileDialog
        d.Title = Res_DialogReport.Res_RecordFileSelect
        d.FileName = TextRecFile.Text
        If d.ShowDialog() = DialogResult.OK Then
            ' レポートオブジェクトの記録ファイルを変えて、その設定を表示する
            Setting = ClsRpt.SetRecFile(d.FileName)
            MailObject = MailManager.GetObjectSetting(ClsRpt)
            If MailObject IsNot Nothing Then MailObject = MailObject.Clone
            fMailChanged = False
            LoadSetting()
        End If
        d.Dispose()
    End Sub

    Private Sub ButtonMailRef_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMailRef.Click
        Dim f As New LibMail.FormMailSendSetting(ClsRpt, MailCommon, MailObject)
        If f.ShowDialog() = DialogResult.OK Then
            MailCommon = f.GetSettingCommon
            ' The report object had no mail setting yet, so one is created to hold the individual
            ' part.
            If MailObject Is Nothing Then MailObject = New LibMail.ClassMailManager.ClassObjectMailSetting
            MailObject.MailSettingIndividual = f.GetSettingIndividual
            fMailChanged = True
            ' Sending is ticked because the mail dialog was just confirmed.
            CheckMailSend.Checked = True
        End If
        f.Dispose()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        If fManual Then
            ' 手動作成
            If ClsRpt.IsMakingReport Then Exit Sub
            If Not SaveSetting() Then Exit Sub
            ' The make button stays disabled until Report_Completed enables it again.
            ButtonOK.Enabled = False
            ListMessage.Items.Add(Res_DialogReport.Res_Message)
            ' Handlers are added for each make and removed in Report_Completed, so repeated makes
            ' do not stack them.
            AddHandler ClsRpt.Message, AddressOf Report_Message
            AddHandler ClsRpt.Completed, AddressOf Report_Completed
            ' The make runs up to DateStop; the start comes from the WriteDate that SaveSetting
            ' set to DateStart.
            ClsRpt.MakeReport(Setting, DateStop.Value.Date, False, True)
            ' The dialog stays open so that more makes can follow.
            Exit Sub
        End If

        ' 自動作成中なら終了
        If ClsRpt.IsRunning Then
            Me.DialogResult = DialogResult.OK
            Exit Sub
        End If
        If Not SaveSetting() Then Exit Sub
        ' MailObject is set here because ButtonMailRef_Click creates it before setting
        ' fMailChanged; ObjectID then links the report setting to its mail setting.
        If fMailChanged Then
            MailManager.SaveSetting(ClsRpt, MailCommon, MailObject.MailSettingIndividual)
            Setting.ObjectID = ClsRpt.ObjectID
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Report_Message(ByVal sender As ClassReport, ByVal Msg As String)
        ListMessage.Items.Add(Msg)
        ' The list scrolls to keep the newest message in view.
        ListMessage.TopIndex = ListMessage.Items.Count - 1
    End Sub

    Private Sub Report_Completed(ByVal sender As ClassReport)
        ' Removed first so that a later make adds them again only once.
        RemoveHandler ClsRpt.Message, AddressOf Report_Message
        RemoveHandler ClsRpt.Completed, AddressOf Report_Completed
        ListMessage.Items.Add(Res_DialogReport.Res_message7)
        ListMessage.TopIndex = ListMessage.Items.Count - 1
        ButtonOK.Enabled = True
    End Sub

    Private Sub DialogReport_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a manual make that is still running asks before closing.
        If Not fManual OrElse Not ClsRpt.IsMakingReport Then Exit Sub
        ' 手動作成中に閉じる時は作成を中止する
        If [Lib].ModuleSystem.AppMsgBox(Res_DialogReport.Res_Attention1, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then
            ' OK cancels the make and lets the form close; otherwise closing is called off.
            ClsRpt.Cancel()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub DialogReport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Removing handlers that were never added does nothing, so this covers every way of
        ' closing.
        RemoveHandler ClsRpt.Message, AddressOf Report_Message
        RemoveHandler ClsRpt.Completed, AddressOf Report_Completed
    End Sub

#End Region

End Class
