' Builds daily, monthly and yearly Excel (or CSV) reports from recorded measurement channels by
' reading tagged templates and filling their cells. iMakeReport takes a named mutex, opens the
' data reader and Excel, and turns each sheet of every enabled template into a grid of
' StructCellInfo through MakeCellInfo. In that step a row pass (SetTypCellYoko) and a column pass
' (SetTypCellTate) parse "<<...>>" tags, and each empty cell where a row tag meets a column header
' gets the OR of the two as one CellType. MakeOneReport and MakeYearlyReport then walk the dates,
' copy template sheets into per-month or per-year books and write each cell's text from
' MakeWriteString. MakeWriteString dates the cell with CalcWriteDate and gets its value from
' MakeMeasString. The cancel flag, the interval-boundary flag copied from the setting,
' ReportFileList and DisplayAlerts are set at the start of a run and read by every stage after it.
Imports HiExcel
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Report.My.Resources
Imports System.Threading


Partial Public Class ClassMakeReport

    ''' <summary>
    ''' 各報告書作成時の設定をデータをひとまとめにして運ぶ構造体
    ''' </summary>
    Private Structure StructCellInfo
        ''' <summary>
        ''' After both parsing passes this holds either a single-tag type or the OR of a row type
        ''' and a column-header type; MakeCellInfo replaces it with StatusError when the ID cannot
        ''' be resolved.
        ''' </summary>
        Dim CellType As CellType                    'セルタイプ
        Dim Member As ClassRecMember                    '測定CHの参照
        Dim MemberID As String                      '測定CHのID
        ''' <summary>
        ''' Filled from the resolved channel in MakeCellInfo; yearly and interval-maximum cells
        ''' whose period reaches past it are left empty, and MakeMeasString compares it with the
        ''' window's start day.
        ''' </summary>
        Dim MemberNewestDate As Date                    'メンバーの最後のデータの日付け
        ''' <summary>
        ''' Only its Ticks are used, added as a time of day to the computed date, so a time of 24:00
        ''' shows up as Day 2 of the minimum Date.
        ''' </summary>
        Dim WriteTime As Date                       '書込み時刻
        Dim WriteDay As Integer                     '日付
        Dim WriteMonth As Integer                       '月付
        ''' <summary>
        ''' CalcWriteDate applies the year and month offsets with AddYears and AddMonths; OffsDay is
        ''' applied only to cells dated by the daily rule.
        ''' </summary>
        Dim OffsYear As Integer                     '何年前か
        Dim OffsMonth As Integer                        '何ヶ月前か
        Dim OffsDay As Integer                      '何日前か
        Dim MeasOutMode As EnumOutMode                  '出力モード
        ''' <summary>
        ''' Power of ten applied to values when IsReportDgt is False; it comes from the unit letter
        ''' found by GetInsideStr.
        ''' </summary>
        Dim MeasExpNum As Integer                       '指数係数
        ''' <summary>
        ''' In seconds; for a crossed cell it is the row tag's span plus the column header's span.
        ''' </summary>
        Dim SecSpan As Integer                      '期間
        Dim OutYearOnTimeTag As Boolean                 'YEARを指定時刻単位で出力するフラグ
        ''' <summary>
        ''' Set by the row pass on empty cells that inherited a row tag; the column pass clears it
        ''' when it combines the cell with a header or drops it to NA.
        ''' </summary>
        Dim fWaitingCross As Boolean                    '結合待ち

    End Structure

    ''' <summary>
    ''' CellType packs several fields into one integer. Bit 1 marks an unresolved channel, and bits
    ''' 2, 4 and 8 choose the daily, monthly or yearly dating rule in CalcWriteDate. Values from 256
    ''' upward name the kind of column header, and the 0x10000-range values are stand-alone tags.
    ''' Crossing cells get the OR of a row type and a header type, so the combined names below are
    ''' exactly the values MakeWriteString branches on; for example DailyMeas is 256 Or 18 = 274.
    ''' </summary>
    Private Enum CellType As Integer
        'レポート作成対象外
        NA = 0

        'ステータス
        StatusError = 1
        ''' <summary>
        ''' Single bits. CalcWriteDate checks the yearly bit first and the monthly bit next, so a
        ''' type carrying neither, such as SingleModelComment, is dated like a daily cell.
        ''' </summary>
        StatusDaily = 2
        StatusMonthly = 4
        StatusYearly = 8
        'ワークシートに書き込まない
        R_DailyTime = 2 Or 16
        ''' <summary>
        ''' R_MonthlyDate is 36 and carries the monthly bit 4, so every cell crossed with a day row
        ''' is dated from the first of the report month.
        ''' </summary>
        R_MonthlyDate = 4 Or 32
        ''' <summary>
        ''' R_YearlyDate evaluates to 56, which includes the yearly bit 8, so CalcWriteDate takes
        ''' its yearly branch for every month-row crossing.
        ''' </summary>
        R_YearlyDate = 32 Or 16 Or 8

        'ワークシートに書き込む時刻なし。1行で終結する。（基本マージセルなし）
        D_Member = 256
        ''' <summary>
        ''' These header codes are consecutive multiples of 256 (D_MaxMember is 768 = 512 Or 256),
        ''' so they form one enumerated field rather than independent bits. OR-ing two header codes
        ''' would produce a third code, so the column pass only ever ORs one header code with one
        ''' row type.
        ''' </summary>
        D_Week = 512
        D_MaxMember = 768
        D_MaxMemberI = 1024
        D_MaxTime = 1280
        D_MaxTimeI = 1536
        D_AtTimeMember = 1792
        D_SpanMember = 2048
        'コメント・時刻書き込み
        D_Year = &H1F00
        ''' <summary>
        ''' D_Month to D_Second follow D_Year in steps of 0x100 and are matched from the header
        ''' words via StrArray/TypeArray; crossed with R_DailyTime they become DailyYear to
        ''' DailySecond, each printing one date component.
        ''' </summary>
        D_Month = D_Year + &H100
        D_Day = D_Year + &H200
        D_Hour = D_Year + &H300
        D_Minute = D_Year + &H400
        D_Second = D_Year + &H500

        'レポート設定単一出力用
        SingleModelComment = &H10000
        ''' <summary>
        ''' Each single-cell tag carries its own status bit in the low byte: 0x20002 the daily bit,
        ''' 0x40004 the monthly bit, 0x50008 the yearly bit. CalcWriteDate can therefore date them
        ''' without any crossing.
        ''' </summary>
        SingleDailyDate = &H20002
        SingleDailyMeas = &H30002
        SingleMonthlyDate = &H40004
        SingleYearlyDate = &H50008

        '日報自動出力
        DailyMeas = D_Member Or R_DailyTime
        '月報自動出力
        MonthlyMeas = D_Member Or R_MonthlyDate
        ''' <summary>
        ''' MonthlyWeek arises only when a "&lt;&lt;W&gt;&gt;" column crosses a day row; the bare
        ''' D_Week header writes the weekday caption, while the crossed cell writes the abbreviated
        ''' day name.
        ''' </summary>
        MonthlyWeek = D_Week Or R_MonthlyDate
        MonthlyMaxMeas = D_MaxMember Or R_MonthlyDate
        MonthlyMaxMeasI = D_MaxMemberI Or R_MonthlyDate
        MonthlyMaxTime = D_MaxTime Or R_MonthlyDate
        MonthlyMaxTimeI = D_MaxTimeI Or R_MonthlyDate
        MonthlyAtTimeMeas = D_AtTimeMember Or R_MonthlyDate
        MonthlySpanMeas = D_SpanMember Or R_MonthlyDate
        '年報自動出力
        YearlyMeas = D_Member Or R_YearlyDate
        ''' <summary>
        ''' Only these three yearly combinations have a value branch in MakeWriteString; any other
        ''' header crossed with a month row falls through to Case Else and writes nothing.
        ''' </summary>
        YearlyMaxMeas = D_MaxMember Or R_YearlyDate
        YearlyMaxTime = D_MaxTime Or R_YearlyDate

        '時刻書き込み用
        DailyYear = D_Year Or R_DailyTime
        ''' <summary>
        ''' Daily crossings of the date-component headers; MakeWriteString handles them in its Case
        ''' Else branch after an optional shift back by the row's span.
        ''' </summary>
        DailyMonth = D_Month Or R_DailyTime
        DailyDay = D_Day Or R_DailyTime
        DailyHour = D_Hour Or R_DailyTime
        DailyMinute = D_Minute Or R_DailyTime
        DailySecond = D_Second Or R_DailyTime
    End Enum

    ''' <summary>
    ''' Inst and Logic are read as one sample in MakeMeasString; DefaultMode means the tag named no
    ''' mode, and the channel's own Attribute then decides the statistic.
    ''' </summary>
    Private Enum EnumOutMode As Integer
        Ave = 0
        Max = 1
        Min = 2
        Integ = 4
        DefaultMode = 100
        DataNum = 101
        Inst = 3
        Logic = 5
    End Enum

    ''' <summary>
    ''' Selects template, file naming and sheet naming; MakeOneReport accepts only Daily and
    ''' Monthly, and Yearly goes through MakeYearlyReport.
    ''' </summary>
    Private Enum EnumReportType As Integer
        Daily = 0
        Monthly = 1
        Yearly = 2
    End Enum

    ''' <summary>
    ''' EngStr and ExpArray are paired by index: a unit letter in a tag picks the power of ten the
    ''' value is multiplied by before writing. For example "k" at index 4 gives -3, so 1500 is
    ''' written as 1.5.
    ''' </summary>
    Private Shared EngStr As String() = New String() {"p", "n", "u", "m", "k", "M", "G", "T"}
    Private Shared ExpArray As Integer() = New Integer() {12, 9, 6, 3, -3, -6, -9, -12}
    ''' <summary>
    ''' ModeStr and ModeVal are paired by index; GetInsideStr upper-cases the word before the
    ''' lookup, and DTNUM and COUNT both map to DataNum.
    ''' </summary>
    Private Shared ModeStr As String() = New String() {"INTEG", "MAX", "MIN", "AVE", "DTNUM", "COUNT"}
    Private Shared ModeVal As EnumOutMode() = New EnumOutMode() {EnumOutMode.Integ, EnumOutMode.Max, _
         EnumOutMode.Min, EnumOutMode.Ave, EnumOutMode.DataNum, EnumOutMode.DataNum}
    ''' <summary>
    ''' StrArray and TypeArray pair the date-component header words with their CellType;
    ''' GetOtherCellType compares them against the upper-cased tag.
    ''' </summary>
    Private Shared StrArray As String() = New String() {"YEAR", "MONTH", "DAY", "HOUR", "MINUTE", "SECOND"}
    Private Shared TypeArray As CellType() = New CellType() {CellType.D_Year, CellType.D_Month, CellType.D_Day, CellType.D_Hour, CellType.D_Minute, CellType.D_Second}

    ''' <summary>
    ''' When True, values are formatted with the channel's DgtNum through StringDgtNumFormat and the
    ''' tag's unit exponent is not applied; the flag is also passed to Reader.ReadMemberInfo.
    ''' </summary>
    Public Property IsReportDgt As Boolean  'レポートで値を表示する時、有効けた数で表示されるフラグ
    ''' <summary>
    ''' Raised through EventMessage with progress text; yearly reports raise it once for every
    ''' computed cell.
    ''' </summary>
    Public Event Message(ByVal sender As ClassMakeReport, ByVal Msg As String)
    ''' <summary>
    ''' Gates most message boxes. Each MakeReport overload overwrites it before starting, so a value
    ''' the caller set beforehand does not carry into those runs.
    ''' </summary>
    Public Property DisplayAlerts As Boolean

    ''' <summary>
    ''' Paths produced by the last run, kept sorted and without duplicates by AddReportFileNameList
    ''' and cleared at the start of every run.
    ''' </summary>
    Private _ReportFileList As List(Of String)
    Public Property ReportFileList As List(Of String)
        Get
            Return _ReportFileList
        End Get
        Private Set(ByVal value As List(Of String))
            _ReportFileList = value
        End Set
    End Property

    ''' <summary>
    ''' Path of the recording, handed to ModuleDataReader.CreateDataReader at the start of each run.
    ''' </summary>
    Private RecFile As String
    ''' <summary>
    ''' A named mutex is visible to every process that opens the same name, and this one is shared
    ''' by all instances. iMakeReport tries it without waiting, so a second concurrent run gives up
    ''' instead of blocking.
    ''' </summary>
    Private Shared MutexMakeReport As New Mutex(False, "ZalsaZa")

    ''' <summary>
    ''' Only the source path is recorded here; no reader or Excel object is opened until a report
    ''' method runs.
    ''' </summary>
    Sub New(ByVal aRecFile As String)
        DisplayAlerts = True
        Me.ReportFileList = New List(Of String)
        RecFile = aRecFile
    End Sub

    ''' <summary>
    ''' Returns the template's sheet count, falling back to 1 when the file is absent, Excel cannot
    ''' be started or the template cannot be opened; a reported count below one also yields 1.
    ''' </summary>
    Public Shared Function GetSheetCount(ByVal XltFile As String) As Integer
        Dim ExlDef As Integer = 1
        Dim Exl As HiExcel.ClassExcel
        Dim ExlAct As Integer

        If IO.File.Exists(XltFile) = False Then Return ExlDef

        Exl = New HiExcel.ClassExcel
        ' A status of 0 means Excel could not be created; the same status decides the dispose
        ' argument below, which is False only when the status was 2.
        ExlAct = Exl.CreateExcelObject(False)
        If ExlAct = 0 Then
            ' ReleaseComObject is called on both exit paths after the wrapper has been created.
            Runtime.InteropServices.Marshal.ReleaseComObject(Exl)
            Return ExlDef
        End If

        If Exl.OpenTemplete(XltFile) = True Then
            ExlDef = Exl.GetTempleteSheetCount
            If ExlDef < 1 Then ExlDef = 1
        End If

        Exl.DisposeExcelObject(ExlAct <> 2)
        Runtime.InteropServices.Marshal.ReleaseComObject(Exl)

        Return ExlDef
    End Function

    ''' <summary>
    ''' Dry run: with fCheckOnly True, iMakeReport parses the enabled templates, resolves their
    ''' channel IDs and returns the channels they use without writing anything. The Nothing dates
    ''' become Date.MinValue, and the oldest-data check is skipped.
    ''' </summary>
    Public Function GetUsedMember(ByVal Setting As ClassOneReportSetting) As List(Of ClassRecMember)
        Return iMakeReport(Setting, Nothing, Nothing, False, False, True, True)
    End Function

    ''' <summary>
    ''' Incremental run from the date saved in Setting.WriteDate up to the newest data;
    ''' Date.MaxValue is cut down later. Alerts are off and fast writing is on, so filled cells in
    ''' existing monthly and yearly sheets are kept.
    ''' </summary>
    Public Sub MakeReport(ByVal Setting As ClassOneReportSetting)
        DisplayAlerts = False
        iMakeReport(Setting, Setting.WriteDate, Date.MaxValue, False, False, True)
    End Sub

    ''' <summary>
    ''' Run over an explicit range with caller-chosen visibility and alerts. Fast writing is off
    ''' here, so monthly and yearly sheets are copied again from the template and every cell is
    ''' rewritten.
    ''' </summary>
    Public Sub MakeReport(ByVal Setting As ClassOneReportSetting, ByVal DateFrom As Date, ByVal DateTo As Date, _
                          ByVal fVisible As Boolean, ByVal fShow As Boolean, _
                          Optional ByVal fAlert As Boolean = True)
        DisplayAlerts = fAlert
        iMakeReport(Setting, DateFrom, DateTo, fVisible, fShow, False, False, False)
    End Sub

    ''' <summary>
    ''' Only sets the flag. MakeOneReport checks it before each date, WriteDataYearly before each
    ''' row and MakeYearlyReport after each year, so work stops at those points rather than at once.
    ''' </summary>
    Public Sub Cancel()
        IsCancel = True
    End Sub
    Private fCancel As Boolean
    Private Property IsCancel() As Boolean
        Get
            Return fCancel
        End Get
        Set(ByVal value As Boolean)
            fCancel = value
        End Set
    End Property
    ''' <summary>
    ''' Copied from the setting at the start of each run. When True, the measurement windows move
    ''' one second earlier and time labels show an interval's start instead of its end.
    ''' </summary>
    Private fTopContain As Boolean
    Private Property IsTopContainLastNotContain() As Boolean
        Get
            Return fTopContain
        End Get
        Set(ByVal value As Boolean)
            fTopContain = value
        End Set
    End Property

    ''' <summary>
    ''' Steps run in this order: normalise the dates, open the reader, take the mutex, start Excel,
    ''' parse templates, clamp the dates to the available data, write daily, monthly and yearly
    ''' reports, then update Setting.WriteDate. Every failure after Excel is created jumps to Last,
    ''' which releases the mutex, Excel and the COM wrapper. The used-channel list is returned only
    ''' in check-only mode; report runs return Nothing.
    ''' </summary>
    Private Function iMakeReport(ByVal Setting As ClassOneReportSetting, ByVal DateFrom As Date, ByVal DateTo As Date, _
                                ByVal fVisible As Boolean, ByVal fShow As Boolean, ByVal fExcelNewInstance As Boolean, _
                                Optional ByVal fCheckOnly As Boolean = False, _
                                Optional ByVal fFastWriting As Boolean = True) As List(Of ClassRecMember)
        Dim AllMember As List(Of ClassRecMember)
        Dim DailyCellInfo As List(Of StructCellInfo(,))
        Dim MonthlyCellInfo As List(Of StructCellInfo(,))
        Dim YearlyCellInfo As List(Of StructCellInfo(,))
        ' ExitWriteDate serves several purposes in turn: a temporary for swapping the range ends,
        ' the oldest-data day, the monthly cursor and finally the smallest newest date.
        Dim ExitWriteDate As Date = DateFrom
        Dim SpeedTest As ClassSpeedTest
        Dim Exl As HiExcel.ClassExcel
        Dim fClose As Boolean
        Dim LastReportDate As Date
        Dim ExlState As Integer
        Dim Reader As IDataReader
        Dim UsedMember As List(Of ClassRecMember)

        ReportFileList.Clear()

        ' A reversed range is swapped, e.g. From on the 20th and To on the 10th become From on the
        ' 10th and To on the 20th; both ends are then cut to midnight.
        If DateFrom > DateTo Then
            DateFrom = DateTo
            DateTo = ExitWriteDate
        End If
        DateFrom = ToYMD(DateFrom)
        DateTo = ToYMD(DateTo)
        ' The cancel flag is reset per run, so a Cancel call made before the run starts has no
        ' effect.
        IsCancel = False
        IsTopContainLastNotContain = Setting.IsTopContainLastNotContain

        ClassLog.OutLog("Excel Report Making Start", 1000)
        EventMessage(Res_ClassExcelReport.Res_Message1)
        ' A run without a reader ends before the mutex is taken, so nothing has to be released
        ' here.
        Reader = ModuleDataReader.CreateDataReader(RecFile)
        If Reader Is Nothing Then Return Nothing
        Reader.CreateMember()

        ' Check-only runs skip these range checks because they only need the channel list from the
        ' templates.
        If fCheckOnly = False Then
            'DateFromが記録の最初のデータより前の場合、記録の最初のデータの日を作成対象の開始にする。
            ExitWriteDate = ToYMD(Reader.OldestDate)
            ' No oldest date means the recording holds no data. A range ending before the first
            ' recorded day produces nothing, and a range starting earlier is moved up to that day.
            If ExitWriteDate = Nothing Then Return Nothing
            If DateTo < ExitWriteDate Then Return Nothing
            If DateFrom < ExitWriteDate Then DateFrom = ExitWriteDate
        End If

        Reader.ReadMode = IDataReader.idrReadMode.StartAtSecond0

        Try
            ' WaitOne(0, False) returns at once, and False means another run holds the mutex. An
            ' exception from WaitOne is swallowed and the run continues; for
            ' AbandonedMutexException, .NET still grants ownership, so Last releases the mutex
            ' normally.
            If MutexMakeReport.WaitOne(0, False) = False Then
                If DisplayAlerts Then
                    AppMsgBox(Res_ClassExcelReport.Res_Attention1, vbOKOnly)
                End If
                Return Nothing
            End If
        Catch ex As Exception
        End Try

        SpeedTest = New ClassSpeedTest(Res_ClassExcelReport.Res_MakeReport)

        Exl = New HiExcel.ClassExcel
        ExlState = Exl.CreateExcelObject(fExcelNewInstance)
        ' Failing to start Excel returns before Last, so the mutex is released here directly.
        If ExlState = 0 Then
            MutexMakeReport.ReleaseMutex()
            Runtime.InteropServices.Marshal.ReleaseComObject(Exl)
            Return Nothing
        End If

        Try
        ' fClose becomes the argument for DisposeExcelObject at Last: it is True unless the create
        ' status was 2 or the caller asked to show the result.
        fClose = (ExlState <> 2 AndAlso fShow = False)
        Exl.ExcelVisible(fVisible)

        EventMessage(Res_ClassExcelReport.Res_Message2)
        '使用したい測定CHのリストを作る
        DailyCellInfo = Nothing
        MonthlyCellInfo = Nothing
        YearlyCellInfo = Nothing
        UsedMember = New List(Of ClassRecMember)
        ' AllMember is the reader's full channel list used to resolve IDs; UsedMember collects,
        ' sorted and without duplicates, every channel referenced by any enabled template.
        AllMember = Reader.GetAllMember

        If Setting.Daily.Enabled Then
            ' MakeCellInfo returns Nothing only when the template cannot be opened. The run then
            ' reports Excel's last error and jumps to Last with UsedMember cleared, so a
            ' check-only caller receives Nothing.
            DailyCellInfo = MakeCellInfo(UsedMember, AllMember, Exl, Setting.Daily.FileName, Setting.Daily.SheetCount)
            If DailyCellInfo Is Nothing Then
                Dim ExlMess As String = Exl.GetLastErrorMessage
                ClassLog.OutLog(ExlMess, 900)
                If DisplayAlerts Then
                    AppMsgBox(ExlMess, vbExclamation)
                End If
                UsedMember = Nothing
                GoTo Last
            End If
        End If

        If Setting.Monthly.Enabled Then
            MonthlyCellInfo = MakeCellInfo(UsedMember, AllMember, Exl, Setting.Monthly.FileName, Setting.Monthly.SheetCount)
            If MonthlyCellInfo Is Nothing Then
                Dim ExlMess As String = Exl.GetLastErrorMessage
                ClassLog.OutLog(ExlMess, 900)
                If DisplayAlerts Then
                    AppMsgBox(ExlMess, vbExclamation)
                End If
                UsedMember = Nothing
                GoTo Last
            End If
        End If

        If Setting.Yearly.Enabled Then
            YearlyCellInfo = MakeCellInfo(UsedMember, AllMember, Exl, Setting.Yearly.FileName, Setting.Yearly.SheetCount)
            If YearlyCellInfo Is Nothing Then
                Dim ExlMess As String = Exl.GetLastErrorMessage
                ClassLog.OutLog(ExlMess, 900)
                If DisplayAlerts Then
                    AppMsgBox(ExlMess, vbExclamation)
                End If
                UsedMember = Nothing
                GoTo Last
            End If
        End If

        ' Called only after all enabled templates are parsed, so it sees the complete list of used
        ' channels.
        Reader.ReadMemberInfo(UsedMember, IsReportDgt)

        If fCheckOnly Then GoTo Last

        'レポート作成対象データがない時は抜ける
        If UsedMember.Count = 0 Then
            If DisplayAlerts Then
                AppMsgBox(Res_ClassExcelReport.Res_NothingUsedMember1 & ControlChars.CrLf _
                          & Res_ClassExcelReport.Res_NothingUsedMember2, vbExclamation)
            End If
            GoTo Last
        End If

        'DateToで指定された日のデータがない場合、最も新しいデータのある日を書き込む末日にする。
        LastReportDate = Reader.GetBiggestNewDate(UsedMember)
        ' LastReportDate is the newest day across the used channels. The range is cut so no later
        ' day is written, and the run stops when nothing of the range remains.
        If LastReportDate = Nothing Then GoTo Last
        If DateFrom > LastReportDate Then GoTo Last
        If DateTo > LastReportDate Then DateTo = LastReportDate
        If DateFrom > DateTo Then GoTo Last

        '<レポート設定情報により出力されたデータをワークシートに貼り付けていく>

        '日報を作成する
        If Setting.Daily.Enabled Then
            ' The daily pass covers the whole range in one call. A False result (cancel, read-only
            ' book, open failure or exception) skips the monthly and yearly reports and the
            ' WriteDate update.
            If MakeOneReport(Exl, Reader, UsedMember, DailyCellInfo, EnumReportType.Daily, Setting, DateFrom, DateTo, fFastWriting) = False Then
                GoTo Last
            End If
        End If

        '月報を作成する
        If Setting.Monthly.Enabled Then
            ' One MakeOneReport call per calendar month, with From = To = the month's last day, or
            ' DateTo for the final month. E.g. From the 15th of month A to the 10th of month A+2
            ' gives calls for the end of A, the end of A+1 and the 10th of A+2.
            Dim fFinish As Boolean = False
            ExitWriteDate = DateFrom
            Do
                ExitWriteDate = ToLastDayThisMonth(ExitWriteDate)
                If ExitWriteDate >= DateTo Then
                    ExitWriteDate = DateTo
                    fFinish = True
                End If
                If MakeOneReport(Exl, Reader, UsedMember, MonthlyCellInfo, EnumReportType.Monthly, Setting, _
                                 ExitWriteDate, ExitWriteDate, fFastWriting) = False Then GoTo Last
                If fFinish Then Exit Do
                ' One day after a month's last day is the first of the next month, which
                ' ToLastDayThisMonth then moves to that month's end.
                ExitWriteDate = ExitWriteDate.AddDays(1)
            Loop
        End If

        '年報を作成する
        If Setting.Yearly.Enabled Then
            ' All years are handled in one call; MakeYearlyReport walks from the first year to the
            ' last itself.
            If MakeYearlyReport(Exl, _
                                 Reader, UsedMember, YearlyCellInfo, Setting, DateFrom, DateTo, fFastWriting) = False Then GoTo Last
        End If

        'すでにExcelファイルが作成されたところまでの最も新しい日付をSettingのWriteDateに保存する。
        ExitWriteDate = Reader.GetSmallestNewDate(UsedMember)
        ' The resume point is the smallest newest date among the used channels, so the next
        ' incremental run restarts where the channel with the oldest latest data ends.
        ' Setting.WriteDate is only ever moved forward.
        If Not ExitWriteDate = Nothing Then
            If DateTo > ExitWriteDate Then DateTo = ExitWriteDate
            If DateTo >= Setting.WriteDate Then Setting.WriteDate = DateTo
        End If
        Catch ex As Exception
            ' Any exception in the main body is logged and UsedMember cleared; execution then
            ' falls through to Last for cleanup.
            ClassLog.OutLog("Make Report Critical Error!" & ControlChars.CrLf & ex.Message, 900)
            UsedMember = Nothing
        End Try

' Every path that has created the Excel object reaches Last, including the normal end.
Last:
        SpeedTest.Close(False, False)  '計測終了

        ' ReleaseMutex throws when this thread does not own the mutex, for example after WaitOne
        ' threw; the Try keeps the remaining cleanup running.
        Try
            MutexMakeReport.ReleaseMutex()
        Catch ex As Exception
        End Try

        Try
            Exl.DisposeExcelObject(fClose)
            Runtime.InteropServices.Marshal.ReleaseComObject(Exl)
        Catch ex As Exception
        End Try

        ClassLog.OutLog("Excel Report Completed", 1000)
        ' Only check-only runs return the list; report runs return Nothing even on success.
        If fCheckOnly Then Return UsedMember
        Return Nothing
    End Function


    '*****************************************************************************************************
    '
    ' NAME:			MakeOneReport
    ' PARAMETERS:          Exl:                          Excelの参照  
    '                      Reader:                       データの読み込み
    '                      UsedMember:                   書き込み対象になる測定CHのリスト
    '                      CellInfo:                     テンプレートのセル情報(シート単位のリスト)
    '                      ReportType:                   日報か月報
    '                      Setting:                      レポート設定
    '                      DateFrom:                     レポートの書込みをしたい日付け範囲の開始
    '                      DateTo:                       レポートの書込みをしたい日付け範囲の終り
    ' RETURN:              True        DateToまで作成できた
    '                      False       中断した、またはエラーが発生した
    '
    '*****************************************************************************************************
    Private Function MakeOneReport(ByVal Exl As HiExcel.ClassExcel, ByVal Reader As IDataReader, _
                                   ByVal UsedMember As List(Of ClassRecMember), ByVal CellInfo As List(Of StructCellInfo(,)), _
                                   ByVal ReportType As EnumReportType, ByVal Setting As ClassOneReportSetting, _
                                   ByVal DateFrom As Date, ByVal DateTo As Date, ByVal fFastWriting As Boolean) As Boolean
        ' The template comes from the report type; Yearly returns False immediately because years
        ' have their own routine.
        Dim Templete As ClassOneReportSetting.StructTemplete
        Select Case ReportType
            Case EnumReportType.Daily
                Templete = Setting.Daily
            Case EnumReportType.Monthly
                Templete = Setting.Monthly
            Case Else
                Return False
        End Select
        ' LastWriteDate starts as Date.MinValue, whose year and month differ from a normal report
        ' date, so the first iteration opens a book.
        Dim WriteDate As Date = DateFrom
        Dim LastWriteDate As Date = Nothing
        Dim ReportFile As String = Nothing
        Dim fWriteEnd As Boolean = False
        Dim FilePathList As List(Of String) = Nothing

        Try
            Do
                ' Cancel is checked before each date; leaving here keeps fWriteEnd False, and the
                ' caller then skips the remaining report types.
                If IsCancel Then Exit Do
                EventMessage(String.Format(Res_ClassExcelReport.Res_Note1, WriteDate.ToString(ModuleString.getDateFormat(False, True, True, False, "", True)), IIf(ReportType = EnumReportType.Daily, Res_ClassExcelReport.Res_DailyReport, Res_ClassExcelReport.Res_MonthlyReport), System.IO.Path.GetFileName(Templete.FileName)))
                ' Reader data is cleared and each used channel's measurement data created anew
                ' before every report date, so each date starts from fresh data.
                Reader.ClearData()
                For Each m As ClassRecMember In UsedMember
                    m.CreateMeasData()
                Next

                ' Daily and monthly books are named per calendar month (see MakeReportFileName),
                ' so a new book is opened only when the year or month changes.
                If LastWriteDate.Year <> WriteDate.Year OrElse _
                   LastWriteDate.Month <> WriteDate.Month Then
                    LastWriteDate = WriteDate
                    ReportFile = MakeReportFileName(WriteDate, Setting, ReportType)
                    'CSV出力時は一時ファイルに書き込むので、残っている一時ファイルを削除する。
                    If Setting.CSVOut Then
                        Try
                            IO.File.Delete(ReportFile)
                        Catch ex As Exception
                        End Try
                    End If
                    ' Daily CSV output is written straight from the template sheets, so no report
                    ' book is opened.
                    If Setting.CSVOut AndAlso ReportType = EnumReportType.Daily Then
                        '日報でCSV出力の時は、レポートブックを開かない。
                    Else
                        ' The book in use is saved before the next month's book is opened.
                        Exl.SaveReoprtBook(True)
                        If Exl.OpenReportBook(ReportFile) = False Then
                            Dim ExlMess As String = Exl.GetLastErrorMessage
                            ClassLog.OutLog(ExlMess, 900)
                            If DisplayAlerts Then
                                AppMsgBox(ExlMess, vbExclamation)
                            End If
                            Exit Do
                        End If
                    End If

                    ' A read-only book ends the loop with fWriteEnd False.
                    If Exl.IsReportBookReadOnly Then
                        Dim s As String = Res_ClassExcelReport.Res_Attention2
                        ClassLog.OutLog(s, 900)
                        If DisplayAlerts Then
                            AppMsgBox(s, vbExclamation)
                        End If
                        Exit Do
                    End If
                End If

                'テンプレートシートをコピーする
                Exl.OpenTemplete(Templete.FileName)
                ' The template is reopened for every date because its sheets are filled and then
                ' moved or discarded; renaming them gives the date-based names the report book
                ' uses.
                SetTempleteSheetName(Exl, WriteDate, ReportType)

                'レポートを作成する
                If (ReportType = EnumReportType.Daily) Then
                    ' Daily data goes into the template sheets, which are then either exported to
                    ' CSV or moved into the month's book, so every day adds new sheets.
                    WriteDataDaily(Exl, CellInfo, WriteDate, Setting.AutoCellWidth)
                    If Setting.CSVOut Then
                        FilePathList = MakeCSVFile(ReportType, Exl, WriteDate, Setting)
                    Else
                        Exl.MoveTemplete(Templete.SheetCount)
                    End If
                Else
                    ' Without fast writing the template is always moved into the book. With fast
                    ' writing it is moved only when any expected sheet name is missing, and then
                    ' every cell is rewritten. When all sheets exist, WriteDataMonthly fills only
                    ' the empty cells of the existing sheets, and CloseTemplete discards the
                    ' unused template copy.
                    Dim fNotFoundFromFirstSheet As Boolean = False
                    If Not fFastWriting Then
                        '高速処理でない時はテンプレートシートを移動する
                        Exl.MoveTemplete(Templete.SheetCount)
                        fNotFoundFromFirstSheet = True
                    Else
                        '高速処理の時はレポートブックにシートがなければテンプレートシートを移動する
                        For SheetNum As Integer = 1 To CellInfo.Count
                            If Exl.IsExistInReportBook(MakeSheetName(ReportType, WriteDate, SheetNum)) = False Then
                                Exl.MoveTemplete(Templete.SheetCount)
                                fNotFoundFromFirstSheet = True
                                Exit For
                            End If
                        Next
                    End If
                    WriteDataMonthly(Exl, CellInfo, WriteDate, Setting.AutoCellWidth, Not fNotFoundFromFirstSheet AndAlso fFastWriting)
                    If Setting.CSVOut Then
                        FilePathList = MakeCSVFile(ReportType, Exl, WriteDate, Setting)
                    End If
                End If

                ' CSV runs list the CSV files produced and other runs the book path, which the
                ' sorted insert adds only once per book.
                If Setting.CSVOut = False Then
                    AddReportFileNameList(ReportFile, ReportFileList)
                Else
                    AddReportFileNameList(FilePathList, ReportFileList)
                End If

                'マクロを実行できるならマクロを実行する
                If Setting.MacroEnabled Then
                    ' The macro receives the current date and DateTo; a failure is logged and
                    ' shown but does not stop the loop.
                    If Exl.ExecUserFuncMacro(WriteDate, DateTo) = False Then
                        Dim ExlMess As String = Exl.GetLastErrorMessage
                        ClassLog.OutLog(ExlMess, 900)
                        If DisplayAlerts Then
                            AppMsgBox(ExlMess, vbExclamation)
                        End If
                    End If
                End If

                ' The template is closed after each date; in CSV mode the report book is closed as
                ' well, since its content has already been exported.
                Exl.CloseTemplete()
                If Setting.CSVOut Then Exl.CloseReportBook()

                ' The loop ends after DateTo itself has been written; only this exit sets
                ' fWriteEnd, so True means every date of the range was processed.
                If WriteDate = DateTo Then
                    fWriteEnd = True
                    Exit Do
                End If
                WriteDate = WriteDate.AddDays(1)
            Loop

            ' Saves the last book; an error message the Excel wrapper collected is then shown
            ' once, prefixed with the template file name.
            Exl.SaveReoprtBook(True)

            Dim LastMess As String
            LastMess = Exl.GetLastErrorMessage
            If Not ModuleString.IsNullOrEmpty(LastMess) Then
                LastMess = System.IO.Path.GetFileName(Templete.FileName) & "   " & LastMess
                ClassLog.OutLog(LastMess, 900)
                If DisplayAlerts Then
                    AppMsgBox(LastMess, vbExclamation)
                End If
            End If
            Return fWriteEnd
        Catch ex As Exception
            ' Exceptions are logged and shown in a critical box regardless of DisplayAlerts, and
            ' the method returns False.
            Dim s As String = "Make Report Critical Error!" & ControlChars.CrLf _
                              & ex.Message
            ClassLog.OutLog(s, 900)
            AppMsgBox(s, vbCritical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one report per calendar year from DateFrom's year to DateTo's year, each into its own
    ''' per-year book, which is opened even for CSV output. Sheets are reused or copied again by the
    ''' same fast-writing rule as monthly reports, and the loop returns True only after the last
    ''' year.
    ''' </summary>
    Private Function MakeYearlyReport(ByVal Exl As HiExcel.ClassExcel, ByVal Reader As IDataReader, _
                                      ByVal UsedMember As List(Of ClassRecMember), ByVal CellInfo As List(Of StructCellInfo(,)), _
                                      ByVal Setting As ClassOneReportSetting, ByVal DateFrom As Date, ByVal DateTo As Date, _
                                      ByVal fFastWriting As Boolean) As Boolean
        Dim Templete As ClassOneReportSetting.StructTemplete = Setting.Yearly
        Dim ReportType As EnumReportType = EnumReportType.Yearly
        ' Both ends move to the first of January, e.g. From in March of one year and To in June of
        ' the next give two passes.
        Dim WriteDate As Date = New Date(DateFrom.Year, 1, 1)
        Dim ExitWriteDate As Date = New Date(DateTo.Year, 1, 1)
        Dim LastWriteDate As Date = Nothing
        Dim ReportFile As String = Nothing
        Dim fWriteEnd As Boolean = False
        Dim FilePathList As List(Of String) = Nothing

        Try
            Do
                ' LastWriteDate starts at year 1, so the first pass opens a book; every later pass
                ' changes year, so each year gets its own book.
                If LastWriteDate.Year <> WriteDate.Year Then
                    LastWriteDate = WriteDate
                    ReportFile = MakeReportFileName(WriteDate, Setting, ReportType)
                    'CSV出力時は一時ファイルに書き込むので、残っている一時ファイルを削除する。
                    If Setting.CSVOut Then
                        Try
                            IO.File.Delete(ReportFile)
                        Catch ex As Exception
                        End Try
                    End If

                    Exl.SaveReoprtBook(True)
                    If Exl.OpenReportBook(ReportFile) = False Then
                        Dim ExlMess As String = Exl.GetLastErrorMessage
                        ClassLog.OutLog(ExlMess, 900)
                        If DisplayAlerts Then
                            AppMsgBox(ExlMess, vbExclamation)
                        End If
                        Exit Do
                    End If

                    If Exl.IsReportBookReadOnly Then
                        Dim s As String = Res_ClassExcelReport.Res_Attention2
                        ClassLog.OutLog(s, 900)
                        If DisplayAlerts Then
                            AppMsgBox(s, vbExclamation)
                        End If
                        Exit Do
                    End If
                End If

                'テンプレートシートをコピーする
                Exl.OpenTemplete(Templete.FileName)
                SetTempleteSheetName(Exl, WriteDate, ReportType)

                'レポートを作成する
                Dim fNotFoundFromFirstSheet As Boolean = False
                If Not fFastWriting Then
                    '高速処理でない時はテンプレートシートを移動する
                    Exl.MoveTemplete(Templete.SheetCount)
                    fNotFoundFromFirstSheet = True
                Else
                    '高速処理の時はレポートブックにシートがなければテンプレートシートを移動する
                    For SheetNum As Integer = 1 To CellInfo.Count
                        If Exl.IsExistInReportBook(MakeSheetName(ReportType, WriteDate, SheetNum)) = False Then
                            Exl.MoveTemplete(Templete.SheetCount)
                            fNotFoundFromFirstSheet = True
                            Exit For
                        End If
                    Next
                End If
                ' WriteDataYearly reads data row by row and may return early on cancel; the check
                ' after the CSV step then leaves fWriteEnd False and keeps the cancelled year out
                ' of ReportFileList.
                WriteDataYearly(Exl, Reader, UsedMember, CellInfo, WriteDate, Setting.AutoCellWidth, Not fNotFoundFromFirstSheet AndAlso fFastWriting)
                If Setting.CSVOut Then
                    FilePathList = MakeCSVFile(ReportType, Exl, WriteDate, Setting)
                End If
                If IsCancel Then Exit Do

                If Setting.CSVOut = False Then
                    AddReportFileNameList(ReportFile, ReportFileList)
                Else
                    AddReportFileNameList(FilePathList, ReportFileList)
                End If

                'マクロを実行できるならマクロを実行する
                If Setting.MacroEnabled Then
                    If Exl.ExecUserFuncMacro(WriteDate, DateTo) = False Then
                        Dim ExlMess As String = Exl.GetLastErrorMessage
                        ClassLog.OutLog(ExlMess, 900)
                        If DisplayAlerts Then
                            AppMsgBox(ExlMess, vbExclamation)
                        End If
                    End If
                End If

                Exl.CloseTemplete()
                If Setting.CSVOut Then Exl.CloseReportBook()

                ' The loop advances one year at a time and stops once past the first of January of
                ' DateTo's year, so that year is the last one written.
                WriteDate = WriteDate.AddYears(1)
                If WriteDate > ExitWriteDate Then
                    fWriteEnd = True
                    Exit Do
                End If
            Loop

            Exl.SaveReoprtBook(True)
            Dim LastMess As String
            LastMess = Exl.GetLastErrorMessage
            If Not ModuleString.IsNullOrEmpty(LastMess) Then
                LastMess = System.IO.Path.GetFileName(Templete.FileName) & "   " & LastMess
                ClassLog.OutLog(LastMess, 900)
                If DisplayAlerts Then
                    AppMsgBox(LastMess, vbExclamation)
                End If
            End If

            Return fWriteEnd
        Catch ex As Exception
            Dim s As String = "Make Report Critical Error!" & ControlChars.CrLf _
                              & ex.Message
            ClassLog.OutLog(s, 900)
            AppMsgBox(s, vbCritical)
            Return False
        End Try
    End Function


    '*****************************************************************************************************
    ' NAME:			Private Shared Function ToYMD(ByVal d As Date) As Date
    ' PARAMETERS:          d as Date
    ' RETURN:              時刻を切り捨てた日付
    '*****************************************************************************************************
    Private Shared Function ToYMD(ByVal d As Date) As Date
        Dim ymd As Date

        ' Integer division and multiplication by the same tick constant drop the remainder, which
        ' per the header is the time of day. For example 13:45 on a day becomes midnight of that
        ' day; the result is built from ticks alone, so its Kind is Unspecified.
        ymd = New Date((d.Ticks \ &HC92A69C000) * &HC92A69C000)
        Return ymd
    End Function

    '*****************************************************************************************************
    ' NAME:			Private Shared Function ToLastDayThisMonth(ByVal d As Date) As Date
    ' PARAMETERS:          d as Date
    ' RETURN:              その月の末日
    '*****************************************************************************************************
    Private Shared Function ToLastDayThisMonth(ByVal d As Date) As Date
        ' Moving to day 1 before adding a month avoids AddMonths clamping from days 29 to 31. One
        ' month later minus a day is the month's last day, e.g. the 29th for February of a leap
        ' year.
        d = New Date(d.Year, d.Month, 1)
        Return d.AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' Keeps the list in ascending order. BinarySearch returns the bitwise complement of the
    ''' insertion point when the name is absent: -3 means insert at 2. A non-negative index means
    ''' the name is already present, so duplicates are skipped; Nothing for either argument is
    ''' ignored.
    ''' </summary>
    Private Shared Sub AddReportFileNameList(ByVal FileName As String, ByVal MakeFileNameList As List(Of String))
        Dim index As Integer
        If FileName Is Nothing Then Return
        If MakeFileNameList Is Nothing Then Return

        index = MakeFileNameList.BinarySearch(FileName)
        If index < 0 Then
            MakeFileNameList.Insert(Not index, FileName)
        End If
    End Sub

    ''' <summary>
    ''' Each name goes through the single-name insert, so the merged list stays sorted and without
    ''' duplicates.
    ''' </summary>
    Private Shared Sub AddReportFileNameList(ByVal RptFileNames As List(Of String), ByVal MakeFileNameList As List(Of String))
        If RptFileNames Is Nothing Then Return

        For Each s As String In RptFileNames
            AddReportFileNameList(s, MakeFileNameList)
        Next
    End Sub


    ''' <summary>
    ''' 日報・月報・年報のシートをCSV形式でファイルに出力する。
    ''' </summary>
    ''' <param name="ReportType"></param>
    ''' <param name="Exl"></param>
    ''' <param name="WriteDate"></param>
    ''' <param name="Setting"></param>
    ''' <returns>出力したファイルのリスト</returns>
    ''' <remarks></remarks>
    Private Function MakeCSVFile(ByVal ReportType As EnumReportType, ByVal Exl As HiExcel.ClassExcel, ByVal WriteDate As Date, ByVal Setting As ClassOneReportSetting) As List(Of String)
        Dim RptFiles As Array
        ' Daily CSV is saved from the template sheets and the other types from the report book;
        ' the returned paths are collected and empty entries dropped.
        Dim RptFile As String = MakeReportCSVFileName(ReportType, WriteDate, Setting)

        If ReportType = EnumReportType.Daily Then
            RptFiles = Exl.SaveTempleteToCSV(RptFile, 1)
        Else
            RptFiles = Exl.SaveBookToCSV(RptFile, 1, False)
        End If

        Dim FilePathList As New List(Of String)
        If RptFiles Is Nothing = False Then
            For Each s As String In RptFiles
                If ModuleString.IsNullOrEmpty(s) Then Continue For
                FilePathList.Add(s)
            Next
        End If

        Return FilePathList
    End Function

    ''' <summary>
    ''' Joins SaveFolder with header + four-digit year (+ two-digit month for monthly, + two-digit
    ''' day for daily) + footer, e.g. month 3 contributes "03". No extension is added here.
    ''' </summary>
    Private Function MakeReportCSVFileName(ByVal ReportType As EnumReportType, ByVal d As Date, ByVal s As ClassOneReportSetting) As String
        Select Case ReportType
            Case EnumReportType.Yearly
                Return System.IO.Path.Combine(s.SaveFolder, s.FileNameHeader & d.Year.ToString("0000") & s.FileNameFooter)
            Case EnumReportType.Monthly
                Return System.IO.Path.Combine(s.SaveFolder, s.FileNameHeader & d.Year.ToString("0000") & d.Month.ToString("00") & s.FileNameFooter)
            Case Else
                Return System.IO.Path.Combine(s.SaveFolder, s.FileNameHeader & d.Year.ToString("0000") & d.Month.ToString("00") & d.Day.ToString("00") & s.FileNameFooter)
        End Select
    End Function

    ''' <summary>
    ''' Parses each template sheet, up to SheetCount, into a StructCellInfo grid the size of the
    ''' sheet's area and adds every channel it references to UsedMember. Returns Nothing only when
    ''' the template cannot be opened.
    ''' </summary>
    Private Function MakeCellInfo(ByVal UsedMember As List(Of ClassRecMember), ByVal AllMember As List(Of ClassRecMember), ByVal Exl As HiExcel.ClassExcel, ByVal TempleteFile As String, ByVal SheetCount As Integer) As List(Of StructCellInfo(,))
        Dim r As List(Of StructCellInfo(,))
        Dim ct As Integer
        Dim csArray As String(,)
        Dim Info As StructCellInfo(,)
        If Exl.OpenTemplete(TempleteFile) = False Then
            Return Nothing
        End If

        ct = Exl.GetTempleteSheetCount
        ' A requested count above the template's sheet count is clamped; a lower count limits
        ' which sheets are parsed.
        If SheetCount > ct Then
            SheetCount = ct
        End If

        r = New List(Of StructCellInfo(,))
        For ct = 1 To SheetCount
            csArray = TryCast(Exl.GetTempleteSheetArea(ct), String(,))
            ' A sheet that gives no string area gets a Nothing entry, so list index i still
            ' matches sheet number i+1 in the write routines, which skip Nothing.
            If csArray Is Nothing Then
                r.Add(CType(Nothing, StructCellInfo(,)))
            Else
                Info = New StructCellInfo(csArray.GetUpperBound(0), csArray.GetUpperBound(1)) {}
                ' Row pass first: a row tag is copied into the following empty cells of its row
                ' and marks them as waiting. A fresh holder per row keeps a tag from carrying into
                ' the next row, and strCell is passed ByVal, so csArray keeps the raw text for the
                ' column pass.
                For row As Integer = 0 To Info.GetUpperBound(0)
                    Dim fwc As StructCellInfo = New StructCellInfo 'fWaitingCross
                    For col As Integer = 0 To Info.GetUpperBound(1)
                        SetTypCellYoko(csArray(row, col), Info(row, col), fwc)
                    Next
                Next
                ' Column pass second: a header combines with every waiting cell further down its
                ' column, and waiting cells with no header above them become NA.
                For col As Integer = 0 To Info.GetUpperBound(1)
                    Dim fwc As StructCellInfo = New StructCellInfo
                    For row As Integer = 0 To Info.GetUpperBound(0)
                        SetTypCellTate(csArray(row, col), Info(row, col), fwc)
                    Next
                Next

                'キーに対応する測定CHをIDで検索し、
                'なければエラーセルにする。
                For r1 As Integer = 0 To Info.GetUpperBound(0)
                    ' Every cell with an ID is resolved against AllMember, including crossed cells
                    ' whose ID came from their column header. A found channel also stores its
                    ' newest date for the completeness checks in MakeWriteString and
                    ' MakeMeasString.
                    For c1 As Integer = 0 To Info.GetUpperBound(1)
                        Dim ID As String = Info(r1, c1).MemberID
                        Dim m As ClassRecMember

                        If ID Is Nothing Then Continue For
                        m = ClassRecMember.SearchRecMember(AllMember, ID)
                        ' An unknown ID turns the cell into StatusError, and MakeWriteString then
                        ' writes nothing there.
                        If Not m Is Nothing Then
                            Info(r1, c1).Member = m
                            Info(r1, c1).MemberNewestDate = m.GetNewestDate
                            ' Same sorted, duplicate-free insert as AddReportFileNameList, using
                            ' BinarySearch's complemented insertion point.
                            Dim index As Integer = UsedMember.BinarySearch(m)
                            If index < 0 Then '未登録の時だけ追加する
                                UsedMember.Insert(Not index, m)
                            End If
                        Else
                            'リストからMemberID=ID のメンバーが見つからなかった。
                            Info(r1, c1).CellType = CellType.StatusError
                        End If
                    Next
                Next
                r.Add(Info)
            End If
        Next
        ' The template is closed after parsing; the write routines open it again for each report
        ' date.
        Exl.CloseTemplete()
        Return r
    End Function

    '*****************************************************************************************************
    ' NAME:			Private Sub SetTypCellYoko(strCell As String, Info As StructCellInfo, HoldInfo As StructCellInfo)
    ' PARAMETERS:          strCell:                        対象となるセルの文字列
    '                      Info:                           設定するセル情報
    '                      HoldInfo:                       同じ行で直前に見つかった時刻・日付のセル情報
    ' RETURN:              
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   行方向にセルを見て、セルタイプを設定する
    '*****************************************************************************************************
    Private Sub SetTypCellYoko(ByVal strCell As String, ByRef Info As StructCellInfo, ByRef HoldInfo As StructCellInfo)
        Dim expnum As Integer
        Dim YearInt As Integer
        Dim dtmTime As Date
        Dim ID As String = Nothing
        Dim dayInt As Integer
        Dim MonthInt As Integer
        Dim DayNum As Integer
        Dim MonthNum As Integer
        Dim SecSpan As Integer
        Dim YearOnTimeTag As Boolean
        Dim ModeString As EnumOutMode = EnumOutMode.DefaultMode
        Dim MeasFound As Boolean

        ' An empty cell after a row tag copies the whole held row info and waits for the column
        ' pass. A non-empty cell that is not a tag stays NA but does not reset the held tag, so
        ' later empty cells still inherit it.
        If strCell = "" AndAlso HoldInfo.CellType <> CellType.NA Then
            Info = HoldInfo
            Info.fWaitingCross = True
            Exit Sub
        End If
        ' GetInsideStr strips "<<", ">>", spaces, unit and mode from the local copy; text that is
        ' not a tag ends here with the cell unchanged.
        If GetInsideStr(strCell, expnum, ModeString) = False Then Exit Sub

        ' MeasFound is always True, so each ElseIf tests one parser and the first that returns
        ' True wins. Order matters: "T<time>,<ID>" single values are tried before the bare time
        ' row tag, and "Date" and "MDate" before the day and month tags.
        MeasFound = True
        If MeasFound = GetTagComment(strCell, ID) Then
            Info.CellType = CellType.SingleModelComment
            Info.MemberID = ID
        ElseIf MeasFound = IsCellDate2(strCell, dayInt, YearInt) Then
            Info.CellType = CellType.SingleDailyDate
            Info.OffsDay = dayInt
            Info.OffsYear = YearInt

        ElseIf MeasFound = GetTagTimeAndRow2(strCell, dtmTime, ID, dayInt, YearInt) Then
            Info.CellType = CellType.SingleDailyMeas
            Info.WriteTime = dtmTime
            Info.MemberID = ID
            Info.OffsDay = dayInt
            Info.OffsYear = YearInt
            Info.MeasExpNum = expnum

        ElseIf MeasFound = IsCellMonth2(strCell, MonthInt, YearInt) Then
            Info.CellType = CellType.SingleMonthlyDate
            Info.WriteDay = 1
            Info.OffsMonth = MonthInt
            Info.OffsYear = YearInt

        ElseIf MeasFound = (String.Compare(strCell, "YDate", True) = 0) Then
            Info.CellType = CellType.SingleYearlyDate
            Info.WriteMonth = 1

            '複数出力処理
        ElseIf MeasFound = GetTagDate2(strCell, dtmTime, dayInt, YearInt, SecSpan, YearOnTimeTag) Then
            Info.CellType = CellType.R_DailyTime
            Info.WriteTime = dtmTime
            Info.OffsDay = dayInt
            Info.OffsYear = YearInt
            Info.SecSpan = SecSpan
            Info.OutYearOnTimeTag = YearOnTimeTag
        ElseIf MeasFound = GetTagDay2(strCell, DayNum, MonthInt, YearInt) Then
            Info.CellType = CellType.R_MonthlyDate
            Info.WriteDay = DayNum
            Info.OffsMonth = MonthInt
            Info.OffsYear = YearInt
        ElseIf MeasFound = GetTagMonth(strCell, MonthNum) Then
            Info.CellType = CellType.R_YearlyDate
            Info.WriteMonth = MonthNum
        End If

        ' Only the three row-tag types become the held row info. Single-cell tags do not, so empty
        ' cells after them keep inheriting any earlier row tag.
        Select Case Info.CellType
            Case CellType.R_DailyTime, CellType.R_MonthlyDate, CellType.R_YearlyDate
                HoldInfo = Info
        End Select

    End Sub

    ''' <summary>
    ''' Column pass. A header tag sets the cell's type and becomes the held header for the rest of
    ''' the column. A waiting empty cell takes the header's ID, mode and exponent and adds the
    ''' header's offsets, time and span to its own. For example, a time row tag of the kind
    ''' MakeDailyCells writes, crossed with a "&lt;ID&gt;,AVE" header, becomes DailyMeas with mode
    ''' Ave.
    ''' </summary>
    Private Sub SetTypCellTate(ByVal strCell As String, ByRef Info As StructCellInfo, ByRef HoldInfo As StructCellInfo)
        Dim MeasOutMode As EnumOutMode = EnumOutMode.DefaultMode

        Dim ID As String = Nothing
        Dim expnum As Integer
        Dim typ As CellType
        Dim dtmResult As Date
        Dim SecondSpan As Integer
        Dim MetaFound As Boolean

        ' Cells that are not tags, including empty ones, land here; only cells marked by the row
        ' pass are changed.
        If GetInsideStr(strCell, expnum, MeasOutMode) = False Then
            If Info.fWaitingCross Then
                Info.fWaitingCross = False
                ' With no header above it in the column, a waiting cell is dropped to NA, so
                ' nothing is written there.
                If HoldInfo.CellType = CellType.NA Then
                    Info.CellType = CellType.NA
                    Exit Sub
                End If
                ' The OR joins the row's status and time bits with the header's code; e.g. a
                ' monthly day row (36) under a MAXT header (1280) gives MonthlyMaxTime (1316).
                ' WriteTime ticks, offsets and spans are summed.
                Info.CellType = Info.CellType Or HoldInfo.CellType
                Info.WriteTime = Info.WriteTime.AddTicks(HoldInfo.WriteTime.Ticks)
                Info.OffsDay = Info.OffsDay + HoldInfo.OffsDay
                Info.OffsMonth = Info.OffsMonth + HoldInfo.OffsMonth
                Info.OffsYear = Info.OffsYear + HoldInfo.OffsYear
                Info.SecSpan = Info.SecSpan + HoldInfo.SecSpan
                ' ID, output mode and exponent come from the header alone, since row tags carry
                ' none.
                Info.MemberID = HoldInfo.MemberID
                Info.MeasOutMode = HoldInfo.MeasOutMode
                Info.MeasExpNum = HoldInfo.MeasExpNum
            End If
            Exit Sub
        End If

        ' MetaFound is always True, so the first parser that returns True wins. IDs must match the
        ' three hyphen-separated digit groups of the pattern. The MAX and MAXT forms differ in the
        ' digit that must follow "MAX" and in whether a comma is present.
        MetaFound = True
        If MetaFound = GetTagRow(strCell, ID) Then
            Info.CellType = CellType.D_Member
            Info.MemberID = ID
            Info.MeasOutMode = MeasOutMode
            Info.MeasExpNum = expnum
        ElseIf MetaFound = IsCellWeekDay(strCell) Then
            Info.CellType = CellType.D_Week
        ElseIf MetaFound = GetTagMaxVal(strCell, ID) Then
            Info.CellType = CellType.D_MaxMember
            Info.MemberID = ID
            Info.MeasOutMode = EnumOutMode.Max
            Info.MeasExpNum = expnum
        ElseIf MetaFound = GetMasDatabyIntvl(strCell, ID, SecondSpan) Then
            Info.CellType = CellType.D_MaxMemberI
            Info.MemberID = ID
            Info.SecSpan = SecondSpan
            Info.MeasOutMode = EnumOutMode.Max
            Info.MeasExpNum = expnum
        ElseIf MetaFound = GetTagMaxTime(strCell, ID) Then
            Info.CellType = CellType.D_MaxTime
            Info.MemberID = ID
            Info.MeasOutMode = EnumOutMode.Max
        ElseIf MetaFound = GetMaxTimeByIntvl(strCell, ID, SecondSpan) Then
            Info.CellType = CellType.D_MaxTimeI
            Info.MemberID = ID
            Info.SecSpan = SecondSpan
            Info.MeasOutMode = EnumOutMode.Max
        ElseIf MetaFound = GetTimeInstData(strCell, ID, dtmTime:=dtmResult) Then
            Info.CellType = CellType.D_AtTimeMember
            Info.MemberID = ID
            Info.WriteTime = dtmResult
            Info.MeasOutMode = MeasOutMode
            Info.MeasExpNum = expnum
        ElseIf MetaFound = GetTimeSpanData(strCell, ID, dtmTime:=dtmResult, SecSpan:=SecondSpan) Then
            Info.CellType = CellType.D_SpanMember
            Info.MemberID = ID
            Info.WriteTime = dtmResult
            Info.SecSpan = SecondSpan
            Info.MeasOutMode = MeasOutMode
            Info.MeasExpNum = expnum
        ElseIf MetaFound = GetOtherCellType(strCell, typ) Then
            Info.CellType = typ
        Else
            ' Any other tag, such as a row tag already typed by the row pass, leaves the cell as
            ' it is and does not change the held header.
            Exit Sub
        End If

        ' Only a matched header becomes the held info for the cells further down the column.
        HoldInfo = Info

    End Sub

#Region "特定セル文字列を定形文字列に変換、セル操作に必要なデータ型に変換するサブルーチン"
    '*****************************************************************************************************
    ' NAME:			Private Function GetInsideStr(TagStr As String, ExpNum As Integer, MeasOutMode As EnumOutMode) As Boolean
    ' PARAMETERS:          TagStr:                         対象となる文字列
    '                      ExpNum:                         指数（指定がなければ0）
    '                      MeasOutMode:                    出力モード(指定がなければ変更しない)
    ' RETURN:              <<～>>で囲まれた文字列ならTrue
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '	<<～>>の中から空白を除き、単位記号と出力モードの指定を取り出した残りの文字列をTagStrに返す。
    '*****************************************************************************************************
    Private Function GetInsideStr(ByRef TagStr As String, ByRef ExpNum As Integer,
                                 Optional ByRef MeasOutMode As EnumOutMode = EnumOutMode.DefaultMode) As Boolean
        Dim tmpstr() As String
        Dim temp As String
        Dim cnt As Integer
        Dim cnt2 As Integer

        ' ExpNum is cleared on every call, but MeasOutMode changes only when a mode word appears,
        ' so callers preset it to DefaultMode.
        ExpNum = 0
        '「<<　>>」で囲まれていない時は抜ける。
        If (Not TagStr Like "<<*>>") Then Return False

        'Str から空白を消す
        TagStr = TagStr.Replace(" ", "")

        ' With spaces removed, "<<>>" has length 4, so an empty or all-space tag does not count as
        ' a tag.
        If TagStr.Length = 4 Then Return False '中身がない

        ' Mid from position 3 with length n-4 drops the two leading and two trailing characters.
        TagStr = Mid(TagStr, 3, TagStr.Length - 4)
        tmpstr = Split(TagStr, ",")

        ' The loop starts at index 1, so the first comma field is never read as a unit or mode.
        ' For example "<<X, k, AVE>>" becomes "X,k,AVE", sets ExpNum to -3 and the mode to Ave,
        ' and TagStr comes back as "X".
        For cnt = 1 To tmpstr.GetUpperBound(0)
            For cnt2 = 0 To EngStr.GetUpperBound(0)
                If tmpstr(cnt) = EngStr(cnt2) Then
                    ExpNum = ExpArray(cnt2)
                    tmpstr(cnt) = String.Empty
                    Exit For
                End If
            Next cnt2

            temp = tmpstr(cnt).ToUpper

            For cnt2 = 0 To ModeStr.GetUpperBound(0)
                If temp = ModeStr(cnt2) Then
                    MeasOutMode = ModeVal(cnt2)
                    tmpstr(cnt) = String.Empty
                    Exit For
                End If
            Next cnt2
        Next cnt

        ' The remaining non-empty fields are rejoined with commas; if none remain TagStr is
        ' Nothing, and True is still returned.
        TagStr = Nothing
        For cnt = 0 To tmpstr.GetUpperBound(0)
            If ModuleString.IsNullOrEmpty(tmpstr(cnt)) Then Continue For
            If TagStr IsNot Nothing Then
                TagStr = TagStr & ","
            End If
            TagStr = TagStr & tmpstr(cnt)
        Next cnt

        Return True

    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function IsCellDate2(strTemp As String, intPrevDay As Integer, intPrevYear As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      intPrevDay:                     何日前か(I指定)
    '                      intPrevYear:                    何年前か(Y指定)
    ' RETURN:              Date, Date,I日, Date,Y年 の場合True
    '*****************************************************************************************************
    Private Function IsCellDate2(ByRef strTemp As String, ByRef intPrevDay As Integer, ByRef intPrevYear As Integer) As Boolean
        Dim b As Integer
        Dim s As String
        Dim fResult As Boolean = False

        intPrevDay = 0
        intPrevYear = 0
        ' The prefix is matched on the lower-cased text. Mid from b+2 skips the comma and the
        ' letter, so "Date,I1" gives a one-day offset. Non-numeric text returns False, and CShort
        ' accepts only values in the Short range.
        If LCase(strTemp) Like "date,i*" Then
            b = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, b + 2)
            If Not IsNumeric(s) Then Exit Function
            intPrevDay = CShort(s)
            fResult = True
        ElseIf LCase(strTemp) Like "date,y*" Then
            b = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, b + 2)
            If Not IsNumeric(s) Then Exit Function
            intPrevYear = CShort(s)
            fResult = True
        Else
            ' Without an offset, only the exact word "date" in any case matches.
            fResult = IsCellDate(strTemp)
        End If

        Return fResult

    End Function

    Private Function IsCellDate(ByRef strTemp As String) As Boolean
        IsCellDate = False
        If LCase(strTemp) = "date" Then IsCellDate = True
    End Function

    '*****************************************************************************************************
    ' NAME:			Private Function GetTagTimeAndRow2(strTemp As String, dateResult As Date, strRow As String, intPrevDay As Integer, intPrevYear As Integer) As Boolean
    ' PARAMETERS:          strTemp                         対象となる文字列
    '                      dateResult:                     取得した時刻
    '                      strRow:                         取得した測定CHのID
    '                      intPrevDay:                     何日前か(I指定)
    '                      intPrevYear:                    何年前か(Y指定)
    ' RETURN:              T時刻,ID / T時刻,I日,ID / T時刻,Y年,ID の場合True
    '*****************************************************************************************************
    Private Function GetTagTimeAndRow2(ByRef strTemp As String, ByRef dateResult As Date, ByRef strRow As String, ByRef intPrevDay As Integer, ByRef intPrevYear As Integer) As Boolean
        Dim a As Integer, b As Integer
        Dim s1 As String, s2 As String, s3 As String
        Dim tmpstr As String

        intPrevDay = 0
        intPrevYear = 0
        ' The first and last commas split "T<time>,I<n>,<ID>" into three parts. The outer two are
        ' rejoined and parsed as a plain "T<time>,<ID>" tag, and the middle one gives the day
        ' offset; the Y branch does the same for a year offset.
        If UCase(strTemp) Like "T*,I*,##*-##*-##*" Then
            a = InStr(strTemp, ",", CompareMethod.Binary)
            b = InStrRev(strTemp, ",")
            s1 = Mid(strTemp, 1, a - 1)
            s2 = Mid(strTemp, a + 1, b - a - 1)
            s3 = Mid(strTemp, b + 1)
            tmpstr = s1 & "," & s3
            If GetTagTimeAndRow(tmpstr, dateResult, strRow) = False Then Exit Function
            tmpstr = s2
            If UCase(Left(tmpstr, 1)) <> "I" Then Exit Function
            If Not IsNumeric(Mid(tmpstr, 2)) Then Exit Function
            intPrevDay = CShort(Mid(tmpstr, 2))
        ElseIf UCase(strTemp) Like "T*,Y*,##*-##*-##*" Then
            a = InStr(strTemp, ",", CompareMethod.Binary)
            b = InStrRev(strTemp, ",")
            s1 = Mid(strTemp, 1, a - 1)
            s2 = Mid(strTemp, a + 1, b - a - 1)
            s3 = Mid(strTemp, b + 1)
            tmpstr = s1 & "," & s3
            If GetTagTimeAndRow(tmpstr, dateResult, strRow) = False Then Exit Function
            tmpstr = s2
            If UCase(Left(tmpstr, 1)) <> "Y" Then Exit Function
            If Not IsNumeric(Mid(tmpstr, 2)) Then Exit Function
            intPrevYear = CShort(Mid(tmpstr, 2))
        Else
            ' Without a middle field, the whole text must be a "T<time>,<ID>" tag.
            If GetTagTimeAndRow(strTemp, dateResult, strRow) = False Then Exit Function
        End If

        Return True

    End Function

    Private Function GetTagTimeAndRow(ByRef strTemp As String, ByRef dateResult As Date, ByRef strRow As String, Optional ByRef SecSpan As Integer = 0) As Boolean
        Dim b() As String
        'dateResultに時刻を、strRowにIDを格納する
        GetTagTimeAndRow = False

        ' Requires "T", then a comma and an ID; only the first two comma fields are used.
        ' GetTagDate parses the time part, and SecSpan is passed through to it.
        If Not UCase(strTemp) Like "T*,##*-##*-##*" Then Exit Function
        b = Split(strTemp, ",")
        If GetTagDate(b(0), dateResult, SecSpan) = False Then Exit Function

        strRow = b(1)

        GetTagTimeAndRow = True
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetTagRow(strTemp As String, strRow As String) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      strRow:                         取得した測定CHのID
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、測定CHのIDかどうかをチェックする
    '	'<<1-01-01>> の場合、True
    '*****************************************************************************************************
    Private Function GetTagRow(ByRef strTemp As String, ByRef strRow As String) As Boolean
        GetTagRow = False

        ' The whole body must match the ID pattern, and it is returned unchanged as the ID.
        If Not strTemp Like "##*-##*-##*" Then Exit Function

        strRow = strTemp
        GetTagRow = True
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetTagDate2(strTemp As String, dtmLast As Date, intPrevDay As Integer, intPrevYear As Integer, lngMeasLong As Integer, fOutYear As Boolean) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      dtmLast:                        取得した時刻
    '                      intPrevDay:                     何日前か(I指定)(指定がなければ０)
    '                      intPrevYear:                    何年前か(Y指定)(指定がなければ０)
    '                      lngMeasLong:                    セル内の測定データの時間範囲
    '                      fOutYear:                       ,YEAR指定があればTrue
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、時刻タグである場合にタグから得られる時刻とオフセット値を取得する
    '	'<<T1,I1>>の場合、True
    '*****************************************************************************************************
    Private Function GetTagDate2(ByVal strTemp As String, ByRef dtmLast As Date,
                                 ByRef intPrevDay As Integer, ByRef intPrevYear As Integer,
                                 Optional ByRef lngMeasLong As Integer = 0, Optional ByRef fOutYear As Boolean = False) As Boolean
        Dim a As Integer
        Dim s As String


        '***  Default  ***
        GetTagDate2 = False
        intPrevDay = 0
        intPrevYear = 0
        fOutYear = False

        ' Upper-casing first lets ",year" match in any case; the five characters removed are
        ' ",YEAR".
        strTemp = strTemp.ToUpper
        If strTemp Like "*,YEAR" Then
            fOutYear = True
            strTemp = Left(strTemp, Len(strTemp) - 5)
        End If
        ' "T<time>,I<n>" gives a day offset and "T<time>,Y<n>" a year offset. The first comma
        ' separates the time from the offset, and the rest after the letter must be numeric.
        If strTemp Like "T*,I*" Then
            a = InStr(strTemp, ",")
            s = Mid(strTemp, 1, a - 1)
            If GetTagDate(s, dtmLast, lngMeasLong) = False Then Exit Function

            s = Mid(strTemp, a + 1)
            If UCase(Left(s, 1)) <> "I" Then Exit Function
            If Not IsNumeric(Mid(s, 2)) Then Exit Function
            intPrevDay = CShort(Mid(s, 2))
        ElseIf strTemp Like "T*,Y*" Then
            a = InStr(strTemp, ",")
            s = Mid(strTemp, 1, a - 1)
            If GetTagDate(s, dtmLast, lngMeasLong) = False Then Exit Function

            s = Mid(strTemp, a + 1)
            If UCase(Left(s, 1)) <> "Y" Then Exit Function
            If Not IsNumeric(Mid(s, 2)) Then Exit Function
            intPrevYear = CShort(Mid(s, 2))
        Else

            ' A plain time tag leaves both offsets at 0; lngMeasLong receives what GetTagDate
            ' reports.
            If GetTagDate(strTemp, dtmLast, lngMeasLong) = False Then Exit Function
        End If

        Return True

    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function IsCellMonth2(strTemp As String, intPrevMonth As Integer, intPrevYear As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      intPrevMonth:                   何ヶ月前か(I指定)(指定がなければ０)
    '                      intPrevYear:                    何年前か(Y指定)(指定がなければ０)
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、月報の年月のタグかどうかをチェックする
    '	'<<MDate,I1>> の場合、True
    '*****************************************************************************************************
    Private Function IsCellMonth2(ByRef strTemp As String, ByRef intPrevMonth As Integer, ByRef intPrevYear As Integer) As Boolean
        Dim b As Integer
        Dim s As String
        Dim fResult As Boolean = False

        intPrevMonth = 0
        intPrevYear = 0
        ' Same scheme as IsCellDate2: "MDate,I<n>" gives a month offset and "MDate,Y<n>" a year
        ' offset; the bare word is checked last.
        If LCase(strTemp) Like "mdate,i*" Then
            b = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, b + 2)
            If Not IsNumeric(s) Then Exit Function
            intPrevMonth = CShort(s)
            fResult = True
        ElseIf LCase(strTemp) Like "mdate,y*" Then
            b = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, b + 2)
            If Not IsNumeric(s) Then Exit Function
            intPrevYear = CShort(s)
            fResult = True
        Else
            fResult = IsCellMonth(strTemp)
        End If

        Return fResult

    End Function

    Private Function IsCellMonth(ByRef strTemp As String) As Boolean
        IsCellMonth = False
        If LCase(strTemp) = "mdate" Then IsCellMonth = True
    End Function

    Private Function IsCellWeekDay(ByRef strTemp As String) As Boolean
        IsCellWeekDay = False
        If UCase(strTemp) = "W" Then IsCellWeekDay = True
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetTagDay2(strTemp As String, intDay As Integer, intPrevMonth As Integer, intPrevYear As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      intDay:                         取得した日
    '                      intPrevMonth:                   何ヶ月前か(I指定)(指定がなければ０)
    '                      intPrevYear:                    何年前か(Y指定)(指定がなければ０)
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、日のタグならば、必要な情報をそのタグから取り出す
    '	'<<D1,I1>>でTrue
    '*****************************************************************************************************
    Private Function GetTagDay2(ByRef strTemp As String, ByRef intDay As Integer, ByRef intPrevMonth As Integer, ByRef intPrevYear As Integer) As Boolean
        Dim a As Integer
        Dim s As String

        '***  Default  ***
        GetTagDay2 = False
        intPrevMonth = 0
        intPrevYear = 0

        If UCase(strTemp) Like "D*,I*" Then
            a = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, 1, a - 1)
            If GetTagDay(s, intDay) = False Then Exit Function

            s = Mid(strTemp, a + 1)
            If UCase(Left(s, 1)) <> "I" Then Exit Function
            If Not IsNumeric(Mid(s, 2)) Then Exit Function
            intPrevMonth = CShort(Mid(s, 2))
        ElseIf UCase(strTemp) Like "D*,Y*" Then
            a = InStr(strTemp, ",", CompareMethod.Binary)
            s = Mid(strTemp, 1, a - 1)
            If GetTagDay(s, intDay) = False Then Exit Function

            s = Mid(strTemp, a + 1)
            If UCase(Left(s, 1)) <> "Y" Then Exit Function
            If Not IsNumeric(Mid(s, 2)) Then Exit Function
            intPrevYear = CShort(Mid(s, 2))
        Else

            If GetTagDay(strTemp, intDay) = False Then Exit Function
        End If

        Return True
    End Function

    Private Function GetTagDay(ByRef strTemp As String, ByRef intDay As Integer) As Boolean
        GetTagDay = False

        ' "D" followed by a number. The day is not range-checked here; CalcWriteDate later catches
        ' days past the month end and the cell becomes "=".
        If UCase(Left(strTemp, 1)) = "D" And IsNumeric(Mid(strTemp, 2)) Then
            intDay = CShort(Mid(strTemp, 2))
            GetTagDay = True
        End If
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetTagMonth(strTemp As String, Month As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      Month:                          取得した月
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、Monthタグであるか調べる
    '   M1～M12の場合True
    '*****************************************************************************************************
    Private Function GetTagMonth(ByRef strTemp As String, ByRef Month As Integer) As Boolean
        Dim f As Boolean

        ' Accepts "M" plus a number from 1 to 12. Month is assigned before the range check, so
        ' "M13" leaves 13 in the argument while returning False.
        f = (UCase(Left(strTemp, 1)) = "M") AndAlso IsNumeric(Mid(strTemp, 2))

        If f Then
            Month = CShort(Mid(strTemp, 2))
            Return 1 <= Month AndAlso Month <= 12
        Else
            Return False
        End If
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetTagComment(strTemp As String, strRow As String) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      strRow:                         取得されたID
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、Commentタグならば,IDを抜き出す
    '	'C1-01-01'の場合、'1-01-01'が抜き出される
    '*****************************************************************************************************
    Private Function GetTagComment(ByRef strTemp As String, ByRef strRow As String) As Boolean

        GetTagComment = False
        ' "C" followed by an ID; Mid from 2 drops the letter.
        If UCase(strTemp) Like "C##*-##*-##*" Then
            strRow = Mid(strTemp, 2)
            GetTagComment = True
        End If

    End Function

    Private Function GetTagMaxVal(ByRef strTemp As String, ByRef strID As String) As Boolean

        GetTagMaxVal = False
        ' "MAX" directly followed by the ID digits and no comma; Mid from 4 removes the three
        ' letters. With a comma the tag is left to the interval form.
        If UCase(strTemp) Like "MAX##*-##*-##*" And InStr(strTemp, ",", CompareMethod.Binary) = 0 Then
            strID = Mid(strTemp, 4)
            GetTagMaxVal = True
        End If

    End Function

    Private Function GetTagMaxTime(ByRef strTemp As String, ByRef strID As String) As Boolean
        GetTagMaxTime = False
        If UCase(strTemp) Like "MAXT##*-##*-##*" And (InStr(strTemp, ",", CompareMethod.Binary) = 0) Then
            strID = Mid(strTemp, 5)
            GetTagMaxTime = True
        End If
    End Function
    '*****************************************************************************************************
    ' NAME:			Private Function GetMasDatabyIntvl(strTemp As String, strID As String, Minute As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      strID:                          取得されたID
    '                      Minute:                         指定された間隔(分)を秒にした値
    ' RETURN:              True                            指定子が発見された
    '                      False                           NOTAG
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   セルの中が、指定間隔ごとの最大値タグである場合、必要な情報を取得する。
    '   'Max1-01-01,15の場合
    '   strID = "1-01-01"  Minute = 900が取得される
    '*****************************************************************************************************
    Private Function GetMasDatabyIntvl(ByRef strTemp As String, ByRef strID As String, ByRef Minute As Integer) As Boolean
        Dim s() As String

        GetMasDatabyIntvl = False

        ' The number after the comma is in minutes and converted to seconds, e.g. 15 gives 900;
        ' zero is rejected because it would give no interval.
        If Not UCase(strTemp) Like "MAX##*-##*-##*,*" Then Exit Function
        s = Split(strTemp, ",")
        ' strID is set before the numeric check, so it may change even when False is returned.
        strID = Mid(s(0), 4)

        If Not IsNumeric(s(1)) Then Exit Function

        Minute = CShort(s(1)) * 60

        If Minute = 0 Then Exit Function

        GetMasDatabyIntvl = True
    End Function

    Private Function GetMaxTimeByIntvl(ByRef strTemp As String, ByRef strID As String, ByRef Minute As Integer) As Boolean
        Dim s() As String

        GetMaxTimeByIntvl = False

        ' Same as the MAX interval form, with "MAXT" and the ID starting at character 5.
        If Not UCase(strTemp) Like "MAXT##*-##*-##*,*" Then Exit Function
        s = Split(strTemp, ",")
        strID = Mid(s(0), 5)

        If Not IsNumeric(s(1)) Then Exit Function

        Minute = CShort(s(1)) * 60

        If Minute = 0 Then Exit Function

        GetMaxTimeByIntvl = True
    End Function

    Private Function GetTimeInstData(ByRef strTemp As String, ByRef strID As String, ByRef dtmTime As Date) As Boolean
        GetTimeInstData = False

        ' Mid from 2 drops the "A", leaving a "T<time>,<ID>" tag.
        If Not UCase(strTemp) Like "AT*,##*-##*-##*" Then Exit Function
        Return GetTagTimeAndRow(Mid(strTemp, 2), dtmTime, strID)
    End Function

    Private Function GetTimeSpanData(ByVal strTemp As String, ByRef strID As String, ByRef dtmTime As Date, ByRef SecSpan As Integer) As Boolean
        ' Mid from 5 drops "SPAN", and the remaining "T..." part supplies the time, the ID and,
        ' through GetTagTimeAndRow, the span.
        If Not UCase(strTemp) Like "SPANT*,##*-##*-##*" Then Return False
        Return GetTagTimeAndRow(Mid(strTemp, 5), dtmTime, strID, SecSpan)
    End Function

    Private Shared Function GetOtherCellType(ByVal strTemp As String, ByRef CellType As CellType) As Boolean
        Dim maxint As Integer
        Dim cnt As Integer

        ' Whole-word match after upper-casing, so "Hour" and "HOUR" name the same header.
        strTemp = strTemp.ToUpper

        maxint = StrArray.GetUpperBound(0)
        For cnt = 0 To maxint
            If String.Compare(strTemp, StrArray(cnt), False) = 0 Then
                CellType = TypeArray(cnt)
                Return True
            End If
        Next cnt

        Return False

    End Function
#End Region

#Region "Excelのcallを管理する検査をとおったデータによって決定されたCELLTYPEで書込みをする"

    '*****************************************************************************************************
    ' NAME:			Private Function WriteDataDaily(Exl As HiExcel.ClassExcel, CellInfoList As List(Of StructCellInfo(,)), ReportDate As Date, fAutoFit As Boolean) As Boolean
    ' PARAMETERS:          Exl:                            Excelの参照
    '                      CellInfoList:                   日報のテンプレート(Excelシート単位のリスト)
    '                      ReportDate:                     レポートの日付け
    '                      fAutoFit:                       自動セルフィットの指定
    ' RETURN:              常にFalse
    '*****************************************************************************************************
    Private Function WriteDataDaily(ByVal Exl As HiExcel.ClassExcel, ByVal CellInfoList As List(Of StructCellInfo(,)),
                                    ByVal ReportDate As Date, ByVal fAutoFit As Boolean) As Boolean

        Dim sa As String(,)
        Dim CellInfo As StructCellInfo(,)
        ' Builds one string array per sheet, the same size as the template grid, with NA cells
        ' left as Nothing. The whole array goes to template sheet i+1 in one call, which stays
        ' aligned because Nothing placeholders keep their index.
        For i As Integer = 0 To CellInfoList.Count - 1
            CellInfo = CellInfoList(i)
            If CellInfo Is Nothing Then
                Continue For
            End If
            sa = New String(CellInfo.GetUpperBound(0), CellInfo.GetUpperBound(1)) {}
            For r As Integer = 0 To CellInfo.GetUpperBound(0)
                For c As Integer = 0 To CellInfo.GetUpperBound(1)
                    If CellInfo(r, c).CellType = CellType.NA Then Continue For
                    sa(r, c) = MakeWriteString(ReportDate, CellInfo(r, c))
                Next
            Next
            Exl.WriteTempleteAllCell(i + 1, sa)
            If fAutoFit Then
                Exl.SetTempleteColumnAutoFit(i + 1)
            End If
        Next

        Return False
    End Function

    '*****************************************************************************************************
    ' NAME:			Private Function WriteDataMonthly(Exl As HiExcel.ClassExcel, CellInfoList As List(Of StructCellInfo(,)), ReportDate As Date, fAutoFit As Boolean, fFastWriting As Boolean) As Boolean
    ' PARAMETERS:          Exl:                            Excelの参照
    '                      CellInfoList:                   月報のテンプレート(Excelシート単位のリスト)
    '                      ReportDate:                     レポートの日付け
    '                      fAutoFit:                       自動セルフィットの指定
    '                      fFastWriting:                   書込み済みのセルを書き込まない
    ' RETURN:              常にFalse
    '*****************************************************************************************************
    Private Function WriteDataMonthly(ByVal Exl As HiExcel.ClassExcel, ByVal CellInfoList As List(Of StructCellInfo(,)), ByVal ReportDate As Date, ByVal fAutoFit As Boolean, ByVal fFastWriting As Boolean) As Boolean

        Dim sa As String(,)
        Dim CellInfo As StructCellInfo(,)
        For i As Integer = 0 To CellInfoList.Count - 1
            CellInfo = CellInfoList(i)
            If CellInfo Is Nothing Then
                Continue For
            End If
            sa = New String(CellInfo.GetUpperBound(0), CellInfo.GetUpperBound(1)) {}
            Dim SheetName As String = MakeSheetName(EnumReportType.Monthly, ReportDate, i + 1)
            ' In fast mode, cells already filled in the report sheet are marked with a tab. A
            ' Nothing string equals String.Empty in VB, so Case String.Empty catches every
            ' unmarked cell and computes it, while marked cells are blanked before the array is
            ' written.
            If fFastWriting Then SetNotWriteCell(Exl, SheetName, sa, CellInfo)
            For r As Integer = 0 To CellInfo.GetUpperBound(0)
                For c As Integer = 0 To CellInfo.GetUpperBound(1)
                    If CellInfo(r, c).CellType = CellType.NA Then Continue For
                    Select Case sa(r, c)
                        Case vbTab '書込み済みのセルは上書きしない
                            sa(r, c) = String.Empty
                        Case String.Empty
                            sa(r, c) = MakeWriteString(ReportDate, CellInfo(r, c))
                    End Select
                Next
            Next
            ' Writes go to the report-book sheet of that name, not the template, and the sheet is
            ' then moved to the end of the book.
            Exl.WriteReportAllCell(SheetName, sa)
            If fAutoFit Then
                Exl.SetReportColumnAutoFit(SheetName)
            End If
            Exl.MoveReportSheetToEnd(SheetName)
        Next
    End Function

    Private Sub SetNotWriteCell(ByVal Exl As HiExcel.ClassExcel, ByVal SheetName As String, ByVal Cells As String(,), ByVal Info As StructCellInfo(,))
        ' Reads the sheet's current content. The loop bounds take the smaller of the two arrays in
        ' each dimension, and template NA cells are never marked.
        Dim bks As String(,) = TryCast(Exl.GetReportSheetArea(SheetName), String(,))
        If bks Is Nothing = False Then
            Dim rs As Integer = bks.GetUpperBound(0)
            Dim cs As Integer = bks.GetUpperBound(1)
            If rs > Cells.GetUpperBound(0) Then rs = Cells.GetUpperBound(0)
            If cs > Cells.GetUpperBound(1) Then cs = Cells.GetUpperBound(1)
            For r As Integer = 0 To rs
                For c As Integer = 0 To cs
                    If Info(r, c).CellType = CellType.NA Then Continue For
                    ' A Nothing entry read from the sheet also counts as empty here.
                    If bks(r, c) <> String.Empty Then
                        Cells(r, c) = vbTab
                    End If
                Next
            Next
        End If
    End Sub

    '*****************************************************************************************************
    ' NAME:			Private Sub WriteDataYearly(Exl As HiExcel.ClassExcel, Reader As IDataReader, UsedMember As List(Of ClassRecMember), CellInfoList As List(Of StructCellInfo(,)), ReportDate As Date, fAutoFit As Boolean, fFastWriting As Boolean)
    ' PARAMETERS:          Exl:                            Excelの参照
    '                      Reader:                         データの読み込み
    '                      UsedMember:                     書き込み対象になる測定チャンネルのリスト
    '                      CellInfoList:                   年報のテンプレート(Excelシート単位のリスト)
    '                      ReportDate:                     レポートの日付け
    '                      fAutoFit:                       自動セルフィットの指定
    '                      fFastWriting:                   書込み済みのセルを書き込まない
    '*****************************************************************************************************
    Private Sub WriteDataYearly(ByVal Exl As HiExcel.ClassExcel, ByVal Reader As IDataReader, ByVal UsedMember As List(Of ClassRecMember), ByVal CellInfoList As List(Of StructCellInfo(,)), ByVal ReportDate As Date, ByVal fAutoFit As Boolean, ByVal fFastWriting As Boolean)
        Dim sa As String(,)
        Dim CellInfo As StructCellInfo(,)
        For i As Integer = 0 To CellInfoList.Count - 1
            CellInfo = CellInfoList(i)
            If CellInfo Is Nothing Then
                Continue For
            End If
            sa = New String(CellInfo.GetUpperBound(0), CellInfo.GetUpperBound(1)) {}
            Dim SheetName As String = MakeSheetName(EnumReportType.Yearly, ReportDate, i + 1)
            If fFastWriting Then SetNotWriteCell(Exl, SheetName, sa, CellInfo)
            For r As Integer = 0 To CellInfo.GetUpperBound(0)
                ' Cancel is checked per row, and the method returns before the sheet is written,
                ' so a cancelled sheet keeps its earlier content.
                If IsCancel Then
                    Return
                End If

                ' Each row starts with reader data cleared and fresh measurement data for every
                ' used channel; a row's cells each cover a month of data.
                Reader.ClearData()
                For Each m As ClassRecMember In UsedMember
                    m.CreateMeasData()
                Next

                For c As Integer = 0 To CellInfo.GetUpperBound(1)
                    If CellInfo(r, c).CellType = CellType.NA Then Continue For
                    Select Case sa(r, c)
                        Case vbTab '書込み済みのセルは上書きしない
                            sa(r, c) = String.Empty
                        Case String.Empty
                            ' Progress is reported for every computed cell.
                            EventMessage("年報を作成中...   Sheet" & (i + 1).ToString & " Cell(" + r.ToString + "," + c.ToString + ")")
                            sa(r, c) = MakeWriteString(ReportDate, CellInfo(r, c))
                    End Select
                Next
            Next
            Exl.WriteReportAllCell(SheetName, sa)
            If (fAutoFit) Then
                Exl.SetReportColumnAutoFit(SheetName)
            End If
        Next
    End Sub

    '*****************************************************************************************************
    ' NAME:			Private Function MakeWriteString(ByVal ReportDate As Date, ByVal Info As StructCellInfo) As String
    ' PARAMETERS:          ReportDate:                     レポートの日付け
    '                      Info:                           Excelセルタイプ毎の情報
    ' RETURN:              セルに書き込む文字列
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    '   情報CellInfoから日時を計算し、セルに書き込む文字列を返す。
    '*****************************************************************************************************
    Private Function MakeWriteString(ByVal ReportDate As Date, ByRef Info As StructCellInfo) As String
        Dim WriteDate As Date = CalcWriteDate(ReportDate, Info)

        ' CalcWriteDate returns Nothing for a date that no longer exists after the offsets; day
        ' rows then write "=" and every other type writes nothing.
        If WriteDate = Nothing Then
            If Info.CellType = CellType.R_MonthlyDate Then
                Return "="
            Else
                Return Nothing
            End If
        End If

        Select Case Info.CellType
            Case CellType.SingleModelComment
                Return Info.Member.ModelComment
            Case CellType.SingleDailyDate, CellType.SingleMonthlyDate, CellType.SingleYearlyDate
                Return WriteDate.ToString(ModuleString.getDateFormat(True, True, True, False, "/", False))
            Case CellType.R_DailyTime
                ' With the boundary flag set, the label shows the interval's start: a row time of
                ' 01:00 with a 3600-second span prints 00:00:00. Tags with ",Year" print the
                ' two-digit year instead.
                If IsTopContainLastNotContain Then
                    If Info.SecSpan <> 0 Then
                        WriteDate = WriteDate.AddSeconds(-Info.SecSpan)
                    End If
                    If Info.OutYearOnTimeTag Then
                        Return WriteDate.ToString("yy")
                    Else
                        Return WriteDate.ToString("HH:mm:ss")
                    End If
                Else
                    If Info.OutYearOnTimeTag Then
                        Return WriteDate.ToString("yy")
                    Else
                        ' WriteTime counts from the first day of year 1, so a row time of 24:00
                        ' has Day 2 and prints "24:00:00" instead of the next day's "00:00:00".
                        If Info.WriteTime.Day = 2 Then
                            Return "24:00:00"
                        Else
                            Return WriteDate.ToString("HH:mm:ss")
                        End If
                    End If
                End If

            ' Day rows print the day number and month rows the month number of the computed date.
            Case CellType.R_MonthlyDate
                Return CStr(WriteDate.Day)
            Case CellType.R_YearlyDate
                Return CStr(WriteDate.Month)

            ' Bare headers print a caption: the channel comment for value columns, and resource
            ' text for maximum, time and weekday columns.
            Case CellType.D_Member, CellType.D_AtTimeMember
                Return Info.Member.Comment
            Case CellType.D_MaxMember, CellType.D_MaxMemberI
                Return Res_ClassExcelReport.Res_Maximum
            Case CellType.D_MaxTime, CellType.D_MaxTimeI
                Return Res_ClassExcelReport.Res_OccurrenceTime
            Case CellType.D_Week
                Return Res_ClassExcelReport.Res_Week
            ' "ddd" gives the abbreviated weekday name of the current culture.
            Case CellType.MonthlyWeek
                Return WriteDate.ToString("ddd")
            Case CellType.D_SpanMember
                ' Span headers show their window, e.g. a time of 12:00 with a 1800-second span
                ' prints "11:30-12:00".
                Return WriteDate.AddSeconds(-Info.SecSpan).ToString("HH:mm") + "-" + WriteDate.ToString("HH:mm")

            ' Instant values use a span of 0; an empty result is written as "=".
            Case CellType.SingleDailyMeas, CellType.MonthlyAtTimeMeas
                Dim RetString As String = MakeMeasString(WriteDate, 0, Info)
                If RetString = Nothing Then RetString = "="
                Return RetString
            ' DailyMeas uses the summed span of the row tag and header; MonthlySpanMeas uses the
            ' span from the "SPANT" header.
            Case CellType.DailyMeas, CellType.MonthlySpanMeas
                Return MakeMeasString(WriteDate, Info.SecSpan, Info)
            ' Monthly day values start one second after midnight: WriteDate + 1 s with 86400 s
            ' covers 00:00:01 through 24:00:00 of that day in MakeMeasString.
            Case CellType.MonthlyMeas, CellType.MonthlyMaxMeas
                Return MakeMeasString(WriteDate.AddSeconds(1), 86400, Info, False)
            Case CellType.MonthlyMaxTime
                Return MakeMeasString(WriteDate.AddSeconds(1), 86400, Info, True)
            ' A yearly month cell covers one calendar month, e.g. 31 days gives 2,678,400 seconds;
            ' a month whose end is after the channel's newest date writes nothing.
            Case CellType.YearlyMeas, CellType.YearlyMaxMeas, CellType.YearlyMaxTime
                Dim fMaxTime As Boolean = (Info.CellType = CellType.YearlyMaxTime)
                Dim StartTime As Date
                Dim NextMonth As Date

                StartTime = WriteDate.AddSeconds(1)
                NextMonth = WriteDate.AddMonths(1)
                If NextMonth > Info.MemberNewestDate Then
                    Return Nothing
                End If
                Return MakeMeasString(StartTime, CInt((NextMonth - WriteDate).Ticks \ TimeSpan.TicksPerSecond), Info, fMaxTime)
            ' Interval-maximum cells are skipped for days on or after the channel's newest date.
            Case CellType.MonthlyMaxMeasI, CellType.MonthlyMaxTimeI
                If WriteDate >= Info.MemberNewestDate Then
                    Return Nothing
                End If
                Return MakeMeasStringIntervalMax(WriteDate, Info, Info.CellType = CellType.MonthlyMaxTimeI)

            Case CellType.D_Year
                Return Res_ClassExcelReport.Res_Year
            Case CellType.D_Month
                Return Res_ClassExcelReport.Res_Month
            Case CellType.D_Day
                Return Res_ClassExcelReport.Res_Day
            Case CellType.D_Hour
                Return Res_ClassExcelReport.Res_Hour
            Case CellType.D_Minute
                Return Res_ClassExcelReport.Res_Minute
            Case CellType.D_Second
                Return Res_ClassExcelReport.Res_Second

            ' Remaining types: the date-component crossings, shifted back by the span when the
            ' boundary flag is set, then one component each; any other combination writes nothing.
            Case Else
                If IsTopContainLastNotContain AndAlso Info.SecSpan <> 0 Then
                    WriteDate = WriteDate.AddSeconds(-Info.SecSpan)
                End If
                Select Case Info.CellType
                    Case CellType.DailyYear
                        ' The custom format "00" sets only a minimum width, so a four-digit year
                        ' prints in full.
                        Return WriteDate.Year.ToString("00")
                    Case CellType.DailyMonth
                        Return WriteDate.Month.ToString("00")
                    Case CellType.DailyDay
                        Return WriteDate.Day.ToString("00")
                    Case CellType.DailyHour
                        Return WriteDate.Hour.ToString("00")
                    Case CellType.DailyMinute
                        Return WriteDate.Minute.ToString("00")
                    Case CellType.DailySecond
                        Return WriteDate.Second.ToString("00")
                    Case Else
                        Return Nothing
                End Select
        End Select

    End Function

    '*****************************************************************************************************
    ' NAME:			Private Function CalcWriteDate(ByVal ReportDate As Date, ByVal Info As StructCellInfo) As Date
    ' PARAMETERS:          ReportDate:                     レポートの日付け
    '                      Info:                           Excelセルタイプ毎の情報
    ' RETURN:              書き込み日時(存在しない日付になる時はNothing)
    '*****************************************************************************************************
    Private Function CalcWriteDate(ByVal ReportDate As Date, ByRef Info As StructCellInfo) As Date
        ' Yearly cells use the first day of their row's month in the report year; offsets and time
        ' are not applied.
        If (Info.CellType And CellType.StatusYearly) <> 0 Then
            Return New Date(ReportDate.Year, Info.WriteMonth, 1)
        Else
            Dim WriteDate As Date
            Dim PrevDay As Integer
            ' Monthly cells start from the first of the report month, whatever the report date's
            ' day; daily cells start from the report date itself.
            If (Info.CellType And CellType.StatusMonthly) <> 0 Then
                WriteDate = New Date(ReportDate.Year, ReportDate.Month, 1)
            Else
                WriteDate = ReportDate
            End If

            '年・月をずらして日が変わった時は書き込まない
            PrevDay = WriteDate.Day
            ' Year and month offsets must keep the day number. For example, a report on a leap day
            ' with a one-year offset lands on the 28th, so Nothing is returned; monthly cells
            ' start on day 1 and always keep it.
            WriteDate = WriteDate.AddYears(Info.OffsYear)
            WriteDate = WriteDate.AddMonths(Info.OffsMonth)
            If PrevDay <> WriteDate.Day Then Return Nothing
            ' The day-row number is added to the first of the month; "D31" in a 30-day month
            ' crosses into the next month and yields Nothing.
            If (Info.CellType And CellType.StatusMonthly) <> 0 Then
                '日を足して月が変わった時は書き込まない
                PrevDay = WriteDate.Month
                WriteDate = WriteDate.AddDays(Info.WriteDay - 1)
                If PrevDay <> WriteDate.Month Then Return Nothing
            Else
                ' Daily cells add the day offset instead; OffsDay is not used for monthly cells.
                WriteDate = WriteDate.AddDays(Info.OffsDay)
            End If
            ' Finally the time of day stored in WriteTime's ticks is added.
            Return WriteDate.AddTicks(Info.WriteTime.Ticks)
        End If
    End Function

    '*****************************************************************************************************
    ' NAME:			Private Function MakeMeasString(ByVal WriteDate As Date, ByVal SecSpan As Integer, ByRef Info As StructCellInfo, Optional ByVal fOutMaxTime As Boolean = False) As String
    ' PARAMETERS:          WriteDate:                      書き込み日時
    '                      SecSpan:                        集計時間範囲(秒)
    '                      Info:                           Excelセルタイプ毎の情報
    '                      fOutMaxTime:                    True：最大値の発生時刻を返す
    ' RETURN:              セルに書き込む測定値を表す文字列
    '                      　データがない時、Nothingが返る
    '*****************************************************************************************************
    Private Function MakeMeasString(ByVal WriteDate As Date, ByVal SecSpan As Integer, ByRef Info As StructCellInfo, Optional ByVal fOutMaxTime As Boolean = False) As String
        Dim mode As EnumOutMode = Info.MeasOutMode
        Dim f As Single
        Dim StartTime As Date, EndTime As Date

        ' Without a mode in the tag, the channel's Attribute decides the statistic.
        If mode = EnumOutMode.DefaultMode Then
            mode = Info.Member.Attribute
        End If

        ' A zero span reads one value at the exact time.
        If SecSpan = 0 Then
            f = Info.Member.GetMeasValue(WriteDate)
        Else
            ' MonthlySpanMeas and daily cells use a window that ends at WriteDate and starts
            ' SecSpan-1 seconds earlier. Other monthly and yearly cells start at WriteDate and run
            ' SecSpan-1 seconds forward. For example, a daily row at 01:00 with 3600 s covers
            ' 00:00:01 to 01:00:00.
            If Info.CellType = CellType.MonthlySpanMeas Then
                StartTime = WriteDate.AddSeconds(-SecSpan + 1)
                EndTime = WriteDate
            Else
                If (Info.CellType And (CellType.StatusMonthly Or CellType.StatusYearly)) <> 0 Then
                    '月報・年報は書込み日時から期間の終りまで
                    StartTime = WriteDate
                    EndTime = WriteDate.AddSeconds(SecSpan - 1)
                Else
                    '日報は期間の始めから書込み時刻まで
                    StartTime = WriteDate.AddSeconds(-SecSpan + 1)
                    EndTime = WriteDate

                End If
            End If
            ' The boundary flag moves both ends back one second, e.g. to 00:00:00 through
            ' 00:59:59.
            If IsTopContainLastNotContain Then
                StartTime = StartTime.AddSeconds(-1)
                EndTime = EndTime.AddSeconds(-1)
            End If

            ' When the window starts on the channel's newest day, data is read up to EndTime, and
            ' the cell stays empty if the loaded data does not reach that far.
            If ToYMD(StartTime) = Info.MemberNewestDate Then
                Info.Member.ReadData(EndTime)
                If Info.Member.MeasData.LastDate < EndTime Then
                    Return Nothing
                End If
            End If
            ' Inst and Logic channels take one sample: the first in the window for monthly cells
            ' and the last otherwise.
            If mode = EnumOutMode.Inst OrElse mode = EnumOutMode.Logic Then
                If (Info.CellType And CellType.StatusMonthly) <> 0 Then
                    f = Info.Member.GetFirstMeasValueInTimeSpan(StartTime, EndTime)
                Else
                    f = Info.Member.GetLastMeasValueInTimeSpan(StartTime, EndTime)
                End If
            Else
                Dim CalcData As ClassMeasCHData.StructCalcData = Info.Member.GetMeasCalcData(StartTime, EndTime)
                ' A window without samples gives an empty cell.
                If CalcData.DataCount = 0 Then Return Nothing

                ' Max-time output: yearly cells print the full date and time. A maximum exactly at
                ' midnight prints "24:00:00", or "0:00:00" with the boundary flag; any other time
                ' prints HH:mm:ss.
                If fOutMaxTime Then
                    If Info.CellType = CellType.YearlyMaxTime Then
                        Return CalcData.MaxDate.ToString()
                    End If
                    If CalcData.MaxDate.Ticks Mod TimeSpan.TicksPerDay = 0 Then
                        If IsTopContainLastNotContain Then Return "0:00:00" Else Return "24:00:00"
                    Else
                        Return CalcData.MaxDate.ToString("HH:mm:ss")
                    End If
                End If

                ' DataNum returns the count directly, without digit formatting or scaling.
                Select Case mode
                    Case EnumOutMode.DataNum
                        Return CalcData.DataCount.ToString
                    Case EnumOutMode.Ave
                        f = CalcData.Ave
                    Case EnumOutMode.Max
                        f = CalcData.Max
                    Case EnumOutMode.Min
                        f = CalcData.Min
                    Case EnumOutMode.Integ
                        f = CalcData.Integ
                End Select
            End If
        End If

        ' A NaN value gives an empty cell.
        If Single.IsNaN(f) Then Return Nothing

        If IsReportDgt Then
            Return ModuleValue.StringDgtNumFormat(f, Info.Member.DgtNum)
        Else
            ' The unit exponent scales the value, e.g. 2500 with ExpNum -3 is written as 2.5.
            Dim s As String = (f * CSng(10 ^ Info.MeasExpNum)).ToString
            Return s
        End If
    End Function

    ''' <summary>
    ''' Splits one day into SecSpan-sized windows and returns the best window's value or its time.
    ''' The day runs from WriteDate + 1 s to WriteDate + 86400 s, each end one second earlier with
    ''' the boundary flag. SecSpan 900 gives 96 windows, and the last one is clipped at EndTime.
    ''' </summary>
    Private Function MakeMeasStringIntervalMax(ByVal WriteDate As Date, ByVal Info As StructCellInfo, fOutTime As Boolean) As String
        ' fResult starts at Single.MinValue so the first window with data replaces it; fTime stays
        ' Nothing when no window had data, and the cell is then empty.
        Dim fResult As Single = Single.MinValue
        Dim fTime As Date = Nothing
        Dim StartTime As Date
        Dim EndTime As Date

        If Info.SecSpan = 0 Then Return Nothing
        StartTime = WriteDate.AddSeconds(1)
        EndTime = WriteDate.AddSeconds(86400)
        If IsTopContainLastNotContain Then
            StartTime = StartTime.AddSeconds(-1)
            EndTime = EndTime.AddSeconds(-1)
        End If

        Do Until StartTime > EndTime
            Dim IntEnd As Date = StartTime.AddSeconds(Info.SecSpan - 1)
            Dim CalcData As ClassMeasCHData.StructCalcData

            If IntEnd > EndTime Then IntEnd = EndTime
            CalcData = Info.Member.GetMeasCalcData(StartTime, IntEnd)

            If CalcData.DataCount = 0 Then
                StartTime = StartTime.AddSeconds(Info.SecSpan)
                Continue Do
            End If

            ' The compared statistic follows the channel's Attribute, not the cell's mode; for
            ' each attribute the window with the largest value wins. Its time is the window start
            ' with the boundary flag and the window end without it; other attributes use the
            ' maximum and its own time.
            Select Case Info.Member.Attribute
                Case EnumOutMode.Ave
                    If fResult < CalcData.Ave Then
                        fResult = CalcData.Ave
                        fTime = IIf(IsTopContainLastNotContain, StartTime, IntEnd)
                    End If
                Case EnumOutMode.Max
                    If fResult < CalcData.Max Then
                        fResult = CalcData.Max
                        fTime = IIf(IsTopContainLastNotContain, StartTime, IntEnd)
                    End If
                Case EnumOutMode.Min
                    If fResult < CalcData.Min Then
                        fResult = CalcData.Min
                        fTime = IIf(IsTopContainLastNotContain, StartTime, IntEnd)
                    End If
                Case EnumOutMode.Integ
                    If fResult < CalcData.Integ Then
                        fResult = CalcData.Integ
                        fTime = IIf(IsTopContainLastNotContain, StartTime, IntEnd)
                    End If
                Case Else
                    If fResult < CalcData.Max Then
                        fResult = CalcData.Max
                        fTime = CalcData.MaxDate
                    End If
            End Select

            StartTime = StartTime.AddSeconds(Info.SecSpan)
        Loop

        If fTime = Nothing Then Return Nothing

        If fOutTime Then
            ' Only a winning time equal to EndTime and exactly at midnight prints "24:00:00".
            If fTime = EndTime AndAlso fTime.Ticks Mod TimeSpan.TicksPerDay = 0 Then
                Return "24:00:00"
            Else
                Return fTime.ToString("HH:mm:ss")
            End If
        Else
            If IsReportDgt Then
                Return ModuleValue.StringDgtNumFormat(fResult, Info.Member.DgtNum)
            Else
                Return (fResult * CSng(10 ^ Info.MeasExpNum)).ToString
            End If
        End If

    End Function

#End Region

#Region "シート名・ファイル名とテンプレートの作成"
    '*****************************************************************************************************
    ' NAME:			Private Shared Function SetTempleteSheetName(ByVal Exl As HiExcel.ClassExcel, ByVal WriteDate As Date, ByVal ReportType As EnumReportType) As Boolean
    ' PARAMETERS:          Exl:                            Excelの参照
    '                      WriteDate:                      レポートの日付け
    '                      ReportType                      日報・月報・年報
    ' RETURN:              常にTrue
    '---------------------------------------------------------------------------------------------------
    ' 機能:					
    ' テンプレートの各シートにレポート用のシート名を付ける
    '*****************************************************************************************************
    Private Shared Function SetTempleteSheetName(ByVal Exl As HiExcel.ClassExcel, ByVal WriteDate As Date, ByVal ReportType As EnumReportType) As Boolean

        ' Every template sheet is renamed, so sheet n carries MakeSheetName(..., n), the name that
        ' the existence check and the write routines look up.
        Dim TempleteSheetCount As Integer = Exl.GetTempleteSheetCount
        For cnt As Integer = 1 To TempleteSheetCount
            Exl.SetTempleteSheetName(cnt, MakeSheetName(ReportType, WriteDate, cnt))
        Next

        Return True

    End Function


    '*****************************************************************************************************
    ' NAME:			Private Shared Function MakeSheetName(ByVal ReportType As EnumReportType, ByVal WriteDate As Date, ByVal SheetCount As Integer) As String
    ' PARAMETERS:          ReportType:                     日報・月報・年報
    '                      WriteDate:                      レポートの日付け
    '                      SheetCount:                     テンプレートのシート番号
    ' RETURN:              書込みシート名
    '*****************************************************************************************************
    Private Shared Function MakeSheetName(ByVal ReportType As EnumReportType, ByVal WriteDate As Date, ByVal SheetCount As Integer) As String
        Dim SheetName As String = Nothing

        ' The three report types pass different date-part flags to getDateFormat, and monthly
        ' names also get a resource suffix.
        Select Case ReportType
            Case EnumReportType.Daily
                SheetName = WriteDate.ToString(ModuleString.getDateFormat(True, True, True, True, "-", True))
            Case EnumReportType.Monthly
                SheetName = WriteDate.ToString(ModuleString.getDateFormat(True, True, False, True, "-", True)) & Res_ClassExcelReport.Res_MonthlyReport2 'month
            Case EnumReportType.Yearly
                SheetName = WriteDate.ToString(ModuleString.getDateFormat(True, False, False, False, "-", True))
        End Select

        ' Sheets from number 2 up get " (n)" appended, e.g. the second template sheet becomes
        ' "<name> (2)"; sheet 1 keeps the bare name.
        If SheetCount >= 2 Then
            SheetName &= " (" + SheetCount.ToString + ")"
        End If

        Return SheetName
    End Function

    Private Shared Function MakeReportFileName(ByVal d As Date, ByVal s As ClassOneReportSetting, ByVal ReportType As EnumReportType) As String
        ' The extension follows the template: .xltx and .xltm templates produce .xlsx books, and
        ' any other template gives .xls.
        Dim Ext As String = ".xls"
        Dim ext2 As String
        Select Case ReportType
            Case EnumReportType.Monthly : ext2 = s.Monthly.FileName
            Case EnumReportType.Yearly : ext2 = s.Yearly.FileName
            Case Else : ext2 = s.Daily.FileName
        End Select
        If String.Compare(System.IO.Path.GetExtension(ext2), ".xltx", True) = 0 OrElse _
        String.Compare(System.IO.Path.GetExtension(ext2), ".xltm", True) = 0 Then
            Ext = ".xlsx"

        End If

        ' CSV mode always uses the same temporary workbook name in the system temp folder, so the
        ' callers delete it before opening.
        If s.CSVOut Then
            Return IO.Path.Combine(System.IO.Path.GetTempPath(), "ssv_temp" & Ext)
        End If
        ' Yearly books are named header + "Y" + four-digit year + footer. Daily and monthly books
        ' add "M" + two-digit month, so one book per month holds that month's daily and monthly
        ' sheets when both templates give the same extension.
        If ReportType = EnumReportType.Yearly Then
            Return IO.Path.Combine(s.SaveFolder, s.FileNameHeader & "Y" & d.Year.ToString("0000") & s.FileNameFooter & Ext)
        Else
            Return IO.Path.Combine(s.SaveFolder, s.FileNameHeader & "Y" & d.Year.ToString("0000") _
                         & "M" & d.Month.ToString("00") & s.FileNameFooter & Ext)
        End If
    End Function

    ''' <summary>
    ''' Every progress text goes through here, so the Message event always carries this instance as
    ''' sender.
    ''' </summary>
    Private Sub EventMessage(ByVal Msg As String)
        RaiseEvent Message(Me, Msg)
    End Sub

    '*****************************************************************************************************
    ' NAME:			Public Shared Sub MakeTemplete(ByVal MemberList As List(Of ClassRecMember), ByVal DailyXlt As String, ByVal Second As Integer, ByVal MonthlyXlt As String, fNedoFormat As Boolean)
    ' PARAMETERS:          MemberList:                     測定CHのリスト
    '                      DailyXlt                        日報テンプレートのフルパス
    '                      Second:                         1行の秒数
    '                      MonthlyXlt                      月報テンプレートのフルパス
    '                      fNedoFormat                     年月日時分秒の列を出力する
    '---------------------------------------------------------------------------------------------------
    ' 機能:					サンプルのテンプレートを作成する
    '*****************************************************************************************************
    Public Shared Sub MakeTemplete(ByVal MemberList As List(Of ClassRecMember), ByVal DailyXlt As String, ByVal Second As Integer, _
                                   ByVal MonthlyXlt As String, Optional ByVal fNedoFormat As Boolean = False)
        ' Creates the sample templates from a channel list; an empty path skips that template, and
        ' an error collected by the wrapper is shown as information.
        Dim Exl As HiExcel.ClassExcel

        Dim ExlAct As Integer
        Exl = New HiExcel.ClassExcel
        ExlAct = Exl.CreateExcelObject(False)
        If ExlAct = 0 Then
            Runtime.InteropServices.Marshal.ReleaseComObject(Exl)
            Exit Sub
        End If

        If ModuleString.IsNullOrEmpty(DailyXlt) = False Then
            Exl.MakeSampleTemplete(DailyXlt, MakeDailyCells(MemberList, Second, fNedoFormat))
        End If

        If ModuleString.IsNullOrEmpty(MonthlyXlt) = False Then
            Exl.MakeSampleTemplete(MonthlyXlt, MakeMonthlyCells(MemberList))
        End If

        Dim s As String = Exl.GetLastErrorMessage
        If ModuleString.IsNullOrEmpty(s) = False Then
            AppMsgBox(s, vbInformation)
        End If

        Try
            ' The dispose argument follows the same status rule as in GetSheetCount; exceptions
            ' during cleanup are ignored.
            Exl.DisposeExcelObject(ExlAct <> 2)
            Runtime.InteropServices.Marshal.ReleaseComObject(Exl)
        Catch ex As Exception
        End Try
    End Sub


    '*****************************************************************************************************
    ' NAME:			Private Shared Function MakeDailyCells(ByVal MemberList As List(Of ClassRecMember), ByVal Second As Integer, ByVal fNedoFormat As Boolean) As String(,)
    ' PARAMETERS:          MemberList:                     測定CHのリスト
    '                      Second:                         日報の時刻を書く間隔
    '                      fNedoFormat                     年月日時分秒の列を出力する
    ' RETURN:              日報テンプレート用データの２次元配列
    '*****************************************************************************************************
    Private Shared Function MakeDailyCells(ByVal MemberList As List(Of ClassRecMember), ByVal Second As Integer, ByVal fNedoFormat As Boolean) As String(,)
        Dim cnt As Integer
        Dim SheetCols As Integer '　何列作成するか
        Dim r(,) As String
        Dim t As Date
        ' The fNedoFormat layout reserves six leading columns for year to second; otherwise there
        ' is one time column.
        Dim TimeFormCount As Integer = IIf(fNedoFormat, 6, 1)
        Dim yinfo As String
        ' One data row per interval, e.g. Second 3600 gives 24 rows; with the five header rows the
        ' sheet has DataRows + 5 rows.
        Dim DataRows As Integer = 86400 \ Second
        Dim LastDateRow As Integer = DataRows + 5

        SheetCols = MemberList.Count + TimeFormCount
        r = New String(LastDateRow - 1, SheetCols - 1) {}

        'CHとコメントの書き込み
        yinfo = IIf(fNedoFormat AndAlso Second > 1, ",AVE", "")

        r(0, 0) = Res_ClassExcelReport.Res_Message3 '//タイトル

        ' Rows 1-3 of each channel column hold the model comment, the comment and a "<<C...>>"
        ' tag. Row 4 is the value header: ",INTEG" for integral channels, and ",AVE" in the
        ' six-column layout when a row covers more than one second.
        For cnt = 0 To MemberList.Count - 1
            r(1, cnt + TimeFormCount) = MemberList(cnt).ModelComment
            r(2, cnt + TimeFormCount) = MemberList(cnt).Comment
            r(3, cnt + TimeFormCount) = "<<C" + MemberList(cnt).MemberID + ">>"
            If MemberList(cnt).Attribute = RecMemberAttribute.Integral Then
                r(4, cnt + TimeFormCount) = "<<" + MemberList(cnt).MemberID + ",INTEG>>"
            Else
                r(4, cnt + TimeFormCount) = "<<" + MemberList(cnt).MemberID + yinfo + ">>"
            End If
        Next

        ' In the six-column layout, column 0's header is plain text while its rows carry ",Year"
        ' time tags, so that column prints the two-digit year; columns 1-5 use the Month to Second
        ' headers.
        If fNedoFormat Then
            r(4, 0) = Res_ClassExcelReport.Res_Year
            r(4, 1) = "<<Month>>"
            r(4, 2) = "<<Day>>"
            r(4, 3) = "<<Hour>>"
            r(4, 4) = "<<Minute>>"
            r(4, 5) = "<<Second>>"
        End If
        yinfo = IIf(fNedoFormat, ",Year", "")
        ' t starts at midnight of the minimum Date and advances by the interval. The loop writes
        ' every row but the last, which always ends at 24:00, so any remainder of 86400 / Second
        ' falls into the last row. With Second = 86400 the loop runs zero times and cnt stays 0,
        ' so the single row is that last one.
        t = Nothing

        ' Intervals under a minute are labelled with seconds; longer ones use whole minutes,
        ' stepping by Second \ 60.
        If Second < 60 Then
            For cnt = 0 To DataRows - 2
                r(cnt + 5, 0) = "<<T" + t.ToString("HH:mm:ss") + "-" + t.AddSeconds(Second).ToString("HH:mm:ss") + yinfo + ">>"
                t = t.AddSeconds(Second)
            Next
            r(cnt + 5, 0) = "<<T" + t.ToString("HH:mm:ss") + "-24:00:00" + yinfo + ">>"
        Else
            Dim min_w As Integer = Second \ 60
            For cnt = 0 To DataRows - 2
                r(cnt + 5, 0) = "<<T" + t.ToString("HH:mm") + "-" + t.AddMinutes(min_w).ToString("HH:mm") + yinfo + ">>"
                t = t.AddMinutes(min_w)
            Next
            r(cnt + 5, 0) = "<<T" + t.ToString("HH:mm") + "-24:00" + yinfo + ">>"
        End If
        Return r
    End Function


    '*****************************************************************************************************
    ' NAME:			Private Shared Function MakeMonthlyCells(ByVal MemberList As List(Of ClassRecMember)) As String(,)
    ' PARAMETERS:          MemberList:                     測定CHのリスト
    ' RETURN:              月報テンプレート用データの２次元配列
    '*****************************************************************************************************
    Private Shared Function MakeMonthlyCells(ByVal MemberList As List(Of ClassRecMember)) As String(,)
        Const ColumnMembersTop As Integer = 2   '測定CHを書き始める列
        Dim cnt As Integer
        Dim SheetRows, SheetCols, DayCount As Integer
        Dim r As String(,)

        ' Always 31 day rows; days that a month does not have become "=" through CalcWriteDate.
        DayCount = 31
        SheetRows = DayCount + 5
        SheetCols = MemberList.Count + ColumnMembersTop
        r = New String(SheetRows - 1, SheetCols - 1) {}

        r(0, 0) = Res_ClassExcelReport.Res_Message4 '//タイトル
        ' Column 0 holds the "<<MDate>>" single tag above the day-row tags; column 1's "<<W>>"
        ' header crosses each day row into a weekday cell.
        r(3, 0) = "<<MDate>>"
        r(4, 0) = Res_ClassExcelReport.Res_Date
        r(4, 1) = "<<W>>"

        For cnt = 0 To MemberList.Count - 1
            r(1, cnt + ColumnMembersTop) = MemberList(cnt).ModelComment
            r(2, cnt + ColumnMembersTop) = MemberList(cnt).Comment
            r(3, cnt + ColumnMembersTop) = "<<C" + MemberList(cnt).MemberID + ">>"
            If MemberList(cnt).Attribute = RecMemberAttribute.Integral Then
                r(4, cnt + ColumnMembersTop) = "<<" + MemberList(cnt).MemberID + ",INTEG>>"
            Else
                r(4, cnt + ColumnMembersTop) = "<<" + MemberList(cnt).MemberID + ">>"
            End If
        Next

        ' Day rows "<<D1>>" to "<<D31>>" start at row 5, below the five header rows.
        For cnt = 0 To DayCount - 1
            r(cnt + 5, 0) = "<<D" + (cnt + 1).ToString + ">>"
        Next

        Return r
    End Function

#End Region


End Class
