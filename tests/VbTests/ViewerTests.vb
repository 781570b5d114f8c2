Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

''' <summary>
''' The viewer's main window (SSV mode: the test host is not LR5000Viewer), shown as SysMain.Main
''' shows it, with its settings and data in a temporary folder. Records are hand-written .hrp2
''' files: module ComID-1 with Temp = 20 + (i Mod 10) and Hum = 40 + i / 6, a row every 10 minutes
''' on 1 and 2 January 2024. The viewer's members are private, so they are reached by name.
''' </summary>
<Collection("WinForms")>
Public Class ViewerTests
    Implements IDisposable

    Private Shared ReadOnly Day1 As Date = #1/1/2024#
    Private Shared ReadOnly Viewer As Assembly = GetType(Brilavel.SmartSiteViewer.SysMain).Assembly
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private Main As Form

    Private Shared Function Temp(ByVal i As Integer) As Single
        Return 20 + (i Mod 10)
    End Function
    Private Shared Function Hum(ByVal i As Integer) As Single
        Return CSng(40 + i / 6)
    End Function

    Private Function WriteHrp2(ByVal Name As String, ByVal ComID As Integer) As String
        Dim Hrp2 As String = Path.Combine(Folder, Name & ".hrp2")
        File.WriteAllText(Hrp2, "BRILAVEL Record Project File2,1,1" & vbLf & ComID.ToString("000000000") & ",1,0,2,ModA,1,2024-01-01 00:00:00" & vbLf)
        For d As Integer = 0 To 1
            Dim Bin As String = Path.Combine(Folder, Name, "Y2024_01", "D" & (d + 1).ToString("00") & "_" & ComID.ToString("000000000") & "_001.bin")
            Directory.CreateDirectory(Path.GetDirectoryName(Bin))
            Using bw As New BinaryWriter(File.Create(Bin))
                Dim s As Integer = CInt((Day1.AddDays(d) - #1/1/2000#).TotalSeconds)
                bw.Write(100S) : bw.Write(24S) : bw.Write(s) : bw.Write(s + 143 * 600) : bw.Write(600) : bw.Write(144) : bw.Write(4S) : bw.Write(1S)
                For i As Integer = d * 144 To d * 144 + 143
                    bw.Write(Temp(i)) : bw.Write(Hum(i))
                Next
            End Using
        Next
        Return Hrp2
    End Function

    Private Shared Function Flags(ByVal f As Integer) As Object
        Return [Enum].ToObject(Viewer.GetType("Brilavel.SmartSiteViewer.FormMain+OpenFlags"), f)
    End Function
    Private Const NoMsg As Integer = 1, AllMemberSelect As Integer = 2

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Main = ShowViewerMain(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window's reload timer is stopped as closing the data does; it would otherwise go on
        ' reading the shared home folder in later tests.
        Run(Main, "DisposeAutoReLoad")
        Main.Dispose()
    End Sub

    Private Function Graph() As ClassGraphData
        Return CType(Value(Main, "Graph"), ClassGraphData)
    End Function
    Private Function Child(ByVal Tag As String) As Form
        Return Array.Find(Main.MdiChildren, Function(f) CStr(f.Tag) = Tag)
    End Function

    <Fact>
    Public Sub CommandLineOpenShowsTheRecordInGraphTableAndAlarmWindows()
        Dim Hrp2 As String = WriteHrp2("rec", 1)
        ' FormMain_Shown's route for "/nomsg /all rec.hrp2".
        Run(Main, "OpenFile", Hrp2, Flags(NoMsg Or AllMemberSelect))

        Assert.Equal(1, CType(Value(Main, "ReaderList"), List(Of IDataReader)).Count)
        Assert.NotNull(Child("graph")) : Assert.NotNull(Child("table")) : Assert.NotNull(Child("alarm"))
        Assert.Contains(Hrp2, Main.Text)
        ' All members, the whole span: both days' values.
        Dim Data As List(Of ClassMeasCHData) = Graph().AllClassDatas
        Assert.Equal(2, Data.Count)
        Assert.Equal(Temp(13), Data(0)(Day1.AddMinutes(130)))
        Assert.Equal(Hum(200), Data(1)(Day1.AddMinutes(2000)))
        Assert.Equal(Hrp2, Brilavel.SmartSiteViewer.SysMain.GetLastHrpName())
        ' The statistics window opens after every open.
        Assert.True(CType(Value(Main, "GraphInfo"), Form).Visible)
    End Sub

    <Fact>
    Public Sub DroppedRecordGoesThroughTheMemberDialogWhichRefusesAnEmptySelection()
        Dim Hrp2 As String = WriteHrp2("rec", 1)
        Dim OkWithNothingPicked As Boolean = True
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "FormMeasItemList")
                If Dialog Is Nothing Then Return
                t.Stop()
                Dim Ok As Button = CType(Dialog.Controls.Find("ButtonOK", True)(0), Button)
                OkWithNothingPicked = Ok.Enabled
                CType(Value(Dialog, "MenuItemSelectAllSelect"), ToolStripMenuItem).PerformClick()
                Ok.PerformClick()
            End Sub
        t.Start()
        Dim Drop As New DataObject(DataFormats.FileDrop, New String() {Hrp2})
        Run(Main, "Form1_DragDrop", Main, New DragEventArgs(Drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        t.Dispose()

        Assert.False(OkWithNothingPicked)
        Assert.Equal(2, Graph().AllClassDatas.Count)
    End Sub

    <Fact>
    Public Sub ASecondRecordWithOpenMemberIdsIsRefusedInSsvAndRenumberedInLr5000()
        Run(Main, "OpenFile", WriteHrp2("rec", 1), Flags(NoMsg Or AllMemberSelect))
        Dim Open As List(Of IDataReader) = CType(Value(Main, "ReaderList"), List(Of IDataReader))
        Dim Same As IDataReader = ModuleDataReader.CreateDataReader(WriteHrp2("same", 1))
        Same.CreateMember()
        Dim Other As IDataReader = ModuleDataReader.CreateDataReader(WriteHrp2("other", 2))
        Other.CreateMember()

        Assert.True(CBool(Run(Main, "IsExistSameMember", Open, Same)))
        Assert.False(CBool(Run(Main, "IsExistSameMember", Open, Other)))
        ' What IsExistSameMember does instead in LR5000 mode, where the record is appended.
        Same.CheckAndCorrectDuplicateID(Open)
        Assert.Equal({1001, 1001}, Same.GetAllMember().Select(Function(m) m.ID_Middle))
        Assert.False(CBool(Run(Main, "IsExistSameMember", Open, Same)))
    End Sub

    <Fact>
    Public Sub ChangingSpanAndDateRereadsOnlyTheShownDays()
        Run(Main, "OpenFile", WriteHrp2("rec", 1), Flags(NoMsg Or AllMemberSelect))
        ' ToolStrip_ViewRange: one day up to 2 January.
        Run(Main, "ToolStrip_ViewRange1_ChangeDateEvent", Day1.AddDays(1), False, Brilavel.SmartSiteViewer.ModuleSpan.EnumSpan.Day1)
        Assert.Equal(Day1.AddDays(1), Graph().AllDataMinTime)
        Assert.Equal(Day1.AddDays(1).AddMinutes(1430), Graph().AllDataMaxTime)
        ' Two days from 1 January show both again.
        Run(Main, "ToolStrip_ViewRange1_ChangeDateEvent", Day1, True, Brilavel.SmartSiteViewer.ModuleSpan.EnumSpan.Day2)
        Assert.Equal(Day1, Graph().AllDataMinTime)
        Assert.Equal(Day1.AddDays(1).AddMinutes(1430), Graph().AllDataMaxTime)
        ' A choice in the span box alone rereads: its first item, one day, from 1 January.
        Dim Picker As Brilavel.SmartSiteViewer.ControlDatePicker = CType(CType(Value(Main, "ToolStrip_ViewRange1"), ToolStripControlHost).Control, Brilavel.SmartSiteViewer.ControlDatePicker)
        Dim Box As ComboBox = CType(Value(Picker, "cboEnd"), ComboBox)
        Box.SelectedIndex = 0
        Assert.Equal(Day1.AddMinutes(1430), Graph().AllDataMaxTime)
        ' A span that the program sets (as InitDate does after an open) is the one the box selects.
        Picker.DispSpan = Brilavel.SmartSiteViewer.ModuleSpan.EnumSpan.Day2
        Assert.Equal(1, Box.SelectedIndex)
    End Sub

    <Fact>
    Public Sub WindowButtonsSwitchWindowsAndTableDoubleClickCentresTheGraph()
        Run(Main, "OpenFile", WriteHrp2("rec", 1), Flags(NoMsg Or AllMemberSelect))
        Run(Main, "ToolStrip_SelectWindow1_SelectedOneWindow", "table")
        Assert.Same(Child("table"), Main.ActiveMdiChild)

        Dim At As Date = Day1.AddHours(30)
        Run(Main, "Event_DataCellDoubleClick", At)
        Assert.Same(Child("graph"), Main.ActiveMdiChild)
        Dim Builder As Brilavel.SmartSite.Graph.AwGraphBuilder = CType(Value(Main, "Builder"), Brilavel.SmartSite.Graph.AwGraphBuilder)
        Dim Span As TimeSpan = Builder.DrawMaxTime - Builder.DrawMinTime
        ' Centred to within a few pixels of the plot.
        Assert.InRange((Builder.DrawMinTime.AddTicks(Span.Ticks \ 2) - At).Ticks, -Span.Ticks \ 50, Span.Ticks \ 50)
    End Sub

    <Fact>
    Public Sub GraphSettingsShowAsPanelAndAsFloatingWindow()
        Run(Main, "OpenFile", WriteHrp2("rec", 1), Flags(NoMsg Or AllMemberSelect))
        Dim Button As Object = Value(Main, "ToolStripSSVGraph")
        Dim Panel As Panel = CType(Value(Main, "Panel1"), Panel)
        Button.Checked = True
        Assert.True(Panel.Visible)
        Button.Checked = False
        Assert.False(Panel.Visible)

        Run(Main, "ToolStripLR5000Graph_Click")
        Assert.True(CType(Value(Main, "GraphSetting"), Form).Visible)
    End Sub

    <Fact>
    Public Sub ExitSavesTheSettingsAndTheNextStartOffersTheLastFile()
        Dim Hrp2 As String = WriteHrp2("rec", 1)
        Run(Main, "OpenFile", Hrp2, Flags(NoMsg Or AllMemberSelect))
        Main.Close()
        Run(GetType(Brilavel.SmartSiteViewer.SysMain), "SaveSSVSetting")

        Run(GetType(Brilavel.SmartSiteViewer.SysMain), "InitSSVSetting")
        Assert.Equal(Hrp2, Brilavel.SmartSiteViewer.SysMain.GetLastHrpName())
        Assert.True(Brilavel.SmartSiteViewer.SysMain.FormMDISetting.fDataEnabled)
        ' The previous view of the record was saved on close, so reopening can offer it.
        Dim Reader As IDataReader = ModuleDataReader.CreateDataReader(Hrp2)
        Reader.CreateMember()
        Assert.True(Brilavel.SmartSiteViewer.ClassView.CanUsePrevView(Reader))
    End Sub

    ''' <summary>A record added to the recent list again in other letter case keeps one entry, spelt as last given.</summary>
    <Fact>
    Public Sub RecentListKeepsOneEntryForANameInOtherCase()
        Dim Setting As New Brilavel.SmartSiteViewer.ClassSSVSetting
        Setting.HrpNameList_Add("C:\Data\Rec.hrp2")
        Setting.HrpNameList_Add("c:\data\rec.hrp2")
        Assert.Equal({"c:\data\rec.hrp2"}, Setting.HrpNameList.ToArray())
    End Sub
End Class
