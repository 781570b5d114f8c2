' Hosts check boxes that switch parts of a ControlGraph's display on and off (a statistics panel,
' the A/B cursor, the scroll bar, the Y axis and the time axis), and saves or restores those
' choices through the serializable SaveGraphDisplay. Each box's CheckedChanged handler writes its
' flag onto ConGraph.Graph and redraws through graphBuilder. The statistics box instead moves the
' splitter of the graph's split container. RestoreSetting pushes stored flags into the boxes, so
' the handlers apply them to the graph. SaveDisplaySetting reads the boxes back into a new
' settings object.
Imports System.Windows.Forms

Imports Brilavel.SmartSite
Imports Brilavel.SmartSite.Lib

Friend Class ControlGraphDisplay

#Region "メンバー変数"
    Private Const MARGIN_WIDTH As Integer = 30
    Private ConGraph As ControlGraph
    ''' <summary>
    ''' Starts with the SaveGraphDisplay defaults, so RestoreSetting with no argument applies those
    ''' defaults, or whatever an earlier call stored here.
    ''' </summary>
    Private DisplaySet As SaveGraphDisplay = New SaveGraphDisplay()
#End Region

#Region "初期処理"
    ''' <summary>
    ''' The graph is stored only after the designer controls exist and their texts are set, so a
    ''' CheckedChanged raised before then hits the Nothing guard and changes no graph.
    ''' </summary>
    Public Sub New(ByVal Graph As ControlGraph)
        ' **********************************************
        ' デザイナのサポートに必須です。
        ' **********************************************
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        InitResources()

        ' **********************************************
        ' デザイナのサポートに必須以降に初期化を追加して
        ' ください。
        ' **********************************************

        ConGraph = Graph
    End Sub
    ''' <summary>
    ''' Setting Checked raises CheckedChanged only when the value actually changes, so a box already
    ''' in the stored state does not reapply that setting to the graph.
    ''' </summary>
    Public Sub RestoreSetting(Optional ByVal Settings As SaveGraphDisplay = Nothing)
        If Settings IsNot Nothing Then DisplaySet = Settings
        CheckStatistics.Checked = DisplaySet.IsStatistics
        CheckAxisTime.Checked = DisplaySet.IsAxisTime
        CheckAxisY.Checked = DisplaySet.IsAxisY
        CheckScrollBar.Checked = DisplaySet.IsScrollBar
        CheckCursor.Checked = DisplaySet.IsCursor
    End Sub

    ''' <summary>
    ''' Builds a fresh object from the boxes' current state instead of returning DisplaySet, so the
    ''' result matches the screen even after the user has toggled boxes.
    ''' </summary>
    Public Function SaveDisplaySetting() As SaveGraphDisplay
        Dim DisSet As SaveGraphDisplay = New SaveGraphDisplay()
        DisSet.IsStatistics = CheckStatistics.Checked
        DisSet.IsAxisTime = CheckAxisTime.Checked
        DisSet.IsAxisY = CheckAxisY.Checked
        DisSet.IsScrollBar = CheckScrollBar.Checked
        DisSet.IsCursor = CheckCursor.Checked
        Return DisSet
    End Function

    Private Sub CheckStatistics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckStatistics.CheckedChanged
        If ConGraph Is Nothing Then Exit Sub
        Dim Visible As Boolean = CType(sender, CheckBox).Checked
        ' Showing statistics leaves 150 pixels below the splitter, for example a 600-pixel-high
        ' container gets a distance of 450; hiding moves the splitter to the full height.
        With ConGraph.GraphSplitContainer
            If Visible = True Then
                .SplitterDistance = .Height - 150
            Else
                .SplitterDistance = .Height
            End If
        End With
    End Sub

    ''' <summary>
    ''' Like the scroll bar, Y-axis and time-axis handlers, this sets one flag on the graph and then
    ''' redraws the bitmap so the change shows at once.
    ''' </summary>
    Private Sub CheckCursor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCursor.CheckedChanged
        If ConGraph Is Nothing Then Exit Sub
        Dim Visible As Boolean = CType(sender, CheckBox).Checked
        ConGraph.Graph.IsABCursorVisible = Visible
        ConGraph.graphBuilder.DisplayPanel_DrawBitMap()
    End Sub
    Private Sub CheckScrollBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckScrollBar.CheckedChanged
        If ConGraph Is Nothing Then Exit Sub
        Dim Visible As Boolean = CType(sender, CheckBox).Checked
        ConGraph.Graph.IsScrollBerVisible = Visible
        ConGraph.graphBuilder.DisplayPanel_DrawBitMap()
    End Sub

    ''' <summary>
    ''' Raised only after the graph has been redrawn, and only when a graph is attached, carrying
    ''' the new Y-axis visibility.
    ''' </summary>
    Public Event AxisYVisibleChanged(ByVal visible As Boolean)
    Private Sub CheckAxisY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAxisY.CheckedChanged
        If ConGraph Is Nothing Then Exit Sub
        Dim Visible As Boolean = CType(sender, CheckBox).Checked
        ConGraph.Graph.IsYAxisVisible = Visible
        ConGraph.graphBuilder.DisplayPanel_DrawBitMap()
        RaiseEvent AxisYVisibleChanged(Visible)
    End Sub
    Private Sub CheckAxisTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAxisTime.CheckedChanged
        If ConGraph Is Nothing Then Exit Sub
        Dim Visible As Boolean = CType(sender, CheckBox).Checked
        ConGraph.Graph.IsTimeAxisVisible = Visible
        ConGraph.graphBuilder.DisplayPanel_DrawBitMap()
    End Sub

    Private Sub InitResources()
        Label1.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_Note
        CheckStatistics.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_Statistics
        CheckCursor.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_ABCursor
        CheckScrollBar.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_ScrollBar
        CheckAxisY.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_YAxis
        CheckAxisTime.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_TimeAxis

        Label2.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_Note2
        Label3.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_Note3
        Label4.Text = CommonResource.My.Resources.Res_ControlGraphDisplay.Res_Note4
    End Sub

#End Region

End Class
''' <summary>
''' Plain serializable holder for the five display flags; a new instance shows both axes and hides
''' the statistics panel, the cursor and the scroll bar.
''' </summary>
<CLSCompliant(True)> <Serializable()> _
Public Class SaveGraphDisplay
    Public IsStatistics As Boolean
    Public IsCursor As Boolean
    Public IsScrollBar As Boolean
    Public IsAxisY As Boolean
    Public IsAxisTime As Boolean
    Public Sub New()
        Init()
    End Sub
    Private Sub Init()
        IsStatistics = False
        IsCursor = False
        IsScrollBar = False
        IsAxisY = True
        IsAxisTime = True
    End Sub
End Class
