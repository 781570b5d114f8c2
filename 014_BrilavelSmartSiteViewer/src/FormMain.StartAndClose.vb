' Manages the main MDI window's lifecycle. The constructor localizes menus and sets the icon, Load
' restores saved window bounds and options from SysMain.FormMDISetting, and Shown opens a record
' file named on the command line or offers the last one. Closing asks to save when two or more
' readers are loaded, then calls CloseData. Only if that succeeds does it write window state and
' options back to the same setting, which Load reads on the next start. FormClosed disposes the
' SSWv controls and detaches the recent-file menu handlers, while drag-and-drop and the File menu
' route into OpenFile.
Option Explicit On
Imports Brilavel.SmartSite
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Hi9768
Imports Brilavel.SmartSite.Report
Imports Brilavel.SmartSiteViewer.My.Resources

Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region " ÉEÉBÉìÉhÉE ÉtÉHÅ[ÉÄ ÉfÉUÉCÉiÇ≈çÏê¨ÇµÇΩÉRÅ[Éh "

#End Region

    ''' <summary>
    ''' Readers currently loaded; on a user close, two or more entries trigger the save-as prompt in
    ''' FormMain_FormClosing.
    ''' </summary>
    Public ReaderList As New List(Of Brilavel.SmartSite.Data.IDataReader)

    Public Sub New()
        ' Scale mode is set before InitializeComponent lays out the controls, and the font
        ' afterwards so it applies to the created controls; InitResources also needs the menu
        ' items that InitializeComponent creates.
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        InitResources()
        If Module9768Option.IsAppForLR5000() Then
            Me.Icon = My.Resources.ResourceDataMini.LR5000Viewer
        End If
        ' Called with Nothing and False because no file has been opened at construction time.
        SetWindowTitle(Nothing)
        ClassView.CheckVB6View(Nothing)
        ObjectVisible(False, False)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim OK As Boolean = False
        Dim setting As ClassSSVSetting.StructFormMDISetting = SysMain.FormMDISetting
        With setting
            ' Saved values are applied only when fDataEnabled is set, which FormMain_FormClosing
            ' sets after a successful close; any exception while applying them leaves OK False, so
            ' the default window is used.
            If .fDataEnabled Then
                Try
                    Me.ReadWithIntegrating = .ReadWithIntegrating
                    Me.NotUseDispSetting = .NotUseDispSetting
                    ' A window saved as maximized or minimized reopens in Normal state but sized
                    ' to fill the working area, rather than restoring that state.
                    If .WindowState <> FormWindowState.Normal Then
                        SetDefaultWindow()
                        Me.WindowState = FormWindowState.Normal
                        OK = True
                    Else
                        Dim rect As Rectangle = Screen.GetWorkingArea(Me)
                        With setting
                            ' Saved bounds are accepted if any one of the four corners lies in the
                            ' working area of this form's screen. Example: area 0,0 1920x1040,
                            ' saved location (-500,100) with size 800x600: the top-left is outside
                            ' but the top-right (300,100) is inside, so the bounds are restored;
                            ' if no corner is inside, OK stays False and SetDefaultWindow runs.
                            If rect.Contains(.Location.X, .Location.Y) OrElse _
                                rect.Contains(.Location.X + .FormSize.Width, .Location.Y) OrElse _
                                rect.Contains(.Location.X, .Location.Y + .FormSize.Height) OrElse _
                                rect.Contains(.Location.X + .FormSize.Width, .Location.Y + .FormSize.Height) Then
                                Me.Size = setting.FormSize
                                Me.Location = setting.Location
                                OK = True
                            End If
                        End With
                    End If

                Catch ex As Exception
                    ' ÉåÉWÉXÉgÉäì«Ç›çûÇ›Ç≈ÉGÉâÅ[ÇÕÅAê›íËÇµÇ»Ç¢
                    OK = False
                End Try
            End If
        End With

        If OK = False Then
            SetDefaultWindow()
        End If
        ' The form becomes an MDI container only after sizing, then init builds the recent-file
        ' menu.
        Me.IsMdiContainer = True
        Me.init()
    End Sub

    Private Sub SetDefaultWindow()
        ' Fills the working area of the screen the form is on, which excludes the taskbar.
        Me.Height = Screen.GetWorkingArea(Me).Height
        Me.Width = Screen.GetWorkingArea(Me).Width
        Me.Location = Screen.GetWorkingArea(Me).Location
    End Sub

    Private Sub FormMain_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim openFlgs As OpenFlags = OpenFlags.None
        ' With arguments, only command-line input is used and the last-file prompt is skipped.
        If Not My.Application.CommandLineArgs.Count <= 0 Then
            Dim fileName As String = String.Empty
            For Each arg As String In My.Application.CommandLineArgs
                ' Case-insensitive suffix match; if several arguments end in HRP or HRP2, the last
                ' one wins. Example: "a.hrp2 /NoMsg /all" gives fileName a.hrp2 and flags NoMsg Or
                ' AllMemberSelect. Unrecognised switches are ignored.
                If arg.ToUpper.EndsWith("HRP") OrElse arg.ToUpper.EndsWith("HRP2") Then
                    fileName = arg

                ElseIf String.Compare(arg, "/nomsg", True) = 0 Then
                    openFlgs = openFlgs Or OpenFlags.NoMsg
                ElseIf String.Compare(arg, "/all", True) = 0 Then
                    openFlgs = openFlgs Or OpenFlags.AllMemberSelect
                ElseIf String.Compare(arg, "/allspan", True) = 0 Then
                    openFlgs = openFlgs Or OpenFlags.AllSpan
                ElseIf String.Compare(arg, "/top", True) = 0 Then
                    ' /top sets no open flag; it only removes the minimize box.
                    Me.MinimizeBox = False
                ElseIf String.Compare(arg, "/relative", True) = 0 Then
                    openFlgs = openFlgs Or OpenFlags.RelativeMode
                ElseIf String.Compare(arg, "/table", True) = 0 Then
                    openFlgs = openFlgs Or OpenFlags.TableTop
                End If
            Next

            ' The file opens only if IsExistRecFile accepts the name, so switches without a file
            ' argument open nothing.
            If ModuleDataReader.IsExistRecFile(fileName) Then
                OpenFile(fileName, openFlgs)
            End If

        Else
            ' Without arguments, the last record file is offered in a Yes/No box; declining, or
            ' having no existing last file, still calls OpenFile with an empty name.
            Dim name As String = SysMain.GetLastHrpName()
            If name <> "" And ModuleDataReader.IsExistRecFile(name) Then
                Dim msg As String = Res_FormMain.Res_FileOpen1 + vbCrLf
                msg += vbCrLf + SysMain.GetLastHrpName() + vbCrLf + vbCrLf + Res_FormMain.Res_FileOpen2 + vbCrLf
                msg += Res_FormMain.Res_FileOpen3
                If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    OpenFile(name, OpenFlags.None)
                Else
                    OpenFile("", OpenFlags.None)
                End If
            Else
                OpenFile("", OpenFlags.None)
            End If
        End If
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Recorded before any prompt or CloseData can cancel the close.
        ModuleSystem.ExitByWindowsShutDown = (e.CloseReason = CloseReason.WindowsShutDown)

        ' The save prompt appears only for user-initiated closes, not for shutdown or other close
        ' reasons.
        If e.CloseReason = CloseReason.UserClosing AndAlso _
           ReaderList IsNot Nothing AndAlso ReaderList.Count >= 2 Then
            ' é©å»ÉZÉbÉgÇ™ÇªÇÍÇºÇÍ16ÇÃê›íËÇóLÇ∑ÇÈèÍçáÅAÅuñºëOÇïtÇØÇƒï€ë∂ÅvÇ‚ÅuÇ‚ÇﬂÇÈÅvÇ™Ç≈Ç´ÇÈ
            Select Case MsgBox(Res_Common.Res_AskSaveAs, MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    ' Yes cancels this close and opens the save-as dialog, so the user has to
                    ' close again afterwards; Cancel also keeps the form open, while No falls
                    ' through to CloseData.
                    e.Cancel = True
                    Me.OpenDialogSaveAsHrp2(True)
                    Return
                Case MsgBoxResult.No
                    ' nop
                Case Else
                    e.Cancel = True
                    Return
            End Select
        End If

        ' CloseData returning False vetoes the close; settings are saved only when it returns
        ' True.
        Select Case CloseData(False, True)
            Case True
                ' Ç±ÇÃÇ†Ç∆Max Minä∑ÇÃÇ±Ç∆Çè¡Ç∑ÇÃÇ∆ä÷òAÇ™Ç†ÇÈ
                Dim setting As ClassSSVSetting.StructFormMDISetting = SysMain.FormMDISetting
                With setting
                    .fDataEnabled = True
                    .WindowState = Me.WindowState
                    ' Size and location are stored only in Normal state, so after closing
                    ' maximized the earlier normal bounds stay in the setting while WindowState
                    ' records the other state, which Load then turns into the full-working-area
                    ' default.
                    If .WindowState = FormWindowState.Normal Then
                        .FormSize = Me.Size
                        .Location = Me.Location
                    End If
                    .ReadWithIntegrating = Me.ReadWithIntegrating
                    .NotUseDispSetting = Me.NotUseDispSetting
                End With
                ' Assigned back so the edited setting is stored in SysMain.
                SysMain.FormMDISetting = setting
            Case False
                e.Cancel = True
        End Select
    End Sub

    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Each SSWv control is disposed before the list is emptied; afterwards the recent-file
        ' click handlers are detached.
        If Not SSWv Is Nothing Then
            For Each c As ClassControlSSSWv In SSWv
                c.Dispose()
                c = Nothing
            Next
            SSWv.Clear()
        End If

        Me.Remove_MenuRecentHrpFile_Click_Event()
    End Sub

    Private Sub FormMain_MdiChildActivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MdiChildActivate
        ' Runs on every MDI child activation, which WinForms also raises when the active child
        ' closes.
        Me.SetOperationDate()
    End Sub

    Private Sub init()
        Me.CreateRectntHrpMenu()
    End Sub

    '2 ÇÃÉäÉ\Å[ÉXÉRÅ[Éh 
    '2010.09.24ÅAà⁄å` 
    '/{SSV2270permit26}
    'Ç±Ç±Ç©ÇÁ

    Private Sub InitResources()
        Me.MenuFile.Text = Res_FormMain.Res_FileMenu
        Me.MenuReport.Text = Res_FormMain.Res_Report
        Me.MenuHelp.Text = Res_FormMain.Res_Help

        ' Open and help captions differ when IsAppForLR5000 is true; the other captions are
        ' shared.
        If (Module9768Option.IsAppForLR5000) Then
            Me.MenuFileOpen.Text = Res_Common.Res_Open
        Else
            Me.MenuFileOpen.Text = Res_FormMain.Res_MenuFile_RecordFile
        End If
        Me.MenuFileRecentOpenFile.Text = Res_FormMain.Res_MenuFile_RecentFile
        Me.MenuFilePrintGraph.Text = Res_FormMain.Res_MenuFile_PrintGraph
        Me.MenuFileReLoad.Text = Res_FormMain.Res_MenuFile_UpdateFile
        Me.MenuFileSave.Text = Res_FormMain.Res_SaveAs
        Me.MenuFileExcelOut.Text = Res_FormMain.Res_MenuFile_PasteInExcel
        Me.MenuFileCSV.Text = Res_FormMain.Res_MenuFile_CSV
        Me.MenuFile_Exit.Text = Res_FormMain.Res_MenuFile_Exit

        Me.MenuFileCsvAB.Text = Res_FormMain.Res_FileOutAB
        Me.MenuFileExcelAB.Text = Res_FormMain.Res_FileOutAB
        Me.MenuFileCsvAll.Text = Res_FormMain.Res_FileOutAll
        Me.MenuFileExcelAll.Text = Res_FormMain.Res_FileOutAll

        Me.Menu2354FileOpen.Text = Res_FormMain.Res_File2354

        '/Report
        Me.MenuReportFormatFile.Text = Res_FormMain.Res_MenuReport_Format
        Me.MenuReportAuto.Text = Res_FormMain.Res_MenuReport_MakeReport
        Me.MenuReportAutoOpen.Text = Res_FormMain.Res_MenuReport_RegularReport
        Me.MenuReportAutoMake.Text = Res_FormMain.Res_MenuReport_NewkyReport
        Me.MenuReportManual.Text = Res_FormMain.Res_MenuReport_MakeManualReport

        '/Calc
        Me.MenuCalc.Text = Res_FormMain.Res_Calc
        ' Calc captions are the shared Res_Common text followed by Res_Dot3.
        Me.MenuCalcScaling.Text = Res_Common.Res_CalcScaling & Res_Dot3
        Me.MenuCalcPower.Text = Res_Common.Res_CalcPower & Res_Dot3
        Me.MenuCalcBill.Text = Res_Common.Res_CalcEnergyCost & Res_Dot3
        Me.MenuCalcOperatingRatio.Text = Res_Common.Res_CalcOperatingRate & Res_Dot3
        Me.MenuCalcInteg.Text = Res_Common.Res_CalcInteg & Res_Dot3
        Me.MenuCalcDewPoint.Text = Res_Common.Res_CalcDewPoint & Res_Dot3
        Me.MenuCalcCHCalc.Text = Res_Common.Res_CalcCHCalc & Res_Dot3
        Me.MenuCalcOverCorrect.Text = Res_Common.Res_CalcOverData & Res_Dot3

        '/Tool
        Me.MenuTool.Text = Res_FormMain.Res_Tool
        Me.MenuToolOption.Text = Res_FormMain.Res_MenuToolOption

        '/Help
        If (Module9768Option.IsAppForLR5000) Then
            Me.MenuHelp_Help.Text = Res_FormMain.Res_Help2
        Else
            Me.MenuHelp_Help.Text = Res_FormMain.Res_MenuHelp_Help
        End If
        Me.MenuHelp_VersionInfo.Text = Res_FormMain.Res_MenuHelp_VersionInfo

        '/ToolTIP TextÇÃèÓïÒ
        Me.ToolStrip_OriginalButton1.Text = Res_FormMain.Res_UpdateData
        Me.ToolStripSSVView.Text = Res_Common.Res_MaintenanceView
        Me.ToolStripSSVGraph.Text = Res_FormMain.Res_GraphSetting
        Me.ToolStrip_ReportStatus.Text = Res_FormMain.Res_ReportCreate
        Me.ToolStripSSVSelect.Text = Res_FormMain.Res_SelectViewItem

        '/9768ílÇÕÇ±ÇÃÇ†Ç∆ÉRÉÅÉìÉgÇÕÇ∏ÇµÇƒ
        Me.ToolStripLR5000Select.Text = Res_FormMain.Res_SelectViewItem
        Me.ToolStripLR5000Open.Text = Res_Common.Res_Open
        Me.ToolStripLR5000Info.Text = Res_FormMain.Res_StatInfo
        Me.ToolStripLR5000Print.Text = Res_Common.Res_Print
        Me.ToolStripLR5000Graph.Text = Res_FormMain.Res_GraphSetting
    End Sub

    '/{SSV2270permit26}
    'Ç±Ç±Ç‹Ç≈

    Private Sub MenuFile_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuFile_Exit.Click
        Me.Close()
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only file drops get the Copy effect and anything else shows None, so DragDrop is raised
        ' only for file lists.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        Else
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' Only the first dropped file is opened; the rest are ignored.
        OpenFile(files(0), OpenFlags.None)
    End Sub

    Private SyncObj As New Object

    Private Sub MenuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuFileOpen.Click
        ' Passes Nothing as the name, unlike the startup path, which passes an empty string.
        OpenFile(Nothing, OpenFlags.None)
    End Sub

End Class
