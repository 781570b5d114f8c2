' Opens recorded measurement data into the main MDI window and reloads it when asked. OpenFile
' (reached from the folder menu or with a given name) builds a data reader, checks it has data and
' no clashing member IDs, then either replaces the loaded readers or appends to them. OpenData
' asks SelectMemberAndDispDate for the members and the display range, and only then closes the old
' data, reads the new data, builds a ClassGraphData and creates the table, alarm and graph child
' windows through ShowForm. ReReadData later refreshes that same ClassGraphData from ReaderList
' and DispMember, so OpenData must have succeeded first.
Option Strict On
Option Explicit On

Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Graph
Imports Brilavel.SmartSite.[Lib]

Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 24 * 60 * 60 = 86400 records, set as each reader's MaxReadCount in OpenData unless the
    ''' multi-test option raises it to 210000; the read-limit message quotes whichever value was
    ''' set.
    ''' </summary>
    Const MAX_READ_COUNT As Integer = 24 * 60 * 60
#Region "ファイルの操作"
    ''' <summary>
    ''' A folder is chosen here, not a file, and its path is passed to OpenFile as FileName, so
    ''' OpenFile skips its own file dialog and CreateDataReader receives a directory path;
    ''' cancelling leaves FileName Nothing and nothing opens.
    ''' </summary>
    Private Sub Menu2354FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu2354FileOpen.Click
        Dim dlg As New FolderBrowserDialog
        dlg.ShowNewFolderButton = False
        dlg.Description = My.Resources.Res_FormMain.Res_2354Read1 & vbCrLf & My.Resources.Res_FormMain.Res_2354Read2 & vbCrLf & My.Resources.Res_FormMain.Res_2354Read3
        Dim FileName As String = Nothing
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileName = dlg.SelectedPath
        End If
        dlg.Dispose()
        If FileName IsNot Nothing Then
            OpenFile(FileName, OpenFlags.None)
        End If
    End Sub
    ''' <summary>
    ''' An empty or Nothing FileName shows a file dialog. When data is already loaded, the old data
    ''' is closed, or in IsAppForLR5000 mode the user may choose to add the new reader to it. The
    ''' new reader must yield members and at least one record before OpenData runs with first =
    ''' True; only on success are the last name, the recent-file menu and the title updated.
    ''' </summary>
    Private Sub OpenFile(ByVal FileName As String, ByVal Flags As OpenFlags)
        If FileName Is Nothing OrElse FileName = String.Empty Then
            Dim ofDlg As New OpenFileDialog
            ofDlg.AddExtension = True
            ofDlg.CheckFileExists = True
            ofDlg.CheckPathExists = True
            ofDlg.DefaultExt = "hrp"
            ofDlg.Filter = My.Resources.Res_FormMain.Res_FilelOpen_Filter2
            ofDlg.InitialDirectory = ModuleSystem.DataPath
            ofDlg.Multiselect = False
            ofDlg.ShowReadOnly = False
            ofDlg.Title = My.Resources.Res_FormMain.Res_FileOpen_Title

            ' Starts in the folder of the last opened file if that folder still exists, otherwise
            ' in DataPath; an exception from GetDirectoryName, such as for a malformed stored
            ' path, also falls back to DataPath.
            Dim LastHrpName As String = SysMain.GetLastHrpName()
            If LastHrpName <> "" Then
                Try
                    If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(LastHrpName)) Then
                        ofDlg.InitialDirectory = System.IO.Path.GetDirectoryName(LastHrpName)
                    Else
                        ofDlg.InitialDirectory = ModuleSystem.DataPath
                    End If
                Catch ex As Exception
                    ofDlg.InitialDirectory = ModuleSystem.DataPath
                End Try
            Else
                ofDlg.InitialDirectory = ModuleSystem.DataPath
            End If

            Dim result As DialogResult = ofDlg.ShowDialog()
            ' The name is copied before Dispose, and a cancelled dialog ends the sub before any
            ' loaded data is touched.
            FileName = ofDlg.FileName
            ofDlg.Dispose()
            If result <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If
        If ReaderList IsNot Nothing AndAlso ReaderList.Count <> 0 Then
            If Not Module9768Option.IsAppForLR5000() Then
                ' A False result from CloseData stops the open and leaves the current data loaded.
                If Not (CloseData(False, True)) Then Exit Sub
            Else ' LR5000 - YES NO CANCEL
                ' With NoMsg the current data is closed without asking, and CloseData's result is
                ' ignored.
                If ((Flags And OpenFlags.NoMsg) <> 0) Then
                    Call CloseData(False, False)
                Else
                    Select Case MsgBox(My.Resources.Res_FormMain.Res_NewFileOpen1 & vbCrLf & vbCrLf _
                    & My.Resources.Res_FormMain.Res_NewFileOpen2, MsgBoxStyle.YesNoCancel)
                        Case MsgBoxResult.Yes
                            If Not (CloseData(False, True)) Then Exit Sub
                        Case MsgBoxResult.Cancel
                            Exit Sub
                        ' No (any answer other than Yes or Cancel) keeps the current readers and
                        ' appends the new file, unless the same full path is already open; the
                        ' path comparison ignores case.
                        Case Else
                            For Each dr As IDataReader In ReaderList
                                If String.Compare(FileName, dr.ReadFileFullName, True) = 0 Then
                                    MsgBox(FileName & vbCrLf & My.Resources.Res_FormMain.Res_AlreadyOpened, MsgBoxStyle.Exclamation)
                                    Exit Sub
                                End If
                            Next
                            Flags = Flags Or OpenFlags.Append
                    End Select
                End If
            End If
        End If

        ' A Nothing reader, or a CreateMember count of 0, ends the open without a message.
        Dim dataReader As IDataReader = ModuleDataReader.CreateDataReader(FileName)
        If dataReader Is Nothing Then Exit Sub

        Dim drList_ As List(Of ClassRecMember)
        If dataReader.CreateMember() = 0 Then
            Exit Sub
        End If
        dataReader.ReadForDisplay = ReadForDisplay
        drList_ = dataReader.GetAllMember
        dataReader.ReadMemberInfo(drList_, True)
        ' A NewestDate of Date.MinValue is taken as a file with no records, and the user is told
        ' so.
        If dataReader.NewestDate.Equals(Date.MinValue) Then
            MsgBox(My.Resources.Res_FormMain.Res_DataIsNothing, MsgBoxStyle.Information)
            Exit Sub
        End If
        If IsExistSameMember(ReaderList, dataReader) Then
            MsgBox(FileName & vbCrLf & vbCrLf & My.Resources.Res_FormMain.Res_CannotOpen, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Totals the new members plus those of every reader still in ReaderList. With TableTop
        ' set, or a total of 16 or fewer, AllMemberSelect skips the member dialog; for example 10
        ' new + 8 open = 18 without TableTop leaves the flag off, so the user must pick members.
        If Module9768Option.IsAppForLR5000() Then
            Dim MemberCount As Integer = drList_.Count()
            If ReaderList IsNot Nothing Then
                For Each dReader As IDataReader In ReaderList
                    MemberCount = MemberCount + dReader.GetAllMember().Count
                Next
            End If

            If Not ((Flags And OpenFlags.TableTop) = 0 AndAlso MemberCount > 16) Then
                Flags = Flags Or OpenFlags.AllMemberSelect
            End If
        End If

        ' Append copies ReaderList into a new list so OpenData receives its own list; otherwise
        ' the list holds only the new reader.
        Dim drList As List(Of IDataReader) = Nothing
        If (Flags And OpenFlags.Append) <> 0 Then
            drList = New List(Of IDataReader)(ReaderList)
        Else
            drList = New List(Of IDataReader)
        End If
        drList.Add(dataReader)
        If OpenData(drList, Flags, True, "") Then
            SysMain.SetLastHrpName(FileName)

            Call CreateRectntHrpMenu() ' 「最後に読み込まれたリスト」メニュー更新

            Call SetWindowTitle(drList)

            Call ToolStripLR5000Info_Click()
        End If
    End Sub
    ''' <summary>
    ''' In IsAppForLR5000 mode, duplicate IDs are passed to CheckAndCorrectDuplicateID and the
    ''' result is always False. Otherwise it returns True as soon as any MemberIDValue of the new
    ''' reader equals one in any loaded reader; a Nothing or empty list gives False.
    ''' </summary>
    Private Shared Function IsExistSameMember(ByVal ReaderList As List(Of IDataReader), ByVal dr As IDataReader) As Boolean
        If Module9768Option.IsAppForLR5000() Then
            dr.CheckAndCorrectDuplicateID(ReaderList)
            Return False
        End If
        If ReaderList Is Nothing OrElse ReaderList.Count = 0 Then
            Return False
        End If
        Dim drList As List(Of ClassRecMember) = dr.GetAllMember
        For Each Reader As IDataReader In ReaderList
            For Each member As ClassRecMember In Reader.GetAllMember
                For Each mem As ClassRecMember In drList
                    If mem.MemberIDValue = member.MemberIDValue Then
                        Return True
                    End If
                Next
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' One reader shows its full path after the application title; several show only their file
    ''' names, each preceded by two spaces, e.g. title &amp; "  a  b"; no readers shows the bare
    ''' title.
    ''' </summary>
    Private Sub SetWindowTitle(ByVal drList As List(Of IDataReader))
        Dim AalTitle As String
        If Module9768Option.IsAppForLR5000() Then
            AalTitle = My.Resources.Res_CommonLR5000.Res_AppNameLR5000
        Else ' AppForSSV
            AalTitle = My.Application.Info.Title
        End If
        If drList Is Nothing OrElse drList.Count = 0 Then
            Text = AalTitle
            Exit Sub
        End If
        Dim FileTitle As String = Nothing
        If drList.Count = 1 Then
            FileTitle = "  " & drList(0).ReadFileFullName
        Else
            For Each dr As IDataReader In drList
                FileTitle = FileTitle & "  " & System.IO.Path.GetFileName(dr.ReadFileFullName)
            Next
        End If
        Text = AalTitle & FileTitle
    End Sub
    ''' <summary>
    ''' Returns the members to display and, through the ByRef arguments, the span, the DispFrom
    ''' flag, the standard date and any saved graph setting. Three paths exist: restore a saved
    ''' view, take all members, or run the dialog loop. An empty result means the user cancelled,
    ''' and OpenData then changes nothing.
    ''' </summary>
    Private Function SelectMemberAndDispDate(ByRef aDispSpan As ModuleSpan.EnumSpan _
                                        , ByRef aDispFrom As Boolean _
                                        , ByRef aStandardDate As DateTime _
                                        , ByRef GraphSetting As SaveGraphSetting _
                                        , ByVal drList As List(Of IDataReader) _
                                        , ByVal Flags As OpenFlags _
                                        , Optional ByVal first As Boolean = False _
                                        , Optional ByVal ViewName As String = "" _
                                        ) As List(Of ClassRecMember)

        Dim viewData As New ClassView
        ' The view file list is built only for a single reader; with several readers ViewList
        ' stays as New ClassView left it.
        If drList.Count = 1 Then
            Call viewData.MakeViewFileList(drList.Item(0))
        End If
        Dim UsePrevView As Boolean = False
        ' The previous view is offered only on a first open of one reader without TableTop, and
        ' only when CanUsePrevView accepts it.
        If first AndAlso (Flags And OpenFlags.TableTop) = 0 AndAlso drList.Count = 1 AndAlso ClassView.CanUsePrevView(drList(0)) Then
            Dim msg As String
            If Module9768Option.IsAppForLR5000() Then
                msg = My.Resources.Res_FormMain.Res_AskViewLR5000_1 & vbCrLf & vbCrLf & My.Resources.Res_FormMain.Res_AskViewLR5000_2 & vbCrLf & My.Resources.Res_FormMain.Res_AskViewLR5000_3
            Else
                msg = My.Resources.Res_FormMain.Res_AskView0
            End If
            ' The expression is True when NoMsg is set, with no question asked, or when the user
            ' answers Yes. ViewName is then cleared so the restore below uses the previous view.
            If ((Flags And OpenFlags.NoMsg) = 0 AndAlso MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes) = False Then
                UsePrevView = True
                ViewName = String.Empty
            End If
        End If

        Dim viewDispSpan As ModuleSpan.EnumSpan
        Dim viewDispFrom As Boolean
        Dim drList_ As List(Of ClassRecMember)
        If UsePrevView OrElse ViewName <> String.Empty Then

            drList_ = New List(Of ClassRecMember)
            Call ClassView.GetViewSettingToRestore(drList(0).ReadFileFullName, ViewName, drList(0).GetAllMember, drList_, GraphSetting, viewDispSpan, viewDispFrom)
            ' On a first open the restored view's span and DispFrom apply, with AllSpan or
            ' multi-test plus NoMsg forcing All, and the standard date is derived from the data
            ' range. Later calls keep the form's current range and take only members and graph
            ' settings from the view.
            If first Then
                aDispFrom = viewDispFrom
                If (Flags And OpenFlags.AllSpan) <> 0 OrElse (Module9768Option.IsOptionBravirexMultiTestEnabled() AndAlso (Flags And OpenFlags.NoMsg) <> 0) Then
                    aDispSpan = ModuleSpan.EnumSpan.All
                Else
                    aDispSpan = viewDispSpan
                End If
                aStandardDate = CalcNewestStandardDate(GetOldestDate(drList), GetNewestDate(drList), aDispFrom, aDispSpan)
            Else
                aDispFrom = DispFrom
                aDispSpan = DispSpan
                aStandardDate = StandardDate
            End If

        ElseIf (Flags And OpenFlags.AllMemberSelect) <> 0 Then
            drList_ = GetAllMember(drList)
            If Module9768Option.IsAppForLR5000() Then aDispSpan = ModuleSpan.EnumSpan.All Else aDispSpan = ModuleSpan.EnumSpan.All
            aDispFrom = True
            aStandardDate = CalcNewestStandardDate(GetOldestDate(drList), GetNewestDate(drList), aDispFrom, aDispSpan)

        Else
            ' On a first open the view dialog is tried, falling to the member dialog if there are
            ' no views. Retry from the view dialog switches to the member dialog, and Retry from
            ' the member dialog switches back. The loop ends on any other result.
            Dim again As Boolean = False
            If first Then again = True
not_first:
            If again Then
                If viewData.ViewList.Count = 0 Then
                    ' ビューがない場合はメンバー選択ダイアログを例外的に表示する
                    again = False
                    GoTo not_first
                End If
                Dim section As New DialogViewSelect(viewData.ViewList, GetOldestDate(drList), GetNewestDate(drList))
                Dim result As DialogResult = section.ShowDialog
                ' Any result other than OK leaves the member list empty, but the dialog's date,
                ' span and DispFrom are still copied; OpenData commits them only when members were
                ' chosen.
                drList_ = New List(Of ClassRecMember)()
                If result = Windows.Forms.DialogResult.OK Then
                    Call ClassView.GetViewSettingToRestore(drList(0).ReadFileFullName, section.DispView, drList(0).GetAllMember, drList_, GraphSetting, viewDispSpan, viewDispFrom)
                End If
                aStandardDate = section.DispDate
                aDispFrom = section.DispFrom
                aDispSpan = section.DispSpan
                section.Dispose()
                If result = Windows.Forms.DialogResult.Retry Then
                    again = False
                    GoTo not_first
                End If
                ViewName = section.DispView
                ToolStripSSVViewSelect.UpdateViewList(viewData.ViewList)
            Else
                ' On a first open the member dialog starts from a one-day span, DispFrom False and
                ' a zero-tick date. The previous-view option is offered only on a first open with
                ' at least one view, and the file name is blank for several readers.
                Dim FirstRead2 As Boolean = first
                Dim UsePrevView2 As Boolean = first
                If viewData.ViewList.Count = 0 Then UsePrevView2 = False
                If first Then
                    aDispSpan = ModuleSpan.EnumSpan.Day1
                    aDispFrom = False
                    aStandardDate = New Date(0)
                End If
                Dim FileName As String = System.IO.Path.GetFileName(drList(0).ReadFileFullName)
                If (drList.Count > 1) Then FileName = ""

                Dim result As DialogResult
                If Module9768Option.IsAppForLR5000() Then
                    Dim form As New FormMeasItemList2( _
                        GetAllMember(drList), DispMember, FileName, GetOldestDate(drList), GetNewestDate(drList), aDispSpan, aDispFrom, aStandardDate, UsePrevView2, FirstRead2)
                    result = form.ShowDialog()
                    drList_ = form.SelectedMember
                    aStandardDate = form.DispDate
                    aDispFrom = form.DispFrom
                    aDispSpan = form.DispSpan
                    form.Dispose()
                Else
                    Dim form As New FormMeasItemList( _
                        GetAllMember(drList), DispMember, FileName, GetOldestDate(drList), GetNewestDate(drList), aDispSpan, aDispFrom, aStandardDate, UsePrevView2, FirstRead2)
                    result = form.ShowDialog()
                    drList_ = form.SelectedMember
                    aStandardDate = form.DispDate
                    aDispFrom = form.DispFrom
                    aDispSpan = form.DispSpan
                    form.Dispose()
                End If
                If result = Windows.Forms.DialogResult.Retry Then
                    again = True
                    GoTo not_first
                End If
            End If

        End If
        ' View is replaced by this call's viewData on every path, including restores.
        ToolStripSSVViewSelect.DisplayViewName(ViewName)
        View = viewData
        Return drList_
    End Function


    ''' <summary>
    ''' Nothing currently shown changes if selection returns no members. Otherwise CloseData runs
    ''' and the chosen range is committed, then data is read into a new ClassGraphData and the child
    ''' windows are rebuilt. It returns True only on that path.
    ''' </summary>
    Private Function OpenData(ByVal drList As List(Of IDataReader), ByVal Flags As OpenFlags, Optional ByVal first As Boolean = False _
                        , Optional ByVal ViewName As String = "" _
                                ) As Boolean

        ' Working copies, so a cancelled selection leaves DispSpan, DispFrom and StandardDate
        ' unchanged.
        Dim aDispSpan As ModuleSpan.EnumSpan = DispSpan
        Dim aDispFrom As Boolean = DispFrom
        Dim aStandardDate As DateTime = Me.StandardDate

        Dim IsDispGraph As Boolean

        Dim gr As ClassGraphData

        Dim SaveGraphSetting As SaveGraphSetting = Nothing
        Dim drList_ As List(Of ClassRecMember) = SelectMemberAndDispDate(aDispSpan, aDispFrom, aStandardDate, SaveGraphSetting, drList, Flags, first, ViewName)
        If drList_.Count = 0 Then Return False

        ' Old data is closed only after a successful selection, so cancelling keeps it on screen.
        Call CloseData(True, True)

        DispSpan = aDispSpan
        DispFrom = aDispFrom
        StandardDate = aStandardDate

        Dim spdSave As New ClassSpeedTest("OpenData")

        ' The All span turns compare mode off in the saved setting. A missing setting is replaced
        ' by a default SaveGraphSetting for reading, while Builder.Initialize still receives the
        ' original Nothing.
        If SaveGraphSetting IsNot Nothing AndAlso DispSpan = ModuleSpan.EnumSpan.All Then
            SaveGraphSetting.CompareMode = False
        End If
        Dim CompareSetting As SaveGraphSetting = SaveGraphSetting
        If CompareSetting Is Nothing Then CompareSetting = New SaveGraphSetting()

        'あらかじめ読み込める最大件数 24 * 60 * 60 はメモリー不足によるエラーを避けるための暫定対処
        For Each dr As IDataReader In drList
            If Module9768Option.IsOptionBravirexMultiTestEnabled() Then
                dr.MaxReadCount = 210000
            Else
                dr.MaxReadCount = MAX_READ_COUNT
            End If
        Next
        ReaderList = drList
        Dim DispStart As DateTime, DispStop As DateTime

        ' DispStart and DispStop come from StandardDate, DispFrom and DispSpan across all readers;
        ' the same call is repeated in ReReadData.
        Call CalcDispDate(ReaderList, StandardDate, DispFrom, DispSpan, DispStart, DispStop)

        Dim destinationstartDate As DateTime
        ' Outside compare mode destinationstartDate keeps the default Date value when passed on.
        If CompareSetting.CompareMode Then
            destinationstartDate = CalcDestinationStartDate(ReaderList, DispStart, _
                                                            CType(CompareSetting.CompareMethod, ClassGraphData.EnumCompareMethod), CompareSetting.CompareSpecifiedDate)
        End If
        Dim DataList As List(Of ClassMeasCHData) = DataReader_ReadData(ReaderList, drList_, DispStart, DispStop, destinationstartDate, ReadWithIntegrating, ReadForDisplay)
        Call DispStartStopDate(DispStart, DispStop)

        ' Jump dates come from the first reader's schedule only and stay Nothing when it has no
        ' schedule.
        Dim cSchedule As ClassRecSchedule = ClassHrpFileEx.ReadSchedule(ReaderList.Item(0).ReadFileFullName)
        Dim lstJumpDate As List(Of DateTime) = Nothing
        If cSchedule IsNot Nothing Then
            lstJumpDate = cSchedule.ActionDateList
        End If
        Dim OldestDate As DateTime = GetOldestDate(ReaderList)
        Dim NewestDate As DateTime = GetNewestDate(ReaderList)
        gr = New ClassGraphData(DataList, GetAlarmList(ReaderList, drList_), (DispSpan = ModuleSpan.EnumSpan.All), OldestDate, NewestDate _
                                    , DispStart, DispStop, destinationstartDate, CompareSetting.CompareMode, CType(CompareSetting.CompareMethod, ClassGraphData.EnumCompareMethod), CompareSetting.CompareSpecifiedDate _
                                    , (Flags And OpenFlags.RelativeMode) <> 0 _
                                    , lstJumpDate _
                                    )
        ' The graph is limited to 16 members; with 17 or more, no FormGraph is created and the
        ' graph toolbar, print button and graph window selection are disabled.
        IsDispGraph = (drList_.Count <= 16)

        ToolStrip_ViewRange1.InitDate(OldestDate, NewestDate, StandardDate, DispFrom, DispSpan)
        ToolStripSSVGraph.Enabled = IsDispGraph
        ToolStripSSVSelectWindow.GraphWindowEnabled(IsDispGraph)
        ToolStripSSVGraph.Checked = (IsDispGraph AndAlso SysMain.FormGraphSetting.PanelVisible)
        ObjectVisible(True, IsDispGraph)
        ToolStripLR5000Print.Enabled = IsDispGraph
        ToolStripLR5000SelectWindow.GraphWindowEnabled(IsDispGraph)
        Me.Refresh()

        ' The alarm window is created only outside IsAppForLR5000 mode.
        If Module9768Option.IsAppForLR5000() = False Then
            FormAlarm = New FormAlarm(gr, "alarm", My.Resources.Res_Common.Res_Alarm)
            ShowForm(FormAlarm)
            AddHandler FormAlarm.DispAlarmMarkEvent, AddressOf Event_DispAlarmMark_Graph
            AddHandler FormAlarm.DispWaveDataEvent, AddressOf Event_DispWaveData
        End If

        FormTable = New FormTable(gr, "table", My.Resources.Res_Common.Res_Table)
        If (Flags And OpenFlags.TableTop) = 0 Then ShowForm(FormTable)
        AddHandler FormTable.Event_DataCellDoubleClick, AddressOf Event_DataCellDoubleClick
        If IsDispGraph Then
            FormGraph = New FormGraph(gr, "graph", My.Resources.Res_Common.Res_Graph)
            FormGraph.ListHeight = SysMain.FormGraphSetting.ListHeight
            ShowForm(FormGraph)
            Builder = FormGraph.graphBuilder

            ' The settings panel is built only when Panel1 exists and takes its compare and
            ' relative-mode changes from the graph settings control.
            If Panel1 IsNot Nothing Then
                ToolWindowGraph = New ControlGraphSetting()
                With ToolWindowGraph
                    Panel1.Controls.Add(ToolWindowGraph)
                    .Dock = DockStyle.Fill
                    .LoadSetting(Builder, gr)
                    .TabSelectedIndex = SysMain.FormGraphSetting.TabSelectedIndex
                    Call .Refresh()
                    AddHandler .CompareModeChanged, AddressOf ControlGraph_CompareModeChanged
                    AddHandler .CompareMethodChanged, AddressOf ControlGraph_CompareMethodChanged
                    AddHandler .CompareDateChanged, AddressOf ControlGraph_CompareDateChanged
                    If Module9768Option.IsOptionBravirexMultiTestEnabled() Then AddHandler .RelativeModeChanged, AddressOf ControlGraph_RelativeModeChanged
                End With
            End If
            AddHandler FormGraph.DispAlarmListEvent, AddressOf Event_DispAlarmList
            AddHandler FormGraph.DispWaveDataEvent, AddressOf Event_DispWaveData
            Call FormGraph.Refresh()
        End If
        If (Flags And OpenFlags.TableTop) <> 0 Then ShowForm(FormTable)
        ' DispMember and Graph are set after the windows exist, then Builder.Initialize applies
        ' the saved graph setting before RaiseEventUpdate pushes the data out.
        Me.DispMember = drList_
        Me.Graph = gr

        Call CreateReportObject(ReaderList.Item(0).ReadFileFullName)

        If Builder IsNot Nothing Then
            Builder.Initialize(SaveGraphSetting, False)
        End If
        Graph.RaiseEventUpdate()
        InitAutoReLoad()
        ' Read-limit messages appear only after all windows are shown, one per reader whose
        ' GetLastReadError is True.
        For Each dr As IDataReader In ReaderList
            If dr.GetLastReadError() Then
                MsgBox(dr.ReadFileFullName & vbCrLf & String.Format(My.Resources.Res_FormMain.Res_ReadMaxError, dr.MaxReadCount.ToString()), MsgBoxStyle.Information)
            End If
        Next
        spdSave.Close(False, True)

        Return True
    End Function

    ''' <summary>
    ''' Reloads the current DispMember into the existing Graph using the current range, without
    ''' rebuilding windows. A user call records the operation date, uses automatic axes and reports
    ''' read limits; an automatic reload uses AutoReLoadSetting.AutoAxisMode, scrolls to
    ''' AllDataMaxTime when that mode is Auto, and shows no messages.
    ''' </summary>
    Private Sub ReReadData(Optional ByVal CalledByUserOperation As Boolean = True)

        ' The active child is reselected after DoEvents; if there is none, Select on Nothing
        ' throws and the empty Catch ignores it.
        Dim Win_ActiveForm As Form = Me.ActiveMdiChild
        Cursor.Current = Cursors.WaitCursor

        If CalledByUserOperation Then
            SetOperationDate()
        End If


        Dim FromDate As DateTime, ToDate As DateTime
        Call CalcDispDate(ReaderList, Me.StandardDate, Me.DispFrom, Me.DispSpan, FromDate, ToDate)

        Dim StartStopDate As DateTime
        ' Compare start is computed only in compare mode and otherwise stays the default Date.
        If Graph.IsCompareMode Then
            StartStopDate = CalcDestinationStartDate(ReaderList, FromDate, Graph.CompareMethod, Graph.CompareSpecifiedDate)
        End If

        '**再度読む
        Dim NewDatalist As List(Of ClassMeasCHData) = DataReader_ReadData(ReaderList, DispMember, FromDate, ToDate, StartStopDate, ReadWithIntegrating, ReadForDisplay)
        Call DispStartStopDate(FromDate, ToDate)

        Dim cSchedule As ClassRecSchedule = ClassHrpFileEx.ReadSchedule(ReaderList.Item(0).ReadFileFullName)
        Dim lstJumpDate As List(Of DateTime) = Nothing
        If cSchedule IsNot Nothing Then
            lstJumpDate = cSchedule.ActionDateList
        End If
        Graph.ReReadData(NewDatalist, GetAlarmList(ReaderList, DispMember), GetOldestDate(ReaderList), GetNewestDate(ReaderList), FromDate, ToDate, StartStopDate, lstJumpDate)
        If Builder IsNot Nothing Then
            If CalledByUserOperation Then
                Builder.Update(AwGraphBuilder.EnumUpdateAxis.Auto)
            Else
                Dim AutoAxis As AwGraphBuilder.EnumUpdateAxis = CType(SysMain.AutoReLoadSetting.AutoAxisMode, AwGraphBuilder.EnumUpdateAxis)
                Builder.Update(AutoAxis)
                If AutoAxis = AwGraphBuilder.EnumUpdateAxis.Auto Then
                    Builder.EndScrollDisplay(Graph.AllDataMaxTime, 12)
                End If
            End If
        End If
        Graph.RaiseEventUpdate()
        Application.DoEvents()

        Cursor.Current = Cursors.Default
        Try
            Win_ActiveForm.Select()
        Catch ex As Exception
        End Try
        For Each dr As IDataReader In ReaderList
            If CalledByUserOperation AndAlso dr.GetLastReadError() Then
                MsgBox(dr.ReadFileFullName & vbCrLf & String.Format(My.Resources.Res_FormMain.Res_ReadMaxError, dr.MaxReadCount.ToString()), MsgBoxStyle.Information)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every child gets Child_FormClosing and loses its control box. In IsAppForLR5000 mode each
    ''' child is maximized; otherwise a child that is not maximized fills the MDI area by docking.
    ''' </summary>
    Private Sub ShowForm(ByVal f As Form)
        With f
            AddHandler .FormClosing, AddressOf Child_FormClosing
            If Module9768Option.IsAppForLR5000() Then
                .WindowState = FormWindowState.Maximized
            End If
            ' Beside a maximized child Windows shows every MDI child maximized. Mono keeps only the active
            ' one maximized and gives the others their normal bounds, so the child is made normal at the
            ' MDI area's size first and maximized after. Docking a maximized child as well makes Mono's
            ' MDI layout and the graph's sizing resize each other without end.
            Dim fMaximized As Boolean = .WindowState = FormWindowState.Maximized OrElse Array.Exists(Me.MdiChildren, Function(c) c.WindowState = FormWindowState.Maximized)
            .WindowState = FormWindowState.Normal
            ' First() throws if the form holds no MdiClient, so this needs IsMdiContainer already
            ' set on the main form.
            .Size = Me.Controls.OfType(Of MdiClient)().First().ClientSize
            .MdiParent = Me
            If fMaximized Then .WindowState = FormWindowState.Maximized Else .Dock = DockStyle.Fill
            .ControlBox = False
            .Show()
        End With
    End Sub

#End Region

#Region "ウィンドウ操作(ToolWindow)"

#End Region

End Class
