' Manages the main window around opened record data: it closes the graph, table and alarm child
' windows and releases the readers, shows or hides toolbar and menu items for the open state and
' for one of two application modes, reads channel data over a date range through a modal progress
' dialog, and passes events between the child windows. A child window that the user closes is only
' hidden, and CloseData runs once none of the three is still visible. Range changes from the
' toolbar, and compare or relative mode changes from the graph settings window, all end in
' ReReadData(True). The date helpers turn the standard date, direction and span into whole-day
' ranges and comparison start dates. The reading helpers match each member to the reader that owns
' it.
Imports System.Runtime.InteropServices
Imports Brilavel.SmartSite
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Extensions
Imports Brilavel.SmartSite.Graph

Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region "閉じる前処理"

    ''' <summary>
    ''' Shared FormClosing handler for the graph, table and alarm children. A close by the user is
    ''' turned into a hide, so the window can be shown again from the window selector. A close for
    ''' any other reason goes ahead. The whole data set is closed only when all three children are
    ''' absent or hidden.
    ''' </summary>
    Private Sub Child_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            DirectCast(sender, Form).Visible = False
        End If
        ' AndAlso binds tighter than OrElse, so a child counts only when it exists and is visible.
        ' If any one still shows, the data stays open.
        If (Not FormGraph Is Nothing) AndAlso FormGraph.Visible _
        OrElse (Not FormTable Is Nothing) AndAlso FormTable.Visible _
        OrElse (Not FormAlarm Is Nothing) AndAlso FormAlarm.Visible Then Exit Sub
        CloseData()
    End Sub
#End Region


#Region "データ閉じる"

    ''' <summary>
    ''' Tears down the open data set. fContinuousOpen leaves the toolbar, menus and title for a
    ''' following open to set, and also stops the previous view from being saved. Returns False,
    ''' with nothing disposed, only when saving the previous view fails. When no child window exists
    ''' it returns True at once and leaves the readers untouched.
    ''' </summary>
    Private Function CloseData(Optional ByVal fContinuousOpen As Boolean = False, Optional ByVal fSavePrevView As Boolean = True) As Boolean
        If FormTable Is Nothing AndAlso FormGraph Is Nothing AndAlso FormAlarm Is Nothing Then
            Return True
        End If


        ' 前回の表示状態を保存 
        If fSavePrevView AndAlso Not fContinuousOpen AndAlso ReaderList.Count = 1 Then
            ' The previous view is stored only for a single-reader session and is keyed by that
            ' reader's file name. Graph settings come from Builder when one exists; otherwise
            ' Nothing is passed.
            Dim grp_setting As Brilavel.SmartSite.Graph.SaveGraphSetting = Nothing
            If Builder IsNot Nothing Then
                grp_setting = Builder.SaveGraph()
            End If

            ' A failed save stops the close before any window is disposed, so the caller gets
            ' False with every window still in place.
            If Not ClassView.SavePrevView(grp_setting, DispMember, DispSpan, DispFrom, ReaderList(0).ReadFileFullName, Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000()) Then Return False
        End If
        ClearStartStopDate()
        DisposeAutoReLoad()

        'フォームを閉じる 
        If Not FormGraph Is Nothing Then
            ' Handlers are detached before Dispose, so the disposed graph window keeps no
            ' delegates pointing back at this form.
            RemoveHandler FormGraph.FormClosing, AddressOf Child_FormClosing
            RemoveHandler FormGraph.DispWaveDataEvent, AddressOf Event_DispWaveData
            RemoveHandler FormGraph.DispAlarmListEvent, AddressOf Event_DispAlarmList

            'グラフリスト、Panel1の表示状態、GraphSettingTabの選択項目を保存する
            SysMain.FormGraphSetting.ListHeight = FormGraph.ListHeight
            ' The list height, the graph panel's shown state and the selected settings tab are
            ' read from the live objects, so they must be stored before Dispose. Without the tool
            ' window, the tab index falls back to 0.
            SysMain.FormGraphSetting.PanelVisible = Me.ToolStripSSVGraph.Checked
            If Not ToolWindowGraph Is Nothing Then
                SysMain.FormGraphSetting.TabSelectedIndex = ToolWindowGraph.TabSelectedIndex
            Else
                SysMain.FormGraphSetting.TabSelectedIndex = 0
            End If


            FormGraph.Dispose()
            FormGraph = Nothing
            ' The settings tool window is torn down only together with the graph window. Its
            ' relative-mode handler is removed only when the multi-test option is enabled.
            If Not ToolWindowGraph Is Nothing Then
                With ToolWindowGraph
                    RemoveHandler .CompareModeChanged, AddressOf ControlGraph_CompareModeChanged
                    RemoveHandler .CompareMethodChanged, AddressOf ControlGraph_CompareMethodChanged
                    RemoveHandler .CompareDateChanged, AddressOf ControlGraph_CompareDateChanged
                    If Brilavel.SmartSite.Lib.Module9768Option.IsOptionBravirexMultiTestEnabled() Then
                        RemoveHandler .RelativeModeChanged, AddressOf ControlGraph_RelativeModeChanged
                    End If
                    .Dispose()
                End With
                ToolWindowGraph = Nothing
            End If
            CloseGraphSetting()
        End If
        ' The table and alarm windows follow the same order: detach handlers, dispose, then clear
        ' the field.
        If Not FormTable Is Nothing Then
            RemoveHandler FormTable.FormClosing, AddressOf Child_FormClosing
            RemoveHandler FormTable.Event_DataCellDoubleClick, AddressOf Event_DataCellDoubleClick
            FormTable.Dispose()
            FormTable = Nothing
        End If
        If Not FormAlarm Is Nothing Then
            RemoveHandler FormAlarm.FormClosing, AddressOf Child_FormClosing
            RemoveHandler FormAlarm.DispAlarmMarkEvent, AddressOf Event_DispAlarmMark_Graph
            RemoveHandler FormAlarm.DispWaveDataEvent, AddressOf Event_DispWaveData
            FormAlarm.Dispose()
            FormAlarm = Nothing
        End If

        ' On a continuous open the closed-state UI is skipped, because the next open sets the
        ' toolbar, menus and title again.
        If Not fContinuousOpen Then
            Me.ToolStripSSVGraph.Checked = False
            ObjectVisible(False)
            SetWindowTitle(Nothing)
        End If

        Me.DisposeReportObject()

        ' Readers and graph objects are dropped last. ReaderList(0) is needed above for the
        ' previous-view file name, so clearing the list earlier would break that save.
        ReaderList.Clear()
        DispMember = Nothing
        Graph = Nothing
        Builder = Nothing

        Me.Refresh()
        Return True
    End Function
#End Region


#Region "オブジェクトの表示非表示設定"

    ''' <summary>
    ''' Set on the first call to ObjectVisible, so the mode-specific toolbar buttons are set and
    ''' Panel1 is disposed only once.
    ''' </summary>
    Private ToolStrip_Showned As Boolean
    ''' <summary>
    ''' Shows or hides the toolbars and menus for the open state (AtOpen) and the application mode.
    ''' f2354Option is always the opposite of f9768Option, so each mode-specific item is visible in
    ''' one mode only. DispGraph drives the graph print items together with AtOpen, and drives the
    ''' AB CSV and Excel items on its own.
    ''' </summary>
    Private Sub ObjectVisible(ByVal AtOpen As Boolean, Optional ByVal DispGraph As Boolean = True)
        Dim f9768Option As Boolean = Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000()

        Dim f2354Option As Boolean = Not f9768Option

        ToolStrip1.Visible = AtOpen
        ToolStrip2.Visible = AtOpen AndAlso f9768Option


        If Not ToolStrip_Showned Then
            ToolStrip_Showned = True

            ToolStripSSVSelectWindow.Visible = f2354Option
            ToolStripSSVSeparator1.Visible = f2354Option
            ToolStripSSVSelect.Visible = f2354Option
            ToolStripSSVView.Visible = f2354Option
            ToolStripSSVViewSelect.Visible = f2354Option
            ToolStripSSVSeparator2.Visible = f2354Option
            ToolStripSSVGraph.Visible = f2354Option

            ToolStripLR5000SelectWindow.Visible = f9768Option
            ToolStripLR5000Open.Visible = f9768Option
            ToolStripLR5000Select.Visible = f9768Option
            ToolStripLR5000Print.Visible = f9768Option
            ToolStripLR5000Separator1.Visible = f9768Option
            ToolStripLR5000Info.Visible = f9768Option
            ToolStripLR5000Graph.Visible = f9768Option

            ' In the f9768Option mode Panel1 is disposed and set to Nothing.
            ' ToolStripButton1_Click checks it for Nothing before use.
            If f9768Option Then
                Panel1.Dispose()
                Panel1 = Nothing
            End If
        End If

        ' Reset on every call, then hidden again below when the digital filter option is on.
        Menu2354FileOpen.Visible = f2354Option

        MenuFileBarSave.Visible = AtOpen AndAlso f9768Option
        MenuFileSave.Visible = AtOpen AndAlso f9768Option

        MenuFileBarPrintGraph.Visible = AtOpen AndAlso DispGraph
        MenuFilePrintGraph.Visible = AtOpen AndAlso DispGraph

        MenuFileBarReLoad.Visible = AtOpen AndAlso f2354Option
        MenuFileReLoad.Visible = AtOpen AndAlso f2354Option

        MenuFileBarExcelOut.Visible = AtOpen
        MenuFileExcelOut.Visible = AtOpen
        MenuFileCSV.Visible = AtOpen

        MenuFileCsvAB.Visible = DispGraph
        MenuFileExcelAB.Visible = DispGraph

        MenuReport.Visible = AtOpen AndAlso f2354Option
        MenuCalc.Visible = AtOpen AndAlso f9768Option

        ' Enabled depends only on whether GetReaderHrp2 finds a reader, whatever the menu's
        ' visibility.
        MenuCalc.Enabled = GetReaderHrp2() IsNot Nothing

        MenuTool.Visible = AtOpen AndAlso f2354Option

        If Brilavel.SmartSite.Lib.Module9768Option.IsOption2306DigitalFilterEnabled() Then
            Menu2354FileOpen.Visible = False
        End If

        If Brilavel.SmartSite.Lib.Module9768Option.IsOptionBMS Then
            MenuHelp_Help.Visible = False
            MenuHelp_Separator.Visible = False
        End If
    End Sub
#End Region

#Region "データを読み込む"

    ''' <summary>
    ''' Creates one ClassMeasCHData per display member and fills it from the readers. When a
    ''' comparison start is given, comparison entries are created with index i + count and read
    ''' first. Display entries with index i are then inserted at the front. With 3 members the
    ''' result holds display entries 0, 1, 2 followed by comparison entries 3, 4, 5.
    ''' </summary>
    Private Shared Function DataReader_ReadData(ByVal ReaderList As List(Of IDataReader), ByVal DispMember As List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date, ByVal DestStartDate As Date, ByVal ReadWithIntegrating As Boolean, ByVal ReadForDisplay As Boolean) As List(Of ClassMeasCHData)
        Dim MeasCHData As New List(Of ClassMeasCHData)

        For Each reader As Data.IDataReader In ReaderList
            ' Every reader gets the ReadForDisplay flag before any read.
            reader.ReadForDisplay = ReadForDisplay
        Next

        ' Nothing for a Date is its default value, so the comparison pass is skipped when
        ' DestStartDate is left unset.
        If Not DestStartDate = Nothing Then

            For Each dr As Data.IDataReader In ReaderList
                dr.ClearData()
            Next

            '比較用 ClassMeasCHDataの追加 + 値の読込み
            For i As Integer = 0 To DispMember.Count - 1
                ' Integration is requested only when the caller asks for it and the member has the
                ' integrating attribute.
                DispMember(i).ReadWithIntegrating = ReadWithIntegrating AndAlso _
                DispMember(i).Attribute = Data.ModuleLib.RecMemberAttribute.MEMBER_ATTRI_INTEG
                MeasCHData.Add(DispMember(i).CreateMeasData(i + DispMember.Count))
            Next

            For Each dr As Data.IDataReader In ReaderList
                Dim drMemberList As List(Of Data.ClassRecMember) = GetRecMemberReaderIsSame(dr, DispMember)
                ' Readers that own none of the displayed members are skipped, so no progress
                ' dialog opens for them.
                If (drMemberList.Count = 0) Then Continue For
                ' The comparison window has the same tick length as the display range. A display
                ' range from day 1 to day 7 is 6 days long, so the read runs from DestStartDate to
                ' 6 days after it.
                ReadDataWithProgressBar(dr, drMemberList, DestStartDate, DestStartDate.AddTicks((StopDate - StartDate).Ticks))
            Next

        End If

        ' Reader buffers are cleared again between the comparison read and the display read.
        For Each dr As IDataReader In ReaderList
            dr.ClearData()
        Next

        '表示用 ClassMeasCHDataの追加 + 値の読込み
        For i As Integer = DispMember.Count - 1 To 0 Step -1
            DispMember(i).ReadWithIntegrating = ReadWithIntegrating AndAlso _
             DispMember(i).Attribute = Data.ModuleLib.RecMemberAttribute.MEMBER_ATTRI_INTEG
            MeasCHData.Insert(0, DispMember(i).CreateMeasData(i))
        Next

        For Each dr As IDataReader In ReaderList
            Dim drMemberList As List(Of ClassRecMember) = GetRecMemberReaderIsSame(dr, DispMember)
            If (drMemberList.Count = 0) Then Continue For
            ReadDataWithProgressBar(dr, drMemberList, StartDate, StopDate)
        Next

        Return MeasCHData
    End Function

    ''' <summary>
    ''' Matches members by reference identity of their reader (Is) and keeps the input order. An
    ''' empty result means the reader supplies none of the members.
    ''' </summary>
    Private Shared Function GetRecMemberReaderIsSame(ByVal dr As Data.IDataReader, ByVal MemberList As List(Of ClassRecMember)) As List(Of ClassRecMember)
        Dim drMemberList As New List(Of ClassRecMember)()
        For Each member As Data.ClassRecMember In MemberList
            If member.GetReader Is dr Then
                drMemberList.Add(member)
            End If
        Next
        Return drMemberList
    End Function

    ''' <summary>
    ''' The read runs inside a modal FormReading, so this returns only after the dialog closes.
    ''' ShowDialog does not dispose the form, so Dispose is called explicitly.
    ''' </summary>
    Private Shared Sub ReadDataWithProgressBar(ByVal dr As Data.IDataReader, ByVal ml As List(Of Data.ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)
        Dim fr As New FormReading(dr, ml, StartDate, StopDate)
        fr.ShowDialog()
        fr.Dispose()

    End Sub

#End Region

#Region "基準になる日を計算する"

    ''' <summary>
    ''' Span All returns OldestDate, and a backward display (from False) returns NewestDate. A
    ''' non-month span subtracts its value in days from NewestDate. With a value of 6 and the newest
    ''' date on day 20, that gives day 14. The result is then raised to OldestDate if it falls
    ''' earlier.
    ''' </summary>
    Private Shared Function CalcNewestStandardDate(ByVal OldestDate As Date, ByVal NewestDate As Date, ByVal from As Boolean, ByVal span As ModuleSpan.EnumSpan) As Date
        If span = ModuleSpan.EnumSpan.All Then
            Return OldestDate
        End If
        If Not from Then
            Return NewestDate
        End If
        Dim dt As Date
        Dim dt_next As Date
        If span = ModuleSpan.EnumSpan.OneMonth Then
            dt_next = NewestDate.AddMonths(-1)
            dt_next.AddDays(1)
            Do
                dt_next = dt.AddMonths(1)
                If dt_next.AddDays(-1) >= NewestDate Then Exit Do
                dt = dt.AddDays(1)
            Loop
        Else
            dt = NewestDate.AddDays(-span)
        End If
        If dt > NewestDate Then
            dt = NewestDate
        End If
        If dt < OldestDate Then dt = OldestDate
        Return dt
    End Function
#End Region

#Region "表示開始日、表示終了日を計算し、グラフの上部に表示する"

    ''' <summary>
    ''' The shown range as whole days, both ends included, as the readers' ReadData takes it: from
    ''' the standard date forward (DispFrom) or up to it, over the span (Day1..OneWeek = value + 1
    ''' days, OneMonth, ThisMonth = the standard date's month, All = oldest to newest day).
    ''' </summary>
    Private Shared Sub CalcDispDate(ByVal ReaderList As List(Of IDataReader), ByVal StandardDate As Date, ByVal DispFrom As Boolean, ByVal DispSpan As ModuleSpan.EnumSpan, ByRef StartDate As Date, ByRef StopDate As Date)
        ' The time of day is dropped first, so every range covers whole days.
        Dim std As Date = ModuleValue.ToYMD(StandardDate)
        Select Case DispSpan
            Case ModuleSpan.EnumSpan.All
                StartDate = ModuleValue.ToYMD(GetOldestDate(ReaderList))
                StopDate = ModuleValue.ToYMD(GetNewestDate(ReaderList))
            Case ModuleSpan.EnumSpan.ThisMonth
                StartDate = New Date(std.Year, std.Month, 1)
                ' The month's last day is found by stepping to the next month's first day and
                ' going back one day, so months of 28 to 31 days all come out right.
                StopDate = StartDate.AddMonths(1).AddDays(-1)
            Case ModuleSpan.EnumSpan.OneMonth
                If DispFrom Then
                    StartDate = std
                    StopDate = std.AddMonths(1).AddDays(-1)
                Else
                    ' A backward month runs from the day after the same date one month earlier up
                    ' to std. A std on day 15 gives day 16 of the previous month through day 15.
                    StartDate = std.AddMonths(-1).AddDays(1)
                    StopDate = std
                End If
            Case Else
                If DispFrom Then
                    StartDate = std
                    ' Other spans add their value as days, so the inclusive range holds value + 1
                    ' days. A value of 6 covers std and the 6 days after it.
                    StopDate = std.AddDays(DispSpan)
                Else
                    StartDate = std.AddDays(-DispSpan)
                    StopDate = std
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Picks where comparison data starts: the user-edited date, or the start moved back one day, 7
    ''' days, one month, or one year for any other method. The result is cut to whole days and never
    ''' falls before the oldest day across the readers. BeforeWeek from day 3, with the oldest
    ''' record on day 1 of the same month, gives day 1.
    ''' </summary>
    Private Shared Function CalcDestinationStartDate(ByVal ReaderList As List(Of IDataReader), ByVal start_date As Date, ByVal comp_method As ClassGraphData.EnumCompareMethod, ByVal dest_start_date As Date) As Date
        Dim dt As Date = Nothing

        Select Case comp_method
            Case ClassGraphData.EnumCompareMethod.EditedDate
                dt = dest_start_date
            Case ClassGraphData.EnumCompareMethod.BeforeDay
                dt = start_date.AddDays(-1)
            Case ClassGraphData.EnumCompareMethod.BeforeWeek
                dt = start_date.AddDays(-7)
            Case ClassGraphData.EnumCompareMethod.BeforeMonth
                dt = start_date.AddMonths(-1)
            Case Else
                dt = start_date.AddYears(-1)
        End Select


        Dim ov As Date = GetOldestDate(ReaderList)

        If ModuleValue.ToYMD(dt) < ModuleValue.ToYMD(ov) Then dt = ModuleValue.ToYMD(ov)
        Return ModuleValue.ToYMD(dt)
    End Function
#End Region

#Region "個々のIMeasDataReader内のデータを結合"

    ''' <summary>複数のIDataReaderのClassRecMemberをひとつのListにまとめる</summary><param name="ReaderList">IDataReaderのListを指定する</param><returns>全てのIDataReaderが持つClassRecMemberのList</returns>                         
    Private Shared Function GetAllMember(ByVal ReaderList As List(Of IDataReader)) As List(Of ClassRecMember)
        Dim ml As New List(Of ClassRecMember)
        For Each dr As IDataReader In ReaderList
            ' Members are appended reader by reader in list order. Members from different readers
            ' are all kept.
            ml.AddRange(dr.GetAllMember)
        Next
        Return ml
    End Function
#End Region


#Region "複数のDataReaderから一番古い日付を返す"

    ''' <summary>
    ''' Returns the earliest OldestDate across the readers. When the list is empty, the
    ''' Date.MaxValue seed is mapped to Date.MinValue, the same value GetNewestDate returns for an
    ''' empty list.
    ''' </summary>
    Private Shared Function GetOldestDate(ByVal ReaderList As List(Of IDataReader)) As Date
        Dim oldest As Date = Date.MaxValue
        Dim read_oldest As Date
        For Each reader As IDataReader In ReaderList
            read_oldest = reader.OldestDate
            If read_oldest < oldest Then
                oldest = read_oldest
            End If
        Next
        If oldest = Date.MaxValue Then
            oldest = Date.MinValue
        End If
        Return oldest
    End Function
#End Region

#Region "複数のDataReaderから一番新しい日付を返す"

    ''' <summary>
    ''' Returns the latest NewestDate across the readers, or Date.MinValue when the list is empty.
    ''' </summary>
    Private Shared Function GetNewestDate(ByVal ReaderList As List(Of Data.IDataReader)) As Date
        Dim newest As Date = Date.MinValue
        For Each reader As Data.IDataReader In ReaderList
            Dim read_newest As Date = reader.NewestDate
            If newest < read_newest Then
                newest = read_newest
            End If
        Next
        Return newest
    End Function
#End Region

#Region "複数のDataReaderからアラームリストを取得する"

    ''' <summary>
    ''' Merges each reader's alarms for its own members into one sorted list without duplicates. An
    ''' item that BinarySearch finds (idx &gt;= 0) is dropped. A missing item gets the bitwise
    ''' complement of its insertion point, so Not idx restores it: -3 gives 2. Order and equality
    ''' come from ClassAlarmData's default comparer.
    ''' </summary>
    Private Shared Function GetAlarmList(ByVal ReaderList As List(Of IDataReader), ByVal MemberList As List(Of ClassRecMember)) As List(Of ClassAlarmData)
        Dim alm_list As New List(Of ClassAlarmData)
        For Each reader As IDataReader In ReaderList
            Dim alm As List(Of ClassAlarmData) = reader.GetAlarmList(GetRecMemberReaderIsSame(reader, MemberList))
            ' A reader that returns Nothing for its alarms is skipped.
            If alm Is Nothing Then Continue For
            For Each item As ClassAlarmData In alm
                Dim idx As Integer = alm_list.BinarySearch(item)
                If idx < 0 Then alm_list.Insert(Not idx, item)
            Next
        Next
        Return alm_list
    End Function
#End Region

#Region "表示開始日〜表示終了日を表示する"

    Private Sub DispStartStopDate(ByVal s1 As Date, ByVal s2 As Date)
        ' Equal start and stop hide the label instead of showing a range from a date to the same
        ' date.
        If s1 = s2 Then
            Me.Label_Date.Text = ""
            Me.Label_Date.Visible = False
            Exit Sub
        End If

        ' Both ends use the same date format, joined by the resource text between spaces.
        Me.Label_Date.Text = s1.ToString(ModuleString.getDateFormat(False, True, True, False, "", True)) _
         & " " & My.Resources.Res_Common.Res_kara & " " _
         & s2.ToString(ModuleString.getDateFormat(False, True, True, False, "", True))
        Me.Label_Date.Visible = True
    End Sub

    Private Sub ClearStartStopDate()
        Me.Label_Date.Text = ""
        Me.Label_Date.Visible = False
    End Sub
#End Region

    Private Sub GetStartStopDate(ByRef StartDate As Date, ByRef StopDate As Date)
        ' Uses the form's current standard date, direction and span, so the result matches what
        ' the range toolbar last set.
        CalcDispDate(ReaderList, StandardDate, DispFrom, DispSpan, StartDate, StopDate)
    End Sub

#Region "グラフコントロール上での比較モードの変更、データのリロード"

    Private Sub ControlGraph_CompareDateChanged(ByVal sender As Brilavel.SmartSite.Graph.ControlGraphSetting, ByVal d As Date)
        ' Only the comparison start changes, trimmed to whole days. The current mode and method
        ' are kept, and the data is reread.
        d = ModuleValue.ToYMD(d)
        With Graph
            .SetCompareProperties(.IsCompareMode, .CompareMethod, d)
        End With

        ReReadData(True)
    End Sub

    Private Sub ControlGraph_CompareMethodChanged(ByVal sender As Brilavel.SmartSite.Graph.ControlGraphSetting, ByVal m As ClassGraphData.EnumCompareMethod, ByVal dest_start_date As Date)
        ' The method changes with its start date while the compare on/off state is kept.
        Dim d As Date = ModuleValue.ToYMD(dest_start_date)
        With Graph
            .SetCompareProperties(.IsCompareMode, m, d)
        End With

        ReReadData(True)
    End Sub

    Private Sub ControlGraph_CompareModeChanged(ByVal sender As Brilavel.SmartSite.Graph.ControlGraphSetting, ByVal CompOn As Boolean, ByVal comp_method As ClassGraphData.EnumCompareMethod, ByVal dest_start_date As Date)
        ' The compare on/off state, method and start date are all replaced at once before the
        ' reread.
        Dim d As Date = ModuleValue.ToYMD(dest_start_date)
        With Graph
            .SetCompareProperties(CompOn, comp_method, d)
        End With
        ReReadData(True)
    End Sub

#End Region

#Region "相対値モードの変更イベント"

    Private Sub ControlGraph_RelativeModeChanged(ByVal sender As Object, ByVal Isrelative As Boolean)
        ' A relative mode switch only triggers the same reread as the compare handlers.
        ReReadData(True)
    End Sub

#End Region


#Region "Windowメニューに関わる処理"

    'ツールバーでグラフ表示と非表示ができる

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSSVGraph.CheckedChanged
        ' Panel1 may already be disposed and set to Nothing in the f9768Option mode, so it is
        ' checked first.
        If Not Panel1 Is Nothing Then
            Panel1.Visible = Me.ToolStripSSVGraph.Checked
        End If
    End Sub


    Private Sub MenuItem_TileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_TileVertical.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MenuItem_TileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_TileHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    ''' Shows the MDI child whose Tag text equals strTag. The first pass only checks that a match
    ''' exists, so when none does, no window is hidden. In the second pass, visible children before
    ''' the match in MdiChildren order are hidden. The match is then shown, raised, activated, and
    ''' maximized again if any child was maximized on entry.
    ''' </summary>
    Private Sub ToolStrip_SelectWindow1_SelectedOneWindow(ByVal strTag As String) Handles ToolStripLR5000SelectWindow.SelectedOneWindow, ToolStripSSVSelectWindow.SelectedOneWindow

        Dim FormList() As Form = Me.MdiChildren
        ' Windows activates the chosen child and keeps it maximized while the MDI area is; Mono does
        ' neither on BringToFront and restores the children it leaves, so both are done here.
        Dim fMaximized As Boolean = Array.Exists(FormList, Function(f) f.WindowState = FormWindowState.Maximized)
        Dim CheckFlag As Boolean = False

        For i As Integer = 0 To FormList.Length - 1
            If FormList(i).Tag.ToString.CompareTo(strTag) = 0 Then
                CheckFlag = True
            End If
        Next
        If CheckFlag Then
            For i As Integer = 0 To FormList.Length - 1
                If FormList(i).Tag.ToString.CompareTo(strTag) = 0 Then
                    CheckFlag = True
                    FormList(i).Visible = True
                    FormList(i).BringToFront()
                    FormList(i).Activate()
                    If fMaximized Then FormList(i).WindowState = FormWindowState.Maximized
                    Exit Sub
                End If
                If FormList(i).Visible Then FormList(i).Hide()
            Next
        End If

    End Sub
#End Region

    Private Sub ToolStrip_btnSelectItem_ClickButtonEvent() Handles ToolStripSSVSelect.ClickButtonEvent

        ' IIf returns Object, which is converted to OpenFlags, with 0 meaning no flag. A new list
        ' is passed rather than ReaderList itself, because CloseData clears ReaderList.
        Dim fgOpen As OpenFlags = IIf(Graph.IsRelativeMode, OpenFlags.RelativeMode, 0)
        OpenData(New List(Of IDataReader)(ReaderList), fgOpen, False, "")

    End Sub

    Private Sub ToolStrip_ViewRange1_ChangeDateEvent(ByVal new_date As Date, ByVal new_from As Boolean, ByVal new_span As ModuleSpan.EnumSpan) Handles ToolStrip_ViewRange1.ChangeDateEvent
        ' The new range is stored in the fields that GetStartStopDate reads, then the data is
        ' reread.
        StandardDate = new_date
        DispFrom = new_from
        DispSpan = new_span

        ReReadData(True)

    End Sub


    Private Sub ToolStrip_SelectView1_SelectedIndexChanged(ByVal ViewName As String) Handles ToolStripSSVViewSelect.SelectedIndexChanged

        Dim fgOpen As OpenFlags = IIf(Graph.IsRelativeMode, OpenFlags.RelativeMode, 0)

        ' Reopens the same readers with the chosen view name and keeps the relative mode.
        OpenData(New List(Of IDataReader)(ReaderList), fgOpen, False, ViewName)

    End Sub

    Private Sub ToolStrip_SelectView_UpdateViewListEvent() Handles ToolStripSSVViewSelect.UpdateViewListEvent

        ToolStripSSVViewSelect.UpdateViewList(View.ViewList)

    End Sub

    Private Sub ToolStripSSVView_ClickButtonEvent() Handles ToolStripSSVView.ClickButtonEvent

        ' The view manager saves the current display of the open record as a named view, or
        ' deletes one; the selector's list and shown name follow it.
        Dim Dlg As New DialogViewSetting(View, ReaderList(0), Builder, DispMember, DispSpan, DispFrom)
        ' The dialog's list event uses the same handler as the selector's own refresh request. Its
        ' name event goes straight to the selector. The dialog takes ReaderList(0), so a reader
        ' must be open.
        AddHandler Dlg.Event_UpdateViewList, AddressOf ToolStrip_SelectView_UpdateViewListEvent
        AddHandler Dlg.Event_DisplayViewName, AddressOf ToolStripSSVViewSelect.DisplayViewName
        Dlg.ShowDialog()
        Dlg.Dispose()

    End Sub

#Region "最近開いたファイルを更新する"

    ''' <summary>
    ''' Rebuilds the recent-files submenu. Old Click handlers are removed before the items are
    ''' cleared. The names are placed in reverse order, so {a, b, c} from GetRecentHrpName appears
    ''' as c, b, a. An empty list gets one blank item with no handler.
    ''' </summary>
    Private Sub CreateRectntHrpMenu()
        'メニュー削除時のイベントハンドラ削除
        Remove_MenuRecentHrpFile_Click_Event()

        'メニュー用アイテムの作成
        Me.MenuFileRecentOpenFile.DropDownItems.Clear()

        Dim ary() As String = SysMain.GetRecentHrpName()

        If ary.Length = 0 Then
            Me.MenuFileRecentOpenFile.DropDownItems.Add("")
        Else
            Dim tscmItm(ary.Length() - 1) As System.Windows.Forms.ToolStripMenuItem
            For i As Integer = ary.Length() - 1 To 0 Step -1
                Dim tscmItmInfo As New System.Windows.Forms.ToolStripMenuItem()
                tscmItmInfo.Text = ary(i)
                tscmItm(ary.Length() - 1 - i) = tscmItmInfo
                AddHandler tscmItm(ary.Length() - 1 - i).Click, AddressOf MenuRecentHrpFile_Click
            Next

            Me.MenuFileRecentOpenFile.DropDownItems.AddRange(tscmItm)

        End If
    End Sub

    ''' <summary>
    ''' Only items with text were given a Click handler, so the blank placeholder is skipped.
    ''' </summary>
    Private Sub Remove_MenuRecentHrpFile_Click_Event()
        Dim scmItems As System.Windows.Forms.ToolStripItemCollection = Me.MenuFileRecentOpenFile.DropDownItems

        For Each item As System.Windows.Forms.ToolStripItem In scmItems
            If Not item.Text = "" Then
                RemoveHandler item.Click, AddressOf MenuRecentHrpFile_Click
            End If
        Next

    End Sub

    ''' <summary>
    ''' Opens the file named by the item's text if it exists. Otherwise a message shows the path
    ''' between two resource texts, with blank lines around it.
    ''' </summary>
    Private Sub MenuRecentHrpFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim itm As System.Windows.Forms.ToolStripMenuItem = sender
        If Brilavel.SmartSite.Data.ModuleDataReader.IsExistRecFile(itm.Text) = True Then
            OpenFile(itm.Text, OpenFlags.None)
        Else
            Dim msg(2) As String
            msg(0) = My.Resources.Res_FormMain.Res_HrpFile_NotExist1
            msg(1) = vbCrLf & vbCrLf & itm.Text & vbCrLf & vbCrLf
            msg(2) = My.Resources.Res_FormMain.Res_HrpFile_NotExist2

            MsgBox(String.Concat(msg), MsgBoxStyle.Information)

        End If
    End Sub
#End Region

#Region "Alarm画面からのグラフ表示イベント処理"

    ''' <summary>
    ''' Centres the graph on the alarm time and brings the graph window forward. Nothing happens
    ''' when no graph window exists.
    ''' </summary>
    Private Sub Event_DispAlarmMark_Graph(ByVal alarm As ClassAlarmData)
        If Me.FormGraph Is Nothing Then Exit Sub
        Dim record_date As Date = alarm.AlarmItem.AlarmDate
        If Graph.IsCompareMode Then
            ' In compare mode the alarm time is adjusted against Graph.SourceStartDate before
            ' centring.
            record_date = Date.FromBinary(record_date.ToBinary() - Graph.SourceStartDate.ToBinary)
        End If

        Me.FormGraph.graphBuilder.MoveGraphCenter(record_date)

        ToolStrip_SelectWindow1_SelectedOneWindow("graph")
    End Sub

#End Region

#Region "WaveFile画面のイベント処理"
    Private Sub Event_DispWaveData(ByVal FileName As List(Of String))
        ' Each request starts a new ClassControlSSSWv from the home path with the given files.
        Dim wv As New ClassControlSSSWv(Brilavel.SmartSite.Lib.ModuleSystem.HomePathYen)
        wv.ExecSSWv(FileName.ToArray, False)

        ' SSWv is created on first use and keeps every instance started here referenced after the
        ' call.
        If SSWv Is Nothing Then
            SSWv = New List(Of ClassControlSSSWv)
        End If

        SSWv.Add(wv)

    End Sub

#End Region

#Region "AlarmList画面のイベント処理"
    Private Sub Event_DispAlarmList(ByVal alarmData As ClassAlarmData)
        If Me.FormAlarm Is Nothing Then Exit Sub

        ' The alarm window is brought forward first, then the item is selected in it.
        ToolStrip_SelectWindow1_SelectedOneWindow("alarm")

        Me.FormAlarm.SelectAlarmData(alarmData)
    End Sub
#End Region

#Region "Table画面のイベント処理"
    Private Sub Event_DataCellDoubleClick(ByVal record_date As Date)
        If Me.FormGraph Is Nothing Then Exit Sub
        ' Centres the graph on the double-clicked record's time, then brings the graph window
        ' forward.
        Me.FormGraph.graphBuilder.MoveGraphCenter(record_date)

        ToolStrip_SelectWindow1_SelectedOneWindow("graph")
    End Sub
#End Region
End Class
