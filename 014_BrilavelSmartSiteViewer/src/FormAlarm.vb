' Shows the alarm list of a ClassGraphData in a read-only grid, one row per alarm, and turns the
' user's choices into events for the owning window. The constructor builds the grid and the
' right-click menu before Load subscribes to the data's UpdateData event, and FormClosed removes
' that handler. Each update rebuilds every row and the map from alarm object to row. Double-clicks
' and the two menu items raise DispWaveDataEvent with file paths or DispAlarmMarkEvent with one
' alarm. The owner can also select an alarm from outside, or export the grid to CSV or Excel.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Table
Imports Brilavel.SmartSiteViewer.My.Resources.Res_AllCommon

Public Class FormAlarm

#Region "メンバ変数"

    ''' <summary>
    ''' Source of AlarmList and of the UpdateData event; this form listens to that event only
    ''' between Load and FormClosed.
    ''' </summary>
    Private graphData As ClassGraphData
    ''' <summary>
    ''' Maps each ClassAlarmData to its grid row so SelectAlarmData can find a row without scanning.
    ''' It is cleared and refilled with the rows, and Add throws if the same key occurs twice in one
    ''' list.
    ''' </summary>
    Private RowHashTable As Hashtable = New Hashtable
    ''' <summary>
    ''' One menu object reused on every right-click; CellMouseDown enables its items by position,
    ''' index 0 for waves and 1 for the alarm mark.
    ''' </summary>
    Private Context As ContextMenu = New ContextMenu

#End Region

#Region "イベント関連"

#End Region

#Region "メソッド"

    ''' <summary>
    ''' Runs InitResources after InitializeComponent, because the columns must exist before headers
    ''' are set. graphData must be assigned before InitDataGridView, which reads its AlarmList.
    ''' </summary>
    Public Sub New(ByVal clsGraphData As ClassGraphData, ByVal strTag As String, _
                   Optional ByVal title As String = "")
        MyBase.New()
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ' Under Mono an auto-sized MDI child does not lay out its docked list again once it has been
        ' restored to its small normal size and maximized anew, so the list stayed 1 pixel high.
        Me.AutoSize = False
        ModuleFormTool.DefaultFontSetting(Me)
        InitResources()
        graphData = clsGraphData
        Text = title  'アラームなどでアラームデータの場合は設定されている
        Tag = strTag
        InitDataGridView(graphData.AlarmList)
        InitContext()
    End Sub

    Private Sub InitContext()
        ' The order of these two items must match the indexes 0 and 1 used in
        ' DataGridView1_CellMouseDown.
        Context.MenuItems.AddRange(New MenuItem() {
            New MenuItem(My.Resources.Res_FormAlarm.Res_DispWaveData, AddressOf MenuItemDispWaveData_Click),
            New MenuItem(My.Resources.Res_FormAlarm.Res_DispAlarmMark, AddressOf MenuItemDispAlarmMark_Click)
        })
    End Sub

    ''' <summary>
    ''' データグリッドビューの初期化
    ''' </summary>
    ''' <param name="alarmList"></param>
    ''' <remarks></remarks>
    Private Sub InitDataGridView(ByVal alarmList As List(Of ClassAlarmData))
        With DataGridView1
            ' Rows and the row map are cleared together so they stay in step when an update calls
            ' this again.
            .Rows.Clear()
            RowHashTable.Clear()
            Dim row As DataGridViewRow = Nothing

            For index As Integer = 0 To alarmList.Count - 1
                Dim row_data As ClassAlarmData = alarmList(index)

                'メンバーID
                Dim strMemberIDs As String = ""
                ' Joins member IDs with commas, e.g. "A", "B", "C" gives "A,B,C"; an empty list
                ' leaves an empty cell.
                If 0 < row_data.AlarmItem.MemberID.Count Then
                    strMemberIDs = row_data.AlarmItem.MemberID.Item(0)
                    For Counter As Integer = 1 To row_data.AlarmItem.MemberID.Count - 1
                        strMemberIDs = strMemberIDs & "," & row_data.AlarmItem.MemberID.Item(Counter)
                    Next
                End If

                With row_data.AlarmItem
                    ' Formatted once because the unit column reuses it: a NaN value shows "-" both
                    ' here and in the unit cell.
                    Dim strMeasData As String = FormatMeasData(.MeasData, .DgtNum)
                    ' The values must follow the column order of the designer. The first is a
                    ' 1-based sequence number, and the last four (channel number, file name
                    ' without extension, raw alarm kind code, member IDs) go to columns hidden
                    ' below.
                    DataGridView1.Rows.Add(index + 1,
                                       .AlarmDate.ToString(ModuleString.getDateFormat(True, True, True, True, "/", False) & " HH:mm:ss"),
                                       .Comment,
                                       .ChComment,
                                       strMeasData,
                                       FormatMeasData(.UpperData, .DgtNum),
                                       FormatMeasData(.LowerData, .DgtNum),
                                       IIf(strMeasData = "-", "-", .Unit),
                                       GetAlarmKind(.AlarmKind),
                                       .AlarmInfo,
                                       .ChNo,
                                       System.IO.Path.GetFileNameWithoutExtension(.AnyData),
                                       .AlarmKind,
                                       strMemberIDs)
                End With

                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                ' The row index equals the list index because the grid was emptied first and one
                ' row is added per alarm. The Tag lets the handlers get from a clicked row back to
                ' its alarm.
                row = .Rows(index)
                row.Tag = row_data
                RowHashTable.Add(row_data, row)
            Next

            '読み取り専用
            .ReadOnly = True
            '行追加できない
            .AllowUserToAddRows = False
            '行削除できない
            .AllowUserToDeleteRows = False
            'ユーザーによる列の並び替え禁止
            .AllowUserToOrderColumns = False
            'ユーザーによる行のサイズ変更不可
            .AllowUserToResizeRows = False
            '行選択
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .ForeColor = Color.Black
            ' 19, not 16: Mono draws no text in a 16-pixel row with its substitute font.
            .RowTemplate.Height = 19
            '行ヘッダーの表示をOFF
            .RowHeadersVisible = False

            'CH No.、ファイル名、アラームコード、メンバーIDは非表示にする
            For column_index As Integer = .ColumnCount - 4 To .ColumnCount - 1
                ' Hides the last four columns, which hold the channel number, file name, kind code
                ' and member IDs set in Rows.Add above.
                .Columns(column_index).Visible = False
            Next
        End With
    End Sub
    ''' <summary>
    ''' データグリッドビューの更新
    ''' </summary>
    ''' <param name="alarmList"></param>
    ''' <remarks></remarks>
    Private Sub UpdateDataGridView(ByVal alarmList As List(Of ClassAlarmData))
        ' An update does no merge: the grid and row map are built again from the new list.
        InitDataGridView(alarmList)
    End Sub

    ''' <summary>
    ''' 波形データ表示イベント
    ''' </summary>
    ''' <param name="FileNameList"></param>
    ''' <remarks></remarks>
    Public Event DispWaveDataEvent(ByVal FileNameList As List(Of String))
    Private Sub DispWaveData(ByVal FileNameList As List(Of String))
        ' Both events let the owning window decide how to show the data; this form only collects
        ' the items.
        RaiseEvent DispWaveDataEvent(FileNameList)
    End Sub
    ''' <summary>
    ''' アラームマーク表示イベント
    ''' </summary>
    ''' <param name="alarmData"></param>
    ''' <remarks></remarks>
    Public Event DispAlarmMarkEvent(ByVal alarmData As ClassAlarmData)
    Private Sub DispAlarmMark(ByVal alarmData As ClassAlarmData)
        RaiseEvent DispAlarmMarkEvent(alarmData)
    End Sub
    ''' <summary>
    ''' 引数のアラームデータを選択状態にする
    ''' </summary>
    ''' <param name="selectData"></param>
    ''' <remarks></remarks>
    Public Sub SelectAlarmData(ByVal selectData As ClassAlarmData)
        ' selectData must be a key added by the last rebuild. If it is not, the Hashtable lookup
        ' returns Nothing and setting Selected throws.
        With DataGridView1
            'すべての行の選択を解除する
            For Counter As Integer = 0 To .Rows.Count - 1
                .Rows(Counter).Selected = False
            Next
            Dim r As DataGridViewRow = CType(RowHashTable.Item(selectData), DataGridViewRow)
            r.Selected = True

            'フォーカスが移らないようにスクロールする
            If .Rows(r.Index).Displayed = False Then
                ' Scrolls by setting the first displayed row rather than the current cell, so the
                ' current cell and focus stay as they are, and only when the row is off screen.
                .FirstDisplayedScrollingRowIndex = r.Index
            End If
        End With
    End Sub

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '先頭の列が隠れない様にしている(データグリッドビューの各種設定後に行わないとダメ)
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

        ' Subscribed here and removed in FormClosed. Without the removal, graphData would keep the
        ' closed form reachable and keep rebuilding its grid.
        AddHandler graphData.UpdateData, AddressOf Event_UpdateData
    End Sub

    ''' <summary>
    ''' フォームクローズ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormAlarm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler graphData.UpdateData, AddressOf Event_UpdateData
    End Sub

    ''' <summary>
    ''' アップデータデータイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub Event_UpdateData(ByVal sender As ClassGraphData)
        ' Uses the list of the object that raised the event.
        UpdateDataGridView(sender.AlarmList)
    End Sub

    ''' <summary>
    ''' 行のアンダーラインを消す処理
    ''' 行対応表示　2009/08/05
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridView1.RowPrePaint
        ' Clearing the Focus part stops the grid from drawing the focus rectangle around the
        ' current row.
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
    End Sub

    ''' <summary>
    ''' ダブルクリックされた場合にデータのあるアラームの場合、
    ''' 波形データを表示してやる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        ' A double-click on the column header gives row index -1 and is ignored.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        With DataGridView1
            Dim row_data As ClassAlarmData = CType(.Rows(e.RowIndex).Tag, ClassAlarmData)
            ' An alarm with a file path in AnyData opens that one waveform; any other alarm asks
            ' the owner to show its mark instead.
            If row_data.AlarmItem.AnyData <> "" Then
                Dim l As New List(Of String)
                l.Add(row_data.AlarmItem.AnyData)
                DispWaveData(l)
            Else
                DispAlarmMark(row_data)
            End If
        End With
    End Sub

    ''' <summary>
    ''' マウスダウン時にコンテキストメニューを出す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellMouseDown(ByVal sender As System.Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' Only the right button opens the menu; other presses leave it alone.
        If e.Button <> MouseButtons.Right Then
            Exit Sub
        End If

        ' A right-click on the header detaches the menu so none appears there.
        If e.RowIndex < 0 Then
            DataGridView1.ContextMenu = Nothing
            Exit Sub
        End If

        ' visible_index stays True while at most one visible row is selected. wave_index ends True
        ' only when at least one and at most MAX_WAVE_FILE_NUM selected rows carry a file. The
        ' clicked row is not selected here, so both counts use the existing selection.
        Dim visible_index As Boolean = True
        Dim wave_index As Boolean = False

        With DataGridView1
            Dim selectedCount As Integer = 0
            For counter As Integer = 0 To .Rows.Count - 1
                If .Rows(counter).Selected AndAlso .Rows(counter).Visible Then
                    selectedCount += 1
                    ' The second selected row is enough to disable the alarm-mark item, so the
                    ' scan stops.
                    If 1 < selectedCount Then
                        visible_index = False
                        Exit For
                    End If
                End If
            Next

            'Waveデータは複数選択できるが最大 MAX_WAVE_FILE_NUM まで
            Dim waveCount As Integer = 0
            For counter As Integer = 0 To .Rows.Count - 1
                If .Rows(counter).Selected AndAlso .Rows(counter).Visible Then
                    Dim row_data As ClassAlarmData = CType(.Rows(counter).Tag, ClassAlarmData)
                    If row_data.AlarmItem.AnyData <> "" Then
                        waveCount += 1
                        wave_index = True
                        ' With a limit of N, the scan stops at the (N+1)th selected row with a
                        ' file and disables the wave item.
                        If ClassControlSSSWv.MAX_WAVE_FILE_NUM < waveCount Then
                            wave_index = False
                            Exit For
                        End If
                    End If
                End If
            Next
        End With

        Context.MenuItems(0).Enabled = wave_index
        Context.MenuItems(1).Enabled = visible_index

        DataGridView1.ContextMenu = Context
        ' MousePosition is in screen coordinates, so it is converted to grid coordinates before
        ' the menu is shown.
        Context.Show(DataGridView1, DataGridView1.PointToClient(MousePosition))
    End Sub

    ''' <summary>
    ''' コンテキストメニュー表示中にマウスをクリックした場合に
    ''' 表示されているコンテキストメニューを消します
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles DataGridView1.MouseDown
        ' Any press on the grid detaches the menu again; only CellMouseDown attaches it, for a
        ' right-click on a row.
        DataGridView1.ContextMenu = Nothing
    End Sub

    ''' <summary>
    ''' 選択されている行のファイルがあればその波形表示を試みる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItemDispWaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Without a current cell nothing is done. The list follows row order, and it has no limit
        ' check of its own: it relies on the menu item being disabled beyond MAX_WAVE_FILE_NUM.
        If DataGridView1.CurrentCell Is Nothing Then
            Exit Sub
        End If
        Dim l As New List(Of String)
        With DataGridView1

            For counter As Integer = 0 To .Rows.Count - 1
                If .Rows(counter).Selected AndAlso .Rows(counter).Visible Then
                    Dim row_data As ClassAlarmData = CType(.Rows(counter).Tag, ClassAlarmData)
                    If row_data.AlarmItem.AnyData <> "" Then
                        l.Add(row_data.AlarmItem.AnyData)
                    End If
                End If
            Next
        End With

        ' If no selected row has a file, no event is raised.
        If 0 < l.Count Then
            DispWaveData(l)
        End If
    End Sub

    ''' <summary>
    ''' 選択されている行のアラームマークを表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItemDispAlarmMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DataGridView1.CurrentCell Is Nothing Then
            Exit Sub
        End If
        ' Uses the row of the current cell, not the selection; with more than one row selected the
        ' item is already disabled.
        Dim index As Integer = DataGridView1.CurrentCell.RowIndex
        Dim row_data As ClassAlarmData = CType(DataGridView1.Rows(index).Tag, ClassAlarmData)
        DispAlarmMark(row_data)
    End Sub

    ''' <summary>
    ''' アラームの生成/消去を文字列で返す
    ''' </summary>
    ''' <param name="AlarmKind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetAlarmKind(ByVal AlarmKind As Integer) As String

        Dim strRes As String = ""

        ' Even codes 0, 2 and 4 mean generation and odd codes 1, 3 and 5 mean clear, so 3 gives
        ' the clear text. 6 and 7 have their own texts, and any other value is cast to
        ' Enum2300Alarm for its text.
        Select Case AlarmKind
            Case 0, 2, 4 'メッセージ、外部アラーム、2300アラーム
                strRes = My.Resources.Res_FormAlarm.Res_AlarmGeneration
            Case 1, 3, 5
                strRes = My.Resources.Res_FormAlarm.Res_AlarmClear
            Case 6 'ウェーブトリガー
                strRes = My.Resources.Res_FormAlarm.Res_WaveTrigger
            Case 7 '停電マーク
                strRes = My.Resources.Res_FormAlarm.Res_PowerFailure
            Case Else
                strRes = Module2300Alarm.Get2300AlarmTypeString(CType(AlarmKind, Module2300Alarm.Enum2300Alarm))
        End Select

        Return strRes

    End Function

#Region " 【再】データグリッド表示non表示対応 "
    ''' <summary>
    ''' データグリッドビューに表示するための測定値
    ''' </summary>
    ''' <param name="mdata"></param>
    ''' <param name="DgtNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FormatMeasData(ByVal mdata As Single, ByVal DgtNum As Integer) As String
        ' NaN marks a missing value and is shown as "-", which InitDataGridView also checks to
        ' blank the unit. Other values go through ModuleValue with DgtNum as the digit count.
        If Single.IsNaN(mdata) Then
            Return "-"
        End If
        Return ModuleValue.StringDgtNumFormat(mdata, DgtNum)
    End Function

#End Region

    Private Sub InitResources()
        ' Column1 and Column11 are not set here and keep the header text from the designer.
        Column2.HeaderText = My.Resources.Res_FormAlarm.Res_Date
        Column3.HeaderText = My.Resources.Res_Common.Res_ModuleItem
        Column4.HeaderText = ResC_MeasureItem
        Column5.HeaderText = My.Resources.Res_FormAlarm.Res_MeasValue
        Column6.HeaderText = My.Resources.Res_Common.Res_MaxValue
        Column7.HeaderText = My.Resources.Res_Common.Res_MinValue
        Column8.HeaderText = ResC_Unit
        Column9.HeaderText = My.Resources.Res_FormAlarm.Res_Kind
        Column10.HeaderText = My.Resources.Res_FormAlarm.Res_AddedInfo
        Column12.HeaderText = My.Resources.Res_FormAlarm.Res_FileName
        Column13.HeaderText = My.Resources.Res_FormAlarm.Res_AlarmCode
        Column14.HeaderText = My.Resources.Res_FormAlarm.Res_MemberID
    End Sub

    ''' <summary>
    ''' CSV出力
    ''' </summary>
    ''' <param name="file_name">出力ファイル名</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function SaveCSV(ByVal file_name As String) As Boolean
        Try
            ' Exports the grid control itself, hidden columns included as far as ClassDataTable
            ' uses them. On any exception the user sees the message and False is returned.
            ClassDataTable.SaveCsvFile(Me.DataGridView1, file_name, -1)
        Catch ex As Exception
            Dim msg As String = My.Resources.Res_FormMain.Res_SaveCsv_Error & vbCrLf & vbCrLf & ex.Message
            MsgBox(msg, MsgBoxStyle.Exclamation)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' エクセルデータ出力
    ''' </summary>
    ''' <param name="file_name">出力ファイル名</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function ExcelOut(ByVal file_name As String) As Boolean
        Try
            ' Same pattern as SaveCSV: a failure is shown in a message box and reported as False
            ' instead of being thrown to the caller.
            ClassDataTable.ExcelOut(Me.DataGridView1, file_name, 1)
        Catch ex As Exception
            Dim msg As String = My.Resources.Res_FormMain.Res_ExcelOut_Errro & vbCrLf & vbCrLf & ex.Message
            MsgBox(msg, MsgBoxStyle.Exclamation)
            Return False
        End Try
        Return True
    End Function

#End Region

End Class
