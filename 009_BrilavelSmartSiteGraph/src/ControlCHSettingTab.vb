' Shows per-channel graph settings in two grids and passes user edits to the graph builder or out
' as events. Bind must come first: it stores the builder and graph data and subscribes to the
' data's UpdateData. After that, RefleshData or any data update rebuilds both grids through
' InitAll, which recreates each grid, adds its columns and fills its rows through DisplayCHInfo.
' Channels are split across the two grids at ch_max_count \ 2 in normal mode and at ChNum \ 2 in
' compare mode, where the second grid holds the comparison data. Cell edits turn a grid row back
' into a channel index with that same split: bar and line width go straight into the builder,
' while color and visibility are raised as events.
Imports Brilavel.SmartSite.Lib

Public Class ControlCHSettingTab

#Region "メンバー変数・定数など"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow each new grid instance that InitAll
    ''' assigns to these fields.
    ''' </summary>
    Private WithEvents dataGridView1 As DataGridView
    Private WithEvents dataGridView2 As DataGridView

    ''' <summary>
    ''' Set only by Bind, together with _graphData; the rest of the control uses both without null
    ''' checks once bound.
    ''' </summary>
    Private _graphBuilder As Graph.AwGraphBuilder
    Private _graphData As Data.ClassGraphData

    ''' <summary>
    ''' Channel count whose half is the normal-mode split point: with 16, the first grid holds
    ''' channels 0–7 and the second starts at 8. Set by RefleshData.
    ''' </summary>
    Private ch_max_count As Integer
    ''' <summary>
    ''' Copied from the graph data's IsCompareMode in RefleshData; it moves the split to ChNum \ 2
    ''' and changes the second grid's headers, Bar column kind and channel labels.
    ''' </summary>
    Private _fDiff As Boolean
    ''' <summary>
    ''' In compare mode, shown in the first group box title; _relativeDate is shown in the second.
    ''' </summary>
    Private _standardDate As DateTime
    Private _relativeDate As DateTime

    ''' <summary>
    ''' Column order used as the index into every per-column array below and into each row's cell
    ''' values, so those arrays must keep this order and all six entries.
    ''' </summary>
    Private Enum _enumColumnIndex
        Visible = 0
        Color
        LineWidth
        CHNum
        Comment
        Bar
    End Enum
    ' ////////////////////////////////////////////////////////////////
    ' DataGridView　共通定数
    ' ////////////////////////////////////////////////////////////////
    '   セル数とセル名
    Private isInitialProcess As Boolean = False
    ''' <summary>
    ''' InitDataGridViewHeader loops over this array's length, so this array sets how many columns
    ''' each grid gets.
    ''' </summary>
    Private strColumnHeaderName() As String = {"Visible", "Color", "LineWidth", "CHNum", "Comment", "Bar"}
    Private strColumnHeaderText() As String = {CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader1, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader2, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader6, _
                                               ModuleAwGraphBuilder.CHNumString(), _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader4, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader5}
    ''' <summary>
    ''' Used only for the second grid in compare mode; it differs from the normal headers in the
    ''' channel number column.
    ''' </summary>
    Private strColumnHeaderText_atDiffView() As String = {CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader1, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader2, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader6, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader_diff, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader4, _
                                               CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ColumnHeader5}
    '   セルの種類
    Private strColumnHeaderKind() As String = {"check", "text", "combo", "text", "text", "check"}
    ''' <summary>
    ''' Same as the normal kinds except Bar, a read-only checkbox on the compare-mode second grid
    ''' because its bar flags are set by mirroring from the first grid.
    ''' </summary>
    Private strColumnHeaderKind_atDiffView() As String = {"check", "text", "combo", "text", "text", "check-readonly"}
    '   セルのサイズ（文字列定数）
    Private Const _autoSizeModeColumnHeader As String = "-1"
    ''' <summary>
    ''' Sentinel strings in strColumnHeaderSize: "-1" picks header-based auto size, "-2" picks
    ''' displayed-cells auto size, and any other entry is parsed as a fixed pixel width.
    ''' </summary>
    Private Const _sutoSizeModeDisplayedCells As String = "-2"
    ''' <summary>
    ''' Only the Comment column gets a fixed width, 120 pixels.
    ''' </summary>
    Private strColumnHeaderSize() As String = {_sutoSizeModeDisplayedCells, _autoSizeModeColumnHeader, _autoSizeModeColumnHeader, _sutoSizeModeDisplayedCells, "120", _autoSizeModeColumnHeader}
    '   セルの内容の表示位置
    Private strDataCellAlignment() As String = {"center", "center", "center", "center", "left", "center"}
    ''' <summary>
    ''' Combo items for the LineWidth column; DisplayCHInfo formats the builder's width with "0", so
    ''' a width of 2 becomes "2" and has to match one of these strings.
    ''' </summary>
    Private LineWidthDisplayMember() As String = {"1", "2", "3", "4", "5"}
    Private LineWidthValueMember() As Single = {1, 2, 3, 4, 5}

#End Region

    Sub New()
        ' この呼び出しはデザイナーで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModuleFormTool.DefaultFontSetting(Me)
    End Sub

    ''' <summary>
    ''' Detaches from the data's UpdateData so it stops calling InitAll on this disposed control;
    ''' Bind sets _graphBuilder and _graphData together, so checking the builder covers the data.
    ''' </summary>
    Private Sub ControlCHSettingTab_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If _graphBuilder Is Nothing = False Then
            RemoveHandler _graphData.UpdateData, AddressOf Event_GraphSetting_Update
        End If
    End Sub

    ''' <summary>
    ''' コントロールをバインドする
    ''' </summary>
    ''' <param name="_builder">Graph.AwGraphBuilder</param>
    ''' <param name="_graph">Data.ClassGraphData</param>
    ''' <remarks></remarks>
    Public Sub Bind(ByVal _builder As Graph.AwGraphBuilder, ByVal _graph As Data.ClassGraphData)
        ' Null arguments leave any earlier binding untouched.
        If _builder Is Nothing = True OrElse _graph Is Nothing = True Then Exit Sub
        ' Unsubscribing from the previous data object first keeps a rebind from leaving two
        ' sources calling InitAll.
        If _graphData Is Nothing = False Then RemoveHandler _graphData.UpdateData, AddressOf Event_GraphSetting_Update
        _graphBuilder = _builder
        _graphData = _graph
        ' Binding alone fills nothing; the grids appear on RefleshData or the next UpdateData.
        AddHandler _graphData.UpdateData, AddressOf Event_GraphSetting_Update
    End Sub

    ''' <summary>
    ''' Rebuilds both grids. With ch_max_count 16 in normal mode, ChNum 8 shows only GroupBox1
    ''' (channels 0–7) and ChNum 10 shows both (0–7 and 8–9); in compare mode ChNum below 2 shows
    ''' neither group box.
    ''' </summary>
    Private Sub InitAll()
        ' Held True until the end so the Bar handler and the RaiseEvent helpers ignore cell
        ' changes made while rows are added.
        isInitialProcess = True
        Me.SuspendLayout()

        ' Old grids are disposed rather than reused because InitDataGridViewHeader appends
        ' columns, and a reused grid would gain a second set of six.
        If dataGridView1 Is Nothing = False Then
            Me.GroupBox1.Controls.Clear()
            dataGridView1.Dispose()
            dataGridView1 = Nothing
        End If
        If dataGridView2 Is Nothing = False Then
            Me.GroupBox2.Controls.Clear()
            dataGridView2.Dispose()
            dataGridView2 = Nothing
        End If
        Me.GroupBox1.Visible = False
        Me.GroupBox2.Visible = False
        If _graphData Is Nothing = False Then
            If Not (_fDiff = True And _graphData.ChNum < 2) Then
                With GroupBox1
                    .Visible = True
                    If _fDiff = False Then
                        .Text = ""
                    Else
                        .Text = "" & Format(_standardDate, ModuleString.getDateFormat(True, True, True, False, "/", False))
                    End If

                    If dataGridView1 Is Nothing Then
                        dataGridView1 = New DataGridView
                        .Controls.Add(dataGridView1)
                        dataGridView1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                    End If

                    ' Style, then columns, then rows: DisplayCHInfo indexes cells by column, so
                    ' the columns must exist before it runs.
                    Call InitDataGridViewStyle(dataGridView1)
                    Call InitDataGridViewHeader(dataGridView1, True)
                    Call DisplayCHInfo(dataGridView1, True, _fDiff)
                End With

                ' In normal mode the second grid appears only when channels exist past the split,
                ' that is ChNum of at least ch_max_count \ 2 + 1; in compare mode it always
                ' appears here.
                If Not (_fDiff = False And _graphData.ChNum < (ch_max_count \ 2 + 1)) Then
                    With GroupBox2
                        .Visible = True
                        If _fDiff = False Then
                            .Text = ""
                        Else
                            .Text = CommonResource.My.Resources.Res_ControlCHSettingTab.Res_ComparisionData & "  " & Format(_relativeDate, ModuleString.getDateFormat(True, True, True, False, "/", False))
                        End If

                        If dataGridView2 Is Nothing Then
                            dataGridView2 = New DataGridView
                            .Controls.Add(dataGridView2)
                            dataGridView2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                        End If
                        Call InitDataGridViewStyle(dataGridView2)
                        Call InitDataGridViewHeader(dataGridView2, False)
                        Call DisplayCHInfo(dataGridView2, False, _fDiff)
                    End With
                End If
            End If
        End If
        Me.ResumeLayout()
        isInitialProcess = False
    End Sub

    ''' <summary>
    ''' Adds the six columns described by the parallel arrays; only the second grid in compare mode
    ''' takes the comparison headers and kinds, every other case the normal ones.
    ''' </summary>
    Private Sub InitDataGridViewHeader(ByVal obj As DataGridView, ByVal fFirstHalf As Boolean)
        Dim row As DataGridViewColumn
        Dim cell As DataGridViewComboBoxCell
        Dim typeIndex As String
        Dim alignIndex As String
        Dim sizeIndex As String
        If obj Is Nothing = True Then obj = New DataGridView

        obj.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        For i As Integer = 0 To strColumnHeaderName.Length - 1
            row = New DataGridViewColumn
            With row
                .Name = strColumnHeaderName(i)
                If fFirstHalf = False And _fDiff = True Then
                    .HeaderText = strColumnHeaderText_atDiffView(i)
                Else
                    .HeaderText = strColumnHeaderText(i)
                End If
                'セルの種類
                typeIndex = CStr(IIf(fFirstHalf = False And _fDiff = True, strColumnHeaderKind_atDiffView(i), strColumnHeaderKind(i)))
                If typeIndex = "check" Then
                    .CellTemplate = New DataGridViewCheckBoxCell
                    .ReadOnly = False
                ElseIf typeIndex = "text" Then
                    .CellTemplate = New DataGridViewTextBoxCell
                    .ReadOnly = True
                ElseIf typeIndex = "check-readonly" Then
                    .CellTemplate = New DataGridViewCheckBoxCell
                    .ReadOnly = True
                ElseIf typeIndex = "combo" Then
                    .CellTemplate = New DataGridViewComboBoxCell
                    .ReadOnly = False

                    cell = CType(.CellTemplate, DataGridViewComboBoxCell)
                    ' Every combo cell made from this template carries the width strings "1" to
                    ' "5".
                    cell.Items.AddRange(LineWidthDisplayMember)
                Else
                    .CellTemplate = New DataGridViewTextBoxCell
                    .ReadOnly = True
                End If
                'セルの内容の表示位置
                alignIndex = strDataCellAlignment(i)
                If alignIndex = "center" Then
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf alignIndex = "left" Then
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If

                ' Sorting stays off because a row's position is what maps it back to its channel
                ' index.
                .SortMode = DataGridViewColumnSortMode.NotSortable

                'サイズ
                sizeIndex = strColumnHeaderSize(i)
                If sizeIndex = _autoSizeModeColumnHeader Then
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
                ElseIf sizeIndex = _sutoSizeModeDisplayedCells Then
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                Else
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Width = CInt(strColumnHeaderSize(i))
                End If
            End With
            obj.Columns.Add(row)
        Next i
    End Sub

    ''' <summary>
    ''' Shared look for both grids, applied before any columns are added.
    ''' </summary>
    Private Sub InitDataGridViewStyle(ByVal obj As DataGridView)
        With obj
            .Dock = DockStyle.Fill

            '全体的な外観
            .BackgroundColor = DefaultBackColor
            .BorderStyle = Windows.Forms.BorderStyle.None

            'データグリッドの設定
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            'サイズ設定
            .AllowUserToResizeColumns = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .AllowUserToResizeRows = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ScrollBars = Windows.Forms.ScrollBars.Both

            'セル
            .DefaultCellStyle.SelectionBackColor = Drawing.Color.White
            .DefaultCellStyle.SelectionForeColor = Drawing.Color.Black

            .RowHeadersVisible = False

            ' Rebuilds the grid font through FontSetting from its current name, size and style.
            .Font = FontSetting(.Font.Name, .Font.SizeInPoints, .Font.Style)
        End With
    End Sub


    ''' <summary>
    ''' Fills one grid with its share of channels. Row r holds channel ch_drawStart + r, which
    ''' UpdateCHColor and the cell handlers rely on when turning a row back into a channel.
    ''' </summary>
    Private Sub DisplayCHInfo(ByVal obj As DataGridView, ByVal fFirstHalf As Boolean, ByVal diff As Boolean)
        obj.Rows.Clear()

        ' With no channels the grid stays empty.
        If _graphData.ChNum < 1 Then Exit Sub

        Dim fEntry As Boolean = False
        Dim ch_drawStart As Integer
        Dim ch_drawEnd As Integer
        Dim ch_device As Integer
        Dim strData() As Object
        If diff = False Then
            '通常時
            If fFirstHalf = False And _graphData.ChNum < (ch_max_count \ 2 + 1) Then
                Exit Sub
            End If
        Else
            'データ比較時
            If fFirstHalf = False And _graphData.ChNum < 2 Then
                Exit Sub
            ElseIf fFirstHalf = False Then
                ' Compare-mode second grid: its channel labels restart from 1 for the comparison
                ' half.
                fEntry = True
            End If
        End If

        'データセット
        With _graphData
            If fFirstHalf = True Then
                ch_drawStart = 0
                If diff = False Then
                    ' The normal first grid ends at the split or at the last channel, whichever
                    ' comes first: ch_max_count 16 with ChNum 5 gives 0–4, and with ChNum 12 gives
                    ' 0–7.
                    ch_drawEnd = CInt(IIf(.ChNum > ch_max_count \ 2, ch_max_count \ 2 - 1, .ChNum - 1))
                Else
                    ' Compare mode halves the channels: ChNum 6 gives 0–2 here and 3–5 in the
                    ' second grid; with ChNum 7 the extra channel goes to the second grid, 3–6.
                    ch_drawEnd = .ChNum \ 2 - 1
                End If
            Else
                If diff = False Then
                    ch_drawStart = ch_max_count \ 2
                Else
                    ch_drawStart = .ChNum \ 2
                End If
                ch_drawEnd = .ChNum - 1
            End If

            For ch_device = ch_drawStart To ch_drawEnd
                ' A fresh array per row; LineWidth is left empty and filled in the next loop, and
                ' Color carries no text because its back color shows the value.
                ReDim strData(strColumnHeaderName.Length - 1)
                strData(_enumColumnIndex.Visible) = _graphBuilder.SeriesVisible(ch_device)
                strData(_enumColumnIndex.Color) = ""
                If fEntry = False Then
                    strData(_enumColumnIndex.CHNum) = ModuleAwGraphBuilder.CHNumHeader() & (ch_device + 1).ToString
                Else
                    ' ChNum 6 and channel 3: 3 + 1 - 3 gives label number 1.
                    strData(_enumColumnIndex.CHNum) = ModuleAwGraphBuilder.CHNumHeader() & (ch_device + 1 - _graphData.ChNum \ 2).ToString
                End If
                strData(_enumColumnIndex.Comment) = _graphData.AllClassDatas(ch_device).RecMember.Comment
                strData(_enumColumnIndex.Bar) = _graphBuilder.IsBarGraph(ch_device)
                obj.Rows.Add(strData)
            Next

            ' Setting each combo value raises CellValueChanged, which writes the same width back
            ' to the builder; IsSuspendDraw is held True around these writes.
            _graphBuilder.IsSuspendDraw = True
            For ch_list As Integer = 0 To obj.Rows.Count - 1
                Dim row As DataGridViewRow = obj.Rows(ch_list)
                ' ch_list + ch_drawStart recovers this row's channel index.
                row.Cells(_enumColumnIndex.Color).Style.BackColor = _graphBuilder.SeriesColor(ch_list + ch_drawStart)
                ' Copying the back color into SelectionBackColor keeps the swatch from turning
                ' white when the cell is selected.
                row.Cells(_enumColumnIndex.Color).Style.SelectionBackColor = row.Cells(_enumColumnIndex.Color).Style.BackColor

                Dim cell As DataGridViewComboBoxCell = CType(row.Cells(_enumColumnIndex.LineWidth), DataGridViewComboBoxCell)
                cell.Value = _graphBuilder.SeriesLineWidth(ch_list + ch_drawStart).ToString("0")
            Next ch_list
            _graphBuilder.IsSuspendDraw = False
        End With

    End Sub

    ''' <summary>
    ''' Needs Bind first, since it reads IsCompareMode from the bound data; it stores the split
    ''' count and dates that InitAll, the handlers and later UpdateData rebuilds all use.
    ''' </summary>
    Public Sub RefleshData(ByVal _ch_max_count As Integer, ByVal standard_date As Date, ByVal relative_date As Date)
        ch_max_count = _ch_max_count
        _fDiff = _graphData.IsCompareMode
        _standardDate = standard_date
        _relativeDate = relative_date
        InitAll()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Recolors the swatch for a channel index, using the same split as DisplayCHInfo: normal mode
    ''' with ch_max_count 16 maps channel 10 to row 2 of the second grid, compare mode with ChNum 6
    ''' maps channel 4 to row 1. Indices outside 0 to ChNum - 1 are ignored.
    ''' </summary>
    Public Sub UpdateCHColor(ByVal ch_index As Integer, ByVal new_color As System.Drawing.Color)
        Dim div As DataGridView = Nothing
        If ch_index < 0 Or ch_index > _graphData.ChNum - 1 Then Exit Sub

        If _fDiff = False Then
            If ch_index < (ch_max_count \ 2) Then
                div = dataGridView1
            Else
                div = dataGridView2
                ch_index -= (ch_max_count \ 2)
            End If
        Else
            If ch_index < (_graphData.ChNum \ 2) Then
                div = dataGridView1
            Else
                div = dataGridView2
                ch_index -= (_graphData.ChNum \ 2)
            End If
        End If

        With div
            .Rows(ch_index).Cells(_enumColumnIndex.Color).Style.BackColor = new_color
            .Rows(ch_index).Cells(_enumColumnIndex.Color).Style.SelectionBackColor = new_color
        End With
    End Sub


    ''' <summary>
    ''' Only the Color column reacts to clicks, and header clicks (row -1) are skipped.
    ''' </summary>
    Private Sub dataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataGridView1.CellClick, dataGridView2.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim null_exp As Exception

        Dim div As DataGridView = CType(sender, DataGridView)

        'チャンネル番号
        Dim ch_index As Integer = 0
        Dim fSecondDivision As Boolean = False
        ' First-grid rows equal channel indices; second-grid rows are offset by the current mode's
        ' split point.
        If sender.Equals(dataGridView1) = True Then
            ch_index = e.RowIndex
        ElseIf _fDiff = False Then
            ch_index = e.RowIndex + ch_max_count \ 2
        Else
            ch_index = e.RowIndex + _graphData.ChNum \ 2
            fSecondDivision = True
        End If

        Select Case e.ColumnIndex
            Case _enumColumnIndex.Color
                Try
                    Dim dialog As New System.Windows.Forms.ColorDialog
                    With dialog
                        .Color = CType(div.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor, System.Drawing.Color)
                        .FullOpen = True
                        .SolidColorOnly = False
                        .AllowFullOpen = False
                        ' The dialog opens on the cell's current swatch and offers the builder's
                        ' default channel colors as custom colors.
                        .CustomColors = _graphBuilder.DefaultCHColor
                    End With
                    If dialog.ShowDialog() = DialogResult.OK Then
                        Dim now_color As System.Drawing.Color = CType(div.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor, System.Drawing.Color)
                        ' Picking the same color changes nothing and raises no event.
                        If now_color.Equals(CType(dialog.Color, System.Drawing.Color)) = False Then
                            ' The cell is recolored here and the new color goes out through
                            ' Event_CHColorChanged; this control does not set the builder's color.
                            Call UpdateCHColor(ch_index, dialog.Color)
                            Call RaiseEvent_CHColorChanged(ch_index, dialog.Color)
                        End If
                    End If
                    dialog.Dispose()
                Catch ex As Exception
                    null_exp = ex
                    MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Applies a committed cell edit to its channel: Visible is only passed on as an event, while
    ''' Bar and LineWidth are written to the builder directly.
    ''' </summary>
    Private Sub dataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataGridView1.CellValueChanged, dataGridView2.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub
        Dim div As DataGridView = CType(sender, DataGridView)

        'チャンネル番号
        Dim ch_index As Integer = 0
        Dim fSecondDivision As Boolean = False
        If sender.Equals(dataGridView1) = True Then
            ch_index = e.RowIndex
        ElseIf _fDiff = False Then
            ch_index = e.RowIndex + ch_max_count \ 2
        Else
            ch_index = e.RowIndex + _graphData.ChNum \ 2
            fSecondDivision = True
        End If

        Select Case e.ColumnIndex
            Case _enumColumnIndex.Visible
                Dim check As Boolean = CBool(div.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue)
                RaiseEvent_CHVisibleChanged(ch_index, check)
            Case _enumColumnIndex.Bar
                ' Bar changes on the compare-mode second grid are ignored, including the mirrored
                ' write made further down.
                If fSecondDivision = True Then Exit Sub
                ' Mono raises this while InitAll adds the rows (Windows does not, and the second grid
                ' has no rows yet); the value is the builder's own.
                If isInitialProcess Then Exit Sub
                Dim check As Boolean = CBool(div.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue)
                _graphBuilder.IsBarGraph(ch_index) = check
                ' In compare mode a bar change on a first-half channel also applies to its partner
                ' on the same row of the second grid; with ChNum 6, row 1 sets channels 1 and 4.
                ' Writing that cell raises this handler again for dataGridView2, where the
                ' fSecondDivision check stops it.
                If _fDiff = True And ch_index < _graphData.ChNum \ 2 Then
                    Dim ch_index2 As Integer = ch_index + _graphData.ChNum \ 2
                    _graphBuilder.IsBarGraph(ch_index2) = check
                    CType(dataGridView2.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell).Value = check
                End If
                ' Redraws once, after all the bar flags have been updated.
                _graphBuilder.DisplayPanel_DrawGraph(True)
            Case _enumColumnIndex.LineWidth
                ' EditedFormattedValue is one of the combo strings, converted to Single; this also
                ' runs when DisplayCHInfo sets the initial value.
                Dim linewidth As Single = CType(div.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue, Single)
                _graphBuilder.SeriesLineWidth(ch_index) = linewidth
        End Select
    End Sub

    'チェックボックスのクリックを1回で検知するためのイベントハンドラ
    Private Sub dataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataGridView1.CurrentCellDirtyStateChanged, dataGridView2.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If dgv.CurrentCellAddress.Y < 0 Then Exit Sub
        ' Only the checkbox columns are committed on each click, so their CellValueChanged fires
        ' at once; the LineWidth combo still commits when its edit ends.
        Select Case dgv.CurrentCellAddress.X
            Case _enumColumnIndex.Visible, _enumColumnIndex.Bar
                If dgv.IsCurrentCellDirty = True Then
                    dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the grids whenever the bound data reports an update, reusing the split count,
    ''' compare flag and dates from the last RefleshData.
    ''' </summary>
    Private Sub Event_GraphSetting_Update(ByVal sender As Data.ClassGraphData)
        InitAll()
    End Sub

#Region "定義済みイベント"
    ''' <summary>
    ''' Color and visibility changes leave this control only through these events, carrying the
    ''' channel index worked out from the grid row.
    ''' </summary>
    Public Delegate Sub Event_CHColorChangedEventHandler(ByVal ch_index As Integer, ByVal new_color As System.Drawing.Color)
    Public Event Event_CHColorChanged As Event_CHColorChangedEventHandler
    Private Sub RaiseEvent_CHColorChanged(ByVal ch_index As Integer, ByVal new_color As System.Drawing.Color)
        ' Suppressed while InitAll is rebuilding, so listeners hear only changes made after the
        ' grids are filled.
        If isInitialProcess = False Then
            RaiseEvent Event_CHColorChanged(ch_index, new_color)
        End If
    End Sub

    Public Delegate Sub Event_CHVisibleChangedEventHandler(ByVal ch_index As Integer, ByVal visible As Boolean)
    Public Event Event_CHVisibleChanged As Event_CHVisibleChangedEventHandler
    Private Sub RaiseEvent_CHVisibleChanged(ByVal ch_index As Integer, ByVal visible As Boolean)
        If isInitialProcess = False Then
            RaiseEvent Event_CHVisibleChanged(ch_index, visible)
        End If
    End Sub
#End Region
End Class
