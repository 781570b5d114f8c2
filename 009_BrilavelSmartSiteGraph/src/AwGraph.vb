' Hosts a graph whose drawing, scrolling and cursor logic live in an AwGraphBuilder. The builder
' is built with this control's picture panel, X/Y scroll bars, A/B cursor bars and axis combo box.
' The control lays those bars out under and to the right of the builder's plot area. It also keeps
' the vertical offsets and margins in step with four visibility switches. Mouse events on the
' panel decide whether a left drag moves cursor A or B or draws a selection rectangle, and the
' context menu relays scope expand, previous picture and scale memory to the builder. Layout runs
' at Load and again whenever the builder raises Initialize_ScrollBarWidth; that handler is
' detached on Dispose.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Public Class AwGraph

#Region "メンバー"
    Private _graphBuilder As AwGraphBuilder
    ''' <summary>
    ''' Base margin in pixels: the smallest bottom, right and left margin, and the padding added
    ''' under the lowest bar when the bottom margin is computed.
    ''' </summary>
    Private Const MARGIN_WIDTH As Integer = 25

    ''' <summary>
    ''' Offsets in pixels below the plot area's bottom edge for the X bar, cursor A bar and cursor B
    ''' bar. The defaults 38/55/66 fit the case where the time axis and scroll bars are both shown;
    ''' the visibility setters rewrite them.
    ''' </summary>
    Private ScrollBX As Integer = 38
    Private ScrollBA As Integer = 55
    Private ScrollBB As Integer = 66

    Private _IsScrollBarVisible As Boolean = True
    Private _IsABCursorVisible As Boolean = True
    Private _IsTimeAxisVisible As Boolean = True
    Private _IsYAxisVisible As Boolean = True

    ''' <summary>
    ''' Drag flags set by MouseDown only when the press lands exactly on a cursor's pixel column,
    ''' and cleared by MouseUp.
    ''' </summary>
    Private _cursorMouseMoveA As Boolean = False
    Private _cursorMouseMoveB As Boolean = False
    ''' <summary>
    ''' True while a left drag draws a selection rectangle; the count tracks MouseMove steps inside
    ''' the plot area, and 0 marks the first one.
    ''' </summary>
    Private SelectingRectangle As Boolean
    Private SelectingRectangleCount As Integer
    ''' <summary>
    ''' Previous mouse position, passed to CursorMouseMove so the builder can move a cursor by the
    ''' drag distance.
    ''' </summary>
    Private OldLocation As Point

#End Region
#Region "初期設定関連"

    Public Sub New()
        Call ModuleFormTool.AutoScaleModeSetting(Me)
        '-- この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        Call ModuleFormTool.DefaultFontSetting(Me)
        InitResources()

        ' Each cursor bar is tagged with its CursorKind; both bars share one Scroll handler that
        ' hands the bar itself to the builder.
        HScrollBar_A.Tag = CursorKind.CursorA
        HScrollBar_B.Tag = CursorKind.CursorB
        _graphBuilder = New AwGraphBuilder(pictureDisplayPanel, HScrollBar_X, VScrollBar_Y, HScrollBar_A, HScrollBar_B, Com_Axis)

        With _graphBuilder
            ' The axis label fonts come from the designer labels LabelFontX/LabelFontY, so they
            ' are changed in the designer rather than in code.
            .GridXLabelFont = LabelFontX.Font
            .GridYLabelFont = LabelFontY.Font
        End With

        ' Lets the builder ask for the bars to be repositioned when its plot area geometry
        ' changes.
        AddHandler GraphBuilder.Initialize_ScrollBarWidth, AddressOf Initialize_ScrollBarWidth
    End Sub

    Private Sub InitResources()
        Lab_Graph.Text = My.Resources.Res_AwGraph.Res_Graph
        Expansion_Select.Text = My.Resources.Res_AwGraph.Res_ScopeExpand
        PrePicture.Text = My.Resources.Res_AwGraph.Res_PrePicture
        Lab_Axis.Text = My.Resources.Res_AwGraph.Res_AxisSetting
    End Sub

    Private Sub AwGraph_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Undoes the subscription made in New before asking the builder to drop its own event
        ' hookups.
        RemoveHandler GraphBuilder.Initialize_ScrollBarWidth, AddressOf Initialize_ScrollBarWidth

        GraphBuilder.RemoveEvent()
    End Sub

    Private Sub AwGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' First layout, done once the control has loaded, using the builder's current plot area.
        Call Initialize_ScrollBarWidth()
    End Sub

#End Region '-------------------------------------------------------------------------------
#Region "プロパティ"
    ''' <summary>
    ''' [Property:Obj] Graph描画クラス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GraphBuilder() As AwGraphBuilder
        Get
            Return _graphBuilder
        End Get
    End Property

    Public ReadOnly Property ScrollbarA() As HScrollBar
        Get
            Return HScrollBar_A
        End Get
    End Property

    Public ReadOnly Property ScrollbarB() As HScrollBar
        Get
            Return HScrollBar_B
        End Get
    End Property

    Public ReadOnly Property LabA() As Label
        Get
            Return Lab_A
        End Get
    End Property

    Public ReadOnly Property LabB() As Label
        Get
            Return Lab_B
        End Get
    End Property

    Public ReadOnly Property ScrollbarX() As HScrollBar
        Get
            Return HScrollBar_X
        End Get
    End Property

    Public ReadOnly Property ScrollbarY() As VScrollBar
        Get
            Return VScrollBar_Y
        End Get
    End Property

    Public ReadOnly Property LabGraph() As Label
        Get
            Return Lab_Graph
        End Get
    End Property

    ''' <summary>
    ''' ScrollbarA/BとABラベル(AとB)の可視設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsScrollBerVisible() As Boolean
        Get
            Return _IsScrollBarVisible
        End Get
        Set(ByVal value As Boolean)
            ' The field is stored before ScrollBarVisible runs, because that method and
            ' PlotAreaButtomWidth read these properties to pick offsets.
            _IsScrollBarVisible = value
            Call ScrollBarVisible(value)
        End Set
    End Property

    ''' <summary>
    ''' ABCursor(縦線)の可視設定
    ''' </summary>
    Public Property IsABCursorVisible() As Boolean
        Get
            Return _IsABCursorVisible
        End Get
        Set(ByVal value As Boolean)
            _IsABCursorVisible = value
            Call ABCursorVisible(value)
        End Set
    End Property

    ''' <summary>
    ''' 時間軸(Labelも含む)の可視設定
    ''' </summary>
    Public Property IsTimeAxisVisible() As Boolean
        Get
            Return _IsTimeAxisVisible
        End Get
        Set(ByVal value As Boolean)
            _IsTimeAxisVisible = value
            Call TimeAxisVisible(value)
        End Set
    End Property

    ''' <summary>
    ''' Y軸の可視設定
    ''' </summary>
    Public Property IsYAxisVisible() As Boolean
        Get
            Return _IsYAxisVisible
        End Get
        Set(ByVal value As Boolean)
            _IsYAxisVisible = value
            Call YAxisVisible(value)
        End Set
    End Property

#End Region '-------------------------------------------------------------------------------
#Region "OnPaintイベント"
#End Region '-------------------------------------------------------------------------------

#Region "設定変更後の処理"
    ''' <summary>
    ''' スクロールバーの表示によりPictureBoxの大きさとWidthを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PlotAreaButtomWidth()
        ' Bottom margin is sized to the lowest visible row: cursor B bar, else the X bar, else the
        ' time axis (50), else the base margin. With defaults this gives 66+25=91; with cursors
        ' hidden and bars shown it gives 38+25=63.
        If IsABCursorVisible Then
            GraphBuilder.PlotAreaMarginBottom = ScrollBB + MARGIN_WIDTH
        ElseIf IsScrollBerVisible Then
            GraphBuilder.PlotAreaMarginBottom = ScrollBX + MARGIN_WIDTH
        ElseIf IsTimeAxisVisible Then
            GraphBuilder.PlotAreaMarginBottom = 50
        Else
            GraphBuilder.PlotAreaMarginBottom = MARGIN_WIDTH
        End If
    End Sub

    Private Sub Initialize_ScrollBarWidth()
        With GraphBuilder
            '-- スクロールバーの位置と大きさの設定
            HScrollBar_X.Width = .PlotAreaWidth
            HScrollBar_X.Location = New Point(
                            .PlotAreaMarginLeft,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBX)
            ' Lab_Graph is right-aligned against the left edge of the X bar, on the same row.
            Lab_Graph.Location = New Point(
                            .PlotAreaMarginLeft - Lab_Graph.Width,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBX)
            '---
            HScrollBar_A.Width = .PlotAreaWidth
            HScrollBar_A.Location = New Point(
                            .PlotAreaMarginLeft,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBA)
            ' The A and B labels sit 20 px left of the plot area, on their bars' rows.
            Lab_A.Location = New Point(
                            .PlotAreaMarginLeft - 20,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBA)
            '---
            HScrollBar_B.Width = .PlotAreaWidth
            HScrollBar_B.Location = New Point(
                            .PlotAreaMarginLeft,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBB)
            Lab_B.Location = New Point(
                            .PlotAreaMarginLeft - 20,
                            .PlotAreaMarginTop + .PlotAreaHeight + ScrollBB)
            '---
            VScrollBar_Y.Height = .PlotAreaHeight
            ' The Y bar matches the plot height and sits 15 px right of the plot, inside the 50 px
            ' right margin set when scroll bars are visible.
            VScrollBar_Y.Location = New Point(
                            .PlotAreaMarginLeft + .PlotAreaWidth + 15,
                            .PlotAreaMarginTop)
        End With
        ' The axis label lines up with the A label's X; the combo follows 5 px after the label,
        ' and both keep their current Y.
        Lab_Axis.Location = New Point(Lab_A.Location.X, Lab_Axis.Location.Y)
        Com_Axis.Location = New Point(Lab_Axis.Location.X + Lab_Axis.Width + 5, Com_Axis.Location.Y)
    End Sub
#End Region '-------------------------------------------------------------------------------
#Region "GraphBuilderへの操作"
    ''' <summary>
    ''' スクロールバーA、B,Label(A/B)の表示
    ''' </summary>
    ''' <param name="visible"></param>
    ''' <remarks></remarks>
    Private Sub ABCursorVisible(ByVal visible As Boolean)
        HScrollBar_A.Visible = visible
        Lab_A.Visible = visible

        HScrollBar_B.Visible = visible
        Lab_B.Visible = visible

        ' Cursor rows move up 20 px for each hidden row above them: 55/66 with time axis and
        ' scroll bars shown, 35/46 with one of them shown, 15/26 with neither. B always stays 11
        ' px below A.
        If visible = True Then
            If IsTimeAxisVisible = True AndAlso IsScrollBerVisible = True Then
                ScrollBA = 55
                ScrollBB = 66
            ElseIf IsTimeAxisVisible = False AndAlso IsScrollBerVisible = False Then
                ScrollBA = 15
                ScrollBB = 26
            Else
                ScrollBA = 35
                ScrollBB = 46
            End If
        End If

        ' The bottom margin is recomputed after the offsets change, since it is derived from
        ' ScrollBB or ScrollBX.
        Call PlotAreaButtomWidth()
    End Sub

    Private Sub ScrollBarVisible(ByVal visible As Boolean)
        HScrollBar_X.Visible = visible
        Lab_Graph.Visible = visible
        VScrollBar_Y.Visible = visible

        ' When shown, the X bar sits at 38 below the time axis or at 18 without it. Cursor rows
        ' are rewritten only when cursors are visible, and the right margin widens to 50 for the Y
        ' bar.
        If visible = True Then
            If IsTimeAxisVisible = True AndAlso IsABCursorVisible = True Then
                ScrollBX = 38
                ScrollBA = 55
                ScrollBB = 66
            ElseIf IsABCursorVisible = True AndAlso IsTimeAxisVisible = False Then
                ScrollBX = 18
                ScrollBA = 35
                ScrollBB = 46
            ElseIf IsTimeAxisVisible = True Then
                ScrollBX = 38
            Else
                ScrollBX = 18
            End If
            GraphBuilder.PlotAreaMarginRight = 50
        Else
            ' Hiding the bars lifts the cursor rows by 20 px; if cursors are hidden, their offsets
            ' are left as they were.
            If IsTimeAxisVisible = True AndAlso IsABCursorVisible = True Then
                ScrollBA = 35
                ScrollBB = 46
            ElseIf IsABCursorVisible = True Then
                ScrollBA = 15
                ScrollBB = 26
            End If
            ' With no Y bar, the right margin falls back to the base width.
            GraphBuilder.PlotAreaMarginRight = MARGIN_WIDTH
        End If

        Call PlotAreaButtomWidth()

    End Sub

    ''' <summary>
    ''' 時間軸の表示
    ''' </summary>
    ''' <param name="visible"></param>
    ''' <remarks></remarks>
    Private Sub TimeAxisVisible(ByVal visible As Boolean)
        ' The builder is told first so its time axis state matches before the offsets and margin
        ' are recomputed.
        GraphBuilder.TimeAxisVisible = visible
        Dim LabelTopDwad As Integer = GraphBuilder.PlotAreaMarginTop + GraphBuilder.PlotAreaHeight

        ' Same offset scheme as the other setters: the time axis takes 20 px, so showing it pushes
        ' every bar row under it down by 20.
        If visible Then
            If IsScrollBerVisible Then
                ScrollBX = 38
                ScrollBA = 55
                ScrollBB = 66
            Else
                ScrollBA = 35
                ScrollBB = 46
            End If
        Else
            If IsScrollBerVisible Then
                ScrollBX = 18
                ScrollBA = 35
                ScrollBB = 46
            Else
                ScrollBA = 15
                ScrollBB = 26
            End If
        End If

        Call PlotAreaButtomWidth()
    End Sub

    ''' <summary>
    ''' Y軸の表示
    ''' </summary>
    ''' <param name="visible"></param>
    ''' <remarks></remarks>
    Private Sub YAxisVisible(ByVal visible As Boolean)
        ' The builder updates and redraws the axis space; hiding the Y axis then shrinks the left
        ' margin to the base width, while showing it leaves the margin as the builder set it.
        GraphBuilder.AxisVisibleSetting(visible)
        GraphBuilder.Draw_AxisSpace()
        If visible Then
        Else
            GraphBuilder.PlotAreaMarginLeft = MARGIN_WIDTH
        End If
    End Sub

    Private Sub HScrollBar_X_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar_X.Scroll
        GraphBuilder.ScrollBarX_Scroll(sender, e)
    End Sub

    Private Sub ScrollBarY_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_Y.Scroll
        GraphBuilder.ScrollBarY_Scroll(sender, e)
    End Sub

    Private Sub HScrollBar_A_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar_A.Scroll, HScrollBar_B.Scroll
        ' Guard for events that may arrive while the builder is absent.
        If GraphBuilder Is Nothing Then Exit Sub
        Dim hBar As HScrollBar = DirectCast(sender, HScrollBar)
        GraphBuilder.CursorScroll(hBar, e)
    End Sub

    Private Sub pictureDisplayPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureDisplayPanel.MouseMove
        If GraphBuilder Is Nothing Then Exit Sub
        ' With no button held, the pointer becomes a split cursor only when it sits exactly on
        ' cursor A's or B's pixel column.
        If e.Button = Windows.Forms.MouseButtons.None Then
            If e.X = GraphBuilder.CursorPointX(CursorKind.CursorA) Or e.X = GraphBuilder.CursorPointX(CursorKind.CursorB) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.VSplit
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            ' A cursor drag takes priority over rectangle selection; A wins if both flags were
            ' set. OldLocation is updated after each step so the next call sees the new delta.
            If _cursorMouseMoveA Or _cursorMouseMoveB Then
                Dim hBar As HScrollBar = DirectCast(IIf(_cursorMouseMoveA, HScrollBar_A, HScrollBar_B), HScrollBar)
                GraphBuilder.CursorMouseMove(hBar, e.Location, OldLocation)
                OldLocation = e.Location
            ElseIf SelectingRectangle Then
                ' Rectangle updates outside the plot area are dropped, so the rectangle cannot
                ' extend past the plot.
                If e.Y < GraphBuilder.PlotAreaMarginTop OrElse e.Y > GraphBuilder.PlotAreaMarginTop + GraphBuilder.PlotAreaHeight Then
                    Exit Sub
                End If
                If e.X < GraphBuilder.PlotAreaMarginLeft OrElse e.X > GraphBuilder.PlotAreaMarginLeft + GraphBuilder.PlotAreaWidth Then
                    Exit Sub
                End If

                ' The first in-area move restarts the rectangle at the current point; later moves
                ' only redraw it.
                If SelectingRectangleCount = 0 Then
                    GraphBuilder.Initialize_SelectRectangle(e.X, e.Y)
                Else
                    GraphBuilder.Draw_SelectRectangle(e.X, e.Y)
                End If
                SelectingRectangleCount += 1
            End If
        End If
        Exit Sub
    End Sub

    Private Sub pictureDisplayPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureDisplayPanel.MouseDown
        ' A press outside the plot area removes the context menu, so right-clicking there shows no
        ' menu.
        If e.X < GraphBuilder.PlotAreaMarginLeft OrElse e.X > GraphBuilder.PlotAreaMarginLeft + GraphBuilder.PlotAreaWidth Then
            pictureDisplayPanel.ContextMenuStrip = Nothing
            Exit Sub
        End If
        If e.Y < GraphBuilder.PlotAreaMarginTop OrElse e.Y > GraphBuilder.PlotAreaMarginTop + GraphBuilder.PlotAreaHeight Then
            pictureDisplayPanel.ContextMenuStrip = Nothing
            Exit Sub
        End If

        pictureDisplayPanel.ContextMenuStrip = ContextMenu_Graph

        ' Only the left button starts a drag; other buttons stop after the menu has been attached.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.X = GraphBuilder.CursorPointX(CursorKind.CursorA) Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.VSplit
            _cursorMouseMoveA = True
        ElseIf e.X = GraphBuilder.CursorPointX(CursorKind.CursorB) Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.VSplit
            _cursorMouseMoveB = True
        Else
            ' A left press away from both cursor columns anchors a new selection rectangle at the
            ' press point and resets the step count.
            GraphBuilder.Initialize_SelectRectangle(e.X, e.Y)
            SelectingRectangle = True
            SelectingRectangleCount = 0
        End If
        OldLocation = e.Location
        Exit Sub
    End Sub

    Private Sub pictureDisplayPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureDisplayPanel.MouseUp
        ' Releasing any button ends all drag modes; the step count is reset on the next rectangle
        ' start instead.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        _cursorMouseMoveA = False
        _cursorMouseMoveB = False
        SelectingRectangle = False
    End Sub
#End Region '-------------------------------------------------------------------------------

#Region "コンテキストメニューAccessor"

    Private Sub Expansion_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Expansion_Select.Click
        ' Expands the view to the rectangle last selected, when the builder is in rectangle mode.
        GraphBuilder.GraphOperation(AwGraphBuilder.GraphOperationItem.ScopeExpand, Nothing)
    End Sub

    ''' <summary>
    ''' Checks the item at index and unchecks all others; an out-of-range index leaves every item
    ''' unchecked. Every drop-down item must be a ToolStripMenuItem or the cast fails.
    ''' </summary>
    Private Sub MenuChecked(ByVal index As Integer, ByVal Menu As ToolStripMenuItem)
        Dim i As Integer
        For i = 0 To Menu.DropDownItems.Count - 1
            If i = index Then
                DirectCast(Menu.DropDownItems(i), ToolStripMenuItem).Checked = True
            Else
                DirectCast(Menu.DropDownItems(i), ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrePicture.Click
        GraphBuilder.Menu_PrePicture()
    End Sub

    Private Sub ScaleMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScaleMemory1.Click, ScaleMemory2.Click, ScaleMemory3.Click, ScaleMemory4.Click, ScaleMemory5.Click, ScaleMemory6.Click
        ' All six scale slots share this handler; the builder works out the slot from the sender
        ' and the menu.
        GraphBuilder.MenuItemScale_Click(ContextMenu_Graph, sender, e)
    End Sub

    ''' <summary>表示するスケール達</summary>
    Private Sub ContextMenu_Graph_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_Graph.Opening
        Dim _contextMenuGraph As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
        ' With no saved scale, slot 1 reads as a save entry and slots 2 to 6 are relabelled and
        ' hidden. The loop runs over item indices from ScaleMemory2's MergeIndex to ScaleMemory6's
        ' and numbers each by its Tag plus one, so Tag 1 gives "(No.2)".
        If GraphBuilder.IsNoScaleData() Then
            With _contextMenuGraph
                .Items("ScaleMemory1").Text = My.Resources.Res_AwGraph.Res_SaveScale & "(No.1)"
                Dim i As Integer
                For i = .Items("ScaleMemory2").MergeIndex To .Items("ScaleMemory6").MergeIndex
                    .Items(i).Text = My.Resources.Res_AwGraph.Res_SaveScale & "(No." & (CInt(.Items(i).Tag) + 1).ToString & ")"
                    .Items(i).Visible = False
                Next
            End With
        End If
        ' Expand is only offered while a selection rectangle is active, and Previous Picture only
        ' when the builder has a picture to return to.
        Expansion_Select.Enabled = GraphBuilder.IsSelectRectangleMode
        PrePicture.Enabled = GraphBuilder.IsEnabledPrePicture()
    End Sub

    Private Sub ContextMenu_Graph_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenu_Graph.Closed
        ' Closing the menu ends rectangle mode, so Expand stays disabled until a new rectangle is
        ' drawn.
        GraphBuilder.IsSelectRectangleMode = False
        Expansion_Select.Enabled = False
    End Sub
#End Region '-------------------------------------------------------------------------------

#Region "主軸設定関連"
    Private Sub Com_Axis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_Axis.SelectedIndexChanged
        ' SelectedIndex is passed as-is, including -1 when nothing is selected.
        Dim index As Integer = DirectCast(sender, ComboBox).SelectedIndex
        GraphBuilder.ActiveAxisIndex = index
    End Sub

    Private Sub Com_Axis_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com_Axis.VisibleChanged
        ' The axis label follows the combo's visibility, so the builder can show or hide both by
        ' toggling the combo alone.
        Lab_Axis.Visible = (DirectCast(sender, ComboBox)).Visible
    End Sub
#End Region '-------------------------------------------------------------------------------

End Class
