' Shows a per-channel grid of cursor readings for a graph and prints the same content as ruled
' tables. Bind attaches an AwGraphBuilder and a ClassGraphData, fills the static columns (channel
' label, comments, unit, colour swatch) and subscribes to the data's UpDateCursorValue event,
' whose handler rewrites the cursor A/B and statistics columns. In compare mode the two halves of
' the channels are interleaved row by row, so channel-to-row lookups go through CHIndex2RowIndex
' and RowNum2CHIndex. A click on the swatch column changes a colour and raises
' Event_CHColorChanged, while UpdateCHColor lets owners push a colour in. PrintCHInfo reads its
' text back out of the grid cells, so the grid must be filled before printing.
Imports System
Imports System.ComponentModel
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Graph.My.Resources

Partial Public Class ControlCursorView

    ''' <summary>
    ''' Column indices of CursorDataView. The header, width and alignment arrays below are indexed
    ''' by the same positions, so all of them must keep this order and the same length of 13.
    ''' </summary>
    Private Enum ListViewItems As Integer
        ITEM_COLOR = 0
        CH = 1
        COMMENT1 = 2
        HARD_CH = 3
        COMMENT2 = 4
        ATTRIBUTE = 5
        CURSOR_A = 6
        CURSOR_B = 7
        MAX_VALUE = 8
        MIN_VALUE = 9
        AVERAGE = 10
        INTEGRATE = 11
        UNIT = 12
    End Enum

    ''' <summary>
    ''' Header texts for the non-LR5000 build. Column 0 is blank because it is the colour swatch,
    ''' and columns 2 and 4 match what DispCHCommentAndCHUnit writes there (Comment and
    ''' ModelComment).
    ''' </summary>
    Private Shared Set_HeadItemSSV() As String = _
                {"", _
                ModuleAwGraphBuilder.CHNumString, _
                Res_AllCommon.ResC_MeasureItem, _
                Res_AllCommon.ResC_CH, _
                Res_AllCommon.ResC_ModuleComment, _
                Res_AllCommon.ResC_Attribute, _
                Res_ControlCursorView.Res_CursorA, _
                Res_ControlCursorView.Res_CursorB, _
                Res_AllCommon.ResC_Max, _
                Res_AllCommon.ResC_Min, _
                Res_AllCommon.ResC_Ave, _
                Res_AllCommon.ResC_Integ, _
                Res_AllCommon.ResC_Unit}

    ''' <summary>
    ''' LR5000 variant: column 2 holds the serial number and column 4 the channel comment, again
    ''' mirroring DispCHCommentAndCHUnit.
    ''' </summary>
    Private Shared Set_HeadItemLR5000() As String = _
                {"", _
                ModuleAwGraphBuilder.CHNumString, _
                Res_AllCommon.ResC_SerialNo, _
                Res_AllCommon.ResC_CH, _
                Res_AllCommon.ResC_CHComment, _
                Res_AllCommon.ResC_Attribute, _
                Res_ControlCursorView.Res_CursorA, _
                Res_ControlCursorView.Res_CursorB, _
                Res_AllCommon.ResC_Max, _
                Res_AllCommon.ResC_Min, _
                Res_AllCommon.ResC_Ave, _
                Res_AllCommon.ResC_Integ, _
                Res_AllCommon.ResC_Unit}

    ''' <summary>
    ''' Chooses the header set on each call from Module9768Option.IsAppForLR5000. The same switch
    ''' decides which columns InitDataGridView hides and what goes into COMMENT1 and COMMENT2.
    ''' </summary>
    Private Shared Function HeadItemString() As String()
        If Module9768Option.IsAppForLR5000 Then
            Return Set_HeadItemLR5000
        Else
            Return Set_HeadItemSSV
        End If
    End Function

    ''' <summary>
    ''' Initial column widths in pixels by column index. COMMENT1, COMMENT2 and ATTRIBUTE are later
    ''' resized to their content by DispCHCommentAndCHUnit.
    ''' </summary>
    Private Shared Set_ItemWidth() As Integer = _
                 {20, _
                40, 180, 30, 180, 70, _
                70, 70, 170, 170, _
                70, 70, 70}

    ''' <summary>
    ''' Per-column alignment applied on Load. The Max/Min columns are left-aligned because their
    ''' text is a fixed-width date followed by a padded value.
    ''' </summary>
    Private Shared Set_DataCellAlingment() As DataGridViewContentAlignment = _
                   {DataGridViewContentAlignment.MiddleCenter, _
                  DataGridViewContentAlignment.MiddleLeft, _
                  DataGridViewContentAlignment.MiddleLeft, _
                  DataGridViewContentAlignment.MiddleCenter, _
                  DataGridViewContentAlignment.MiddleLeft, _
                  DataGridViewContentAlignment.MiddleCenter, _
                  DataGridViewContentAlignment.MiddleRight, _
                  DataGridViewContentAlignment.MiddleRight, _
                  DataGridViewContentAlignment.MiddleLeft, _
                  DataGridViewContentAlignment.MiddleLeft, _
                  DataGridViewContentAlignment.MiddleRight, _
                  DataGridViewContentAlignment.MiddleRight, _
                  DataGridViewContentAlignment.BottomCenter}

#Region "コンストラクタ"

    Public Sub New()

        ' Scaling is set before InitializeComponent so the designer layout is created under the
        ' chosen mode.
        Call ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        ModuleFormTool.DefaultFontSetting(Me)

        InitResources()

        ' Columns and rows are created here rather than on Load, so Bind can write cells before
        ' the control is first shown.
        InitDataGridView(Me.CursorDataView)

    End Sub

#End Region

    ''' <summary>
    ''' Styling waits for Load but relies on the columns created in the constructor, since the
    ''' alignment loop indexes columns 0 to 12.
    ''' </summary>
    Private Sub ControlCursorView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CursorDataView.SuspendLayout()
        InitDataGridViewStyle(Me.CursorDataView)
        Me.CursorDataView.ResumeLayout()
    End Sub

#Region "初期化: Resource"

    Private Sub InitResources()
        Me.Lab_CursorA.Text = Res_ControlCursorView.Res_CursorA
        Me.Lab_CursorB.Text = Res_ControlCursorView.Res_CursorB
        Me.CheckCursorKind.Text = Res_ControlCursorView.Res_OperationCursorAB
    End Sub

#End Region

#Region "初期化: DataGridView"

    ''' <summary>
    ''' Adds one unsortable column per header entry, with its width from Set_ItemWidth, then 16
    ''' empty rows. The row count is fixed here, so every row index produced later by the channel
    ''' mapping must stay below 16.
    ''' </summary>
    Private Sub InitDataGridView(ByVal obj As DataGridView)

        With obj
            Dim i As Integer = 0

            ' Header
            For i = 0 To HeadItemString.GetUpperBound(0)
                .Columns.Add("", HeadItemString(i))
                .Columns(i).Width = Set_ItemWidth(i)
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next i

            ' Data : 初期は16行
            For i = 0 To 15
                .Rows.Insert(i, "")
            Next i

            ' Outside the LR5000 build the HARD_CH (3) and ATTRIBUTE (5) columns are hidden.
            ' DispCHCommentAndCHUnit still fills their cells.
            If Not Module9768Option.IsAppForLR5000 Then
                .Columns(3).Visible = False
                .Columns(5).Visible = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Locks the grid's layout: no adding, deleting, reordering or resizing, and only one cell can
    ''' be selected.
    ''' </summary>
    Private Sub InitDataGridViewStyle(ByVal obj As DataGridView)

        With obj
            Dim i As Integer = 0

            Me.AutoSize = True
            .BackgroundColor = Control.DefaultBackColor
            .BorderStyle = BorderStyle.None

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False

            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            .AllowUserToResizeColumns = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .AllowUserToResizeRows = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' Selection colours equal the normal ones, so a clicked cell does not look
            ' highlighted. Draw_CHColor and UpdateCHColor set the swatch's selection colour for
            ' the same reason.
            .DefaultCellStyle.SelectionBackColor = Color.White
            .DefaultCellStyle.SelectionForeColor = Color.Black

            For i = 0 To Set_DataCellAlingment.GetUpperBound(0)
                .Columns(i).DefaultCellStyle.Alignment = _
                  Set_DataCellAlingment(i)
            Next i

        End With

    End Sub

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Gives owners direct access to the inner grid. Anything written through it is overwritten the
    ''' next time the affected columns are redrawn.
    ''' </summary>
    Public ReadOnly Property CursorDataGridView As DataGridView
        Get
            Return Me.CursorDataView
        End Get
    End Property

#End Region

#Region "メンバ変数"

    ''' <summary>
    ''' Data source for cursor values and channel metadata. It stays Nothing until Bind.
    ''' Set_ListViewCursorValue, Remove_ListViewCursorValue, VisibleChanged and CellClick return
    ''' early while it is Nothing.
    ''' </summary>
    Private _clsGraphData As ClassGraphData

    ''' <summary>
    ''' Supplies the series colours for the swatches and the custom colours for the colour dialog.
    ''' </summary>
    Private clsGraphBuilder As AwGraphBuilder

#End Region

#Region "メソッド"

    ''' <summary>
    ''' If either argument is Nothing, the call is ignored and any earlier binding stays in place.
    ''' Value columns are not filled here. They appear on the next UpDateCursorValue event, on
    ''' VisibleChanged or on RefleshData.
    ''' </summary>
    Public Sub Bind(ByVal graphBuilder As AwGraphBuilder, ByVal clsGraphData As ClassGraphData)

        If graphBuilder Is Nothing OrElse clsGraphData Is Nothing Then
            Return
        End If

        ' Removing the handler from the previously bound object keeps a second Bind with the same
        ' data from adding it twice.
        Call Me.Remove_Event()

        Me.clsGraphBuilder = graphBuilder
        Me._clsGraphData = clsGraphData

        ' From now on every UpDateCursorValue raised by the data refreshes the value columns.
        AddHandler Me._clsGraphData.UpDateCursorValue, AddressOf UpdateCursorValue

        Call Me.Draw_CHNumber()

        Call Me.DispCHCommentAndCHUnit()

        Call Me.Draw_CHColor()

    End Sub

    ''' <summary>
    ''' Detaching on dispose stops the graph data from calling into a disposed control and from
    ''' keeping it reachable through the delegate.
    ''' </summary>
    Private Sub ControlCursorView_Disposed(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) Handles Me.Disposed
        Remove_Event()
    End Sub

#End Region

#Region "データの表示と更新"

#Region "Handler"

    ''' <summary>
    ''' Does nothing before the first Bind. RemoveHandler for a handler that is not attached has no
    ''' effect, so repeated calls are harmless.
    ''' </summary>
    Private Sub Remove_Event()

        If Me._clsGraphData Is Nothing Then
            Exit Sub
        End If

        RemoveHandler Me._clsGraphData.UpDateCursorValue, AddressOf UpdateCursorValue

    End Sub

#End Region

#Region "カーソル値を表示"

    ''' <summary>
    ''' Rewrites cursor A/B and the four statistics columns for each entry in CursorABValue, mapping
    ''' the channel to its row with CHIndex2RowIndex. It is skipped while the grid is not visible,
    ''' which is false whenever a parent is hidden. VisibleChanged refreshes the values on show for
    ''' that reason.
    ''' </summary>
    Private Sub Set_ListViewCursorValue()

        If Me._clsGraphData Is Nothing OrElse Me._clsGraphData.CursorABValue Is Nothing Then
            Return
        End If

        If Me.CursorDataView.Visible = False Then
            Exit Sub
        End If

        Call CursorDateText()

        Dim c As Integer
        Call Me.CursorDataView.SuspendLayout()

        Dim all_ch_data As ClassGraphData.CursorABData() = _
            Me._clsGraphData.CursorABValue

        For ch_index As Integer = 0 To all_ch_data.GetUpperBound(0)

            c = CHIndex2RowIndex(ch_index)

            CursorDataView.Item(ListViewItems.CURSOR_A, c).Value = _
                CheckNaN_Single(all_ch_data(ch_index).CurAValue, ch_index)

            CursorDataView.Item(ListViewItems.CURSOR_B, c).Value = _
                CheckNaN_Single(all_ch_data(ch_index).CurBValue, ch_index)

            ' When checked, the statistics come from the channel's CursorABData entry. When
            ' unchecked, they come from the channel's CalcData in AllClassDatas. Toggling the box
            ' re-runs this method.
            If Me.CheckCursorKind.Checked Then
                Dim statistics_index As Integer = ch_index

                ' A DataCount of zero blanks all four statistics cells instead of showing values.
                If all_ch_data(statistics_index).DataCount = 0 Then
                    Me.CursorDataView.Item(ListViewItems.MAX_VALUE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.MIN_VALUE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.AVERAGE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.INTEGRATE, c).Value = ""
                Else
                    ' A 19-character date field followed by the value right-aligned in 7
                    ' characters keeps values lined up inside one cell. For example, value "12.5"
                    ' becomes "   12.5" and an invalid value becomes "      *".
                    Me.CursorDataView.Item(ListViewItems.MAX_VALUE, c).Value = _
                        CheckNaN_Date(all_ch_data(statistics_index).MaxAbsoluteDate).PadRight(19) + _
                        CheckNaN_Single(all_ch_data(statistics_index).Max, ch_index).PadLeft(7)

                    Me.CursorDataView.Item(ListViewItems.MIN_VALUE, c).Value = _
                        CheckNaN_Date(all_ch_data(statistics_index).MinAbsoluteDate).PadRight(19) + _
                        CheckNaN_Single(all_ch_data(statistics_index).Min, ch_index).PadLeft(7)

                    Me.CursorDataView.Item(ListViewItems.AVERAGE, c).Value = _
                        CheckNaN_Single(all_ch_data(statistics_index).Ave, ch_index)

                    ' The integral is formatted directly with the channel's ValueToString, without
                    ' the display check that CheckNaN_Single applies.
                    Me.CursorDataView.Item(ListViewItems.INTEGRATE, c).Value = _
                        _clsGraphData.AllClassDatas(ch_index).ValueToString(all_ch_data(statistics_index).Integ)
                End If
            Else
                ' Same cell layout as the checked branch, but taken from the channel's whole
                ' CalcData.
                Dim calc_data As ClassMeasCHData.StructCalcData = _
                  Me._clsGraphData.AllClassDatas(ch_index).CalcData

                If calc_data.DataCount = 0 Then
                    Me.CursorDataView.Item(ListViewItems.MAX_VALUE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.MIN_VALUE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.AVERAGE, c).Value = ""
                    Me.CursorDataView.Item(ListViewItems.INTEGRATE, c).Value = ""
                Else
                    Me.CursorDataView.Item(ListViewItems.MAX_VALUE, c).Value = _
                       CheckNaN_Date(calc_data.MaxAbsoluteDate).PadRight(19) + _
                       CheckNaN_Single(calc_data.Max, ch_index).PadLeft(7)

                    Me.CursorDataView.Item(ListViewItems.MIN_VALUE, c).Value = _
                        CheckNaN_Date(calc_data.MinAbsoluteDate).PadRight(19) + _
                        CheckNaN_Single(calc_data.Min, ch_index).PadLeft(7)

                    Me.CursorDataView.Item(ListViewItems.AVERAGE, c).Value = _
                        CheckNaN_Single(calc_data.Ave, ch_index)

                    Me.CursorDataView.Item(ListViewItems.INTEGRATE, c).Value = _
                        _clsGraphData.AllClassDatas(ch_index).ValueToString(calc_data.Integ)
                End If
            End If
        Next ch_index

        Call Me.CursorDataView.ResumeLayout()

    End Sub

#Region "カーソル時間の表示"

    ''' <summary>
    ''' カーソル時間の表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CursorDateText()

        ' Each cursor has a date label and a time label. A second line is appended when
        ' CursorDestinationAbsoluteDate differs from the default DateTime (Nothing), so a cursor
        ' with a destination shows two dates.
        Dim cursor_kind As CursorKind
        Dim absolute_date As DateTime

        cursor_kind = CursorKind.CursorA
        Me.CurDateA.Text = Me._clsGraphData.CursorAbsoluteData(cursor_kind).ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
        Me.CurDateA2.Text = Me._clsGraphData.CursorAbsoluteData(cursor_kind).ToString("HH:mm:ss")
        absolute_date = Me._clsGraphData.CursorDestinationAbsoluteDate(cursor_kind)
        If Not absolute_date.Equals(Nothing) Then
            Me.CurDateA.Text &= vbCrLf & absolute_date.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
            Me.CurDateA2.Text &= vbCrLf & absolute_date.ToString("HH:mm:ss") & vbCrLf
        End If
        ' Refresh repaints the labels immediately instead of waiting for the next paint cycle.
        Me.CurDateA.Refresh()
        Me.CurDateA2.Refresh()

        cursor_kind = CursorKind.CursorB
        Me.CurDateB.Text = Me._clsGraphData.CursorAbsoluteData(cursor_kind).ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
        Me.CurDateB2.Text = Me._clsGraphData.CursorAbsoluteData(cursor_kind).ToString("HH:mm:ss")
        absolute_date = Me._clsGraphData.CursorDestinationAbsoluteDate(cursor_kind)
        If Not absolute_date.Equals(Nothing) Then
            Me.CurDateB.Text &= vbCrLf & absolute_date.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
            Me.CurDateB2.Text &= vbCrLf & absolute_date.ToString("HH:mm:ss") & vbCrLf
        End If
        Me.CurDateB.Refresh()
        Me.CurDateB2.Refresh()

    End Sub

#End Region


#End Region

#Region "チャンネルデータの表示"

#Region "CH色表示/非表示の設定 更新"
    ''' <summary>
    ''' Paints column 0 of each channel's row with the builder's series colour. The selection colour
    ''' is set too, so the swatch stays visible when selected. This must run after ClearAllCell,
    ''' which resets both colours to white.
    ''' </summary>
    Private Sub Draw_CHColor()

        Call Me.CursorDataView.SuspendLayout()

        For ch_index As Integer = 0 To Me._clsGraphData.ChNum - 1
            Me.CursorDataView.Item(0, CHIndex2RowIndex(ch_index)).Style.BackColor = Me.clsGraphBuilder.SeriesColor(ch_index)
            Me.CursorDataView.Item(0, CHIndex2RowIndex(ch_index)).Style.SelectionBackColor = Me.clsGraphBuilder.SeriesColor(ch_index)
        Next ch_index

        Call Me.CursorDataView.ResumeLayout()

    End Sub

#End Region

#Region "チャンネルのチャンネルコメント・単位の表示"
    ''' <summary>
    ''' Fills comments, unit, hardware channel and attribute for each channel.
    ''' </summary>
    Private Sub DispCHCommentAndCHUnit()

        Dim row_index As Integer
        Dim mem As ClassRecMember

        With Me.CursorDataView

            For ch_index As Integer = 0 To Me._clsGraphData.ChNum - 1

                ' In compare mode only channels below ChNum \ 2 are written, which are the even
                ' rows. With ChNum 8, channels 0 to 3 go to rows 0, 2, 4 and 6, and odd rows are
                ' left as they were.
                If Me._clsGraphData.IsCompareMode AndAlso ch_index >= Me._clsGraphData.ChNum \ 2 Then
                    Continue For
                End If

                row_index = CHIndex2RowIndex(ch_index)

                mem = Me._clsGraphData.AllClassDatas(ch_index).RecMember

                If Module9768Option.IsAppForLR5000 Then
                    .Item(ListViewItems.COMMENT1, row_index).Value = mem.SerialNo
                    .Item(ListViewItems.COMMENT2, row_index).Value = mem.Comment
                Else
                    .Item(ListViewItems.COMMENT1, row_index).Value = mem.Comment
                    .Item(ListViewItems.COMMENT2, row_index).Value = mem.ModelComment
                End If

                .Item(ListViewItems.UNIT, row_index).Value = mem.Unit
                .Item(ListViewItems.HARD_CH, row_index).Value = mem.HardwareCHNo
                .Item(ListViewItems.ATTRIBUTE, row_index).Value = mem.AttributeString
            Next ch_index

            ' Resizes the three text columns to fit all cells including the header. Hidden columns
            ' are resized as well.
            .Columns(ListViewItems.COMMENT1).Width = .Columns(ListViewItems.COMMENT1).GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
            .Columns(ListViewItems.COMMENT2).Width = .Columns(ListViewItems.COMMENT2).GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
            .Columns(ListViewItems.ATTRIBUTE).Width = .Columns(ListViewItems.ATTRIBUTE).GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
        End With

    End Sub

#End Region

#Region "チャンネルのチャンネル番号の表示"

    ''' <summary>
    ''' Writes channel labels by row index directly, not through CHIndex2RowIndex. In compare mode
    ''' only even rows get a label, numbered by pair: row 4 gets CHNumHeader plus "3". Odd rows stay
    ''' empty, and getCHInfoStrings computes their label when printing.
    ''' </summary>
    Private Sub Draw_CHNumber()

        For ch_index As Integer = 0 To Me._clsGraphData.ChNum - 1
            If Me._clsGraphData.IsCompareMode = False Then
                Me.CursorDataView.Item(ListViewItems.CH, ch_index).Value = _
                    ModuleAwGraphBuilder.CHNumHeader _
                    + (ch_index + 1).ToString
            ElseIf ch_index Mod 2 = 0 Then
                Me.CursorDataView.Item(ListViewItems.CH, ch_index).Value = _
                    ModuleAwGraphBuilder.CHNumHeader _
                    + ((ch_index \ 2) + 1).ToString
            End If
        Next ch_index

    End Sub


#End Region

#End Region

#End Region

#Region "画面の設定"

#Region "描画オブジェクトのクリア"

    ''' <summary>
    ''' Blanks every cell and resets background and selection colours to white, including the swatch
    ''' column. The rows themselves are kept.
    ''' </summary>
    Private Sub ClearAllCell()

        Dim target As DataGridViewCell
        For i As Integer = 0 To HeadItemString.GetUpperBound(0)
            For j As Integer = 0 To Me.CursorDataView.Rows.Count - 1
                target = Me.CursorDataView.Item(i, j)
                target.Value = ""
                target.Style.BackColor = Color.White
                target.Style.SelectionBackColor = Color.White
            Next j
        Next i

    End Sub

#End Region

#End Region

#Region "カーソル値と統計値の表示設定/非表示設定"

#Region "特定のチャンネルの値の表示：単精度浮動小数"
    ''' <summary>
    ''' 特定のチャンネルの値の表示
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckNaN_Single(ByVal value As Single, _
                                     ByVal ch_index As Integer) As String

        ' The default "*" marks a value that IsDispEnabledValue rejects, or a graph with no
        ' channel data. Otherwise the channel's own ValueToString formats the value, so its
        ' formatting follows that channel.
        Dim display_value As String = "*"

        If ModuleData.IsDispEnabledValue(value) Then

            With Me._clsGraphData.AllClassDatas
                If .Count > 0 Then
                    display_value = .Item(ch_index).ValueToString(value)
                End If
            End With

        End If

        Return display_value

    End Function

#End Region

#Region "特定のチャンネルの値の表示：日時"

    ''' <summary>
    ''' Returns an empty string for the default DateTime (Nothing). Otherwise it formats with
    ''' ModuleString.getDateFormat plus HH:mm:ss, which forms the date part of the Max/Min cells.
    ''' </summary>
    Private Function CheckNaN_Date(ByVal target As DateTime) As String

        Dim display_value As String = String.Empty

        If Not target = Nothing Then
            display_value _
            = target.ToString(ModuleString.getDateFormat(True, True, True, True, "/", False) & " HH:mm:ss")
        End If

        Return display_value
    End Function

#End Region

#Region "オペレートカーソル表示/非表示の設定"
    ''' <summary>
    ''' Listの値をすべてクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Remove_ListViewCursorValue()

        ' Clears the six value columns on every grid row, not only channel rows. Channel labels,
        ' comments and colours remain. Like the setter, it does nothing while hidden or unbound.
        If Me._clsGraphData Is Nothing OrElse Me.CursorDataView.Visible = False Then
            Return
        End If

        For ch_index As Integer = 0 To Me.CursorDataView.Rows.Count - 1
            Me.CursorDataView.Item(ListViewItems.CURSOR_A, ch_index).Value = ""
            Me.CursorDataView.Item(ListViewItems.CURSOR_B, ch_index).Value = ""
            Me.CursorDataView.Item(ListViewItems.MAX_VALUE, ch_index).Value = ""
            Me.CursorDataView.Item(ListViewItems.MIN_VALUE, ch_index).Value = ""
            Me.CursorDataView.Item(ListViewItems.AVERAGE, ch_index).Value = ""
            Me.CursorDataView.Item(ListViewItems.INTEGRATE, ch_index).Value = ""
        Next ch_index

    End Sub

#End Region

#End Region

#Region "再描画"

    ''' <summary>
    ''' 表示を初期状態で描画
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshData()
        ' Order matters: ClearAllCell wipes text and colours, so labels, colours and comments must
        ' be redrawn after it, with the value columns last. It needs a prior Bind, because these
        ' steps read the graph data and the builder.
        Call Me.ClearAllCell()
        Call Me.Draw_CHNumber()
        Call Me.Draw_CHColor()
        Call Me.DispCHCommentAndCHUnit()
        Call Me.UpdateCursorValue()
    End Sub

#End Region

#Region "再設定"
    ''' <summary>
    ''' カーソルの値を更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateCursorValue()
        ' Handles ClassGraphData.UpDateCursorValue and also serves as the last step of
        ' RefleshData.
        Call Me.Set_ListViewCursorValue()
    End Sub

    ''' <summary>
    ''' コントロールの表示/非表示
    ''' </summary>
    ''' <remarks>
    ''' Show:Clear+Update
    ''' </remarks>
    Private Sub ControlCursorView_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged

        ' Only the change to visible matters. Values skipped while hidden are cleared and rebuilt
        ' from the current data.
        Dim up As ControlCursorView = DirectCast(sender, ControlCursorView)

        If Me._clsGraphData Is Nothing Then
            Exit Sub
        End If

        If up.Visible Then
            Call Me.Remove_ListViewCursorValue()
            Call Me.Set_ListViewCursorValue()
        End If

    End Sub

#End Region

#Region "カーソルタブの色の反映"

#Region "色選択"
    Private Sub CursorDataView_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CursorDataView.CellClick

        ' Ignores header clicks (RowIndex -1) and rows past the last channel.
        If Me._clsGraphData Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex > Me._clsGraphData.ChNum - 1 Then
            Exit Sub
        End If

        Dim grid As DataGridView = CType(sender, DataGridView)
        ' Only the swatch column opens the colour dialog. The dialog is seeded with the current
        ' swatch colour and uses the builder's default channel colours as its custom colours.
        If e.ColumnIndex = 0 Then
            Try
                Dim myDialog As New ColorDialog
                With myDialog
                    .Color = grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor
                    .FullOpen = True
                    .SolidColorOnly = False
                    .AllowFullOpen = False
                    .CustomColors = Me.clsGraphBuilder.DefaultCHColor
                End With

                If myDialog.ShowDialog() = DialogResult.OK Then
                    ' Only a changed colour is applied and reported. The event carries the channel
                    ' index from RowNum2CHIndex, not the row number.
                    If Not grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor.Equals(myDialog.Color) Then

                        Call UpdateCHColor(RowNum2CHIndex(e.RowIndex), myDialog.Color)
                        Call RaiseEvent_CHColorChanged(RowNum2CHIndex(e.RowIndex), myDialog.Color)
                    End If
                End If
                myDialog.Dispose()
            Catch ex As Exception
                ' Any failure while showing or applying the colour is shown in a message box
                ' instead of leaving the click handler.
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#End Region

#End Region

#Region "カーソル値の算出"

    ''' <summary>
    ''' Switching the statistics source re-renders the values immediately.
    ''' </summary>
    Private Sub CheckCursorKind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCursorKind.CheckedChanged

        Call Set_ListViewCursorValue()

    End Sub

#End Region

#Region "チャンネルの色の変更"
    ''' <summary>
    ''' チャンネルの色の変更
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateCHColor(ByVal ch_index As Integer, ByVal new_color As Color)

        ' Out-of-range channel indices are ignored. The check reads _clsGraphData, so Bind must
        ' have run first.
        If ch_index < 0 Or ch_index > Me._clsGraphData.ChNum - 1 Then
            Exit Sub
        End If

        Dim row_index As Integer = CHIndex2RowIndex(ch_index)

        Me.CursorDataView.Rows(row_index).Cells(0).Style.BackColor = new_color
        Me.CursorDataView.Rows(row_index).Cells(0).Style.SelectionBackColor = new_color

    End Sub
#End Region

#Region "CursorDataView上のCHの色を変更する為のイベント"

    ''' <summary>
    ''' Raised only from a swatch click, after the grid already shows the new colour. UpdateCHColor
    ''' does not raise it, so an owner can call UpdateCHColor in response without starting a loop.
    ''' </summary>
    Public Event Event_CHColorChanged(ByVal ch_index As Integer, ByVal new_color As Color)
    Private Sub RaiseEvent_CHColorChanged(ByVal ch_index As Integer, ByVal new_color As Color)
        RaiseEvent Event_CHColorChanged(ch_index, new_color)
    End Sub
#End Region

#Region "アクティブチャンネルの行index<=>チャンネルindex 変換"
    ''' <summary>
    ''' 行index=>チャンネルindex
    ''' </summary>
    ''' <param name="ch_index"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 回転表示を想定していないため、行indexとチャンネルindexは一致する
    ''' </remarks>
    Private Function RowNum2CHIndex(ByVal ch_index As Integer) As Integer
        ' The parameter holds a row index. Compare mode interleaves the channel halves: even row r
        ' maps to r \ 2, and odd row r maps to ChNum \ 2 + r \ 2. With ChNum 8, row 3 gives 4 + 1
        ' = 5.
        If Me._clsGraphData.IsCompareMode = False Then
            Return ch_index
        Else
            If ch_index Mod 2 = 0 Then
                Return (ch_index \ 2)
            Else
                Return (Me._clsGraphData.ChNum \ 2) + (ch_index \ 2)
            End If
        End If
    End Function

    ''' <summary>
    ''' チャンネルindex=>行index
    ''' </summary>
    ''' <param name="ch_index"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 回転表示を想定していないため、行indexとチャンネルindexは一致する
    ''' </remarks>
    Private Function CHIndex2RowIndex(ByVal ch_index As Integer) As Integer
        ' Inverse of RowNum2CHIndex: first-half channels go to even rows and the rest to odd rows.
        ' With ChNum 8, channel 5 gives 1 + (5 - 4) * 2 = 3, and channel 2 gives 4.
        If Me._clsGraphData.IsCompareMode = False Then
            Return ch_index
        Else
            If ch_index < Me._clsGraphData.ChNum \ 2 Then
                Return ch_index * 2
            Else
                Return 1 + (ch_index - (Me._clsGraphData.ChNum \ 2)) * 2
            End If
        End If
    End Function

#End Region

#Region "印刷処理"

#Region "インナー構造体"
    ''' <summary>
    ''' Print settings and measured sizes, passed by value. A callee that changes takasa0 works on
    ''' its own copy, so each table method can set it without affecting the other. takasa0 is the
    ''' header row height, takasa1 is one text line, and haba0/haba1 are measured sample-string
    ''' sizes.
    ''' </summary>
    Private Structure sttuct_PrintConfig
        Public g As Graphics
        Public landscape As Boolean
        Public color_print As Boolean
        Public ch_count As Integer
        Public _font As Font
        Public _pen As Pen
        Public takasa0 As Integer
        Public takasa1 As Integer
        Public haba0 As SizeF
        Public haba1 As SizeF
        Public x0 As Integer
        Public y0 As Integer
    End Structure
#End Region

#Region "チャンネル情報の印刷"
    ''' <summary>
    ''' Prints both tables from (x0, y0), made relative to the margins and clamped at 0. For
    ''' example, x0 50 with left_margin 80 gives 0. Returns the Y coordinate below the tables.
    ''' </summary>
    Public Function PrintCHInfo(ByVal g As Graphics, ByVal landscape As Boolean, ByVal color_print As Boolean, _
                                 ByVal left_margin As Integer, ByVal top_margin As Integer, _
                                 ByVal x0 As Integer, ByVal y0 As Integer) As Integer
        Dim conf As sttuct_PrintConfig
        conf = New sttuct_PrintConfig
        conf.g = g
        conf.landscape = landscape
        conf.color_print = color_print
        ' Always prints 16 rows, matching the grid's rows, regardless of the channel count.
        conf.ch_count = 1 * 8 * 2
        conf._font = New Font(Res_ControlCursorView.Res_Print_FontName, 7)
        conf._pen = New Pen(Color.Black, 0.2)
        conf.haba0 = g.MeasureString(Res_ControlCursorView.Res_HABA_Comment, conf._font)
        conf.haba1 = g.MeasureString(Res_ControlCursorView.Res_HABA_ModuleKind, conf._font)
        ' In landscape the first table's header is two lines high, in portrait one. IIf returns
        ' Object, which is converted implicitly to Integer.
        conf.takasa0 = IIf(conf.landscape, conf.haba0.Height * 2, conf.haba0.Height)
        conf.takasa1 = conf.haba0.Height
        conf.x0 = x0 - left_margin : If conf.x0 < 0 Then conf.x0 = 0
        conf.y0 = y0 - top_margin : If conf.y0 < 0 Then conf.y0 = 0

        Dim p As System.Drawing.Point = New System.Drawing.Point(conf.x0, conf.y0)
        ' Table 2 starts at the point returned by table 1, and that point depends on the
        ' orientation.
        p = Me.printCHInfoTable1(conf, p)
        p = Me.printCHInfoTable2(conf, p)
        ' Font and pen are created per call and released here. The struct copies handed to callees
        ' refer to these same objects.
        conf._font.Dispose()
        conf._pen.Dispose()

        Return p.Y
    End Function
#End Region

#Region "前半のチャンネル情報印刷"
    ''' <summary>
    ''' Draws the CH/comment/comment table, with grid lines first via printTable and then the text.
    ''' Portrait adds, 2 mm below, a one-column copy of the channel labels and returns a point to
    ''' the right of it, so table 2 sits below table 1. Landscape returns table 1's top-right
    ''' corner, so table 2 sits beside it.
    ''' </summary>
    Private Function printCHInfoTable1(ByVal conf As sttuct_PrintConfig, _
                                       ByVal p As System.Drawing.Point) As System.Drawing.Point
        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim haba() As Integer = New Integer(2) {}
        ' Widths come from MeasureString as Single and are rounded into Integer.
        haba(0) = conf.g.MeasureString("CH00", conf._font).Width
        haba(1) = conf.haba0.Width
        haba(2) = conf.haba1.Width
        Dim i As Integer
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 3, haba, 1, conf.takasa0)
        Call Me.printHeader0_String(conf, x0, y0, haba)
        y0 += conf.takasa0
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 3, haba, conf.ch_count, conf.takasa1)
        For i = 0 To conf.ch_count - 1
            ' Passing i as ch_index lets printTableCell colour the label with the swatch of grid
            ' row i.
            Me.printTableCell(conf, New System.Drawing.Point(x0, y0), 3, haba, Me.getCHInfoStrings(i), 0, i)
            y0 += conf.takasa1
        Next i

        If conf.landscape = False Then
            ' Changes only this method's copy of conf.
            conf.takasa0 = conf.takasa1 * 2
            ' mm2inch(2) gives 8 units (2 / 0.254 = 7.87, rounded).
            x0 = p.X : y0 += Me.mm2inch(2)
            Dim y_start As Integer = y0
            Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 1, haba, 1, conf.takasa0)
            Dim _brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.Black)
            conf.g.DrawString(ModuleAwGraphBuilder.CHNumString, conf._font, _brush, x0, y0 + conf.takasa1)
            _brush.Dispose()
            y0 += conf.takasa0
            Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 1, haba, conf.ch_count, conf.takasa1)
            For i = 0 To conf.ch_count - 1
                Me.printTableCell(conf, New System.Drawing.Point(x0, y0), 1, haba, Me.getCHInfoStrings(i), 0, i)
                y0 += conf.takasa1
            Next i
            ' The next table starts to the right of the new label column, at the top of that
            ' block.
            x0 = p.X + haba(0) : y0 = y_start
        Else
            x0 = p.X + haba(0) + haba(1) + haba(2) : y0 = p.Y
        End If

        Return New System.Drawing.Point(x0, y0)
    End Function

    ''' <summary>
    ''' Draws the CH, COMMENT1 and COMMENT2 header texts side by side. In landscape the text moves
    ''' down half of the double-height header so it sits on the lower line.
    ''' </summary>
    Private Shared Sub printHeader0_String(ByVal conf As sttuct_PrintConfig, _
                                           ByVal x As Integer, _
                                           ByVal y As Integer, _
                                           ByVal haba() As Integer)
        Dim _brush = New System.Drawing.SolidBrush(Color.Black)
        If conf.landscape Then y += conf.takasa0 \ 2
        conf.g.DrawString(HeadItemString()(ListViewItems.CH), conf._font, _brush, x, y) : x += haba(0)
        conf.g.DrawString(HeadItemString()(ListViewItems.COMMENT1), conf._font, _brush, x, y) : x += haba(1)
        conf.g.DrawString(HeadItemString()(ListViewItems.COMMENT2), conf._font, _brush, x, y)
        _brush.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the statistics title starting halfway across the first three widths. One line lower,
    ''' it prints the five labels Max, Min, Ave, Integ and Unit across the widths in haba. It prints
    ''' nothing if fewer than five widths are given.
    ''' </summary>
    Private Sub printHeader1_String(ByVal conf As sttuct_PrintConfig, ByVal p As System.Drawing.Point, _
                                    ByVal haba() As Integer)
        Dim str_header As String = Res_ControlCursorView.Res_Print_HeaderString1
        Dim str_footer() As String = _
            {Res_AllCommon.ResC_Max, Res_AllCommon.ResC_Min, Res_AllCommon.ResC_Ave, Res_AllCommon.ResC_Integ, Res_AllCommon.ResC_Unit}

        If haba.Length < str_footer.Length Then
            Exit Sub
        End If

        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim _brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.Black)
        x0 = p.X + (haba(0) + haba(1) + haba(2)) \ 2
        conf.g.DrawString(str_header, conf._font, _brush, x0, y0)
        _brush.Dispose()
        Call Me.printTableCell(conf, New System.Drawing.Point(p.X, p.Y + conf.takasa1), str_footer.Length, haba, str_footer, 0)
    End Sub

    ''' <summary>
    ''' Prints cursor A's date and time in the first column and cursor B's a distance haba to the
    ''' right, each on two lines within the double-height header.
    ''' </summary>
    Private Sub printCursorHeaderString(ByVal conf As sttuct_PrintConfig, ByVal p As System.Drawing.Point, ByVal haba As Integer)
        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim str11 As String = "  " & Me._clsGraphData.CursorAbsoluteData(CursorKind.CursorA).ToString(ModuleString.getDateFormat(True, True, True, True, "/", False))
        Dim str12 As String = "A " & Me._clsGraphData.CursorAbsoluteData(CursorKind.CursorA).ToString("HH:mm:ss")
        Dim str21 As String = "  " & Me._clsGraphData.CursorAbsoluteData(CursorKind.CursorB).ToString(ModuleString.getDateFormat(True, True, True, True, "/", False))
        Dim str22 As String = "B " & Me._clsGraphData.CursorAbsoluteData(CursorKind.CursorB).ToString("HH:mm:ss")

        conf.g.DrawString(str11, conf._font, Brushes.Black, x0, y0)
        conf.g.DrawString(str12, conf._font, Brushes.Black, x0, y0 + conf.takasa1)
        conf.g.DrawString(str21, conf._font, Brushes.Black, x0 + haba, y0)
        conf.g.DrawString(str22, conf._font, Brushes.Black, x0 + haba, y0 + conf.takasa1)
    End Sub

    ''' <summary>
    ''' Draws only rectangles: row_count rows of column_count cells, with widths from haba and each
    ''' row Takasa high. haba needs at least column_count entries.
    ''' </summary>
    Private Shared Sub printTable(ByVal conf As sttuct_PrintConfig, ByVal p As System.Drawing.Point, _
                                  ByVal column_count As Integer, ByVal haba() As Integer, _
                                  ByVal row_count As Integer, ByVal Takasa As Integer)
        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim i, j As Integer
        For i = 0 To row_count - 1
            For j = 0 To column_count - 1
                conf.g.DrawRectangle(conf._pen, x0, y0, haba(j), Takasa)
                x0 += haba(j)
            Next j
            x0 = p.X : y0 += Takasa
        Next i
    End Sub

    ''' <summary>
    ''' Draws cell_str(start_index + i) at the top-left of each column. With color_print set and a
    ''' non-negative ch_index, the first column uses the swatch colour of grid row ch_index. All
    ''' other text is black.
    ''' </summary>
    Private Sub printTableCell(ByVal conf As sttuct_PrintConfig, ByVal p As System.Drawing.Point, _
                               ByVal column_count As Integer, ByVal haba() As Integer, _
                               ByVal cell_str() As String, ByVal start_index As Integer, _
                               Optional ByVal ch_index As Integer = -1)
        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim _brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.Black)
        Dim i As Integer
        For i = 0 To column_count - 1
            If conf.color_print And i = 0 And ch_index >= 0 Then
                _brush.Color = Me.CursorDataView.Item(i, ch_index).Style.BackColor
            Else
                _brush.Color = Color.Black
            End If
            conf.g.DrawString(cell_str(i + start_index), conf._font, _brush, x0, y0)
            x0 += haba(i)
        Next i
        _brush.Dispose()
    End Sub

    ''' <summary>
    ''' Builds ten strings from a grid row: 0 is the CH label, 1 is COMMENT1, 2 is COMMENT2, and 3
    ''' to 9 are cursor A, cursor B, Max, Min, Ave, Integ and Unit. Table 1 prints entries 0 to 2
    ''' and table 2 prints 3 to 9.
    ''' </summary>
    Private Function getCHInfoStrings(ByVal row_index As Integer) As String()
        Dim RetStr As List(Of String) = New List(Of String)
        ' Odd rows in compare mode have no label in the grid, so it is recomputed to match the
        ' paired even row. Row 3 gives (3 + 1) \ 2 = 2, the same number Draw_CHNumber wrote into
        ' row 2.
        If Me._clsGraphData.IsCompareMode AndAlso (row_index Mod 2 = 1) Then
            Dim ch_no As Integer = (row_index + 1) \ 2
            RetStr.Add(ModuleAwGraphBuilder.CHNumHeader & ch_no.ToString)
        Else
            InfoAdd(RetStr, 1, row_index)
        End If
        InfoAdd(RetStr, 2, row_index)
        If ModuleString.IsLanguageEnglish OrElse Not Module9768Option.IsAppForLR5000 Then
            InfoAdd(RetStr, 4, row_index)
        Else
            Dim comment1 As String = getCellString(ListViewItems.COMMENT2, row_index)
            Dim comment2 As String = getCellString(ListViewItems.ATTRIBUTE, row_index)
            ' In the LR5000 non-English case the attribute is appended only when non-empty.
            ' Comment "X" with attribute "Y" gives "X(Y)".
            If comment2 <> "" Then
                comment1 = comment1 & "(" & getCellString(ListViewItems.ATTRIBUTE, row_index) & ")"
            End If
            RetStr.Add(comment1)
        End If
        InfoAdd(RetStr, 6, row_index)
        InfoAdd(RetStr, 7, row_index)
        InfoAdd(RetStr, 8, row_index)
        InfoAdd(RetStr, 9, row_index)
        InfoAdd(RetStr, 10, row_index)
        InfoAdd(RetStr, 11, row_index)
        InfoAdd(RetStr, 12, row_index)
        Return RetStr.ToArray
    End Function
    ''' <summary>
    ''' Appends the cell text, or an empty string for a cell that was never written.
    ''' </summary>
    Private Sub InfoAdd(ByVal Info As List(Of String), ByVal ColIndex As Integer, ByVal RowIndex As Integer)
        Dim target As DataGridViewCell = Me.CursorDataView.Item(ColIndex, RowIndex)
        If target.Value Is Nothing Then
            Info.Add("")
        Else
            Info.Add(target.Value.ToString)
        End If
    End Sub
    Private Function getCellString(ByVal ColIndex As Integer, ByVal RowIndex As Integer) As String
        Dim target As DataGridViewCell = Me.CursorDataView.Item(ColIndex, RowIndex)
        If target.Value Is Nothing Then
            Return ""
        Else
            Return target.Value.ToString
        End If
    End Function
    ''' <summary>
    ''' Returns hundredths of an inch: mm / 0.254, rounded by CInt. For example, 5 mm gives 19.69,
    ''' which becomes 20.
    ''' </summary>
    Private Shared Function mm2inch(ByVal mm As Integer) As Integer
        Return CInt(CSng(mm) / 0.254#)
    End Function

#End Region

#Region "後半のチャンネル情報印刷"
    ''' <summary>
    ''' Draws the values table: two cursor columns under a two-line date/time header, four
    ''' statistics columns under a title line plus a label line, and a unit column under a two-line
    ''' header. It then fills all 16 rows from getCHInfoStrings starting at index 3, and returns the
    ''' left edge at the bottom of the table.
    ''' </summary>
    Private Function printCHInfoTable2(ByVal conf As sttuct_PrintConfig, ByVal p As System.Drawing.Point) As System.Drawing.Point
        Dim x0 As Integer = p.X
        Dim y0 As Integer = p.Y

        Dim haba1(6) As Integer
        Dim haba2(4) As Integer
        Dim i As Integer
        conf.takasa0 = conf.takasa1 * 2
        ' Both cursor columns get the width of a sample time string.
        haba1(0) = conf.g.MeasureString("Ahhh:mm:sss", conf._font).Width
        haba1(1) = haba1(0)
        Call Me.printCursorHeaderString(conf, New System.Drawing.Point(x0, y0), haba1(0))
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 2, haba1, 1, conf.takasa0)
        y0 += conf.takasa0
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 2, haba1, conf.ch_count, conf.takasa1)
        y0 -= conf.takasa0 : x0 += haba1(0) * 2

        ' Max and Min are sized for 30 characters to hold the 19-character date plus the padded
        ' value. Ave and Integ get 12 and Unit gets 10. haba1 receives all seven widths for the
        ' text pass.
        haba2(0) = conf.g.MeasureString("123456789012345678901234567890", conf._font).Width
        haba2(1) = haba2(0)
        haba2(2) = conf.g.MeasureString("123456789012", conf._font).Width
        haba2(3) = haba2(2)
        haba2(4) = conf.g.MeasureString("1234567890", conf._font).Width
        For i = 0 To haba2.Length - 1
            haba1(i + 2) = haba2(i)
        Next i
        ' haba2(0) briefly holds the sum of the four statistics widths, so the title box spans
        ' them. It is then restored to the Max width.
        haba2(0) = (haba2(0) * 2) + (haba2(2) * 2)
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 1, haba2, 1, conf.takasa1)
        y0 += conf.takasa1
        haba2(0) = haba2(1)
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 4, haba2, 1, conf.takasa1)
        y0 += conf.takasa1
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 4, haba2, conf.ch_count, conf.takasa1)
        ' Two single-height rows equal takasa0, so y returns to the header top. x moves past the
        ' statistics columns to the unit column.
        y0 -= conf.takasa0 : x0 += (haba2(0) * 2) + (haba2(2) * 2)
        haba2(0) = haba2(4)
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 1, haba2, 1, conf.takasa0)
        y0 += conf.takasa0
        Call Me.printTable(conf, New System.Drawing.Point(x0, y0), 1, haba2, conf.ch_count, conf.takasa1)
        y0 += conf.ch_count * conf.takasa1
        haba2(0) = haba2(1)
        ' haba2 now holds the Max, Min, Ave, Integ and Unit widths, so each label lands in its
        ' column and the Unit label falls on the unit header's second line.
        Call Me.printHeader1_String(conf, New System.Drawing.Point(p.X + (haba1(0) * 2), p.Y), haba2)

        x0 = p.X : y0 = p.Y + conf.takasa0
        For i = 0 To conf.ch_count - 1
            ' No ch_index is passed, so the value text is always black.
            Me.printTableCell(conf, New System.Drawing.Point(x0, y0), 7, haba1, Me.getCHInfoStrings(i), 3)
            y0 += conf.takasa1
        Next i

        ' The bottom is the header height plus the 16 data rows.
        x0 = p.X : y0 = p.Y + conf.takasa0 + (conf.takasa1 * conf.ch_count)

        Return New System.Drawing.Point(x0, y0)
    End Function
#End Region

#End Region

End Class
