Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

''' <summary>
''' The viewer's calc menu, save as .hrp2, CSV and Excel export and graph printing, run from the
''' main window as SysMain.Main shows it. A timer answers each modal window as a user would: the
''' steps name the window's type and fill or press its controls by name or text. The record is a
''' hand-written .hrp2: module 1-1 with Temp = 20 + (i Mod 6), Hum = 50 + 2 (i Mod 6),
''' I1 = 10 + (i Mod 3) and I2 = 5, a row every 10 minutes on 1 and 2 January 2024.
''' </summary>
<Collection("WinForms")>
Public Class ViewerCalcTests
    Implements IDisposable

    Private Shared ReadOnly Day1 As Date = #1/1/2024#
    Private Shared ReadOnly Viewer As Assembly = GetType(Brilavel.SmartSiteViewer.SysMain).Assembly
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private ReadOnly Hrp2 As String = Path.Combine(Folder, "rec.hrp2")
    Private ReadOnly Messages As New List(Of String)
    Private Main As Form

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Folder, "rec", "Y2024_01"))
        File.WriteAllText(Hrp2, "BRILAVEL Record Project File2,1,1" & vbLf & "000000001,1,0,4,ModA,1,2024-01-01 00:00:00" & vbLf)
        For d As Integer = 0 To 1
            Using bw As New BinaryWriter(File.Create(Path.Combine(Folder, "rec", "Y2024_01", "D0" & (d + 1) & "_000000001_001.bin")))
                Dim s As Integer = CInt((Day1.AddDays(d) - #1/1/2000#).TotalSeconds)
                bw.Write(100S) : bw.Write(24S) : bw.Write(s) : bw.Write(s + 143 * 600) : bw.Write(600) : bw.Write(144) : bw.Write(4S) : bw.Write(1S)
                For i As Integer = 0 To 143
                    bw.Write(CSng(20 + i Mod 6)) : bw.Write(CSng(50 + 2 * (i Mod 6))) : bw.Write(CSng(10 + i Mod 3)) : bw.Write(5.0F)
                Next
            End Using
        Next
        Main = ShowViewerMain(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window's reload timer is stopped as closing the data does; it would otherwise go on
        ' reading the shared home folder in later tests.
        Run(Main, "DisposeAutoReLoad")
        Main.Dispose()
    End Sub

#Region "Helpers"

    ''' <summary>Opens the record as the command line "/nomsg /all rec.hrp2" does.</summary>
    Private Sub OpenRecord(Optional ByVal FileName As String = Nothing)
        Run(Main, "OpenFile", If(FileName, Hrp2), [Enum].ToObject(Viewer.GetType("Brilavel.SmartSiteViewer.FormMain+OpenFlags"), 3))
    End Sub
    Private Function Graph() As ClassGraphData
        Return CType(Value(Main, "Graph"), ClassGraphData)
    End Function

    ''' <summary>Sets controls by name: a text box's text, a combo box's, list box's or tab control's index, a check or radio button.</summary>
    Private Shared Sub Fill(ByVal f As Form, ByVal Settings As String)
        If Settings = "" Then Return
        For Each s As String In Settings.Split(";"c)
            Dim kv() As String = s.Split("="c)
            Dim c As Control = f.Controls.Find(kv(0), True)(0)
            If TypeOf c Is ComboBox Then
                CType(c, ComboBox).SelectedIndex = CInt(kv(1))
            ElseIf TypeOf c Is ListBox Then
                CType(c, ListBox).SelectedIndex = CInt(kv(1))
            ElseIf TypeOf c Is TabControl Then
                CType(c, TabControl).SelectedIndex = CInt(kv(1))
            ElseIf TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = CBool(kv(1))
            ElseIf TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = CBool(kv(1))
            Else
                c.Text = kv(1)
            End If
        Next
    End Sub

    ''' <summary>The control and all controls inside it.</summary>
    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return {c}.Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf All))
    End Function

    ''' <summary>Clicks, after the timer tick, the button with this name or text.</summary>
    Private Shared Sub Press(ByVal f As Form, ByVal NameOrText As String)
        Dim b As Button = All(f).OfType(Of Button).First(Function(c) c.Name = NameOrText OrElse c.Text = NameOrText)
        f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
    End Sub

    ''' <summary>A step for the next modal window of the named type.</summary>
    Private Structure [Step]
        Public FormType As String
        Public Act As Action(Of Form)
    End Structure
    Private Shared Function [On](ByVal FormType As String, ByVal Act As Action(Of Form)) As [Step]
        Return New [Step] With {.FormType = FormType, .Act = Act}
    End Function
    ''' <summary>A message box: its text is kept, then the button is pressed.</summary>
    Private Function Answer(Optional ByVal Button As String = "OK") As [Step]
        Return [On]("MessageBoxForm", Sub(f)
                                          Messages.Add(CStr(Value(f, "msgbox_text")))
                                          Press(f, Button)
                                      End Sub)
    End Function
    ''' <summary>The InputBox (a plain Form on Mono): text typed, then OK.</summary>
    Private Shared Function Input(Optional ByVal Text As String = Nothing, Optional ByVal Button As String = "OK") As [Step]
        Return [On]("Form", Sub(f)
                                If Text IsNot Nothing Then f.Controls.OfType(Of TextBox)().First().Text = Text
                                Press(f, Button)
                            End Sub)
    End Function
    Private Shared Function Dialog(ByVal FormType As String, ByVal Settings As String, ByVal Button As String) As [Step]
        Return [On](FormType, Sub(f)
                                  Fill(f, Settings)
                                  Press(f, Button)
                              End Sub)
    End Function

    ''' <summary>The file dialog (Mono's): the file name typed, then Save.</summary>
    Private Shared Function SaveFile(ByVal FileName As String) As [Step]
        Return [On]("DialogForm", Sub(f)
                                      f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                                      Press(f, "Save")
                                  End Sub)
    End Function

    ''' <summary>Mono's print dialog: "Print to file" ticked, then OK.</summary>
    Private Shared ReadOnly PrintToFile As [Step] = [On]("DialogForm", Sub(f)
                                                                            All(f).OfType(Of CheckBox).First(Function(c) c.Text.Replace("&", "") = "Print to file").Checked = True
                                                                            Press(f, "OK")
                                                                        End Sub)

    ''' <summary>Runs the action while a timer hands each new modal window to the next step.</summary>
    Private Sub WithDialogs(ByVal Action As Action, ByVal ParamArray Steps() As [Step])
        Dim Queue As New Queue(Of [Step])(Steps)
        Dim Last As Form = Nothing
        Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                               If Top Is Nothing Then Return
                               If Watch.Elapsed.TotalSeconds > 30 Then
                                   Top.Close()
                               ElseIf Top IsNot Last AndAlso Queue.Count > 0 AndAlso Top.GetType().Name = Queue.Peek().FormType Then
                                   Last = Top
                                   Queue.Dequeue().Act(Top)
                               End If
                           End Sub
        t.Start()
        Try
            Action()
        Finally
            t.Dispose()
        End Try
        Assert.Empty(Queue)
    End Sub
#End Region

    ''' <summary>
    ''' Each calc dialog, OK'd with its settings and the suggested comment, appends a module to the
    ''' open .hrp2 (its day files written beside it) and shows it as channel 5, drawn on the graph.
    ''' </summary>
    <Theory>
    <InlineData("MenuCalcScaling_Click", "DialogScaling", "TabControlAB=1;TextA=2;TextB=1", 41, 43, 45)>
    <InlineData("MenuCalcPower_Click", "DialogPower", "ComboWiring=1;ComboMember1=2;ComboMember2=3;TextVolt1=100;TextVolt2=200;TextPf=0.8", 1600, 1680, 1760)>
    <InlineData("MenuCalcInteg_Click", "DialogInteg", "ComboMember1=3", 5, 10, 15)>
    <InlineData("MenuCalcDewPoint_Click", "DialogDewPoint", "", 9.26, 10.76, 12.26)>
    <InlineData("MenuCalcCHCalc_Click", "DialogChCalc", "ComboExpression=1", -30, -31, -32)>
    <InlineData("MenuCalcOverCorrect_Click", "DialogOverCorrect", "TextLo=21;TextLoConv=10;TextHi=24;TextHiConv=30", 10, 21, 22)>
    Public Sub CalcDialogAddsItsModuleToTheRecordAndShowsIt(ByVal Menu As String, ByVal DialogType As String, ByVal Settings As String, ByVal v0 As Single, ByVal v1 As Single, ByVal v2 As Single)
        OpenRecord()
        WithDialogs(Sub() Run(Main, Menu, Nothing, Nothing),
                    Dialog(DialogType, Settings, "ButtonExecute"), Input(), Answer(), Dialog(DialogType, "", "ButtonClose"))

        Assert.Equal({"Res_MsgOKMakeNewMember"}, Messages)
        Assert.Equal(3, File.ReadAllLines(Hrp2).Length)
        Assert.True(File.Exists(Path.Combine(Folder, "rec", "Y2024_01", "D02_1000000001_000.bin")))
        Dim Made As ClassMeasCHData = Graph().AllClassDatas(4)
        Assert.Equal(v0, Made(Day1), 2)
        Assert.Equal(v1, Made(Day1.AddMinutes(10)), 2)
        Assert.Equal(v2, Made(Day1.AddMinutes(20)), 2)
        Dim Builder As Brilavel.SmartSite.Graph.AwGraphBuilder = CType(Value(Main, "Builder"), Brilavel.SmartSite.Graph.AwGraphBuilder)
        Assert.True(Builder.Axis(Builder.ActiveAxisIndex).CHVisible(4))
    End Sub

    ''' <summary>
    ''' A dialog's checks stop with their message, and a cancelled comment stops silently; the
    ''' record stays as it was.
    ''' </summary>
    <Theory>
    <InlineData("MenuCalcScaling_Click", "DialogScaling", "TabControlAB=1;TextB=1", "Res_IsValidError")>
    <InlineData("MenuCalcScaling_Click", "DialogScaling", "Text2PHi=5;Text2PLo=5;Text2PHiConv=1;Text2PLoConv=2", "Res_SettingError")>
    <InlineData("MenuCalcPower_Click", "DialogPower", "TextVolt1=abc", "Res_IsValidError")>
    <InlineData("MenuCalcOverCorrect_Click", "DialogOverCorrect", "", "Res_InputAnything")>
    <InlineData("MenuCalcOverCorrect_Click", "DialogOverCorrect", "TextHi=24", "Res_InputConv")>
    <InlineData("MenuCalcOverCorrect_Click", "DialogOverCorrect", "TextLo=24;TextLoConv=1;TextHi=21;TextHiConv=2", "Res_LoHiInvalid")>
    <InlineData("MenuCalcInteg_Click", "DialogInteg", "", "")>
    Public Sub CalcDialogChecksStopBeforeTheRecordIsTouched(ByVal Menu As String, ByVal DialogType As String, ByVal Settings As String, ByVal Message As String)
        OpenRecord()
        Dim Before As String = File.ReadAllText(Hrp2)
        WithDialogs(Sub() Run(Main, Menu, Nothing, Nothing),
                    Dialog(DialogType, Settings, "ButtonExecute"),
                    If(Message = "", Input(Button:="Cancel"), Answer()),
                    Dialog(DialogType, "", "ButtonClose"))

        If Message <> "" Then Assert.StartsWith(Message, Assert.Single(Messages))
        Assert.Empty(Messages.Where(Function(m) m.Contains("MakeNewMember")))
        Assert.Equal(Before, File.ReadAllText(Hrp2))
        Assert.Equal(4, Graph().AllClassDatas.Count)
    End Sub

    ''' <summary>Power presets are registered under a name in PowerCalcSetting.xml, fill the dialog when picked and can be deleted.</summary>
    <Fact>
    Public Sub PowerPresetsAreKeptInPowerCalcSettingXml()
        OpenRecord()
        Dim Xml As String = Path.Combine(Folder, "ViewerSettings", "PowerCalcSetting.xml")
        WithDialogs(Sub() Run(Main, "MenuCalcPower_Click", Nothing, Nothing),
                    Dialog("DialogPower", "ComboWiring=2;TextVolt1=200;TextVolt2=210;TextPf=0.9;ComboUnit=1", "ButtonEntry"),
                    Input("3P3W-200"), Dialog("DialogPower", "", "ButtonClose"))
        Assert.Contains("<Name>3P3W-200</Name>", File.ReadAllText(Xml))

        Dim Shown As String = Nothing
        WithDialogs(Sub() Run(Main, "MenuCalcPower_Click", Nothing, Nothing),
                    [On]("DialogPower", Sub(f)
                                            Fill(f, "TextVolt1=1;TextVolt2=1;TextPf=1;ComboUnit=0;ListBox1=0")
                                            Shown = String.Join(" ", {"TextVolt1", "TextVolt2", "TextPf", "ComboUnit"}.Select(Function(n) f.Controls.Find(n, True)(0).Text))
                                            Press(f, "ButtonDelete")
                                        End Sub),
                    Answer("Yes"), Dialog("DialogPower", "", "ButtonClose"))
        Assert.Equal("200 210 0.9 kW", Shown)
        Assert.DoesNotContain("3P3W-200", File.ReadAllText(Xml))
    End Sub

    ''' <summary>
    ''' The electricity bill shows kWh and cost of a current at a voltage and power factor over the
    ''' span (I1 averages 11 A: 11 × 100 V × 0.8 × 48 h = 42.24 kWh, at 23 a kWh 972), and keeps its
    ''' settings; the operating ratio shows the time above the limit (Temp above 22: half of it).
    ''' </summary>
    <Fact>
    Public Sub ElectricBillAndOperatingRatioShowTheirResults()
        OpenRecord()
        Dim Bill As String = Nothing, Ratio As String = Nothing
        WithDialogs(Sub() Run(Main, "MenuCalcBill_Click", Nothing, Nothing),
                    Dialog("DialogElectricBill", "ComboMember1=2;TextRate=x", "ButtonCalc"), Answer(),
                    [On]("DialogElectricBill", Sub(f)
                                                   Fill(f, "TextRate=23;TextVolt=100;TextPf=0.8")
                                                   CType(f.Controls.Find("ButtonCalc", True)(0), Button).PerformClick()
                                                   Bill = f.Controls.Find("TextkWh", True)(0).Text & " " & f.Controls.Find("TextBill", True)(0).Text
                                                   Press(f, "ButtonClose")
                                               End Sub))
        Assert.Equal({"Res_ErrorInput"}, Messages)
        Assert.Equal("42.2 972", Bill)
        Assert.Contains("<string>23</string>", File.ReadAllText(Path.Combine(Folder, "ViewerSettings", "ElectricBillSetting.xml")))

        WithDialogs(Sub() Run(Main, "MenuCalcOperatingRatio_Click", Nothing, Nothing),
                    [On]("DialogOperatingRatio", Sub(f)
                                                     Fill(f, "TextHi=22")
                                                     CType(f.Controls.Find("ButtonCalc", True)(0), Button).PerformClick()
                                                     Ratio = f.Controls.Find("TextRatio", True)(0).Text
                                                     Press(f, "ButtonClose")
                                                 End Sub))
        Assert.Equal("50.0", Ratio)
    End Sub

    ''' <summary>A price with a fraction is taken as it is: 42.24 kWh at 23.5 a kWh cost 993 (not 1014 at 24).</summary>
    <Fact>
    Public Sub ElectricBillTakesAFractionalPrice()
        OpenRecord()
        Dim Bill As String = Nothing
        WithDialogs(Sub() Run(Main, "MenuCalcBill_Click", Nothing, Nothing),
                    [On]("DialogElectricBill", Sub(f)
                                                   Fill(f, "ComboMember1=2;TextRate=23.5;TextVolt=100;TextPf=0.8")
                                                   CType(f.Controls.Find("ButtonCalc", True)(0), Button).PerformClick()
                                                   Bill = f.Controls.Find("TextBill", True)(0).Text
                                                   Press(f, "ButtonClose")
                                               End Sub))
        Assert.Equal("993", Bill)
    End Sub

    ''' <summary>
    ''' Save as .hrp2 refuses a name whose folder exists, then writes the shown items over the shown
    ''' day into a new record and opens it.
    ''' </summary>
    <Fact>
    Public Sub SaveAsWritesTheShownSpanIntoANewRecordThatOpens()
        OpenRecord()
        Run(Main, "ToolStrip_ViewRange1_ChangeDateEvent", Day1.AddDays(1), True, Brilavel.SmartSiteViewer.ModuleSpan.EnumSpan.Day1)
        Dim Saved As String = Path.Combine(Folder, "part.hrp2")
        WithDialogs(Sub() Run(Main, "MenuFileSave_Click", Nothing, Nothing),
                    Dialog("DialogSaveAsHrp2", "TextFileName=" & Hrp2, "ButtonExecute"), Answer(),
                    Dialog("DialogSaveAsHrp2", "TextFileName=" & Saved, "ButtonExecute"))

        Assert.StartsWith("Res_MsgFolder", Assert.Single(Messages))
        Assert.Equal(Saved, CType(Value(Main, "ReaderList"), List(Of IDataReader))(0).ReadFileFullName)
        Assert.Equal({"D02_000000001_001.bin"}, Directory.GetFiles(Path.Combine(Folder, "part", "Y2024_01")).Select(Function(f) Path.GetFileName(f)))
        Assert.Equal(144, Graph().AllClassDatas(0).DataCount)
        Assert.Equal(21.0F, Graph().AllClassDatas(0)(Day1.AddDays(1).AddMinutes(10)))
    End Sub

    ''' <summary>Closing with two records open offers to save the shown items (only they) first, and stays open.</summary>
    <Fact>
    Public Sub ClosingWithTwoRecordsOffersSaveAsOfTheShownItems()
        OpenRecord()
        Dim Other As IDataReader = ModuleDataReader.CreateDataReader(Hrp2)
        Other.CreateMember()
        CType(Value(Main, "ReaderList"), List(Of IDataReader)).Add(Other)
        Dim AllItemsOffered As Boolean = True
        WithDialogs(Sub() Main.Close(),
                    Answer("Yes"),
                    [On]("DialogSaveAsHrp2", Sub(f)
                                                 AllItemsOffered = f.Controls.Find("RadioAllMember", True)(0).Enabled
                                                 Press(f, "ButtonClose")
                                             End Sub))
        Assert.Equal({"Res_AskSaveAs"}, Messages)
        Assert.False(AllItemsOffered)
        Assert.True(Main.Visible)
    End Sub

    ''' <summary>
    ''' CSV between the A-B cursors: the header rows up to the unit row, then the rows from A to B
    ''' (date and time, time, values).
    ''' </summary>
    <Fact>
    Public Sub CsvExportBetweenTheCursorsWritesTheirRows()
        OpenRecord()
        Graph()(CursorKind.CursorA) = Day1.AddMinutes(30)
        Graph()(CursorKind.CursorB) = Day1.AddMinutes(60)
        Dim Csv As String = Path.Combine(Folder, "ab.csv")
        WithDialogs(Sub() Run(Main, "OutCSV", False),
                    SaveFile(Csv),
                    Answer())
        Dim Rows() As String = File.ReadAllLines(Csv)
        Assert.Equal(5 + 4, Rows.Length)
        Assert.StartsWith(",ResC_Unit", Rows(4))
        Assert.EndsWith(",00:30:00,23,56,10,5", Rows(5))
        Assert.EndsWith(",01:00:00,20,50,10,5", Rows(8))
    End Sub

    ''' <summary>The alarm window's CSV (SSV mode, a .hrp record with one alarm): its header and the alarm row.</summary>
    <Fact>
    Public Sub CsvExportOfTheAlarmWindowWritesItsRows()
        Dim Hrp As String = Path.Combine(Folder, "al.hrp")
        File.WriteAllText(Hrp, "BRILAVEL Record Project File,2,1" & vbLf & "1,2,0,2,""Mod"",#2024-01-01 00:00:00#" & vbLf & vbLf)
        Directory.CreateDirectory(Path.Combine(Folder, "al", "Y2024_01", "Alarm"))
        File.WriteAllText(Path.Combine(Folder, "al", "Y2024_01", "D01_01_02.csv"), String.Join(vbLf,
            {"FORMAT,4", "ID,01-02", "INTERVAL,60", "TYPE,0", "COMMENT,Mod", "-", "ATTR,AVE,INST", "UNIT,V,A", "CH,Volt,Amp",
             "2024/01/01 00:01:00,1,10", "2024/01/01 00:02:00,2,20"}) & vbLf)
        ' Upper limit (code 23) on Amp at 00:02, value 20 over 15; big-endian.
        Dim BE As Func(Of Byte(), Byte()) = Function(b) b.Reverse().ToArray()
        File.WriteAllBytes(Path.Combine(Folder, "al", "Y2024_01", "Alarm", "A01_01_02.bin"), New Byte(15) {}.Concat(BE(BitConverter.GetBytes(1))).Concat(
            BE(BitConverter.GetBytes(CInt((Day1.AddMinutes(2) - #1/1/2000#).TotalSeconds)))).Concat(BE(BitConverter.GetBytes(20.0F))).Concat(
            BE(BitConverter.GetBytes(15.0F))).Concat(New Byte() {23, 1, 0, 0}).ToArray())
        OpenRecord(Hrp)
        Run(Main, "ToolStrip_SelectWindow1_SelectedOneWindow", "alarm")
        Dim Csv As String = Path.Combine(Folder, "alarm.csv")
        WithDialogs(Sub() Run(Main, "OutCSV", True), SaveFile(Csv), Answer())

        Dim Rows() As String = File.ReadAllLines(Csv)
        Assert.Equal(2, Rows.Length)
        Assert.StartsWith("No.,Res_Date,", Rows(0))
        Assert.StartsWith("1,24/01/01 00:02:00,Mod,Amp,20,-,15, A,", Rows(1))
    End Sub

    ''' <summary>"Paste into Excel": the table goes through a temporary CSV to the HiExcel stand-in, which writes it as a workbook and says so.</summary>
    <Fact>
    Public Sub PasteIntoExcelHandsTheTableToExcel()
        OpenRecord()
        WithDialogs(Sub() Run(Main, "OutExcel", True), Answer("Yes"), Answer())
        Dim Book As String = Text.RegularExpressions.Regex.Match(Messages(1), "\S+\.xlsx").Value
        Assert.True(New FileInfo(Book).Length > 0)
        Assert.Equal(10 + 288, File.ReadAllLines(Path.ChangeExtension(Book, ".csv")).Length)
    End Sub

    ''' <summary>
    ''' Printing the graph (print button): the print dialog's OK prints one landscape page holding
    ''' the channel list and the graph picture, here to a file; a paper other than A4, A3, B4 or
    ''' Letter gets the message instead.
    ''' </summary>
    <Fact>
    Public Sub PrintingTheGraphPrintsALandscapePage()
        OpenRecord()
        Dim Ps As String = Path.Combine(Folder, "graph.ps")
        Dim Doc As New Drawing.Printing.PrintDocument()
        Doc.DefaultPageSettings.Landscape = True
        CType(Member(Main, "printDoc"), PropertyInfo).SetValue(Main, Doc)
        WithDialogs(Sub() Run(Main, "ToolStripLR5000Print_Click"), PrintToFile, SaveFile(Ps))
        Dim Page As String = File.ReadAllText(Ps)
        Assert.Contains("%%Pages: 1", Page)
        Assert.Contains("%%DocumentMedia: 297x210mm", Page)
        Assert.Contains("/ImageType", Page)

        File.Delete(Ps)
        Doc.DefaultPageSettings.PaperSize = New Drawing.Printing.PaperSize("Legal", 850, 1400)
        WithDialogs(Sub() Run(Main, "ToolStripLR5000Print_Click"), PrintToFile, Answer())
        Assert.Equal({"Res_Print_PaperSizeError"}, Messages)
        Assert.False(File.Exists(Ps))
    End Sub
End Class
