''' <summary>
''' Shows a graph's data as a table by subscribing to the graph's UpdateData event and, on each
''' update, discarding the current ClassDataTable2300 grid and building a new one from the graph.
''' The grid's cell double-click dates are raised again as this form's own event. SaveCSVOrExcel
''' exports the current grid, either whole or limited to the span between the graph's start and end
''' cursors, so it relies on an update having built the grid first.
''' </summary>
Public Class FormTable

    Private graphData As SmartSite.Data.ClassGraphData
    Private RowHeadersCount, ColumnHeadersCount As Integer
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' Only this constructor links the form to graph data; the grid is not created here but on the
    ''' first UpdateData.
    ''' </summary>
    Public Sub New(ByVal clsGraphData As SmartSite.Data.ClassGraphData, ByVal strTag As String, Optional ByVal title As String = "")

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)


        Me.graphData = clsGraphData
        Me.Text = title
        Me.Tag = strTag

        AddHandler graphData.UpdateData, AddressOf Event_UpdateData

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Detaches from the graph so a disposed form stops receiving updates, then releases the grid
    ''' the same way an update does.
    ''' </summary>
    Private Sub FormTable_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not Me.graphData Is Nothing Then RemoveHandler Me.graphData.UpdateData, AddressOf Me.Event_UpdateData
        If Not Me.dataGridView1 Is Nothing Then
            RemoveHandler Me.dataGridView1.Event_DataCellDoubleClick, AddressOf DataCellDubleClick
            Me.Controls.Remove(Me.dataGridView1)
            Me.dataGridView1.Dispose()
            Me.dataGridView1 = Nothing
        End If
    End Sub

    Private WithEvents dataGridView1 As SmartSite.Table.ClassDataTable2300
    Private Sub Event_UpdateData(ByVal sender As SmartSite.Data.ClassGraphData)
        If Not Me.dataGridView1 Is Nothing Then
            RemoveHandler Me.dataGridView1.Event_DataCellDoubleClick, AddressOf DataCellDubleClick
            Me.Controls.Remove(Me.dataGridView1)
            Me.dataGridView1.Dispose()
            Me.dataGridView1 = Nothing
        End If
        ' A grid is built only when the channel count fits within ColumnCountMax; otherwise the
        ' form is left with no grid and only a log entry records it.
        If Me.graphData.ChNum <= SmartSite.Table.ClassDataTable2300.ColumnCountMax Then
            Try
                Me.dataGridView1 = New SmartSite.Table.ClassDataTable2300(Me.graphData)
            Catch ex As System.Exception
                MsgBox(My.Resources.Res_FormTable.Res_LoadErr & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Me.Close()
                Exit Sub
            End Try
            Me.dataGridView1.Dock = DockStyle.Fill
            Me.Controls.Add(Me.dataGridView1)
            ' Fills the grid with the range carried by the graph that raised the event.
            Me.dataGridView1.UpdateData(sender.SourceStartDate, sender.DestinationStartDate)
            AddHandler Me.dataGridView1.Event_DataCellDoubleClick, AddressOf DataCellDubleClick
        Else
            SmartSite.Lib.ModuleSystem.ClassLog.OutLog("FormTable,CH number is larger than the number of the maximum columns.", 900)
        End If
    End Sub

    Public Event Event_DataCellDoubleClick(ByVal record_date As Date)
    Private Sub DataCellDubleClick(ByVal record_date As Date)
        RaiseEvent Event_DataCellDoubleClick(record_date)
    End Sub

    Public Function SaveCSVOrExcel(ByVal file_name As String, ByVal OutExcel As Boolean, Optional ByVal fAll As Boolean = True) As Boolean
        Try
            ' Minimum and maximum dates stand for the whole record and are used when fAll is True.
            Dim SourceStartDatetime As Date = Date.MinValue
            Dim DestinationStartDatetime As Date = Date.MaxValue

            If fAll = False Then
                SourceStartDatetime = Me.graphData.CursorDate(SmartSite.Data.CursorKind.スタート)
                DestinationStartDatetime = Me.graphData.CursorDate(SmartSite.Data.CursorKind.エンド)

                ' The cursors may be placed in either order, so the earlier date becomes the
                ' start; for example, start 10:00 and end 09:00 export 09:00 to 10:00.
                If DestinationStartDatetime < SourceStartDatetime Then
                    Dim tmp As Date = SourceStartDatetime
                    SourceStartDatetime = DestinationStartDatetime
                    DestinationStartDatetime = tmp
                End If
            End If

            Me.dataGridView1.SaveCsvOrExcel2300(file_name, OutExcel, Me.graphData.IsCompareMode OrElse Me.graphData.IsRelativeMode, _
                                                    SourceStartDatetime, DestinationStartDatetime)
        Catch ex As System.Exception
            Dim strErr As String = My.Resources.Res_FormMain.Res_ExcelOut_Errro & vbCrLf & vbCrLf & ex.Message
            MsgBox(strErr, MsgBoxStyle.Exclamation)
            ' Any error, including a grid that has not been built yet, is shown to the user and
            ' returned as False instead of being passed on.
            Return False
        End Try

        Return True
    End Function

End Class
