Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports NPOI.SS.UserModel

''' <summary>
''' The viewer's report, option, reload, view, help, wave-view and graph-panel jobs, run from its
''' main window (SSV mode) as SysMain.Main shows it, with settings and data in a temporary folder.
''' The hand-written .hrp2 record has module ComID-1 with Temp (instantaneous, 1 digit) =
''' 20.04 + h and Energy (integrating) = 1, a row every hour h from 1 January 2024. Dialogs are
''' driven from a timer while they are shown, as a user would fill them.
''' </summary>
<Collection("WinForms")>
Public Class ViewerReportTests
    Implements IDisposable

    ''' <summary>
    ''' The record's first hour; test times are hour offsets from it, so a two-day record's last row
    ''' is Day1.AddHours(47), since rows run h = 0 to 47.
    ''' </summary>
    Private Shared ReadOnly Day1 As Date = #1/1/2024#
    ''' <summary>
    ''' Nested and non-public viewer types, such as FormMain+OpenFlags and DialogViewSetting, are
    ''' looked up by name in this assembly.
    ''' </summary>
    Private Shared ReadOnly Viewer As Assembly = GetType(Brilavel.SmartSiteViewer.SysMain).Assembly
    ''' <summary>
    ''' A new GUID per instance gives each test its own settings and data folder, so record, report,
    ''' view and log files never collide between tests.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private Main As Form
    ''' <summary>
    ''' Process ids read by Recorded from the log lines; Dispose kills each one so started programs
    ''' do not outlive the test.
    ''' </summary>
    Private ReadOnly Started As New List(Of Integer)
    ''' <summary>
    ''' Shared because Drive is Shared; Dispose disposes every timer left here, so a step still
    ''' waiting from one test cannot act on the next test's window.
    ''' </summary>
    Private Shared ReadOnly Timers As New List(Of Timer)

    ''' <summary>
    ''' The Temp value written for absolute hour h: Temp(3) = 23.04, which the viewer shows as 23.0
    ''' with the member's one digit.
    ''' </summary>
    Private Shared Function Temp(ByVal h As Integer) As Single
        Return CSng(20.04 + h)
    End Function

    ''' <summary>
    ''' The project file, one bin file per day and the member ini are written under Folder, and the
    ''' project path is returned for Open. Days = 2 gives hours 0 to 47, and Days = 0 writes no day
    ''' files.
    ''' </summary>
    Private Function WriteHrp2(ByVal Days As Integer) As String
        Dim Hrp2 As String = Path.Combine(Folder, "rec.hrp2")
        ' WriteAllText replaces any earlier project file, so calling this again starts a fresh
        ' record.
        File.WriteAllText(Hrp2, "BRILAVEL Record Project File2,1,1" & vbLf & "000000001,1,0,2,ModA,1,2024-01-01 00:00:00" & vbLf)
        For d As Integer = 0 To Days - 1
            WriteDay(d)
        Next
        ' SET\Module ini: the members' digits, units and attributes (Energy is integrating).
        Dim Ini As String = Path.Combine(Folder, "rec", "SET", "Module", "000000001_001.ini")
        Directory.CreateDirectory(Path.GetDirectoryName(Ini))
        Using bw As New BinaryWriter(File.Create(Ini))
            ' The member loop below writes two records, matching the two members Temp and Energy.
            bw.Write(100S) : bw.Write(New Byte(65) {}) : bw.Write(0) : bw.Write(0) : bw.Write(2S)
            ' Both member records are written in the same field order; only the first short, the
            ' unit, the attribute and the name differ between them.
            For Each m In {New With {.Unit = "degC", .Attr = 0S, .Name = "Temp"}, New With {.Unit = "kWh", .Attr = 4S, .Name = "Energy"}}
                bw.Write(CShort(If(m.Name = "Temp", 1, 2))) : bw.Write(0S) : bw.Write(0S) : bw.Write(0S) : bw.Write(1S) : bw.Write(0S)
                ' Unit and name are padded by Ascii to the fixed widths 22 and 42.
                bw.Write(Ascii(m.Unit, 22)) : bw.Write(0.0F) : bw.Write(0.0F) : bw.Write(0S) : bw.Write(m.Attr) : bw.Write(Ascii(m.Name, 42))
            Next
        End Using
        Return Hrp2
    End Function

    ''' <summary>
    ''' Writes day d as file Dd+1 (d = 2 gives D03) under Y2024_01, so d must stay within January.
    ''' The day holds absolute hours d*24 to d*24+23; for d = 2 that is hours 48 to 71.
    ''' </summary>
    Private Sub WriteDay(ByVal d As Integer)
        Dim Bin As String = Path.Combine(Folder, "rec", "Y2024_01", "D" & (d + 1).ToString("00") & "_000000001_001.bin")
        Directory.CreateDirectory(Path.GetDirectoryName(Bin))
        Using bw As New BinaryWriter(File.Create(Bin))
            ' Seconds from 1 January 2000 to the day's start, as written in the file header; for d
            ' = 1 this is exactly 86400 more than for d = 0.
            Dim s As Integer = CInt((Day1.AddDays(d) - #1/1/2000#).TotalSeconds)
            ' The header carries the day start s and s + 23 h, which match the 24 rows written one
            ' hour apart below.
            bw.Write(100S) : bw.Write(24S) : bw.Write(s) : bw.Write(s + 23 * 3600) : bw.Write(3600) : bw.Write(24) : bw.Write(4S) : bw.Write(1S)
            ' h counts hours from Day1, not from the day's start, so day 1 continues Temp at 24
            ' rather than restarting at 0.
            For h As Integer = d * 24 To d * 24 + 23
                ' Each row holds Temp then Energy, and Energy is 1 in every row, so a running
                ' total at hour k is k + 1.
                bw.Write(Temp(h)) : bw.Write(1.0F)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Zero-pads s to exactly n bytes. Characters outside ASCII become '?', and a string longer
    ''' than n makes CopyTo throw.
    ''' </summary>
    Private Shared Function Ascii(ByVal s As String, ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        System.Text.Encoding.ASCII.GetBytes(s).CopyTo(b, 0)
        Return b
    End Function

    ''' <summary>
    ''' Searches the whole control tree by Name and takes the first match. It throws if none is
    ''' found or if the match is not a T. Target is typed Object so it can take values fetched by
    ''' reflection.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal Target As Object, ByVal Name As String) As T
        Return CType(CType(Target, Control).Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder and a freshly
    ''' shown main window.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        Main = ShowViewerMain(Folder)
    End Sub

    ''' <summary>
    ''' Timers go first so that no pending dialog step fires while the windows are being closed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In Timers
            t.Dispose()
        Next
        ' Cleared as well as disposed, so the next test's Dispose does not touch timers that are
        ' already disposed.
        Timers.Clear()
        ' Closing the main window also ends the wave viewers it started and the reload timer.
        If Not Main.IsDisposed Then Main.Close()
        ' Close is skipped if the window is already disposed, but Dispose is still called.
        Main.Dispose()
        ' Recorded may add the same id more than once; killing a process that has already ended
        ' throws, and the Catch below swallows it.
        For Each Id As Integer In Started
            Try
                Diagnostics.Process.GetProcessById(Id).Kill()
            Catch ex As Exception
                ' Already ended.
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The flags value is built with Enum.ToObject because the enum type is nested in FormMain and
    ''' can only be reached by name.
    ''' </summary>
    Private Sub Open(ByVal FileName As String)
        ' FormMain_Shown's route for "/nomsg /all FILE".
        Run(Main, "OpenFile", FileName, [Enum].ToObject(Viewer.GetType("Brilavel.SmartSiteViewer.FormMain+OpenFlags"), 1 Or 2))
    End Sub
    ''' <summary>
    ''' Read from the main window's field on each call, so after a reload or an options change this
    ''' returns the current object, not a copy kept from earlier.
    ''' </summary>
    Private Function Graph() As ClassGraphData
        Return CType(Value(Main, "Graph"), ClassGraphData)
    End Function
    ''' <summary>
    ''' Like Graph, this fetches the builder afresh each time from the main window.
    ''' </summary>
    Private Function Builder() As Brilavel.SmartSite.Graph.AwGraphBuilder
        Return CType(Value(Main, "Builder"), Brilavel.SmartSite.Graph.AwGraphBuilder)
    End Function

    ''' <summary>A dialog step: the open form it waits for (of that type, and ready) and what is done in it.</summary>
    Private Class [Step]
        ''' <summary>
        ''' Matched against the form's runtime type name, such as MessageBoxForm, not its caption.
        ''' </summary>
        Public TypeName As String
        ''' <summary>
        ''' The form must also pass this test, which lets a step wait for a later state of the same
        ''' dialog.
        ''' </summary>
        Public Ready As Func(Of Form, Boolean)
        ''' <summary>
        ''' Runs on the UI thread inside the timer's Tick.
        ''' </summary>
        Public Act As Action(Of Form)
    End Class
    ''' <summary>
    ''' With no Ready given, the first open form of the type is taken as soon as it appears.
    ''' </summary>
    Private Shared Function OnForm(ByVal TypeName As String, ByVal Act As Action(Of Form), Optional ByVal Ready As Func(Of Form, Boolean) = Nothing) As [Step]
        Return New [Step] With {.TypeName = TypeName, .Act = Act, .Ready = If(Ready, Function(f) True)}
    End Function
    ''' <summary>A step that clicks the message box button with that caption.</summary>
    Private Shared Function Answer(ByVal Caption As String) As [Step]
        ' Ampersands are removed from button text so a mnemonic such as "&Yes" still matches
        ' "Yes".
        Return OnForm("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = Caption).PerformClick())
    End Function
    ''' <summary>
    ''' Runs the steps in turn from a timer, each once its form is open. The next step gets its own
    ''' timer before a step acts (a timer does not tick again while its handler runs), so it can act
    ''' inside a modal box that the step opens.
    ''' </summary>
    Private Shared Sub Drive(ByVal ParamArray Steps() As [Step])
        ' Ends the chain; the last step's Tick calls this with no steps left.
        If Steps.Length = 0 Then Return
        ' Each step gets 30 seconds, counted from the moment its own timer is made.
        Dim Limit As Date = Now.AddSeconds(30)
        ' A WinForms timer ticks on the UI thread, including inside the message loop of a modal
        ' dialog, which is how a step reaches a dialog that blocks the test's Run call.
        Dim t As New Timer With {.Interval = 100}
        Timers.Add(t)
        AddHandler t.Tick, Sub()
                               ' LastOrDefault picks the most recently opened matching form, so a
                               ' box opened on top of an earlier one of the same type is the one
                               ' acted on.
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.GetType().Name = Steps(0).TypeName AndAlso Steps(0).Ready(x))
                               ' Nothing ready yet and time remains, so this tick simply waits for
                               ' the next one.
                               If f Is Nothing AndAlso Now < Limit Then Return
                               ' Disposed at once so the step can never act twice.
                               t.Dispose()
                               ' On timeout the step and all later steps are dropped without
                               ' error; the test's own assertion then fails.
                               If f Is Nothing Then Return
                               ' The next step's timer starts before Act, because Act may block in
                               ' a modal box that the step opens.
                               Drive(Steps.Skip(1).ToArray())
                               Steps(0).Act(f)
                           End Sub
        t.Start()
    End Sub
    ''' <summary>The report dialog's step: a daily report from the format file Xlt, made into Folder with the file name header, then OK.</summary>
    Private Function DailyReport(ByVal Xlt As String, ByVal Header As String) As Action(Of Form)
        ' The daily-report choices are filled in, with Folder as the output folder and Header as
        ' the file name header, and OK is then clicked.
        Return Sub(f)
                   Ctl(Of CheckBox)(f, "CheckExec").Checked = True
                   Ctl(Of CheckBox)(f, "CheckD").Checked = True
                   Ctl(Of TextBox)(f, "TextD").Text = Xlt
                   Ctl(Of TextBox)(f, "TextFolder").Text = Folder
                   Ctl(Of TextBox)(f, "TextHeader").Text = Header
                   Ctl(Of Button)(f, "ButtonOK").PerformClick()
               End Sub
    End Function
    ''' <summary>
    ''' Application.DoEvents pumps messages while it waits, so the viewer's timers and background
    ''' completions can run on this thread. The condition is checked once more at the end, so a
    ''' result that arrives at the deadline still counts.
    ''' </summary>
    Private Shared Function WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 20) As Boolean
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > Limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Done()
    End Function
    ''' <summary>The lines a stand-in program (SSWv.exe, hh.exe) recorded; each ends with its process id.</summary>
    Private Function Recorded(ByVal Log As String, ByVal Count As Integer) As String()
        ' Waits until the log holds at least Count lines, so the called program has written its
        ' line before the lines are read.
        Assert.True(WaitFor(Function() File.Exists(Log) AndAlso File.ReadAllLines(Log).Length >= Count))
        Dim Lines As String() = File.ReadAllLines(Log)
        For Each l As String In Lines
            ' Every line read is added on each call, so a second call adds the earlier ids again.
            Started.Add(CInt(l.Split(ControlChars.Tab).Last()))
        Next
        Return Lines
    End Function

    <Fact>
    Public Sub ReportMenusMakeAFormatFileAndAManualReportHoldingTheRecordValues()
        ' Two days, so the report is expected to have two daily sheets.
        Open(WriteHrp2(2))
        Dim Xlt As String = Path.Combine(Folder, "daily.xlt")
        ' The step is started before Run because MenuReportFormatFile_Click shows the dialog
        ' modally and only returns once it closes.
        Drive(OnForm("FormReportTemplete", Sub(f)
                                                Ctl(Of TextBox)(f, "TextD").Text = Xlt
                                                Ctl(Of Button)(f, "ButtonOK").PerformClick()
                                                ' If OK left the dialog open, Cancel closes it so
                                                ' that Run can return.
                                                If f.Visible Then Ctl(Of Button)(f, "ButtonCancel").PerformClick()
                                            End Sub))
        Run(Main, "MenuReportFormatFile_Click", Main, EventArgs.Empty)
        Assert.True(File.Exists(Xlt))

        ' Report > manual: Report1 makes a daily report from the format file; Make runs it and the
        ' dialog lists its messages until it is closed.
        Dim Made As Boolean = False
        ' Two steps act on the same dialog type. The first fills in the report and clicks OK; the
        ' second waits until OK is enabled again, which marks the end of the run, then records
        ' Made and cancels.
        Drive(OnForm("DialogReport", DailyReport(Xlt, "M")),
              OnForm("DialogReport", Sub(f)
                                         Made = True
                                         Ctl(Of Button)(f, "ButtonCancel").PerformClick()
                                     End Sub, Function(f) Ctl(Of Button)(f, "ButtonOK").Enabled))
        Dim Report As Object = Value(Main, "ExcelReport")
        Run(Main, "MenuReportManual_Click", Main, EventArgs.Empty)
        ' Both conditions are needed: the dialog step must have acted, and the report object must
        ' no longer be making.
        Assert.True(WaitFor(Function() Made AndAlso Not CBool(Value(Report, "IsMakingReport"))))

        ' The file is read into memory first, so the workbook does not keep the report file open.
        Dim Book As IWorkbook = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(Path.Combine(Folder, "MY2024M01.xls"))))
        ' One sheet a day; row 5 is the template's 00:00-01:00 row: the values at 01:00.
        Assert.Equal(2, Enumerable.Range(0, Book.NumberOfSheets).Count(Function(i) Book.GetSheetName(i).Contains("Res_Day")))
        Assert.Equal("01:00:00", Book.GetSheetAt(0).GetRow(5).GetCell(0).StringCellValue)
        ' The last argument is the decimal precision, so 21.04 stored as Single passes against
        ' Temp(1).
        Assert.Equal(Temp(1), Book.GetSheetAt(0).GetRow(5).GetCell(1).NumericCellValue, 1)
        ' Rows are offset by 4 from the hour, as row 5 holds 01:00. Row 9 on the second sheet is
        ' therefore 05:00 on 2 January, which is h = 24 + 5 = 29.
        Assert.Equal(Temp(24 + 5), Book.GetSheetAt(1).GetRow(9).GetCell(1).NumericCellValue, 1)
    End Sub

    <Fact>
    Public Sub AutoReportStartsFromTheMenuMakesTheLatestReportOnDemandAndStops()
        Dim Hrp2 As String = WriteHrp2(2)
        Dim Xlt As String = Path.Combine(Folder, "daily.xlt")
        ' The format file is made directly from the record's members, without the dialog, so this
        ' test only drives the auto-report dialog.
        Brilavel.SmartSite.Report.ClassMakeReport.MakeTemplete(Hrp2Record.Members(Hrp2), Xlt, 3600, Nothing)
        Open(Hrp2)
        Dim Status As ToolStripItem = CType(Value(Main, "ToolStrip_ReportStatus"), ToolStripItem)
        Dim Book As String = Path.Combine(Folder, "AY2024M01.xls")
        Drive(OnForm("DialogReport", DailyReport(Xlt, "A")))
        Run(Main, "MenuReportAutoOpen_Click", Main, EventArgs.Empty)
        ' Starting makes a report at once; the status item shows red while it is made, blue after.
        Assert.True(Status.Visible)
        ' Blue together with the file shows that the first report finished.
        Assert.True(WaitFor(Function() Status.BackColor = System.Drawing.Color.Blue AndAlso File.Exists(Book)))
        ' The menu's Click updates which items are enabled, so it must run before their Enabled
        ' values are read.
        Run(Main, "MenuReport_Click", Main, EventArgs.Empty)
        Assert.False(CType(Value(Main, "MenuReportManual"), ToolStripItem).Enabled)
        Assert.True(CType(Value(Main, "MenuReportAutoMake"), ToolStripItem).Enabled)

        ' The book and the colour are reset, so the wait below can only succeed on a new report
        ' made by AutoMake.
        File.Delete(Book)
        Status.BackColor = System.Drawing.Color.Empty
        Run(Main, "MenuReportAutoMake_Click", Main, EventArgs.Empty)
        Assert.True(WaitFor(Function() Status.BackColor = System.Drawing.Color.Blue AndAlso File.Exists(Book)))

        ' While it runs, OK in the auto dialog stops it.
        Drive(OnForm("DialogReport", Sub(f) Ctl(Of Button)(f, "ButtonOK").PerformClick()))
        ' Opening the dialog again while auto reporting runs shows its stop form, and OK there
        ' stops it.
        Run(Main, "MenuReportAutoOpen_Click", Main, EventArgs.Empty)
        Assert.False(Status.Visible)
        Run(Main, "MenuReport_Click", Main, EventArgs.Empty)
        Assert.True(CType(Value(Main, "MenuReportManual"), ToolStripItem).Enabled)
        Assert.False(CType(Value(Main, "MenuReportAutoMake"), ToolStripItem).Enabled)
    End Sub

    <Fact>
    Public Sub OptionsReadTheIntegratingMemberAsARunningTotalAndValuesWithoutDisplayDigits()
        Open(WriteHrp2(1))
        ' Displayed values keep the member's digits (1).
        Assert.Equal(23.0F, Graph().AllClassDatas(0)(Day1.AddHours(3)))
        ' Energy reads its raw per-row value, which is 1.
        Assert.Equal(1.0F, Graph().AllClassDatas(1)(Day1.AddHours(3)))

        Drive(OnForm("DialogOption", Sub(f)
                                         Ctl(Of CheckBox)(f, "CheckInteg").Checked = True
                                         Ctl(Of CheckBox)(f, "CheckNotUse").Checked = True
                                         Ctl(Of Button)(f, "OK_Button").PerformClick()
                                     End Sub))
        Run(Main, "MenuToolOption_Click", Main, EventArgs.Empty)
        ' With digits turned off, the unrounded Temp(3) = 23.04 is returned.
        Assert.Equal(Temp(3), Graph().AllClassDatas(0)(Day1.AddHours(3)))
        ' Read as a running total, the rows at hours 0, 1, 2 and 3 add up to 4.
        Assert.Equal(4.0F, Graph().AllClassDatas(1)(Day1.AddHours(3)))

        ' Cancel changes nothing and rereads nothing.
        Dim Before As ClassMeasCHData = Graph().AllClassDatas(0)
        Drive(OnForm("DialogOption", Sub(f)
                                         Ctl(Of CheckBox)(f, "CheckInteg").Checked = False
                                         Ctl(Of Button)(f, "Cancel_Button").PerformClick()
                                     End Sub))
        Run(Main, "MenuToolOption_Click", Main, EventArgs.Empty)
        Assert.True(CBool(Value(Main, "ReadWithIntegrating")))
        ' The same instance means no reread took place.
        Assert.Same(Before, Graph().AllClassDatas(0))
    End Sub

    <Fact>
    Public Sub TimedReloadSetInItsDialogPicksUpANewDayFile()
        Open(WriteHrp2(2))
        ' Two days of hourly rows end at hour 47.
        Assert.Equal(Day1.AddHours(47), Graph().AllDataMaxTime)
        Drive(OnForm("DialogAutoReLoad", Sub(f)
                                             Ctl(Of CheckBox)(f, "CheckEnabled").Checked = True
                                             Ctl(Of ComboBox)(f, "ComboH").SelectedIndex = 0
                                             Ctl(Of ComboBox)(f, "ComboM").SelectedIndex = 0
                                             ' Together with the first two combos at index 0, this
                                             ' gives the one-second interval asserted below.
                                             Ctl(Of ComboBox)(f, "ComboS").SelectedIndex = 1
                                             Ctl(Of ComboBox)(f, "ComboOpe").SelectedIndex = 0
                                             Ctl(Of Button)(f, "OK_Button").PerformClick()
                                         End Sub))
        Run(Main, "MenuFileReLoad_Click", Main, EventArgs.Empty)
        ' The setting is shared on SysMain, so it is read straight from there.
        Assert.True(Brilavel.SmartSiteViewer.SysMain.AutoReLoadSetting.Enabled)
        Assert.Equal(1, Brilavel.SmartSiteViewer.SysMain.AutoReLoadSetting.IntervalSecond)

        ' Adds hours 48 to 71; the timed reload must pick them up without any other action.
        WriteDay(2)
        Assert.True(WaitFor(Function() Graph().AllDataMaxTime = Day1.AddHours(71)))
        ' Hour 70 is read at Temp(70) = 90.04, to one decimal place.
        Assert.Equal(Temp(70), Graph().AllClassDatas(0)(Day1.AddHours(70)), 1)
    End Sub

    <Fact>
    Public Sub AlarmRefreshFileForcesAReloadWhileTimedReloadIsOffAndTheButtonReloadsAtOnce()
        Open(WriteHrp2(1))
        ' Timed reload is off, so only the file dropped below can start this reload.
        Assert.False(Brilavel.SmartSiteViewer.SysMain.AutoReLoadSetting.Enabled)
        WriteDay(1)
        Dim Tmp As String = Path.Combine(Folder, "AlarmRefresh.tmp")
        File.WriteAllText(Tmp, "")
        ' The empty AlarmRefresh.tmp in the data folder makes the viewer reload, which brings in
        ' day 2 with its last hour at 47.
        Assert.True(WaitFor(Function() Graph().AllDataMaxTime = Day1.AddHours(47)))
        ' The viewer removes the file once it has acted on it.
        Assert.False(File.Exists(Tmp))

        WriteDay(2)
        ' The button reloads synchronously, so the new hour 71 can be checked with no wait.
        Run(Main, "ToolStrip_OriginalButton1_ClickButtonEvent")
        Assert.Equal(Day1.AddHours(71), Graph().AllDataMaxTime)
    End Sub

    <Fact>
    Public Sub ViewManagerSavesAViewThatTheSelectorBringsBackAndDeletesIt()
        Open(WriteHrp2(1))
        ' Hides channel 1 (Energy) on axis 0, so the saved view keeps Temp alone.
        Builder().Axis(0).CHVisible(1) = False
        Drive(OnForm("DialogViewSetting", Sub(f)
                                              Ctl(Of TextBox)(f, "TextBox1").Text = "Temp only"
                                              Ctl(Of Button)(f, "btnSave").PerformClick()
                                              Ctl(Of Button)(f, "btnClose").PerformClick()
                                          End Sub))
        Run(Main, "ToolStripSSVView_ClickButtonEvent")
        ' The view is saved under ViewerSettings\ViewTemplate, named after the text entered in the
        ' dialog.
        Dim ViewFile As String = Path.Combine(Folder, "ViewerSettings", "ViewTemplate", "Temp only.xml")
        Assert.True(File.Exists(ViewFile))
        ' The selector's combo box sits inside the ctrlSelectView control of the tool-strip item.
        Dim Selector As ComboBox = Ctl(Of ComboBox)(Value(Value(Main, "ToolStripSSVViewSelect"), "ctrlSelectView"), "ComboBox1")
        Assert.Equal("Temp only", Selector.SelectedItem)

        ' Channel 1 is shown again, so choosing the view must be what hides it.
        Builder().Axis(0).CHVisible(1) = True
        Run(Main, "ToolStrip_SelectView1_SelectedIndexChanged", "Temp only")
        Assert.True(Builder().Axis(0).CHVisible(0))
        Assert.False(Builder().Axis(0).CHVisible(1))

        ' Delete asks first (No is the default answer).
        Drive(OnForm("DialogViewSetting", Sub(f)
                                              ' The first step selects the view and clicks Delete;
                                              ' the confirmation box that opens is answered by the
                                              ' next step, and the last step closes the dialog.
                                              Ctl(Of ComboBox)(f, "ComboBox1").SelectedIndex = 0
                                              Ctl(Of Button)(f, "btnDelete").PerformClick()
                                          End Sub),
              Answer("Yes"),
              OnForm("DialogViewSetting", Sub(f) Ctl(Of Button)(f, "btnClose").PerformClick()))
        Run(Main, "ToolStripSSVView_ClickButtonEvent")
        Assert.False(File.Exists(ViewFile))
        ' The selector is reloaded after the delete, leaving it empty.
        Assert.Equal(0, Selector.Items.Count)
    End Sub

    ''' <summary>The view manager over the open record's first reader and shown members, as the menu makes it.</summary>
    Private Function ViewDialog() As Form
        ' The constructor arguments are taken from the main window's fields in this order, and
        ' only the first reader is passed.
        Return CType(Activator.CreateInstance(Viewer.GetType("Brilavel.SmartSiteViewer.DialogViewSetting"),
                                              Value(Main, "View"), CType(Value(Main, "ReaderList"), List(Of IDataReader))(0), Builder(),
                                              Value(Main, "DispMember"), Value(Main, "DispSpan"), Value(Main, "DispFrom")), Form)
    End Function

    <Fact>
    Public Sub ViewNamesAreRefusedWhenTooLongEmptyDottedOrWithForbiddenCharacters()
        Open(WriteHrp2(1))
        Using Dlg As Form = ViewDialog()
            ' Cases in order: 21 characters, blanks only, a leading dot, a slash, a comma and a
            ' tab.
            For Each Bad As String In {New String("a"c, 21), "   ", ".view", "a/b", "a,b", "a" & vbTab}
                Assert.False(CBool(Run(Dlg, "CheckFileNameString", Bad, False)), Bad)
            Next
            ' Twenty characters is the longest accepted name.
            Assert.True(CBool(Run(Dlg, "CheckFileNameString", New String("a"c, 20), False)))
        End Using
    End Sub

    ''' <summary>A save or a delete reloads both lists, clearing their choices, so Delete and overwrite Save wait for a new one.</summary>
    <Fact>
    Public Sub ViewManagerButtonsWaitForANewChoiceAfterTheListsReload()
        Open(WriteHrp2(1))
        Using Dlg As Form = ViewDialog()
            ' Shown non-modally because PerformClick only raises Click on a visible, enabled
            ' button.
            Dlg.Show()
            Ctl(Of TextBox)(Dlg, "TextBox1").Text = "A"
            Ctl(Of Button)(Dlg, "btnSave").PerformClick()
            Ctl(Of ComboBox)(Dlg, "ComboBox1").SelectedIndex = 0
            Ctl(Of TextBox)(Dlg, "TextBox1").Text = "B"
            Ctl(Of Button)(Dlg, "btnSave").PerformClick()
            ' After a save the list is reloaded and its choice cleared, so Delete stays disabled.
            Assert.False(Ctl(Of Button)(Dlg, "btnDelete").Enabled)

            Ctl(Of RadioButton)(Dlg, "RadioButton2").Checked = True
            Ctl(Of ComboBox)(Dlg, "ComboBox4").SelectedIndex = 0
            Ctl(Of ComboBox)(Dlg, "ComboBox1").SelectedIndex = 0
            ' Started before Delete, because the confirmation is a modal box that PerformClick
            ' waits on.
            Drive(Answer("Yes"))
            Ctl(Of Button)(Dlg, "btnDelete").PerformClick()
            ' Views A and B were saved, so one is left after the delete.
            Assert.Equal(1, Ctl(Of ComboBox)(Dlg, "ComboBox4").Items.Count)
            ' The delete cleared the choice as well, so an overwrite Save is not enabled.
            Assert.False(Ctl(Of Button)(Dlg, "btnSave").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub HelpStartsTheHelpViewerOnTheHelpFileAndVersionShowsTheVersion()
        Open(WriteHrp2(1))
        ' The help viewer (the stand-in hh.exe) beside the program, as the build puts it.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hh.exe"), Path.Combine(Folder, "hh.exe"))
        ' An empty help file is enough, since only its path is checked.
        File.WriteAllText(Path.Combine(Folder, "LR5000J.chm"), "")
        ' SetValue(Nothing, ...) sets a shared field, so the help object now points at Folder.
        CType(Member(Main, "LR5000Help"), FieldInfo).SetValue(Nothing, New Brilavel.LR5000.Lib.LR5000Help(Folder))
        Run(Main, "MenuHelp_Help_Click", Main, EventArgs.Empty)
        Dim Line As String() = Recorded(Path.Combine(Folder, "hh.log"), 1)(0).Split(ControlChars.Tab)
        Assert.Equal(Path.Combine(Folder, "LR5000J.chm"), Line(0))
        Assert.Equal(CInt(Brilavel.LR5000.Lib.LR5000Help.UtilityScreenKind.Viewer).ToString(), Line(1))

        Dim Shown As String = Nothing
        Drive(OnForm("FormAbout", Sub(f)
                                      Shown = Ctl(Of Label)(f, "LabelVersion").Text
                                      f.Close()
                                  End Sub))
        Run(Main, "MenuHelp_VersionInfo_Click", Main, EventArgs.Empty)
        Assert.Contains(Brilavel.SmartSiteViewer.SysMain.VersionNumberString, Shown)
    End Sub

    ''' <summary>
    ''' A 2354 record folder: module 01-01 (Volt, Curr) with one day of 10-minute rows, an upper-limit
    ''' alarm at 06:00 and wave triggers at 08:00 and 12:30:15, whose wave files are named for their times.
    ''' </summary>
    Private Function Write2354() As String
        Dim Rec As String = Path.Combine(Folder, "ss2354")
        Dim BE = Function(b As Byte()) b.Reverse().ToArray()
        Dim Sec = Function(t As Date) CInt((t - #1/1/2000#).TotalSeconds)
        Directory.CreateDirectory(Path.Combine(Rec, "SET"))
        File.WriteAllText(Path.Combine(Rec, "SET", "master.ini"), "a,b,c,d,e" & vbCrLf & "1,1,103,2,Mod2354,0,0" & vbCrLf)
        File.WriteAllText(Path.Combine(Rec, "SET", "01_01.ini"), "x" & vbCrLf & "Interval,600" & vbCrLf & "x" & vbCrLf & "Comment,Mod2354" & vbCrLf & "x" & vbCrLf & "INST,V,Volt,x,0,1" & vbCrLf & "INST,A,Curr,x,0,2" & vbCrLf)
        ' The bytes left at zero in this settings array stay zero.
        Dim ClassSet(73) As Byte
        ClassSet(7) = 103 : ClassSet(10) = 3
        File.WriteAllBytes(Path.Combine(Rec, "SET", "01_01.bin"), ClassSet)
        Directory.CreateDirectory(Path.Combine(Rec, "Y2024_01"))
        Using bw As New BinaryWriter(File.Create(Path.Combine(Rec, "Y2024_01", "D01_01_01.bin")))
            bw.Write(BE(BitConverter.GetBytes(1S))) : bw.Write(BE(BitConverter.GetBytes(Sec(Day1))))
            For Each v As Short In {2S, 600S, 1S, 1S, 0S, 103S, 8S}
                bw.Write(BE(BitConverter.GetBytes(v)))
            Next
            Dim Enable(75) As Byte
            Enable(0) = 3
            bw.Write(Enable)
            ' 144 rows at 600-second spacing cover 00:00 to 23:50.
            For i As Integer = 0 To 143
                bw.Write(BE(BitConverter.GetBytes(CSng(100 + i)))) : bw.Write(BE(BitConverter.GetBytes(CSng(i / 10))))
            Next
        End Using
        Directory.CreateDirectory(Path.Combine(Rec, "Alarm", "Y2024_01"))
        Using bw As New BinaryWriter(File.Create(Path.Combine(Rec, "Alarm", "Y2024_01", "A01_01_01.bin")))
            bw.Write(New Byte(15) {})
            ' Three alarm records are written, at 06:00, 08:00 and 12:30:15.
            For Each a In {New With {.No = 1, .At = Day1.AddHours(6), .Type = CByte(23), .Flags = CByte(&H81)},
                           New With {.No = 2, .At = Day1.AddHours(8), .Type = CByte(21), .Flags = CByte(0)},
                           New With {.No = 3, .At = Day1.AddHours(12.5).AddSeconds(15), .Type = CByte(21), .Flags = CByte(0)}}
                bw.Write(BE(BitConverter.GetBytes(a.No))) : bw.Write(BE(BitConverter.GetBytes(Sec(a.At))))
                bw.Write(BE(BitConverter.GetBytes(20.0F))) : bw.Write(BE(BitConverter.GetBytes(15.0F)))
                bw.Write({a.Type, a.Flags, CByte(0), CByte(0)})
            Next
        End Using
        Dim Wave As String = Path.Combine(Rec, "Wave", "Y2024_01")
        Directory.CreateDirectory(Wave)
        ' The first two names carry the 08:00:00 and 12:30:15 trigger times; the 09:00:00 file
        ' matches no alarm, so no row should take it.
        For Each Name As String In {"W01_01_20240101080000_0120.bin", "W01_01_20240101123015_0340.bin", "W01_01_20240101090000_0000.bin"}
            File.WriteAllText(Path.Combine(Wave, Name), "wave")
        Next
        Return Rec
    End Function

    <Fact>
    Public Sub AlarmWindowSendsTheTriggersWaveFilesToTheWaveViewer()
        Dim Rec As String = Write2354()
        ' The wave viewer (the stand-in SSWv.exe) in the program folder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SSWv.exe"), Path.Combine(Folder, "SSWv.exe"))
        Open(Rec)
        ' The alarm and graph child windows are told apart by their Tag.
        Dim Alarm As Form = Array.Find(Main.MdiChildren, Function(f) CStr(f.Tag) = "alarm")
        Dim Grid As DataGridView = Ctl(Of DataGridView)(Alarm, "DataGridView1")
        ' Each grid row's Tag holds its alarm, and AnyData holds that alarm's wave file path, or
        ' an empty string if there is none.
        Dim Files As String() = Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, ClassAlarmData).AlarmItem.AnyData).ToArray()
        ' Only the triggers carry a wave file: the one named for their time.
        Assert.Equal(3, Files.Length)
        ' Backslashes become slashes before GetFileName, so the name is taken on either path
        ' style.
        Assert.Equal({"", "W01_01_20240101080000_0120.bin", "W01_01_20240101123015_0340.bin"}, Files.Select(Function(f) If(f = "", "", Path.GetFileName(f.Replace("\", "/")))))

        ' Column 0, row 1 is a double-click on the 08:00 trigger's row.
        Run(Alarm, "DataGridView1_CellMouseDoubleClick", Grid, New DataGridViewCellMouseEventArgs(0, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Dim Log As String = Path.Combine(Folder, "SSWv.log")
        ' The first field of the logged line is the file path that was passed on.
        Assert.Equal({Files(1)}, Recorded(Log, 1)(0).Split(ControlChars.Tab).Take(1))

        ' The context menu sends every selected trigger's file at once (/MERGE).
        Grid.CurrentCell = Grid.Rows(1).Cells(0)
        Grid.Rows(1).Selected = True
        Grid.Rows(2).Selected = True
        Run(Alarm, "MenuItemDispWaveData_Click", Alarm, EventArgs.Empty)
        ' The second log line comes from the second start, and holds both paths.
        Dim Merged As String() = Recorded(Log, 2)(1).Split(ControlChars.Tab)
        Assert.Equal({Files(1), Files(2)}, Merged.Take(2))
    End Sub

    <Fact>
    Public Sub GraphPanelComparesWithThePreviousDayAndTheContextMenuRestoresAScaleMemory()
        Open(WriteHrp2(2))
        ' Show 2 January alone and pick the items again (the panel offers comparing only when not
        ' all days are shown), then compare it with the day before from the panel's compare tab.
        Run(Main, "ToolStrip_ViewRange1_ChangeDateEvent", Day1.AddDays(1), True, Brilavel.SmartSiteViewer.ModuleSpan.EnumSpan.Day1)
        Drive(OnForm("FormMeasItemList", Sub(f)
                                             CType(Value(f, "MenuItemSelectAllSelect"), ToolStripMenuItem).PerformClick()
                                             Ctl(Of Button)(f, "ButtonOK").PerformClick()
                                         End Sub))
        Run(Main, "ToolStrip_btnSelectItem_ClickButtonEvent")
        Dim Panel As Object = Value(Main, "ToolWindowGraph")
        Ctl(Of CheckBox)(Panel, "chkDiffView").Checked = True
        Assert.True(Graph().IsCompareMode)
        Dim Data As List(Of ClassMeasCHData) = Graph().AllClassDatas
        ' Temp and Energy for 2 January, plus their two comparison series for 1 January.
        Assert.Equal(4, Data.Count)
        ' At index 3, Temp(27) = 47.0 on 2 January against Temp(3) = 23.0 the day before gives 24,
        ' whatever the rounding.
        Assert.Equal(24.0F, Data(0).CHMeasData(3).Value - Data(2).CHMeasData(3).Value)
        ' The comparison channels are drawn on the axis of their channel.
        Assert.True(Builder().Axis(0).CHVisible(2))
        Assert.True(Builder().Axis(0).CHVisible(3))


        ' Scale memory No.1 from the graph's context menu keeps the time scale; a later jump is undone by it.
        Dim Graph1 As Object = Value(Array.Find(Main.MdiChildren, Function(f) CStr(f.Tag) = "graph"), "AwGraph1")
        ' The first click stores the scale in memory 1; a later click restores it.
        Dim Memory1 As ToolStripMenuItem = CType(Value(Graph1, "ScaleMemory1"), ToolStripMenuItem)
        Memory1.PerformClick()
        Dim Kept As Date = Builder().DrawMinTime
        ' Moving the centre 24 hours on must change the drawn start time, or the restore below
        ' would prove nothing.
        Builder().MoveGraphCenter(Kept.AddHours(24))
        Assert.NotEqual(Kept, Builder().DrawMinTime)
        Memory1.PerformClick()
        Assert.Equal(Kept, Builder().DrawMinTime)
    End Sub

End Class
