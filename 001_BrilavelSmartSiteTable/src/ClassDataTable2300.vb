' Shows measured channel data as a virtual grid. The nested retriever turns the graph data into a
' block of per-channel header rows (descriptive fields and statistics), followed by one row per
' measurement date, and the grid reads those rows through memoryCache. UpdateData must run after
' the standard dates change. It refreshes the retriever's mode flags and dates, rebuilds the
' header strings and the max/min row table, then recolors the max and min cells. Double-clicking a
' Max or Min statistic jumps to that data row, other data cells raise an event with their date,
' and the grid can be exported as comma-separated text.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports My.Resources
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Data

Namespace Brilavel.SmartSite.Table
''' <summary>
''' Grid rows are header rows first (their count is in _ColumnHeadersCount) and then one row per
''' date. Grid columns are one label column (count in _RowHeadersCount) and then one per channel.
''' The two count names are therefore swapped relative to DataGridView terms, and all code below
''' follows that usage.
''' </summary>
Public Class ClassDataTable2300
    Inherits ClassDataTable

    ''' <summary>
    ''' Owns the layout (header row count, column count, dates) and every cell string; the counts
    ''' copied into the base class come from it, so they must be recopied whenever it changes.
    ''' </summary>
    Protected retriever As DataRetriever

    ''' <summary>
    ''' Carries the measurement date of a data row that was double-clicked.
    ''' </summary>
    Public Event Event_DataCellDoubleClick(ByVal record_date As Date)

    '-------------------------------------------------------
    '       初期化
    '-------------------------------------------------------
    Public Sub New(ByVal clsGraphDdata As ClassGraphData)
        MyBase.New()

        retriever = New DataRetriever(clsGraphDdata)
        memoryCache = New Cache(retriever, 100)

        ' At construction ResetLocalParameter has not run yet, so the retriever reports its
        ' defaults: 10 header rows, an empty date list and a RowCount of 10.
        With retriever
            MyBase._RowHeadersCount = .RowHeadersCount
            MyBase._ColumnHeadersCount = .ColumnHeadersCount
            ' Columns first: Mono's DataGridView refuses rows while it has no column.
            MyBase.ColumnCount = .ColumnCount
            MyBase.RowCount = .RowCount
        End With ' retriever

        ' Runs after the counts are copied so that the base class Init works from this layout.
        MyBase.Init()

        ' With an empty date list BinarySearch gives -1, so each stored row is 9 with 10 header
        ' rows, which lies inside the header block, and no cell is colored.
        SetMaxMinCellStyle()

    End Sub

    ''' <summary>
    ''' Order matters here. The dates are stored before ResetLocalParameter because the StartDate
    ''' header row formats them. ResetLocalParameter then sets the mode flags, the header row count
    ''' and DateList, which the counts and MakeMaxMinInfoList read.
    ''' </summary>
    Public Sub UpdateData(ByVal standard_date As DateTime, ByVal relative_date As DateTime)

        ' Layout stays suspended for the whole rebuild and is resumed at the end.
        SuspendLayout()

        retriever.StandardDate_St = standard_date
        retriever.StandardDate_Ref = relative_date
        retriever.ResetLocalParameter()

        memoryCache.RefleshData()

        With retriever
            MyBase._RowHeadersCount = .RowHeadersCount
            MyBase._ColumnHeadersCount = .ColumnHeadersCount
            MyBase.RowCount = .RowCount
            MyBase.ColumnCount = .ColumnCount
        End With ' retriever

        MyBase.Init()

        ' Rebuilt explicitly after DateList is replaced, so the coloring below uses row numbers
        ' for the new dates rather than ones computed from the old list.
        retriever.MakeMaxMinInfoList()

        SetMaxMinCellStyle()

        ResumeLayout()

    End Sub

    Public Shared ReadOnly Property ColumnCountMax() As Integer
        Get
            Return 600
        End Get
    End Property

    ''' <summary>
    ''' Produces every cell string for the grid from ClassGraphData; pages of rows are requested by
    ''' grid row number.
    ''' </summary>
    Protected Class DataRetriever
        Implements IDataPageRetriever

        Private gData As ClassGraphData

        ''' <summary>
        ''' Measurement dates, one per data row: grid row r (at or past the header rows) shows
        ''' DateList(r - header rows). The BinarySearch calls below depend on this list being sorted
        ''' ascending.
        ''' </summary>
        Public DateList As New List(Of Date)

        Public Sub New(ByVal graphData As ClassGraphData)
            gData = graphData
        End Sub

        ''' <summary>
        ''' Time format for column 0, chosen by SetDateFormat from the mode flags. In both modes it
        ''' starts with a space, and the relative CSV export splits on that space.
        ''' </summary>
        Private strDateFormat As String

        Private Sub SetDateFormat(ByVal data As ClassGraphData)

            ' Reads the cached flags, so it must run after ResetLocalParameter updates them.
            If _fDiffMode OrElse _fRelativeMode Then
                ' 差分か相対表示の場合は時間のみ表示
                strDateFormat = " HH:mm:ss"
            Else
                strDateFormat = ModuleString.getDateFormat(True, True, True, True, "/", False) + " HH:mm:ss"
            End If ' If _fDiffMode OrElse _fRelativeMode Then

        End Sub ' Private Sub SetDateFormat()

        ''' <summary>
        ''' Copies of the graph's compare and relative modes. They change only in
        ''' ResetLocalParameter (and in DiffModeEnabled for the first), so mode changes on the graph
        ''' data take effect only after that call.
        ''' </summary>
        Private _fDiffMode As Boolean = False
        Private _fRelativeMode As Boolean = False
        ''' <summary>
        ''' Rebuilds all mode-dependent state. The header row count is set first because
        ''' MakeCHHeaderStrings loops over it, and the date format is chosen last from the flags set
        ''' at the top.
        ''' </summary>
        Public Sub ResetLocalParameter()

            _fDiffMode = gData.IsCompareMode
            _fRelativeMode = gData.IsRelativeMode

            ' Either mode adds an eleventh header row. GetOutItem maps row 10 to StartDate, so the
            ' start date row appears only in those modes.
            _ColumnHeadersCount = CInt(IIf(_fDiffMode Or _fRelativeMode, 11, 10))

            DateList = gData.AllMeasDate

            RowHeadersString = MakeCHHeaderStrings()

            SetDateFormat(gData)

        End Sub ' ResetLocalParameter()

        ''' <summary>
        ''' Count of leading label columns. It is only ever 1 here, and ColumnCount and every
        ''' column-to-channel conversion subtract it.
        ''' </summary>
        Private _RowHeadersCount As Integer = 1
        Public ReadOnly Property RowHeadersCount() As Integer
            Get
                Return _RowHeadersCount
            End Get
        End Property

        ''' <summary>
        ''' Count of header rows above the data rows: 10, or 11 in compare or relative mode.
        ''' </summary>
        Private _ColumnHeadersCount As Integer = 10
        Public ReadOnly Property ColumnHeadersCount() As Integer
            Get
                Return _ColumnHeadersCount
            End Get
        End Property

        Private columnHeaderCalcIndex As Integer = 5 ' 統計処理種類項目のインデックス

        ''' <summary>
        ''' Header rows plus one per date, with a Nothing DateList counting as zero dates. For
        ''' example, 11 header rows and 50 dates give 61 rows.
        ''' </summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                Return _ColumnHeadersCount + CInt(IIf(DateList Is Nothing, 0, DateList.Count))
            End Get
        End Property

        ''' <summary>
        ''' One grid column per channel plus the label column; for example, 8 channels give 9
        ''' columns.
        ''' </summary>
        Public ReadOnly Property ColumnCount() As Integer
            Get
                Return gData.ChNum + _RowHeadersCount
            End Get
        End Property

        ''' <summary>
        ''' Text of the header rows, one inner list per row. Each list holds the label followed by
        ''' one entry per data column, and it is rebuilt by ResetLocalParameter.
        ''' </summary>
        Private RowHeadersString As List(Of List(Of String)) = New List(Of List(Of String))

        ''' <summary>
        ''' Reading this property also refreshes the cached compare flag, which changes the
        ''' column-to-channel mapping used afterwards.
        ''' </summary>
        Public ReadOnly Property DiffModeEnabled() As Boolean
            Get
                _fDiffMode = gData.IsCompareMode
                Return gData.IsCompareMode
            End Get
        End Property

        Public Sub UpdateData()
        End Sub

        ''' <summary>
        ''' Builds the header rows. For each row, column 0 gets the label from the resource array
        ''' picked by the option flag. Each data column gets the field or statistic that GetOutItem
        ''' selects for that row, taken from the channel the column maps to.
        ''' </summary>
        Private Function MakeCHHeaderStrings() As List(Of List(Of String))
            Dim _rowHeaderString As List(Of List(Of String)) = New List(Of List(Of String))

            ' Statistics are collected in channel order, so they are read back below with the
            ' mapped channel index, not the column position.
            Dim calcs As New List(Of ClassMeasCHData.StructCalcData)
            For index As Integer = 0 To ColumnCount - _RowHeadersCount - 1
                Dim calc As ClassMeasCHData.StructCalcData = gData.AllClassDatas(index).CalcData
                calcs.Add(calc)
            Next ' index As Integer

            _rowHeaderString.Clear()

            Dim rowIndex As Integer
            For rowIndex = 0 To ColumnHeadersCount - 1
                Dim lineStrings As New List(Of String)
                Dim colIndex As Integer
                For colIndex = 0 To ColumnCount - 1
                    ' For the label column this passes -1, and the result is not used.
                    Dim chIndex As Integer = Me.ColumnNum2CHIndex(colIndex - _RowHeadersCount)
                    Dim str As String = ""

                    If colIndex = 0 Then  ' 一番左の行ヘッダー
                        If Module9768Option.IsAppForLR5000 Then
                            str = _ColumnHeaderStringLR(rowIndex)
                        Else
                            str = _ColumnHeaderString(rowIndex)
                        End If
                        lineStrings.Add(str)
                    Else   'CH行ヘッダー
                        ' In compare mode the upper half of the channels (index ChNum \ 2 and
                        ' above) counts as the second file. Its descriptive rows stay blank, while
                        ' data count, statistics and start date are still filled, the start date
                        ' from StandardDate_Ref. With ChNum 6, channels 3, 4 and 5 are second-file
                        ' channels.
                        Dim isFile1CH As Boolean = Not _fDiffMode OrElse chIndex < gData.ChNum \ 2

                        Dim rec_mem As ClassRecMember = gData.AllClassDatas(chIndex).RecMember

                        Select Case GetOutItem(rowIndex)
                            Case EnumOutItem.Invalid
                                str = ""
                            Case EnumOutItem.DispCH
                                If isFile1CH Then
                                    str = (chIndex + 1).ToString
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.MemberID
                                If isFile1CH Then
                                    str = rec_mem.MemberID
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.SerialNo
                                If isFile1CH Then
                                    str = rec_mem.SerialNo
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.ModuleComment
                                If isFile1CH Then
                                    str = rec_mem.ModelComment
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.RecMember
                                If isFile1CH Then
                                    str = rec_mem.Comment
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.Attribute
                                If isFile1CH Then
                                    str = rec_mem.AttributeString
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.Unit
                                If isFile1CH Then
                                    str = rec_mem.Unit
                                Else
                                    str = ""
                                End If ' If isFile1CH Then
                            Case EnumOutItem.DataNum
                                str = gData.AllClassDatas(chIndex).DataCount.ToString
                            Case EnumOutItem.StartDate
                                If isFile1CH Then
                                    str = Me.StandardDate_St.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
                                Else
                                    str = Me.StandardDate_Ref.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
                                End If ' If isFile1CH Then
                            Case Else
                                ' メイン処理
                                If gData.AllClassDatas(chIndex).DataCount >= 1 Then
                                    Dim fValue As Single = Single.NaN
                                    Select Case GetOutItem(rowIndex)
                                        Case EnumOutItem.Ave
                                            Dim calc As ClassMeasCHData.StructCalcData = calcs(chIndex)
                                            fValue = calc.Ave
                                        Case EnumOutItem.Max
                                            Dim calc As ClassMeasCHData.StructCalcData = calcs(chIndex)
                                            fValue = calc.Max
                                        Case EnumOutItem.Min
                                            Dim calc As ClassMeasCHData.StructCalcData = calcs(chIndex)
                                            fValue = calc.Min
                                        Case EnumOutItem.Integ
                                            Dim calc As ClassMeasCHData.StructCalcData = calcs(chIndex)
                                            fValue = calc.Integ
                                    End Select ' Select Case GetOutItem(rowIndex)
                                    str = gData.AllClassDatas(chIndex).ValueToString(fValue)

                                End If ' If dataCount >= 1 Then
                        End Select ' Select Case GetOutItem(rowIndex)
                        lineStrings.Add(str)
                    End If ' If colIndex = 0 Then
                Next ' colIndex As Integer = 0 To ColumnCount - 1
                _rowHeaderString.Add(lineStrings)
            Next ' rowIndex As Integer = 0 To ColumnHeadersCount - 1

            calcs.Clear()
            calcs = Nothing

            Return _rowHeaderString

        End Function ' Private Function MakeCHHeaderStrings() As List(Of List(Of String))

        ''' <summary>
        ''' MaxMinデータのRowIndexを毎回計算するのは面倒くさいので
        ''' 初期化時と、データ更新時にデータをMakeする。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub MakeMaxMinInfoList()

            maxMinInfoList.Clear()

            ' Entry i describes data column i (grid column i + 1) and the channel mapped to it.
            ' This matches callers, which pass the column offset as ch_index, not a channel
            ' number.
            For colIndex As Integer = 0 To ColumnCount - RowHeadersCount - 1
                Dim chIndex As Integer = Me.ColumnNum2CHIndex(colIndex)
                Dim calc As ClassMeasCHData.StructCalcData = gData.AllClassDatas(chIndex).CalcData

                Dim aMaxMinInfo As New structMaxMinInfo
                aMaxMinInfo.MaxDate = calc.MaxDate
                ' BinarySearch gives the date's position in the list, and adding the header rows
                ' turns that into a grid row. For example, with 10 header rows a maximum at
                ' DateList(4) maps to row 14. A date that is not found gives a negative
                ' complement, so the result can land in or before the header rows.
                aMaxMinInfo.MaxIndex = Me.DateList.BinarySearch(aMaxMinInfo.MaxDate) + Me.ColumnHeadersCount
                aMaxMinInfo.MinDate = calc.MinDate
                aMaxMinInfo.MinIndex = Me.DateList.BinarySearch(aMaxMinInfo.MinDate) + Me.ColumnHeadersCount

                maxMinInfoList.Add(aMaxMinInfo)
            Next
        End Sub

        ''' <summary>
        ''' Grid rows and dates of one column's maximum and minimum.
        ''' </summary>
        Private Structure structMaxMinInfo

            Public MaxIndex As Integer

            Public MaxDate As Date

            Public MinIndex As Integer

            Public MinDate As Date

        End Structure

        Private maxMinInfoList As New List(Of structMaxMinInfo)

        ''' <summary>
        ''' Start dates of the first and second file, shown in the StartDate header row. UpdateData
        ''' sets them before ResetLocalParameter.
        ''' </summary>
        Public StandardDate_St As Date
        Public StandardDate_Ref As Date

        ''' <summary>
        ''' Default property of the interface; returns the grid row of the maximum for data column
        ''' ch_index. The table is rebuilt if it is too short or if the stored row lies outside 0 to
        ''' RowCount, then read again. Any exception, such as ch_index past the last column, gives
        ''' -1.
        ''' </summary>
        Private ReadOnly Property MaxData_RowIndex(ByVal ch_index As Integer) As Integer Implements IDataPageRetriever.MaxData_RowIndex
            Get
                Dim maxrowIndex As Integer
                Try
                    If Me.maxMinInfoList.Count < ch_index + 1 Then
                        Me.MakeMaxMinInfoList()
                    End If
                    Dim info As structMaxMinInfo = Me.maxMinInfoList(ch_index)
                    maxrowIndex = info.MaxIndex
                    If maxrowIndex < 0 Or maxrowIndex > Me.RowCount Then
                        Me.MakeMaxMinInfoList()
                    End If
                    info = Me.maxMinInfoList(ch_index)
                    maxrowIndex = info.MaxIndex
                Catch ex As System.Exception
                    maxrowIndex = -1
                End Try

                Return maxrowIndex

            End Get
        End Property

        ''' <summary>
        ''' Same lookup for the minimum, with the same rebuild and -1 rules as MaxData_RowIndex.
        ''' </summary>
        Private ReadOnly Property MinData_RowIndex(ByVal ch_index As Integer) As Integer Implements IDataPageRetriever.MinData_RowIndex
            Get
                Dim minrowIndex As Integer
                Try
                    If Me.maxMinInfoList.Count < ch_index + 1 Then
                        Me.MakeMaxMinInfoList()
                    End If

                    Dim info As structMaxMinInfo = Me.maxMinInfoList(ch_index)
                    minrowIndex = info.MinIndex
                    If minrowIndex < 0 Or minrowIndex > Me.RowCount Then
                        Me.MakeMaxMinInfoList()
                    End If

                    info = Me.maxMinInfoList(ch_index)
                    minrowIndex = info.MinIndex
                Catch ex As System.Exception
                    minrowIndex = -1
                End Try

                Return minrowIndex
            End Get
        End Property

        ''' <summary>
        ''' Returns up to rowsPerPage rows starting at lowerPageBoundary, each as a list of cell
        ''' strings. Rows below the header count come from the prebuilt header strings, and later
        ''' rows are built per date. With 10 header rows, 50 dates and a request for rows 0 to 99,
        ''' row 60 fails on DateList, the loop stops and 60 rows come back.
        ''' </summary>
        Public Function SupplyPageOfData(ByVal lowerPageBoundary As Integer, ByVal rowsPerPage As Integer) As List(Of List(Of String)) _
                Implements IDataPageRetriever.SupplyPageOfData
            Dim stringsList As List(Of List(Of String)) = New List(Of List(Of String))

            For destinationRowIndex As Integer = lowerPageBoundary To lowerPageBoundary + rowsPerPage - 1
                Try

                    ' index_denminates_the_data_or_header
                    ' はヘッダーかデータのセルかを判定する。
                    If destinationRowIndex < Me._ColumnHeadersCount Then

                        '------------  ヘッダーセルの処理  ---------------
                        stringsList.Add(Me.RowHeadersString(destinationRowIndex))

                    Else

                        ' With no dates, the page ends at the first data row.
                        If Me.DateList.Count < 1 Then
                            Exit For
                        End If

                        '------------  データセルの処理   ---------------
                        stringsList.Add(Me.Get_MeasDataString(DateList(destinationRowIndex - _ColumnHeadersCount)))

                    End If
                Catch ex As Exception
                    ' Any failure, including reading past the last date, ends the page with the
                    ' rows gathered so far; the caller sees no exception.
                    System.Diagnostics.Debug.WriteLine("データ表の処理でわざとエラーを発生させています(hanako)")
                    Exit For
                End Try
            Next

            Return stringsList

        End Function

        ''' <summary>
        ''' Builds one data row. Column 0 holds the date text, and each following column holds, at
        ''' meas_date, the value of the channel that column maps to, formatted by that channel.
        ''' </summary>
        Private Function Get_MeasDataString(ByVal meas_date As Date) As List(Of String)

            Dim _data As List(Of String) = New List(Of String)

            ' 測定日時（１列目）
            If Not _fDiffMode AndAlso Not _fRelativeMode Then
                _data.Add(Format(meas_date, strDateFormat))
            Else
                ' 時間差表示の場合
                Dim s As String = CStr(meas_date.Ticks \ 864000000000 + 1)
                s += Res_ClassDataTable.Res_DateHeader
                _data.Add(s & Format(meas_date, strDateFormat))
            End If ' If Not _fDiffMode AndAlso Not _fRelativeMode Then

            ' 1列目: 日付 2列目以降: データ
            For i As Integer = 0 To gData.ChNum - 1

                ' i is the data column offset, so in compare mode this picks the same interleaved
                ' channel as the header rows do.
                Dim ch_no As Integer = ColumnNum2CHIndex(i)
                Dim MeasureDatetime As Date = meas_date

                '測定データ文字列(9999.9999V)を取得します（文字列）
                Dim meas_data_value As String = gData.AllClassDatas(ch_no).ValueToString( _
                                                        gData.AllClassDatas(ch_no).Value(MeasureDatetime))

                _data.Add(meas_data_value)

            Next ' For CH = 0 To ChNum - 1

            Return _data
        End Function ' Private Function Get_MeasDataString(ByVal meas_date As System.DateTime) As List(Of String)

        ''' <summary>
        ''' 0～
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ColumnNum2CHIndex(ByVal column_num As Integer) As Integer

            If Not _fDiffMode Then
                Return column_num  'CH名 と 列No は 一致 → 0～
            End If
            If column_num < 0 Then
                Return column_num
            End If

            If gData.ChNum Mod 2 = 0 Then
                If column_num Mod 2 = 0 Then  '偶数番ならChNo＝列No\2
                    Return column_num \ 2 '0～
                Else                       '奇数番ならChNo＝ChNum\2＋列No\2
                    Return gData.ChNum \ 2 + (column_num \ 2) '0～
                End If '⇒CHNo 0 --gData.AllDeta.MesurChNum -1
            Else  '\でItemNoを求めた時、商は基準ItemNoから半分前なので、
                Return column_num  'CH名 と 列No は 一致 → 0～
            End If

        End Function ' Private Function ColumnNum2CHIndex(ByVal columnNum As Integer) As Integer

    End Class ' Protected Class DataRetriever
                        '  DataRetriverここまで  
    '-------------------------------------------------------------------

    Public Enum EnumOutItem
        ''' <summary>
        ''' Members take values in declaration order from DispCH = 0 to Attribute = 12. GetOutItem
        ''' casts row numbers straight to these values, so reordering the members changes which
        ''' header row shows what.
        ''' </summary>
        Invalid = -1
        DispCH
        MemberID
        ModuleComment
        RecMember
        Unit
        Ave
        Max
        Min
        Integ
        DataNum
        StartDate
        SerialNo
        Attribute
    End Enum

    ''' <summary>
    ''' Labels for column 0 of the header rows, indexed by row number, in the same order as
    ''' GetOutItem's rows 0 to 10 when the option flag is off.
    ''' </summary>
    Private Shared _ColumnHeaderString() As String = {Res_ClassDataTable.Res_ColumnHeaders1,
                                                      Res_ClassDataTable.Res_ColumnHeaders2,
                                                      ResC_ModuleComment,
                                                      ResC_MeasureItem,
                                                      ResC_Unit,
                                                      ResC_Ave,
                                                      ResC_Max,
                                                      ResC_Min,
                                                      ResC_Integ,
                                                      Res_ClassDataTable.Res_ColumnHeaders10,
                                                      Res_ClassDataTable.Res_ColumnHeaders11}
    ''' <summary>
    ''' Labels used when the option flag is set. They line up with OutItemLR5000 for rows 0 to 9 and
    ''' with StartDate for row 10.
    ''' </summary>
    Private Shared _ColumnHeaderStringLR() As String = {Res_Common.Res_LR_ItemNo,
                                                      ResC_SerialNo,
                                                      ResC_ModuleComment,
                                                      ResC_CHComment,
                                                      ResC_Attribute,
                                                      ResC_Unit,
                                                      ResC_Ave,
                                                      ResC_Max,
                                                      ResC_Min,
                                                      ResC_Integ,
                                                      Res_ClassDataTable.Res_ColumnHeaders11}

    ''' <summary>
    ''' Row-to-item table for rows 0 to 9 when the option flag is set; it has no DataNum row.
    ''' </summary>
    Private Shared OutItemLR5000() As EnumOutItem = {EnumOutItem.DispCH,
                                                      EnumOutItem.SerialNo,
                                                      EnumOutItem.ModuleComment,
                                                      EnumOutItem.RecMember,
                                                      EnumOutItem.Attribute,
                                                      EnumOutItem.Unit,
                                                      EnumOutItem.Ave,
                                                      EnumOutItem.Max,
                                                      EnumOutItem.Min,
                                                      EnumOutItem.Integ}
    ''' <summary>
    ''' Maps a header row number to the item shown in it. Rows below 0 or above 10 give Invalid, and
    ''' row 10 always gives StartDate. Otherwise, with the option flag off the row number is the
    ''' enum value itself (row 6 is Max); with it on, the table decides (row 7 is Max).
    ''' </summary>
    Public Shared Function GetOutItem(ByVal RowIndex As Integer) As EnumOutItem
        If RowIndex < 0 OrElse 10 < RowIndex Then
            Return EnumOutItem.Invalid
        ElseIf RowIndex = 10 Then
            Return EnumOutItem.StartDate
        Else
            If Module9768Option.IsAppForLR5000 Then
                Return OutItemLR5000(RowIndex)
            Else
                Return CType(RowIndex, EnumOutItem)
            End If
        End If
    End Function

    ''' <summary>
    ''' Colors each column's maximum cell red and its minimum cell blue. Here the loop variable is a
    ''' data column offset and _columnIndex holds a grid row. The grid indexer takes the column
    ''' first, so Me(rowIndex + RowHeadersCount, _columnIndex) is that column at that row. Rows
    ''' inside the header block, including the -1 failure value, are skipped.
    ''' </summary>
    Private Sub SetMaxMinCellStyle()

        Me.SuspendLayout()

        MyBase.ForeColor = Color.Black
        Me.DefaultCellStyle.SelectionBackColor = Color.Empty
        Dim rowIndex As Integer
        For rowIndex = 0 To ColumnCount - RowHeadersCount - 1
            ' Indexing dataSupply directly reads the default property, which in IDataPageRetriever
            ' is MaxData_RowIndex.
            Dim _columnIndex As Integer = memoryCache.dataSupply(rowIndex)
            If _columnIndex >= ColumnHeadersCount Then
                With Me(rowIndex + RowHeadersCount, _columnIndex)
                    .Style.ForeColor = Color.Red
                    .Style.SelectionBackColor = Color.Red
                End With
            End If

            _columnIndex = memoryCache.dataSupply.MinData_RowIndex(rowIndex)
            If _columnIndex >= ColumnHeadersCount Then
                With Me(rowIndex + RowHeadersCount, _columnIndex)
                    .Style.ForeColor = Color.Blue
                    .Style.SelectionBackColor = Color.Blue
                End With
            End If
        Next ' rowIndex

        Me.ResumeLayout()

    End Sub ' SetMaxMinCellStyle()

    ''' <summary>
    ''' On the Max or Min statistic row of a channel column, moves the current cell to the data row
    ''' holding that value. On a data row, raises Event_DataCellDoubleClick with that row's date.
    ''' Other header rows, and the column header row (RowIndex -1 gives Invalid), go to the base
    ''' handler. A click on the Ave row does nothing.
    ''' </summary>
    Protected Overrides Sub OnCellDoubleClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Select Case (GetOutItem(e.RowIndex))   'コメント提供元が等しいか(日付,測定項目,データ数,単位,開始日時).
            Case EnumOutItem.Ave, EnumOutItem.Max, EnumOutItem.Min
                If e.ColumnIndex < RowHeadersCount Then
                    ' ColumnIndexが0の時などは、セルコメントに触らない。
                    Exit Select
                End If

                ' Column offset, used as the key into the max/min table.
                Dim ch_index As Integer = e.ColumnIndex - RowHeadersCount
                Select Case True

                    Case GetOutItem(e.RowIndex) = EnumOutItem.Max
                        Dim maxDataIndex As Integer = memoryCache.dataSupply.MaxData_RowIndex(ch_index)
                        CurrentCell = Me(e.ColumnIndex, maxDataIndex)

                    Case GetOutItem(e.RowIndex) = EnumOutItem.Min
                        Dim minDataIndex As Integer = memoryCache.dataSupply.MinData_RowIndex(ch_index)
                        CurrentCell = Me(e.ColumnIndex, minDataIndex)
                End Select

                Exit Select

            Case Else
                If e.RowIndex < ColumnHeadersCount Then
                    MyBase.OnCellDoubleClick(e)
                    Exit Select
                End If


                ' Data row r shows DateList(r - header rows).
                Dim recordDate As Date = retriever.DateList(e.RowIndex - ColumnHeadersCount)
                RaiseEvent Event_DataCellDoubleClick(recordDate)
        End Select

    End Sub

    ''' <summary>
    ''' Writes the grid as comma-separated text, skipping hidden columns: header rows first, then
    ''' the data rows whose date lies between StartDate and StopDate inclusive. When OutExcel is
    ''' set, the written file is then opened through Excel_FileOpen. Errors from writing or opening
    ''' reach the caller as a plain Exception carrying the original message.
    ''' </summary>
    Public Sub SaveCsvOrExcel2300( _
                            ByVal file_name As String, _
                            ByVal OutExcel As Boolean, _
                            ByVal IsDateRelative As Boolean, _
                            ByVal StartDate As Date, ByVal StopDate As Date)


        Dim stw As StreamWriter = Nothing
        Dim strHeader As String

        ' Reversed bounds are swapped, so the range may be passed in either order.
        If StopDate < StartDate Then
            Dim d As Date = StartDate
            StartDate = StopDate
            StopDate = d
        End If
        ' Only the full range from Date.MinValue to Date.MaxValue counts as exporting everything;
        ' any narrower range shortens the header block below.
        Dim all_out_flg As Boolean = (StartDate = Date.MinValue AndAlso StopDate = Date.MaxValue)
        Try
            stw = New StreamWriter(file_name, False, GetEncodingThisApp)

            '////////////////////////////////////////////
            '行ヘッダー部
            '////////////////////////////////////////////
            For roww As Integer = 0 To ColumnHeadersCount - 1
                For cl As Integer = 0 To ColumnCount - 1
                    If Me.Columns(cl).Visible = False Then Continue For
                    Dim cell As DataGridViewCell = Me(cl, roww)

                    If (cl = 0) Then
                        ' An extra empty field before the label keeps header columns aligned with
                        ' the data rows, whose first column takes two fields (date and time).
                        stw.Write(",")
                    End If

                    If OutExcel AndAlso _
                            GetOutItem(roww) = EnumOutItem.MemberID _
                            And cl > 0 And cell.Value.ToString <> "" Then
                        stw.Write("'")
                    End If
                    strHeader = cell.Value.ToString
                    If InStr(strHeader, ",") > 0 Then   ',を含む時に""で囲む。
                        stw.Write("""" + strHeader + """")
                    Else
                        stw.Write(strHeader)
                    End If

                    If Not (cl = ColumnCount - 1) Then     'csv区切りコンマ
                        stw.Write(",")
                    End If

                Next 'cl

                stw.Write(Chr(13) + Chr(10))

                ' For a partial range, output stops after the Unit row (row 4 with the option flag
                ' off, row 5 with it on). This leaves out the statistics, data count and start
                ' date rows.
                If Not all_out_flg AndAlso GetOutItem(roww) = EnumOutItem.Unit Then
                    Exit For
                End If

            Next 'roww

            ' Data row r corresponds to DateList(r - startRow).
            Dim startRow As Integer = ColumnHeadersCount
            '----------------------------------------------
            '測定データ本体
            '----------------------------------------------
            For rowd As Integer = ColumnHeadersCount To RowCount - 1
                Dim ExportDate As Date = retriever.DateList(rowd - startRow)
                If Not (ExportDate >= StartDate AndAlso ExportDate <= StopDate) Then
                    Continue For
                End If

                For clm As Integer = 0 To ColumnCount - 1
                    If Me.Columns(clm).Visible = False Then Continue For
                    Dim cell As DataGridViewCell = Me(clm, rowd)

                    If clm = 0 Then
                        ' Relative output splits the displayed text on spaces and writes the first
                        ' two pieces as the date and time fields. If the text has fewer pieces,
                        ' the index fails and only a separator is written. For example, the
                        ' counter-and-header text followed by " 12:00:00" gives two fields when
                        ' the header resource contains no space.
                        If IsDateRelative = True Then
                            Try
                                Dim trm() As String = Split(cell.Value.ToString)
                                stw.Write(trm(0) & "," & trm(1))
                            Catch ex As Exception
                                stw.Write(",")
                            End Try
                        Else
                            ' Absolute output ignores the cell text and writes the date's default
                            ' string, a comma, then its long time string, filling two fields.
                            stw.Write(ExportDate.ToString)
                            stw.Write(",")
                            stw.Write(ExportDate.ToLongTimeString)
                        End If ' IsDateRelative = True   If (clm = 0) Then
                    Else
                        stw.Write(cell.Value.ToString)
                    End If
                    If Not (clm = ColumnCount - 1) Then     'csv区切りコンマ
                        stw.Write(",")

                    End If
                Next 'clm
                stw.Write(Chr(13) + Chr(10))
            Next 'rowd


        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            ' Closing in Finally releases the file even when writing fails, before the exception
            ' is passed on.
            If Not stw Is Nothing Then
                stw.Close()
                stw.Dispose()
            End If
        End Try

        '   エクセルとして出力する場合はCSVファイルを開く
        If OutExcel Then
            Try
                Excel_FileOpen(file_name)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End If

    End Sub

End Class
End Namespace
