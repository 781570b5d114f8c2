' Provides a read-only, virtual-mode DataGridView base whose first rows and columns act as frozen
' header cells, with shared helpers that export any grid to CSV and open that CSV in Excel. Cell
' values are pulled on demand: OnCellValueNeeded asks the nested Cache, which keeps two DataPage
' blocks of rows fetched from an IDataPageRetriever and serves a cell when its row lies inside one
' of them. The header counts must be set before Init runs, and memoryCache before the grid draws
' cells, since both are read without checks. ExcelOut writes the CSV through SaveCsvFile, then
' Excel_FileOpen loads it into Excel and deletes the file.
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Lib.ModuleString
Imports HiExcel

Namespace Brilavel.SmartSite.Table

    ''' <summary>
    ''' 設定値用DataGridView
    ''' </summary>
    Public MustInherit Class ClassDataTable
        Inherits DataGridView

        ''' <summary>
        ''' Number of leading columns treated as row headers: Init freezes them and gives them
        ''' header colours, and Home and Ctrl+Home jump to the first column after them.
        ''' </summary>
        Protected _RowHeadersCount As Integer
        ''' <summary>
        ''' Number of leading rows treated as column headers; Init freezes them and gives them
        ''' header colours, and Ctrl+Home scrolls past them.
        ''' </summary>
        Protected _ColumnHeadersCount As Integer

        ''' <summary>
        ''' Source of every cell value in virtual mode; OnCellValueNeeded reads it with no null
        ''' check.
        ''' </summary>
        Protected memoryCache As Cache

#Region "New/Init"

        ''' <summary>
        ''' Sets up a fixed, read-only grid that selects whole rows; layout is suspended so all
        ''' these property changes cause a single relayout.
        ''' </summary>
        Protected Sub New()
            With Me
                .SuspendLayout()

                'For virtual mode:
                .VirtualMode = True ' バーチャルモードON . RowCount はバーチャルモードOFFにて行を追加し、行数が決まる
                .ReadOnly = True ' 読取専用
                .AllowUserToAddRows = False ' 行の追加を禁止
                .AllowUserToDeleteRows = False ' 行の削除を禁止
                .AllowUserToOrderColumns = False ' カラム順を入れ替え禁止.
                .AllowUserToResizeRows = False ' 行サイズは固定.
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect ' 行単位での選択/

                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                .ForeColor = Color.Black

                .RowTemplate.Height = 19 ' 行高さの設定

                'Font設定
                .Font = FontSetting(.Font.Name, .Font.SizeInPoints, .Font.Style)

                .ResumeLayout()
            End With
        End Sub

        ''' <summary>
        ''' Applies header styling and freezing by indexing Columns and Rows directly, so it must
        ''' run after the grid has at least RowHeadersCount columns and ColumnHeadersCount rows,
        ''' otherwise the indexers throw.
        ''' </summary>
        Public Overridable Sub Init()
            With Me
                .SuspendLayout()

                .DefaultCellStyle.BackColor = Color.White

                .ColumnHeadersVisible = False
                ' Freezing the last header column also freezes every column to its left, so with a
                ' count of 2, columns 0 and 1 stay in place while scrolling sideways.
                If _RowHeadersCount > 0 Then
                    ' RowHeadersCountまでは、ヘッダー部と同色にならってみる
                    .Columns(_RowHeadersCount - 1).Frozen = True
                    For i As Integer = 0 To _RowHeadersCount - 1
                        .Columns(i).DefaultCellStyle.BackColor = .ColumnHeadersDefaultCellStyle.BackColor
                        .Columns(i).DefaultCellStyle.ForeColor = .ColumnHeadersDefaultCellStyle.ForeColor
                    Next
                End If
                .RowHeadersVisible = False
                If _ColumnHeadersCount > 0 Then
                    ' As with columns, freezing row ColumnHeadersCount-1 pins all rows above it.
                    .Rows(_ColumnHeadersCount - 1).Frozen = True

                    For y As Integer = 0 To ._ColumnHeadersCount - 1
                        For i As Integer = 0 To .Columns.Count - 1
                            ' Every column, including the row-header ones, takes header colours in
                            ' these rows.
                            Me(i, y).Style.BackColor = .ColumnHeadersDefaultCellStyle.BackColor
                            Me(i, y).Style.ForeColor = .ColumnHeadersDefaultCellStyle.ForeColor
                        Next
                    Next

                    ' _ColumnHeadersCount行が固定されていれば解除し、通常色で登録し直す
                    Try
                        ' Resets the first data row if it was left frozen, starting after the
                        ' row-header columns so those keep their header colours; when that row
                        ' does not exist the indexer throws and the empty Catch ignores it.
                        If .Rows(_ColumnHeadersCount).Frozen Then
                            .Rows(_ColumnHeadersCount).Frozen = False
                            For i As Integer = _RowHeadersCount To .Columns.Count - 1
                                Me(i, _ColumnHeadersCount).Style.BackColor = System.Drawing.Color.White
                                Me(i, _ColumnHeadersCount).Style.ForeColor = System.Drawing.Color.Black
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
                .ResumeLayout()
                ' Refresh repaints so the new colours show at once.
                .Refresh()
            End With
        End Sub

        Public ReadOnly Property RowHeadersCount() As Integer
            Get
                Return Me._RowHeadersCount
            End Get
        End Property

        Public ReadOnly Property ColumnHeadersCount() As Integer
            Get
                Return Me._ColumnHeadersCount
            End Get
        End Property

#End Region

#Region "Key"

        ''' <summary>
        ''' KeyDown処理
        ''' </summary>
        ''' <param name="e">イベント引数</param>
        ''' <remarks></remarks>
        Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
            ' Ctrl+Home goes to the first data cell past both header areas; for example, with 1
            ' header column and 2 header rows it selects column 1 of row 2.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.Home
                        ' Ctrl + Home
                        If Me.FirstDisplayedScrollingRowIndex >= 0 Then
                            ' Scrolling is done only when rows are displayed, because
                            ' FirstDisplayedScrollingRowIndex is -1 otherwise.
                            Me.FirstDisplayedScrollingRowIndex = _ColumnHeadersCount ' 画面上に表示されている先頭の行が項目見出しで隠れないようにする
                        End If
                        Me.CurrentCell = Me(_RowHeadersCount, _ColumnHeadersCount)
                    Case Else
                        MyBase.OnKeyDown(e)
                End Select
            Else
                Select Case e.KeyCode
                    ' End and Home move within the row of the first selected cell enumerated, and
                    ' with no selection the loop does nothing; Home stops at the first column
                    ' after the row headers rather than at column 0.
                    Case Keys.End
                        ' ENDキーの処理
                        For Each c As DataGridViewCell In Me.SelectedCells
                            Me.CurrentCell = Me(ColumnCount - 1, c.RowIndex)
                            Exit For
                        Next
                    Case Keys.Home
                        ' HOMEキーの処理
                        For Each c As DataGridViewCell In Me.SelectedCells
                            Me.CurrentCell = Me(_RowHeadersCount, c.RowIndex)
                            Exit For
                        Next
                    Case Else
                        MyBase.OnKeyDown(e)
                End Select
            End If

        End Sub

#End Region

#Region "Override"

        Protected Overrides Sub OnCellValueNeeded(ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            ' Virtual mode asks for each cell as it is painted, and the value comes from the
            ' two-page cache.
            e.Value = memoryCache.RetrieveElement(e.RowIndex, e.ColumnIndex)
        End Sub

#End Region

#Region "ファイル出力"

        ''' <summary>
        ''' CSVファイルへ出力
        ''' </summary>
        ''' <param name="obj">DataGridView</param>
        ''' <param name="file_name">CSVファイル名</param>
        ''' <param name="DateColumnIndex">日付/時刻を出力するカラムのインデックス</param>
        ''' <remarks></remarks>
        Public Shared Sub SaveCsvFile(ByVal obj As DataGridView, ByVal file_name As String, Optional ByVal DateColumnIndex As Integer = -1)

            ' Builds the whole CSV in memory and writes it with a single Print call. Hidden
            ' columns and cells are left out. The date column is split into two fields, a date and
            ' a long time string, so the header line gets one extra separator at that index to
            ' keep the columns aligned.
            Dim cel As DataGridViewCell
            Dim fileNo As Integer

            Dim ColumnSep As String = ","

            ' FreeFile gives an unused file number for the FileOpen, Print and FileClose calls.
            fileNo = FreeFile()

            Dim sb As System.Text.StringBuilder

            Try

                FileOpen(fileNo, file_name, OpenMode.Output)

            Catch ex As Exception

                ' Open failures leave as a plain Exception carrying only the original message.
                Throw New Exception(ex.Message)

            End Try

            sb = New System.Text.StringBuilder()

            ' Errors raised while building or writing are passed on to the caller. The file is
            ' always closed.
            Try

                If obj.ColumnHeadersVisible Then

                    If obj.RowHeadersVisible Then
                        ' An empty first header field sits above the row-header value written at
                        ' the start of each data row.
                        sb.Append(ColumnSep)
                    End If
                    'ヘッダー名行
                    For c As Integer = 0 To obj.ColumnCount - 1
                        If Not obj.Columns(c).Visible Then
                            Continue For
                        End If
                        If obj.Columns(c).Visible Then
                            sb.Append(obj.Columns(c).HeaderText)
                        End If
                        If c = DateColumnIndex Then
                            sb.Append(ColumnSep)
                        End If
                        ' A separator follows every visible column except the last index; for
                        ' example, three visible columns A, B and C give A,B,C.
                        If c <> obj.ColumnCount - 1 Then
                            sb.Append(ColumnSep)
                        End If
                    Next

                    sb.Append(vbCrLf)

                End If

                For r As Integer = 0 To obj.RowCount - 1

                    If obj.RowHeadersVisible Then

                        ' Each data row leads with its row header cell's value.
                        sb.Append(obj.Rows(r).HeaderCell.Value.ToString() & ColumnSep)

                    End If

                    For c As Integer = 0 To obj.ColumnCount - 1

                        If Not obj.Columns(c).Visible Then

                            Continue For

                        End If

                        cel = obj(c, r)

                        If cel.Visible Then

                            If c = DateColumnIndex Then

                                Try
                                    ' The cell text is parsed as a date, and on success the date
                                    ' and the long time are written as two fields.
                                    Dim dt As DateTime = ModuleString.ToDateValue(CStr(cel.Value))
                                    sb.Append(Format(dt, getDateFormat(True, True, True, False, "/", False)))

                                    sb.Append(ColumnSep)
                                    sb.Append(dt.ToLongTimeString())

                                Catch ex As Exception

                                    ' If parsing fails only the separator is written, leaving both
                                    ' the date and time fields empty so later columns stay in
                                    ' place.
                                    sb.Append(ColumnSep)

                                End Try

                            Else

                                ' Cells with no value give an empty field; other values are passed
                                ' through ModuleString.CsvField.
                                If cel.Value IsNot Nothing Then
                                    sb.Append(ModuleString.CsvField(cel.Value))
                                End If

                            End If

                        End If

                        If c <> obj.ColumnCount - 1 Then
                            sb.Append(ColumnSep)
                        End If

                    Next

                    sb.Append(vbCrLf)
                Next

                Print(fileNo, sb.ToString())

            Catch ex As Exception

                ' Rethrow keeps the original exception and stack, and Finally still closes the
                ' file.
                Throw

            Finally
                FileClose(fileNo)

            End Try

        End Sub

        ''' <summary>
        ''' DataGridView出力関数
        ''' </summary>
        ''' <param name="obj">DataGridView</param>
        ''' <param name="file_name">CSVファイル名</param>
        ''' <param name="DateColumnIndex">日付/時刻を出力するカラムのインデックス</param>
        ''' <remarks></remarks>
        Public Shared Sub ExcelOut(ByVal obj As DataGridView, ByVal file_name As String, Optional ByVal DateColumnIndex As Integer = -1)

            ' 一時ファイルを作成
            Try

                ' Failures while writing the temporary CSV are wrapped, with the temp-file
                ' resource message placed before the original text.
                SaveCsvFile(obj, file_name, DateColumnIndex)

            Catch ex As Exception

                Throw New Exception(Res_ClassDataTable.Res_Err_MakeTempFile & vbCrLf & ex.Message)

            End Try

            ' エクセルを開く
            Try

                Excel_FileOpen(file_name)

            Catch ex As Exception

                Throw New Exception(ex.Message)

            End Try

        End Sub

        ''' <summary>
        ''' Excel展開
        ''' </summary>
        ''' <param name="file_name">CSVファイル名</param>
        ''' <remarks></remarks>
        Public Shared Sub Excel_FileOpen(ByVal file_name As String)

            ' Loads a CSV into Excel through the HiExcel ClassExcel wrapper and then deletes the
            ' file; Excel is released by this code but not closed.
            Dim excel As ClassExcel
            Dim ret As Integer
            Dim errMsg As String

            ' ファイルが見つからなかった場合
            If Not System.IO.File.Exists(file_name) Then

                ' A missing file returns quietly with no error.
                Exit Sub

            End If

            ' エクセル起動
            excel = New ClassExcelClass()

            ret = excel.CreateExcelObject(False)
            ' A return of 0 from CreateExcelObject counts as failure, and the COM object is
            ' released before throwing.
            If ret = 0 Then

                System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)

                Throw New Exception(Res_ClassDataTable.Res_Err_CreateExcelObj & ControlChars.CrLf)

            End If

            'CSV開く
            If excel.OpenCSVFile(file_name) = False Then

                ' The wrapper's last error text becomes the exception message.
                errMsg = excel.GetLastErrorMessage()

                Throw New Exception(errMsg)

            End If

            ' The CSV is deleted once Excel has opened it; a delete failure is reported with the
            ' delete resource message.
            Try

                ' CSV削除
                System.IO.File.Delete(file_name)

            Catch exp As Exception

                Throw New Exception(Res_ClassDataTable.Res_Err_DelTempFile & ControlChars.CrLf & exp.Message)

            End Try

            ' Excelは開かれたまま
            'ユーザーの操作でExcelを閉じる
            ' 終了
            excel.DisposeExcelObject(False)

            ' エクセルオブジェクトを開放

            System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
        End Sub

#End Region

#Region "Structure"

        Protected Partial Class Cache

            ''' <summary>
            ''' Shared by all Cache instances and by DataPage, so each new Cache sets the page size
            ''' for every other one. It also drives the boundary maths; for example, 100 rows per
            ''' page maps row 250 to page rows 200-299.
            ''' </summary>
            Private Shared RowsPerPageValue As Integer

            ''' <summary>
            ''' Holds two pages once loaded, and a row is served from here only when it falls within
            ''' one of them.
            ''' </summary>
            Private cachePages As DataPage()
            Friend dataSupply As IDataPageRetriever

            ''' <summary>
            ''' Loads pages for rows 0 to 2×rowsPerPage-1 at once, so dataSupplier must be ready
            ''' when the Cache is built.
            ''' </summary>
            Public Sub New(ByVal dataSupplier As IDataPageRetriever, ByVal rowsPerPage As Integer)
                Me.dataSupply = dataSupplier
                RowsPerPageValue = rowsPerPage

                LoadFirstTwoPages()
            End Sub

            Public Sub ClearCacheData()
                If cachePages IsNot Nothing Then
                    ' Each page's row lists are cleared and its slot replaced by an empty DataPage
                    ' before the array is cleared.
                    For i As Integer = 0 To cachePages.GetUpperBound(0)
                        cachePages(i).ClearData()
                        cachePages(i) = New DataPage
                    Next
                    Array.Clear(cachePages, 0, cachePages.GetUpperBound(0))
                End If
            End Sub

            Private Function IfPageCached_ThenSetElement(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByRef element As String) As Boolean
                For i As Integer = 0 To cachePages.Length - 1
                    If IsRowCachedInPage(i, rowIndex) Then
                        ' The row's position inside the page is rowIndex Mod RowsPerPageValue; for
                        ' example, row 250 at 100 per page is entry 50 of the page covering
                        ' 200-299.
                        element = cachePages(i).strDataList(rowIndex Mod RowsPerPageValue).Item(columnIndex)
                        Return True
                    End If
                Next
                Return False
            End Function

            ''' <summary>
            ''' Returns the cell text from a cached page if the row is held there, otherwise hands
            ''' off to RetrieveData_CacheIt_ThenReturnElement.
            ''' </summary>
            Public Function RetrieveElement(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As String
                Dim element As String = Nothing

                If IfPageCached_ThenSetElement(rowIndex, columnIndex, element) Then
                    Return element
                Else
                    Return RetrieveData_CacheIt_ThenReturnElement(rowIndex, columnIndex)
                End If
            End Function

            Private Sub LoadFirstTwoPages()
                ClearCacheData()
                ' Page 0 covers rows 0 to RowsPerPageValue-1 and page 1 the next block; each is
                ' requested from the supplier with its first row and a row count.
                Me.cachePages = New DataPage() {
                    New DataPage(dataSupply.SupplyPageOfData(DataPage.MapToLowerBoundary(0), RowsPerPageValue), 0),
                    New DataPage( _
                        dataSupply.SupplyPageOfData(DataPage.MapToLowerBoundary(RowsPerPageValue), RowsPerPageValue), RowsPerPageValue)}
            End Sub

            ''' <summary>
            ''' 表示更新:
            ''' 表示更新では、既存のデータテーブルでなく、新たにデータテーブルの表示を更新させる。
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub RefleshData()
                ' Reloading the first two pages discards everything cached, so rows are fetched
                ' again from the supplier.
                LoadFirstTwoPages()
            End Sub

            ''' <summary>
            ''' キャッシュページ : 新たにキャッシュを求められたとき:
            ''' 指定されたインデックスをもつ行はキャッシュされていないため、最適な未使用キャッシュのナンバーを返却します.
            ''' </summary>
            Private Function GetIndexToUnusedPage(ByVal rowIndex As Integer) As Integer

                ' Chooses which of the two pages to overwrite. When the row lies above both, the
                ' page whose top is nearer is kept: with 100 per page, pages 0-99 and 100-199 and
                ' row 350, the differences are 251 and 151, so 0 is returned and page 0 is
                ' replaced.
                If (rowIndex > cachePages(0).HighestIndex) AndAlso (rowIndex > cachePages(1).HighestIndex) Then
                    ' 上限を越えており, キャッシュされていない (Or above Max last Page)
                    Dim upDifferenceA As Integer = (rowIndex - cachePages(0).HighestIndex)
                    Dim upDifferenceB As Integer = (rowIndex - cachePages(1).HighestIndex)
                    If upDifferenceA < upDifferenceB Then Return 1 Else Return 0
                Else
                    ' 未達以下であり, キャッシュされていない (or below Minimum first Page)
                    Dim SubDifferenceA As Integer = (cachePages(0).LowestIndex - rowIndex)
                    ' Otherwise the distances below each page's lowest row are compared, and the
                    ' index of the page with the larger distance is returned.
                    Dim SubDifferenceB As Integer = (cachePages(1).LowestIndex - rowIndex)
                    If SubDifferenceA < SubDifferenceB Then Return 1 Else Return 0
                End If
            End Function

            Private Function IsRowCachedInPage(ByVal pageNumber As Integer, ByVal rowIndex As Integer) As Boolean
                ' Inclusive range check against the page's lowest and highest row.
                If (rowIndex > cachePages(pageNumber).HighestIndex) OrElse (rowIndex < cachePages(pageNumber).LowestIndex) Then
                    Return False
                Else
                    Return True
                End If
            End Function

            ''' <summary>
            ''' One block of rows whose bounds are derived from any row inside it, so a page always
            ''' starts at a multiple of RowsPerPageValue.
            ''' </summary>
            Public Structure DataPage

                Public strDataList As List(Of List(Of String))
                Private lowestIndexValue As Integer
                Private highestIndexValue As Integer

                Public Sub New(ByVal table As List(Of List(Of String)), ByVal rowIndex As Integer)
                    Me.strDataList = table
                    ' Passing any row of the block gives the same bounds; for example, 250 and 299
                    ' both give 200-299 at 100 per page.
                    Me.lowestIndexValue = MapToLowerBoundary(rowIndex)
                    Me.highestIndexValue = MapToUpperBoundary(rowIndex)

                    System.Diagnostics.Debug.Assert(lowestIndexValue >= 0)
                    System.Diagnostics.Debug.Assert(highestIndexValue >= 0)

                End Sub

                Public Sub ClearData()

                    ' A page with no list returns early, so calling this again, or on an empty
                    ' page, does nothing.
                    If Me.strDataList Is Nothing Then

                        Exit Sub

                    End If

                    Me.strDataList.Clear()
                    Me.strDataList = Nothing

                End Sub

                Public ReadOnly Property LowestIndex() As Integer
                    Get
                        Return Me.lowestIndexValue
                    End Get
                End Property

                Public ReadOnly Property HighestIndex() As Integer
                    Get
                        Return Me.highestIndexValue
                    End Get
                End Property

                Public Shared Function MapToLowerBoundary(ByVal rowIndex As Integer) As Integer
                    ' Integer division rounds down to the start of the block, and a
                    ' RowsPerPageValue of zero makes it throw.
                    Return (rowIndex \ RowsPerPageValue) * RowsPerPageValue
                End Function

                Private Shared Function MapToUpperBoundary(ByVal rowIndex As Integer) As Integer
                    ' Last row of the block: the lower boundary plus RowsPerPageValue - 1.
                    Return ClassDataTable.Cache.DataPage.MapToLowerBoundary(rowIndex) + RowsPerPageValue - 1
                End Function

            End Structure

        End Class

#End Region

    End Class

End Namespace
