Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Graph

''' <summary>
''' The graph window's AwGraph, shown on a form, draws a hand-written .hrp2 record read by the Data
''' reader: module 1-1 with Temp = 20 + (i Mod 10) and Hum = 40 + i / 6, 180 rows a minute apart
''' from 2024-01-01 10:00. Temp is drawn black and Hum blue (the default series colors).
''' </summary>
<Collection("WinForms")>
Public Class GraphTests
    Implements IDisposable

    ''' <summary>
    ''' Time of row 0; every expected point in the tests is Start.AddMinutes(row), so rows sit one
    ''' minute apart and the record spans 179 minutes.
    ''' </summary>
    Private Shared ReadOnly Start As Date = #1/1/2024 10:00:00 AM#
    ''' <summary>
    ''' 180 rows fill the record from 10:00 to 12:59; both test series and the header's end time
    ''' derive from this count.
    ''' </summary>
    Private Const Rows As Integer = 180
    ''' <summary>
    ''' The form's size fixes the graph's plot area, and so the pixel positions that PointOf
    ''' computes.
    ''' </summary>
    Private ReadOnly Form As New Form With {.Size = New Size(900, 600)}
    Private ReadOnly Graph As New AwGraph With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' Data and Builder are set once in the constructor; xUnit builds a new instance for each test,
    ''' so each test starts from a freshly read record and initial view.
    ''' </summary>
    Private ReadOnly Data As ClassGraphData
    Private ReadOnly Builder As AwGraphBuilder

    ''' <summary>
    ''' Cycles through 20..29 with a period of ten rows, e.g. Temp(33) = 23 and Temp(75) = 25.
    ''' </summary>
    Private Shared Function Temp(ByVal i As Integer) As Single
        Return 20 + (i Mod 10)
    End Function
    ''' <summary>
    ''' Rises by 1/6 a row with floating division, e.g. Hum(90) = 55 and Hum(179) = 40 + 179/6 ≈
    ''' 69.83, the largest value in the record.
    ''' </summary>
    Private Shared Function Hum(ByVal i As Integer) As Single
        Return CSng(40 + i / 6)
    End Function

    ''' <summary>
    ''' Writes the record to a new temporary folder, reads it through the Data reader in the same
    ''' order the viewer uses, then binds the result to a shown graph.
    ''' </summary>
    Public Sub New()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim Hrp2 As String = Path.Combine(Folder, "rec.hrp2")
        Dim Bin As String = Path.Combine(Folder, "rec", "Y2024_01", "D01_000000001_001.bin")
        Directory.CreateDirectory(Path.GetDirectoryName(Bin))
        File.WriteAllText(Hrp2, "BRILAVEL Record Project File2,1,1" & vbLf & "000000001,1,0,2,ModA,1,2024-01-01 00:00:00" & vbLf)
        Using bw As New BinaryWriter(File.Create(Bin))
            ' Seconds from 1/1/2000 to Start; the header stores this as the first row's time and s
            ' + 179 * 60 as the last row's.
            Dim s As Integer = CInt((Start - #1/1/2000#).TotalSeconds)
            bw.Write(100S) : bw.Write(24S) : bw.Write(s) : bw.Write(s + (Rows - 1) * 60) : bw.Write(60) : bw.Write(Rows) : bw.Write(4S) : bw.Write(1S)
            ' Each row holds two Singles, Temp then Hum, in the order of the two channels.
            For i As Integer = 0 To Rows - 1
                bw.Write(Temp(i)) : bw.Write(Hum(i))
            Next
        End Using

        ' As the viewer's OpenData does: members, their data, the graph data.
        Dim Reader As IDataReader = ModuleDataReader.CreateDataReader(Hrp2)
        ' Members must be created and their info read before CreateMeasData and ReadData can fill
        ' them.
        Reader.CreateMember()
        Dim Members As List(Of ClassRecMember) = Reader.GetAllMember()
        Reader.ReadMemberInfo(Members)
        Dim DataList As New List(Of ClassMeasCHData)
        For i As Integer = 0 To Members.Count - 1
            ' Each channel's data gets its position in the member list, so channel 0 is Temp and
            ' channel 1 is Hum throughout the tests.
            DataList.Add(Members(i).CreateMeasData(i))
        Next
        ' Reads only the one day of Start, which holds all 180 rows.
        Reader.ReadData(Members, Start.Date, Start.Date)
        Data = New ClassGraphData(DataList, New List(Of ClassAlarmData), False, Start.Date, Start.Date, Start.Date, Start.Date.AddDays(1), Nothing,
                                  False, ClassGraphData.EnumCompareMethod.day, Nothing, False, Nothing)

        ' The form is shown before binding so the graph has its docked size when Initialize lays
        ' out and draws the picture.
        Form.Controls.Add(Graph)
        Form.Show()
        Builder = Graph.GraphBuilder
        Builder.BindGraphData(Data)
        Builder.Initialize(Nothing, False)
        ' Processes pending window messages so the picture is painted before a test reads its
        ' pixels.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Searches all nested controls for the picture box and returns its current image; each call
    ''' sees the latest drawing.
    ''' </summary>
    Private Function Picture() As Bitmap
        Return CType(CType(Graph.Controls.Find("pictureDisplayPanel", True)(0), PictureBox).Image, Bitmap)
    End Function

    ''' <summary>
    ''' Maps a row and a value linearly into the plot area: time left to right over
    ''' DrawMinTime..DrawMaxTime, value bottom to top over axis 0's range. With DrawMinTime = Start,
    ''' row 90 in a 180-minute view lands at half the plot width; a value equal to DrawMinValue
    ''' lands on the plot's bottom edge.
    ''' </summary>
    Private Function PointOf(ByVal i As Integer, ByVal v As Single) As Point
        With Builder
            Dim t As Date = Start.AddMinutes(i)
            Dim x As Double = .PlotAreaMarginLeft + (t - .DrawMinTime).Ticks / (.DrawMaxTime - .DrawMinTime).Ticks * .PlotAreaWidth
            Dim y As Double = .PlotAreaMarginTop + .PlotAreaHeight - (v - .Axis(0).DrawMinValue) / (.Axis(0).DrawMaxValue - .Axis(0).DrawMinValue) * .PlotAreaHeight
            Return New Point(CInt(x), CInt(y))
        End With
    End Function

    ''' <summary>
    ''' Returns the time-axis entry whose division equals the given span, or -1 when none matches;
    ''' the loop bound comes from dataTimeString, so both lists are taken to have the same length.
    ''' </summary>
    Private Function ScaleIndex(ByVal division As TimeSpan) As Integer
        For i As Integer = 0 To Builder.dataTimeString.Length - 1
            If Builder.TimeAxisItem(i).DivisionIntervalX = division.Ticks Then Return i
        Next
        Return -1
    End Function

    ''' <summary>True when a pixel of the color lies within one pixel of p.</summary>
    Private Function Drawn(ByVal p As Point, ByVal c As Color) As Boolean
        ' The 3x3 neighborhood absorbs the rounding of PointOf; p must lie at least one pixel
        ' inside the bitmap or GetPixel throws.
        Dim bmp As Bitmap = Picture()
        For dx As Integer = -1 To 1
            For dy As Integer = -1 To 1
                ' Whole ARGB values are compared, so alpha must match as well as the color.
                If bmp.GetPixel(p.X + dx, p.Y + dy).ToArgb = c.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub SeriesLieAtTheirTimesAndValuesOnAxesThatFollowTheData()
        ' The initial view starts at row 0 and reaches row 179, but spans less than twice the
        ' record.
        Assert.Equal(Start, Builder.DrawMinTime)
        Assert.True(Builder.DrawMaxTime >= Start.AddMinutes(Rows - 1))
        Assert.True(Builder.DrawMaxTime < Start.AddMinutes(2 * Rows))
        With Builder.Axis(0)
            ' The value axis must hold 20 (the smallest Temp) and Hum(179), and be narrower than
            ' twice their 49.83 spread.
            Assert.True(.DrawMinValue < 20 AndAlso .DrawMaxValue >= Hum(Rows - 1))
            Assert.True(.DrawMaxValue - .DrawMinValue < 2 * (Hum(Rows - 1) - 20))
        End With
        ' Rows 30, 75 and 124 give Temp 20, 25, 24 and Hum 45, 52.5, about 60.67.
        For Each i As Integer In {30, 75, 124}
            Assert.True(Drawn(PointOf(i, Temp(i)), Color.Black), "Temp " & i)
            Assert.True(Drawn(PointOf(i, Hum(i)), Color.Blue), "Hum " & i)
        Next
        ' Between the two series the plot keeps its background.
        Assert.Equal(Color.White.ToArgb, Picture().GetPixel(PointOf(75, 35).X + 3, PointOf(75, 35).Y).ToArgb)
    End Sub

    <Fact>
    Public Sub CursorsStandOnRecordTimesAndGiveTheirValues()
        ' Initially cursor A stands on row 0 and cursor B on row 179; index 0 of CursorABValue is
        ' Temp, index 1 is Hum.
        Assert.Equal(Temp(0), Data.CursorABValue(0).CurAValue)
        Assert.Equal(Hum(Rows - 1), Data.CursorABValue(1).CurBValue)

        ' Thumb position 33 lands the cursor on row 33, so one scroll step is one record row here.
        Builder.CursorScroll(Graph.ScrollbarA, New ScrollEventArgs(ScrollEventType.ThumbPosition, 33))
        Assert.Equal(Start.AddMinutes(33), Data.CursorDate(CursorKind.CursorA))
        Assert.Equal(Temp(33), Data.CursorABValue(0).CurAValue)
        Assert.Equal(Hum(33), Data.CursorABValue(1).CurAValue)
        Dim x As Integer = Builder.CursorPointX(CursorKind.CursorA)
        ' The drawn cursor line must sit on the same pixel column PointOf gives row 33.
        Assert.Equal(PointOf(33, 0).X, x, 1)
        ' Five pixels below the plot's top edge the cursor column must be reddish; only bounds are
        ' checked, not an exact shade.
        Dim line As Color = Picture().GetPixel(x, Builder.PlotAreaMarginTop + 5)
        Assert.True(line.R > 200 AndAlso line.G < 150, line.ToString)

        ' Dragging the B line puts B on the record time nearest to the mouse.
        Dim p As Point = PointOf(100, 0)
        Builder.CursorMouseMove(Graph.ScrollbarB, New Point(p.X + 1, 100), New Point(p.X + 20, 100))
        ' B must land on row 100 for a mouse near row 100's column, and ScrollbarB's value must
        ' follow to the same row index.
        Assert.Equal(Start.AddMinutes(100), Data.CursorDate(CursorKind.CursorB))
        Assert.Equal(Temp(100), Data.CursorABValue(0).CurBValue)
        Assert.Equal(100, Graph.ScrollbarB.Value)
    End Sub

    <Fact>
    Public Sub SelectedRectangleIsZoomedAndThePreviousPictureComesBack()
        ' The rectangle spans rows 60..120 and values 25..60, so the zoom is expected within a
        ' minute and a unit of those bounds, allowing for pixel rounding.
        Dim topLeft As Point = PointOf(60, 60)
        Dim bottomRight As Point = PointOf(120, 25)
        Builder.Initialize_SelectRectangle(topLeft.X, topLeft.Y)
        Builder.Draw_SelectRectangle(bottomRight.X, bottomRight.Y)
        Assert.True(Builder.IsSelectRectangleMode)
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.ScopeExpand, Nothing)

        Assert.InRange(Builder.DrawMinTime, Start.AddMinutes(59), Start.AddMinutes(61))
        Assert.InRange(Builder.DrawMaxTime, Start.AddMinutes(119), Start.AddMinutes(121))
        Assert.InRange(Builder.Axis(0).DrawMinValue, 24, 26)
        Assert.InRange(Builder.Axis(0).DrawMaxValue, 59, 61)
        ' Hum(90) = 55 and Temp(95) = 25 both fall inside the zoomed box.
        Assert.True(Drawn(PointOf(90, Hum(90)), Color.Blue))
        Assert.True(Drawn(PointOf(95, Temp(95)), Color.Black))

        ' One zoom leaves one previous picture; restoring it returns the initial view and leaves
        ' none to go back to.
        Assert.True(Builder.IsEnabledPrePicture())
        Builder.Menu_PrePicture()
        Assert.Equal(Start, Builder.DrawMinTime)
        Assert.True(Builder.Axis(0).DrawMinValue < 20)
        Assert.True(Drawn(PointOf(30, Temp(30)), Color.Black))
        Assert.False(Builder.IsEnabledPrePicture())
    End Sub

    <Fact>
    Public Sub TestConditionButtonsSetTheStandardAndTheNextLargerTimeScale()
        ' The panel is brought to the front so its buttons are visible and clickable; LoadSettings
        ' ties it to this builder and data.
        Dim condition As New ControlTestCondition()
        Form.Controls.Add(condition)
        condition.BringToFront()
        condition.LoadSettings(Builder, Data, Nothing)
        Dim before As TimeSpan = Builder.DivisionIntervalX
        Dim spanBefore As TimeSpan = Builder.DrawMaxTime - Builder.DrawMinTime

        CType(condition.Controls.Find("Button2", True)(0), Button).PerformClick()
        ' A larger division must also widen the shown time span.
        Assert.True(Builder.DivisionIntervalX > before)
        Assert.True(Builder.DrawMaxTime - Builder.DrawMinTime > spanBefore)
        ' Hum(75) = 52.5 must still be drawn in the widened view.
        Assert.True(Drawn(PointOf(75, Hum(75)), Color.Blue))

        CType(condition.Controls.Find("Button1", True)(0), Button).PerformClick()
        ' Button1 returns the time axis to a one-hour division.
        Assert.Equal(TimeSpan.FromHours(1), Builder.DivisionIntervalX)
    End Sub

    <Fact>
    Public Sub ScrollingMovesThePictureAndDrawsTheUncoveredStrip()
        ' One minute a division leaves most of the record right of the picture.
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.TimeAxis, Builder.TimeAxisItem(ScaleIndex(TimeSpan.FromMinutes(1))))
        ' At one minute a division the view ends well before row 179, leaving room to scroll.
        Assert.Equal(TimeSpan.FromMinutes(1), Builder.DivisionIntervalX)
        Dim visible As Date = Builder.DrawMaxTime
        Dim shift As Integer = 200
        ' ThumbTrack moves the thumb 200 units right; only the direction of the move is checked,
        ' not the size in minutes.
        Builder.ScrollBarX_Scroll(Graph.ScrollbarX, New ScrollEventArgs(ScrollEventType.ThumbTrack, Graph.ScrollbarX.Value + shift))
        Assert.True(Builder.DrawMinTime > Start)
        Assert.True(Builder.DrawMaxTime > visible)
        ' A row that was drawn before the scroll, and one in the strip drawn by it.
        Dim kept As Integer = CInt((Builder.DrawMinTime - Start).TotalMinutes) + 10
        Dim uncovered As Integer = CInt((visible - Start).TotalMinutes) + 5
        Assert.True(Drawn(PointOf(kept, Hum(kept)), Color.Blue), "kept")
        Assert.True(Drawn(PointOf(uncovered, Hum(uncovered)), Color.Blue), "uncovered")
        Assert.True(Drawn(PointOf(uncovered, Temp(uncovered)), Color.Black), "uncovered Temp")
    End Sub

    <Fact>
    Public Sub SavedGraphSettingShowsTheSameViewAgain()
        ' Limits the view to minutes 30..90 before saving.
        Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.DrawTimeSpanSetting,
                               New AwGraphBuilder.DrawMinMax With {.DrawStart = Start.AddMinutes(30), .DrawStop = Start.AddMinutes(90)})
        ' Hides channel 1 (Hum) so the saved setting carries a visibility change too.
        Builder.SeriesVisible(1) = False
        Dim saved As SaveGraphSetting = Builder.SaveGraph()
        ' Initializing without a setting returns to the full record view, as the next assert
        ' shows.
        Builder.Initialize(Nothing, False)
        Assert.Equal(Start, Builder.DrawMinTime)

        ' Initializing with the saved setting must restore both the 30..90 span and the hidden
        ' Hum.
        Builder.Initialize(saved, False)
        Assert.Equal(Start.AddMinutes(30), Builder.DrawMinTime)
        Assert.InRange(Builder.DrawMaxTime, Start.AddMinutes(89), Start.AddMinutes(91))
        Assert.False(Builder.SeriesVisible(1))
        Assert.True(Drawn(PointOf(60, Temp(60)), Color.Black))
        ' Row 60 has Temp 20 and Hum 50; only the Temp point may be drawn.
        Assert.False(Drawn(PointOf(60, Hum(60)), Color.Blue))
    End Sub

    <Fact>
    Public Sub SettingPanelTimeScaleListAndABSpreadChangeTheTimeAxis()
        Dim panel As New ControlGraphSetting()
        Form.Controls.Add(panel)
        panel.LoadSetting(Builder, Data)
        panel.Update_GraphSetting(Data)
        ' The scale list sits nested under ControXScale1; each entry must match a time-axis item
        ' and the current one must be selected.
        Dim scale As ComboBox = CType(panel.Controls.Find("ControXScale1", True)(0).Controls.Find("cboYScale", True)(0), ComboBox)
        Assert.Equal(Builder.dataTimeString.Length, scale.Items.Count)
        Assert.Equal(Builder.TimeAxisIndex, scale.SelectedIndex)

        ' Selecting a list entry alone changes the builder's division, with no button press.
        scale.SelectedIndex = ScaleIndex(TimeSpan.FromHours(1))
        Assert.Equal(TimeSpan.FromHours(1), Builder.DivisionIntervalX)

        ' Cursor A on row 20 and B on row 50 set the span the spread button should show.
        Builder.CursorScroll(Graph.ScrollbarA, New ScrollEventArgs(ScrollEventType.ThumbPosition, 20))
        Builder.CursorScroll(Graph.ScrollbarB, New ScrollEventArgs(ScrollEventType.ThumbPosition, 50))
        Dim spread As Control = panel.Controls.Find("btnAB_Spread", True)(0)
        Dim page As Control = spread
        ' Climbs to the tab page that holds the button; throws if the button has no TabPage
        ' ancestor.
        While Not TypeOf page Is TabPage
            page = page.Parent
        End While
        ' PerformClick only raises Click on a control that can be selected, so the button's tab
        ' must be showing.
        panel.TabGraphSetting.SelectedTab = CType(page, TabPage)
        CType(spread, Button).PerformClick()
        Assert.Equal(Start.AddMinutes(20), Builder.DrawMinTime)
        Assert.InRange(Builder.DrawMaxTime, Start.AddMinutes(49), Start.AddMinutes(51))
    End Sub

    ''' <summary>A line channel holding a single sample still shows its point.</summary>
    <Fact>
    Public Sub LineChannelWithASingleSampleShowsItsPoint()
        ' A fresh channel over the record's first member holds one sample of 25 at minute 2.
        Dim one As New ClassMeasCHData(Data.AllClassDatas(0).RecMember, False, 0)
        one.Add(New ClassPlotData(25, Start.AddMinutes(2)))
        Dim bmp As New Bitmap(200, 100)
        ' 20 px a minute and 1 px a unit put the sample at (40, 75).
        Call New ClassDrawWaveGraph().Draw_Graph(bmp, New List(Of ClassMeasCHData) From {one}, New DrawGraphItem With {
            .DrawMinTime = Start, .DrawStart = Start, .DrawStop = Start.AddMinutes(10), .DrawMinValue = 0,
            .DivisionPixelX = 20, .DivisionIntervalX = TimeSpan.FromMinutes(1), .DivisionPixelY = 10, .DivisionIntervalY = 10,
            .SeriesColor = {Color.Blue}, .SeriesLineWidth = {1}, .BaseTime = TimeSpan.TicksPerSecond})
        ' A new Bitmap starts fully transparent, so any nonzero alpha at (40, 75) means the lone
        ' sample was painted there: x = 2 minutes × 20 px, y = 100 − 25 × 10/10.
        Assert.NotEqual(0, bmp.GetPixel(40, 75).A)
    End Sub

    ''' <summary>A bar channel keeps its axis down to the negative minimum of a line channel before it.</summary>
    <Fact>
    Public Sub BarChannelKeepsTheNegativeMinimumOfALineChannelBeforeIt()
        ' Gives Temp a value of −5 between rows 0 and 1; UpdateCalcData recomputes the channel's
        ' figures so the axis can see the new minimum.
        Data.AllClassDatas(0).Add(New ClassPlotData(-5, Start.AddSeconds(30)))
        Data.AllClassDatas(0).UpdateCalcData(False, Start.Date)
        ' With Hum drawn as bars, the redraw must not raise axis 0's minimum above Temp's −5.
        Builder.IsBarGraph(1) = True
        Builder.DisplayPanel_DrawGraph(True)
        Assert.Equal(-5.0F, Builder.Axis(0).AxisAllMinValue)
    End Sub

    <Fact>
    Public Sub ClosedSettingPanelNoLongerListensToTheGraph()
        ' As the LR5000 floating settings window does: the panel goes, the graph and data stay.
        Dim panel As New ControlGraphSetting()
        Form.Controls.Add(panel)
        ' Loading subscribes the panel to events on the data and the builder; disposing it must
        ' remove those subscriptions.
        panel.LoadSetting(Builder, Data)
        panel.Dispose()
        ' Reads both event delegates through Value; a delegate of Nothing has no handlers at all
        ' and passes.
        For Each d As [Delegate] In {CType(Value(Data, "UpdateDataEvent"), [Delegate]), CType(Value(Builder, "Update_DivisionEvent"), [Delegate])}
            If d IsNot Nothing Then Assert.DoesNotContain(panel, d.GetInvocationList().Select(Function(h) h.Target))
        Next
    End Sub

End Class
