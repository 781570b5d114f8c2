' Reads and writes a recording project stored as a CSV index file plus a folder of binary files:
' the index lists each module with its member count, record ID and start date, one setting file
' per module describes its members, and one file per module per day holds the samples as rows of
' Singles. CreateMember loads the index and builds the members, ReadMemberInfo fills in their
' descriptions, and ReadData appends daily samples to each member's MeasData while ReadDateList
' remembers which days each module has loaded. SaveAsHrp2 and the Create...Member functions go the
' other way: they merge modules into the index and write setting and daily files. The
' calculated-member functions keep the operation's parameters in instance fields while the shared
' per-day loop runs, so two such calls must not overlap on one instance.
Imports Brilavel.SmartSite.Lib

Public Class ClassDataReaderHrp2
    Inherits ClassDataReader

    ''' <summary>
    ''' Project file path without its extension. Daily and setting files live under this folder, and
    ''' the index file is this path plus ".hrp2". It stays empty if the constructor gets no name,
    ''' and also if parsing the path throws, because that exception is swallowed.
    ''' </summary>
    Private DataFolder As String = String.Empty
    ''' <summary>
    ''' Modules from the index plus any calculated modules added by CreateNewMember. It is kept
    ''' sorted because CreateNewMember locates insertion points with BinarySearch.
    ''' </summary>
    Private ModuleList As New List(Of ClassRecModule)

    ''' <summary>
    ''' For example, "C:\data\proj.hrp2" gives DataFolder "C:\data\proj".
    ''' </summary>
    Friend Sub New(ByVal aFileName As String)
        If aFileName IsNot Nothing AndAlso aFileName <> String.Empty Then
            Try
                DataFolder = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(aFileName), _
                    System.IO.Path.GetFileNameWithoutExtension(aFileName))
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Factor applied by Calc3P3W, about 0.866.
    ''' </summary>
    Private Shared SQRT3div2 As Single = CSng(Math.Sqrt(3) / 2)
    ''' <summary>
    ''' Times in the binary files are whole seconds counted from this base date.
    ''' </summary>
    Private Const BaseDate As Date = #1/1/2000#
    ''' <summary>
    ''' Integer division drops fractions of a second, so 1.9 s after the base becomes 1. Dates
    ''' before the base give negative values. About 68 years either side of the base fits in an
    ''' Integer; beyond that CInt throws OverflowException.
    ''' </summary>
    Private Shared Function ToIntegerTime(ByVal d As Date) As Integer
        Return CInt(((d - BaseDate).Ticks \ 10000000))
    End Function

    ''' <summary>
    ''' Inverse of ToIntegerTime, so ToDate(60) is one minute after the base date.
    ''' </summary>
    Private Shared Function ToDate(ByVal t As Integer) As Date
        Return BaseDate.AddSeconds(t)
    End Function

    ''' <summary>
    ''' For ComID 12 and ModuleID 3 this gives RecFolder\SET\Module\000000012_003.ini.
    ''' </summary>
    Private Shared Function GetIniFileName(ByVal RecFolder As String, ByVal RecModule As ClassRecModule) As String
        Return IO.Path.Combine(RecFolder, "SET\Module\" & FormatComID(RecModule.ComID) & _
            "_" & RecModule.ModuleID.ToString("000") & ".ini")
    End Function

    ''' <summary>
    ''' The folder name comes from the four-digit year and two-digit month, and the file name from
    ''' the two-digit day plus the padded IDs, for example RecFolder\Yyyyy_mm\Ddd_000000012_003.bin.
    ''' </summary>
    Private Shared Function GetRecFileName(ByVal RecFolder As String, ByVal RecModule As ClassRecModule, ByVal FileDate As Date) As String
        Return IO.Path.Combine(RecFolder, "Y" & FileDate.Year.ToString("0000") & _
            "_" & FileDate.Month.ToString("00") & "\D" & FileDate.Day.ToString("00") _
             & "_" & FormatComID(RecModule.ComID) & "_" & RecModule.ModuleID.ToString("000") & ".bin")
    End Function

    ''' <summary>
    ''' Pads to nine digits. Larger IDs keep all their digits, so a calculated module's ComID such
    ''' as 1000000012 prints as ten digits.
    ''' </summary>
    Private Shared Function FormatComID(ByVal ComID As Integer) As String
        Return ComID.ToString("000000000")
    End Function

    ''' <summary>
    ''' Module that also carries the record ID from the index's sixth column, which WriteHrp2File
    ''' writes back.
    ''' </summary>
    Private Class ClassRecModule2
        Inherits ClassRecModule
        Public RecordID As Integer
        ''' <summary>
        ''' The True argument to Obsolete turns any use of FileMemberInfoDate into a compile error.
        ''' </summary>
        <Obsolete("使用不可", True)> _
        Public FileMemberInfoDate As Date
    End Class

    ''' <summary>
    ''' Zero-based column positions in an index module line: comID is column 0 and RecStartDate is
    ''' column 6.
    ''' </summary>
    Private Enum CSVData
        comID
        ModuleID
        ModuleType
        RecMemberCount
        Comment
        RecID
        RecStartDate
    End Enum

    ''' <summary>
    ''' Returns the total member count over all loaded modules, so two modules with 4 and 6 members
    ''' give 10.
    ''' </summary>
    Public Overrides Function CreateMember() As Integer
        Dim cnt As Integer = 0
        ' CreateModule returns Nothing on any parse failure, and the next line turns that into an
        ' empty list so the loops below still run.
        ModuleList = CreateModule(DataFolder & ".hrp2")
        If ModuleList Is Nothing Then ModuleList = New List(Of ClassRecModule)
        ' The sort keeps later BinarySearch/Insert calls on ModuleList valid. It uses
        ' ClassRecModule's own comparison.
        ModuleList.Sort()
        Dim size As New ClassSpeedTest("Search Folder. " & DataFolder)

        ' Passing GetRecFileName lets the shared helper find daily files with this project's
        ' naming when it works out existing dates.
        ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)
        size.Close(False, False)

        For Each RecModule As ClassRecModule In ModuleList
            cnt += RecModule.RecMemberCount
            RecModule.MemberList = New List(Of ClassRecMember)
            ' Member numbers start at 1 and match the row order in the setting and daily files.
            For i As Integer = 1 To RecModule.RecMemberCount
                RecModule.MemberList.Add( _
                    New ClassRecMember(Me, RecModule, RecModule.ComID, RecModule.ModuleID, i))
            Next
            ' Called only after MemberList is complete, because ReadMemberInfo walks MemberList in
            ' file order.
            ReadMemberInfo(DataFolder, RecModule)
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' The header line must have exactly three fields, the third being the module count, or an
    ''' empty list is returned. Any exception, such as a missing file, too few lines, too few
    ''' columns or a non-numeric field, returns Nothing instead. Modules with zero members are left
    ''' out.
    ''' </summary>
    Private Shared Function CreateModule(ByVal FileName As String) As List(Of ClassRecModule)
        Dim List As New List(Of ClassRecModule)
        Dim RecModuleCount As Integer
        Dim Parser As FileIO.TextFieldParser = Nothing
        Try
            Parser = New FileIO.TextFieldParser(FileName, [Lib].ModuleString.GetEncodingThisApp)
            Parser.TextFieldType = FileIO.FieldType.Delimited
            Parser.SetDelimiters(",")
            Dim Fields As String()
            ' ReadFields returns Nothing at end of file, so an empty file throws on the next line
            ' and ends in the Catch.
            Fields = Parser.ReadFields()
            If Fields.GetUpperBound(0) <> 2 Then
                Return List
            End If

            Dim DataVer As Integer = CInt(Fields(1))

            RecModuleCount = CInt(Fields(2))
            Dim Line As String()
            For i As Integer = 1 To RecModuleCount
                Line = Parser.ReadFields()
                Dim m As New ClassRecModule2
                With m
                    .ComID = CInt(Line(CInt(CSVData.comID)))
                    .ModuleID = CInt(Line(CInt(CSVData.ModuleID)))
                    .ModuleType = CInt(Line(CInt(CSVData.ModuleType)))
                    .RecMemberCount = CInt(Line(CInt(CSVData.RecMemberCount)))
                    ' Strips any leading or trailing double quotes left on the comment field.
                    .Comment = Line(CInt(CSVData.Comment)).Trim(""""c)
                    .RecordID = CInt(Line(CInt(CSVData.RecID)))
                    ' Uses the same date parser as ModuleDataReader2300, so both readers accept
                    ' the same RecStartDate text.
                    .RecStartDate = ModuleDataReader2300.ParseRecStartDate(Line(CInt(CSVData.RecStartDate)))
                End With
                If m.RecMemberCount > 0 Then
                    List.Add(m)
                End If
            Next
        Catch ex As Exception
            ' A partial list is never returned: a failure on any line discards every module read
            ' so far.
            List.Clear()
            Return Nothing
        Finally
            ' The Finally still closes the parser after the early Return calls above.
            If Parser IsNot Nothing Then
                Parser.Close()
                Parser.Dispose()
            End If
        End Try
        Return List
    End Function

    ''' <summary>
    ''' Reads each module's setting file once even when several of its members are passed in. It
    ''' takes the first remaining member's module, reads it, and then removes all of that module's
    ''' members from the work list. For example, A1, A2, B1 gives two reads: A, then B.
    ''' </summary>
    Protected Overrides Sub ReadMemberInfo_(ByVal MemberList As List(Of ClassRecMember))
        Dim lst As New List(Of ClassRecMember)(MemberList)
        While lst.Count > 0
            Dim RecModule As ClassRecModule = CType(lst(0).Parent, ClassRecModule)
            ReadMemberInfo(DataFolder, RecModule)
            For n As Integer = 0 To RecModule.MemberList.Count - 1
                lst.Remove(RecModule.MemberList(n))
            Next
        End While
    End Sub

    ''' <summary>
    ''' Skips the work when the setting file is missing or its last write time equals the one cached
    ''' on the module.
    ''' </summary>
    Private Shared Sub ReadMemberInfo(ByVal Folder As String, ByVal RecModule As ClassRecModule)
        Dim IniFile As String = GetIniFileName(Folder, RecModule)
        If Not System.IO.File.Exists(IniFile) Then Exit Sub
        Dim inf As New System.IO.FileInfo(IniFile)
        If RecModule.DispSettingFileWriteTime = inf.LastWriteTime Then Exit Sub
        ' The write time is cached before parsing, so a file that fails to parse is not retried
        ' until it is modified again.
        RecModule.DispSettingFileWriteTime = inf.LastWriteTime
        Dim br As System.IO.BinaryReader = Nothing
        Try
            br = New System.IO.BinaryReader( _
                New System.IO.FileStream(IniFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read))

            ' The member count sits at byte 76, after 2 + 12 + 12 + 42 + 4 + 4 header bytes in the
            ' layout WriteSettingFile writes. On a mismatch the members keep their current info.
            br.BaseStream.Position = 76
            If br.ReadInt16() <> RecModule.RecMemberCount Then
                Exit Sub
            End If
            ' Each member record is 88 bytes: six Int16s (12), a 22-byte unit, two Singles (8), an
            ' Int16, an attribute Int16 and a 42-byte comment. Skipped fields must still be read
            ' to keep later records aligned.
            For Each m As ClassRecMember In RecModule.MemberList
                m.SetIDLower(br.ReadInt16())
                br.ReadInt16()
                br.ReadInt16()
                br.ReadInt16()
                Dim DgtExp As Integer = CInt(br.ReadInt16())
                Dim DgtNum As Integer = CInt(br.ReadInt16())
                Dim Unit As String = ReadStringN(br, 22)
                br.ReadSingle()
                br.ReadSingle()
                br.ReadInt16()
                Dim Attr As ModuleLib.RecMemberAttribute = ReadAttr(br)
                Dim M_Comment As String = ReadStringN(br, 42)
                Dim ModuleType As Integer = 0
                ' For LR5000-type modules, ordinary members get sub-type 1 when ID_Lower is 4 or
                ' less and 2 otherwise, so 3 gives 1 and 5 gives 2. Calculated members and all
                ' other module types get 0.
                If Not IsCalculatedMember(m) AndAlso ClassRecMember.IsModuleTypeLR5000(RecModule.ModuleType) Then
                    ModuleType = CInt(IIf(m.ID_Lower <= 4, 1, 2))
                End If

                ' The interval is passed as 0 here; ReadData later sets it from each daily file's
                ' header.
                m.SetMemberInfo(0, RecModule.Comment, M_Comment, Unit, DgtExp, DgtNum, Attr, RecModule.ModuleType, ModuleType, RecModule.RecStartDate)

            Next
        Catch ex As Exception
        Finally
            If br IsNot Nothing Then br.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Always consumes Length bytes, so the stream stays aligned even for short strings. It decodes
    ''' only up to the first zero byte; if there is none, the finished loop leaves pos equal to the
    ''' byte count and everything is decoded. Trailing spaces are trimmed, so "kW  " followed by
    ''' zeros gives "kW".
    ''' </summary>
    Private Shared Function ReadStringN(ByVal br As System.IO.BinaryReader, ByVal Length As Integer) As String
        Dim bytes() As Byte = br.ReadBytes(Length)
        Dim pos As Integer
        For pos = 0 To bytes.GetUpperBound(0)
            If bytes(pos) = 0 Then Exit For
        Next
        Dim str As String = [Lib].ModuleString.GetEncodingThisApp.GetString(bytes, 0, pos)
        Return RTrim(str)
    End Function

    ''' <summary>
    ''' Inverse of WriteAttr: codes 1 to 5 map to Max, Min, Ave, Integ and Logic, and any other
    ''' code, including 0, maps to Inst.
    ''' </summary>
    Private Shared Function ReadAttr(ByVal br As System.IO.BinaryReader) As ModuleLib.RecMemberAttribute
        Select Case br.ReadInt16()
            Case 1
                Return ModuleLib.RecMemberAttribute.Max
            Case 2
                Return ModuleLib.RecMemberAttribute.Min
            Case 3
                Return ModuleLib.RecMemberAttribute.Ave
            Case 4
                Return ModuleLib.RecMemberAttribute.Integ
            Case 5
                Return ModuleLib.RecMemberAttribute.Logic
        End Select
        Return ModuleLib.RecMemberAttribute.Inst
    End Function

    ''' <summary>
    ''' Builds a new flat list in module order each call; the member objects themselves are shared
    ''' with ModuleList.
    ''' </summary>
    Public Overrides Function GetAllMember() As System.Collections.Generic.List(Of ClassRecMember)
        Dim lst As New List(Of ClassRecMember)
        For Each m As ClassRecModule In ModuleList
            lst.AddRange(m.MemberList)
        Next
        Return lst
    End Function


    ''' <summary>
    ''' Emptying ReadDateList makes the next ReadData reload every day from disk instead of skipping
    ''' days that were loaded before.
    ''' </summary>
    Public Overrides Sub ClearData()
        For Each m As ClassRecModule In ModuleList
            m.ReadDateList.Clear()
            For Each m2 As ClassRecMember In m.MemberList
                m2.ClearMeasData()
            Next
            m.AlarmList = Nothing
        Next
    End Sub


    ''' <summary>
    ''' Drops the time of day, then returns at once if the member's module has already loaded that
    ''' day. The check is per module, so one member loading a day counts for all of its siblings.
    ''' </summary>
    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date)
        ReadDate = New Date(ReadDate.Year, ReadDate.Month, ReadDate.Day)
        If CType(Member.Parent, ClassRecModule).ReadDateList.BinarySearch(ReadDate) >= 0 Then
            Exit Sub
        End If

        Dim ml As New List(Of ClassRecMember)
        ml.Add(Member)

        ReadData(ml, ReadDate, ReadDate)

    End Sub

    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date)
        Dim ml As New List(Of ClassRecMember)
        ml.Add(Member)

        ReadData(ml, StartDate, StopDate)
    End Sub

    ''' <summary>
    ''' Appends samples for whole days from StartDate to StopDate, in either order. Each module's
    ''' file is opened once per day, and it fills every member of that module whose MeasData exists,
    ''' not just the members that were asked for.
    ''' </summary>
    Public Overrides Sub ReadData(ByVal arg_MemberList As List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)

        ' Reset on each call and set when any member passes MaxReadCount, so callers see only the
        ' outcome of the latest read.
        LastReadError = False
        If arg_MemberList Is Nothing Then Exit Sub
        Dim DayLength As Integer

        Dim MemberList As New List(Of ClassRecMember)
        ' Nothing entries are skipped. Requested members get a MeasData, because the read loop
        ' below only fills members that have one.
        For Each m In arg_MemberList
            If m Is Nothing Then Continue For
            MemberList.Add(m)
            If m.MeasData Is Nothing Then m.CreateMeasData()
        Next

        If StartDate > StopDate Then
            Dim tmp As Date = StartDate
            StartDate = StopDate
            StopDate = tmp
        End If
        StartDate = New Date(StartDate.Year, StartDate.Month, StartDate.Day)
        StopDate = New Date(StopDate.Year, StopDate.Month, StopDate.Day)

        ' Inclusive day count: a start on day D and a stop on day D+2 give 3.
        DayLength = CInt(((StopDate - StartDate).Ticks \ (TimeSpan.TicksPerDay))) + 1

        ' Progress total, one unit per member per day. For example, 2 members over 3 days give 6.
        Dim cntFile As Integer = MemberList.Count * DayLength

        Dim size As New ClassSpeedTest("Read File. ")
        Dim FlagReadOver As Boolean

        Dim List As New List(Of ClassRecMember)(MemberList)

        ' One pass per module: a pass handles every day for the first remaining member's module,
        ' then removes that module's members.
        While List.Count > 0
            Dim RecModule As ClassRecModule = CType(List(0).Parent, ClassRecModule)
            ReadMemberInfo(DataFolder, RecModule)
            Dim Day As Date = StartDate
            While Day <= StopDate

                FlagReadOver = False

                ' ReadDateList stays sorted. A negative result is the complement of the insertion
                ' point, so Not idxDate inserts the day in order.
                Dim idxDate As Integer = RecModule.ReadDateList.BinarySearch(Day)

                If idxDate < 0 Then

                    ' The day is recorded before the file is opened, so a missing or unreadable
                    ' file is not tried again until ClearData.
                    RecModule.ReadDateList.Insert(Not (idxDate), Day)
                    ' Units left, counting this one. With 2 members of one module over 3 days, the
                    ' first day gives cnt = 1*3 + 2 + 1 = 6 and reports 1 of 6, and the third day
                    ' gives 4 and reports 3 of 6.
                    Dim cnt As Integer = (List.Count - 1) * DayLength + CInt(((StopDate - Day).Ticks \ (TimeSpan.TicksPerDay))) + 1
                    RaiseEvent_EventReading(cntFile - cnt + 1, cntFile)

                    Dim FName As String = GetRecFileName(DataFolder, RecModule, Day)
                    If System.IO.File.Exists(FName) Then

                        Dim br As System.IO.BinaryReader = Nothing
                        Try
                            br = New System.IO.BinaryReader( _
                                New System.IO.FileStream(FName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read))
                            ' Skips the first 4 bytes. The header then holds start seconds, end
                            ' seconds, interval seconds, row count and two Int16s, so samples
                            ' begin at byte 24.
                            br.BaseStream.Position = 4
                            Dim Date0 As Integer = br.ReadInt32()
                            Dim endtime As Integer = br.ReadInt32()
                            Dim intervalSEC As Integer = br.ReadInt32()
                            Dim dataCount As Integer = br.ReadInt32()
                            br.ReadInt16()
                            br.ReadInt16()

                            Dim t As Date = ToDate(Date0)
                            Dim intervalTICK As Long = intervalSEC * TimeSpan.TicksPerSecond
                            Dim length As Long = br.BaseStream.Length

                            ' Rows hold one Single per member in MemberList order, and the time
                            ' moves forward one interval per row. With 2 members and a 60 s
                            ' interval, bytes 24–31 belong to the start time and bytes 32–39 to 60
                            ' s later. The end-of-file check comes before each value, so a
                            ' trailing partial row is still read up to the end.
                            Do
                                For Each data As ClassRecMember In RecModule.MemberList
                                    If br.BaseStream.Position = length Then Exit Do
                                    Dim d As Single = br.ReadSingle()
                                    ' NaN marks a gap and adds no point. The value is still
                                    ' consumed, so the timing of later rows is unchanged.
                                    If Single.IsNaN(d) Then Continue For
                                    ' Members without MeasData still use up their Single, which
                                    ' keeps the other members' columns aligned.
                                    If data.MeasData Is Nothing Then Continue For
                                    data.MeasData.Add(New ClassPlotData(d, t))
                                    ' Past MaxReadCount the rest of this file is still read, but
                                    ' the day loop for this module stops after this day.
                                    If data.MeasData.DataCount > MaxReadCount Then
                                        FlagReadOver = True
                                        LastReadError = True
                                    End If

                                Next
                                t = t.AddTicks(intervalTICK)
                            Loop

                            ' Reached only when the whole file was read without an exception, so a
                            ' failed read leaves Interval unchanged.
                            For Each data As ClassRecMember In RecModule.MemberList
                                data.Interval = intervalSEC
                            Next

                        Catch ex As Exception
                        Finally
                            If br IsNot Nothing Then
                                br.Close()
                            End If
                        End Try
                    End If
                End If
                Day = Day.AddDays(1)
                If FlagReadOver Then
                    Exit While
                End If
            End While

            ' Removes the module's members so the outer loop moves on to the next module.
            For n As Integer = 0 To RecModule.RecMemberCount - 1
                List.Remove(RecModule.MemberList(n))
            Next
        End While


        size.Close(False, False)
    End Sub

    Public Overrides ReadOnly Property ReadFileFullName() As String
        Get
            Return DataFolder & ".hrp2"
        End Get
    End Property


    ''' <summary>
    ''' Oldest and newest dates over all modules come from the shared ModuleDataReader2300 helpers,
    ''' based on the file dates that SetExistFileDate recorded.
    ''' </summary>
    Public Overrides ReadOnly Property OldestDate() As Date
        Get
            Return ModuleDataReader2300.OldestDate(ModuleList)
        End Get
    End Property

    Public Overrides ReadOnly Property NewestDate() As Date
        Get
            Return ModuleDataReader2300.NewestDate(ModuleList)
        End Get
    End Property

    Public Overrides Function GetSmallestOldDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetSmallestOldDate(Member)
    End Function

    Public Overrides Function GetBiggestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetNewDate(Member, True)
    End Function

    Public Overrides Function GetSmallestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetNewDate(Member, False)
    End Function

    ''' <summary>
    ''' Re-scans the daily files, for example after new ones have been written, so OldestDate and
    ''' NewestDate see them.
    ''' </summary>
    Public Overrides Sub RefreshDateInfo()
        ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)
    End Sub

#Region "’C‰Б"

    ''' <summary>
    ''' Groups the members into new modules by ID_Upper and ID_Middle, clips each module's date
    ''' range to its source reader's data, then writes the index and, for each module, the setting
    ''' file and the daily files. An empty list returns False. A module's type, comment, record ID
    ''' and dates come from the first of its members seen.
    ''' </summary>
    Public Shared Function SaveAsHrp2(ByVal Hrp2FileName As String, ByVal WriteMembers As List(Of ClassRecMember), _
                                      ByVal StartDate As Date, ByVal StopDate As Date) As Boolean
        If WriteMembers.Count = 0 Then Return False
        Dim ModuleList As New List(Of ClassRecModule)

        For Each m As ClassRecMember In WriteMembers
            Dim Module2 As New ClassRecModule2
            With Module2
                .ComID = m.ID_Upper
                .ModuleID = m.ID_Middle
            End With
            ' BinarySearch on the sorted list relies on ClassRecModule's comparison. A negative
            ' result means the module is new, and Not idx gives its insertion point.
            Dim idx As Integer = ModuleList.BinarySearch(Module2)
            If idx < 0 Then
                ModuleList.Insert(Not (idx), Module2)
                With Module2
                    .MemberList = New List(Of ClassRecMember)
                    .ModuleType = m.ModuleType
                    .Comment = m.ModelComment
                    ' Only a parent of exactly ClassRecModule2 passes on its record ID; any other
                    ' parent type gets 1.
                    If m.Parent.GetType Is GetType(ClassRecModule2) Then
                        .RecordID = DirectCast(m.Parent, ClassRecModule2).RecordID
                    Else
                        .RecordID = 1
                    End If
                    Dim d As Date = m.GetReader.OldestDate
                    ' The later of the requested start and the reader's oldest date, so a start
                    ' before any data begins at the first recorded date.
                    If StartDate < d Then
                        .FileOldestDate = d
                    Else
                        .FileOldestDate = StartDate
                    End If

                    d = m.GetReader.NewestDate
                    If d < StopDate Then
                        .FileNewestDate = d
                    Else
                        .FileNewestDate = StopDate
                    End If
                    .RecStartDate = .FileOldestDate
                End With
            Else
                Module2 = CType(ModuleList(idx), ClassRecModule2)
            End If
            ' Members are kept sorted and unique inside a module, so passing the same member twice
            ' counts it once.
            idx = Module2.MemberList.BinarySearch(m)
            If idx < 0 Then
                Module2.MemberList.Insert(Not (idx), m)
                Module2.RecMemberCount += 1
            End If
        Next

        Dim bRet As Boolean = WriteHrp2File(Hrp2FileName, ModuleList)
        Dim RecFolder As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Hrp2FileName), _
                              System.IO.Path.GetFileNameWithoutExtension(Hrp2FileName))

        For Each m As ClassRecModule2 In ModuleList
            ' And does not short-circuit, so every module is still written after a failure, and
            ' the result is True only if all writes succeed.
            bRet = bRet And WriteSettingFile(RecFolder, m)
            bRet = bRet And WriteRecFile(RecFolder, m)
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' Merges ModuleList into the index file, keeping the modules already there. If the existing
    ''' file cannot be parsed it returns False before anything is overwritten. A copy of the index
    ''' is placed inside its data folder: the old file before rewriting, or the new file when none
    ''' existed. Copy failures are ignored.
    ''' </summary>
    Private Shared Function WriteHrp2File(ByVal Hrp2FileName As String, ByVal ModuleList As List(Of ClassRecModule)) As Boolean
        Try
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(Hrp2FileName))
        Catch ex As Exception
            Return False
        End Try


        Dim bSaveFM As Boolean = False
        Dim oldModuleList As List(Of ClassRecModule) = Nothing
        If System.IO.File.Exists(Hrp2FileName) Then

            oldModuleList = CreateModule(Hrp2FileName)
            If oldModuleList Is Nothing Then Return False

            Try
                Dim destPath As String
                ' The destination is the lowercased path with ".hrp2" removed, plus the original
                ' file name, so "C:\Data\Proj.hrp2" is copied to "c:\data\proj\Proj.hrp2".
                destPath = IO.Path.Combine(Hrp2FileName.ToLower.Replace(".hrp2", ""), IO.Path.GetFileName(Hrp2FileName))
                System.IO.File.Copy(Hrp2FileName, destPath, True)
                bSaveFM = True
            Catch ex As Exception
            End Try

        End If


        ' With no old file, the index holds only the new modules.
        If oldModuleList Is Nothing Then oldModuleList = New List(Of ClassRecModule)

        oldModuleList.AddRange(ModuleList)
        oldModuleList.Sort()

        Dim swr As System.IO.StreamWriter = Nothing
        Try
            swr = New System.IO.StreamWriter(Hrp2FileName, False, [Lib].ModuleString.GetEncodingThisApp)
            ' The header has three fields, the last being the module count, which is exactly what
            ' CreateModule checks for when it reads the file back.
            swr.WriteLine("BRILAVEL Record Project File2,1," & oldModuleList.Count.ToString)
            ' Each module is cast to ClassRecModule2. Modules from CreateModule and SaveAsHrp2 are
            ' of that type; any other type would throw here and return False.
            For Each m As ClassRecModule2 In oldModuleList
                ' Column order matches CSVData. The comment is quoted with inner quotes doubled,
                ' and the start date is written as yyyy-MM-dd HH:mm:ss.
                Dim ln() As String = { _
                FormatComID(m.ComID) _
                , m.ModuleID.ToString _
                , m.ModuleType.ToString _
                , m.RecMemberCount.ToString _
                , """" & Replace(m.Comment, """", """""") & """" _
                , m.RecordID.ToString _
                , m.RecStartDate.Year.ToString("0000") & "-" & m.RecStartDate.Month.ToString("00") & "-" & _
                m.RecStartDate.Day.ToString("00") & " " & m.RecStartDate.ToString("HH:mm:ss") _
                }
                Dim Line As String = Join(ln, ",")
                ' CR and LF are removed so that a comment containing line breaks cannot split one
                ' module across lines.
                Line = Line.Replace(vbCr, "")
                swr.WriteLine(Line.Replace(vbLf, ""))
            Next

        Catch ex As Exception
            Return False
        Finally
            If swr IsNot Nothing Then
                swr.Close()
                swr.Dispose()
            End If
        End Try

        If Not bSaveFM Then
            Try
                Dim destPath As String
                destPath = IO.Path.Combine(Hrp2FileName.ToLower.Replace(".hrp2", ""), IO.Path.GetFileName(Hrp2FileName))
                System.IO.File.Copy(Hrp2FileName, destPath, True)
            Catch ex As Exception
            End Try

        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the binary layout that ReadMemberInfo reads: a 76-byte header, the member count, then
    ''' one 88-byte record per member. Type string and serial number come from the first member, so
    ''' an empty MemberList throws and returns False. FileMode.Create replaces any existing file.
    ''' </summary>
    Private Shared Function WriteSettingFile(ByVal RecFolder As String, ByVal RecModule As ClassRecModule2) As Boolean
        Dim IniFile As String = GetIniFileName(RecFolder, RecModule)
        Try
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(IniFile))
        Catch ex As Exception
            Return False
        End Try
        Dim bw As IO.BinaryWriter = Nothing
        Try
            bw = New IO.BinaryWriter(New IO.FileStream(IniFile, IO.FileMode.Create))
            bw.Write(100S)
            WriteStringN(bw, RecModule.MemberList(0).ModuleTypeString, 12)
            WriteStringN(bw, RecModule.MemberList(0).SerialNo, 12)
            WriteStringN(bw, RecModule.Comment, 42)
            bw.Write(ToIntegerTime(RecModule.FileOldestDate))
            bw.Write(ToIntegerTime(RecModule.FileNewestDate))
            bw.Write(CUShort(RecModule.RecMemberCount))
            For Each member As ClassRecMember In RecModule.MemberList
                bw.Write(CUShort(member.ID_Lower))
                bw.Write(4S)
                bw.Write(1S)
                bw.Write(-1S)
                bw.Write(CShort(member.DgtNum))
                bw.Write(CShort(member.DgtExpValue))
                WriteStringN(bw, member.UnitWithoutExp, 22)
                bw.Write(Single.NaN)
                bw.Write(Single.NaN)
                bw.Write(0S)
                WriteAttr(bw, member.Attribute)
                WriteStringN(bw, member.Comment, 42)
            Next
        Catch ex As Exception
            Return False
        Finally
            If bw IsNot Nothing Then bw.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Inverse of ReadAttr: Inst and any unlisted value are written as 0.
    ''' </summary>
    Private Shared Sub WriteAttr(ByVal bw As IO.BinaryWriter, ByVal Attr As ModuleLib.RecMemberAttribute)
        Dim v As Short
        Select Case Attr
            Case ModuleLib.RecMemberAttribute.Max
                v = 1
            Case ModuleLib.RecMemberAttribute.Min
                v = 2
            Case ModuleLib.RecMemberAttribute.Ave
                v = 3
            Case ModuleLib.RecMemberAttribute.Integ
                v = 4
            Case ModuleLib.RecMemberAttribute.Logic
                v = 5
            Case Else
                v = 0
        End Select
        bw.Write(v)
    End Sub


    ''' <summary>
    ''' Always writes exactly Length bytes with at least one terminating zero. With Length 12, a
    ''' 3-byte text is followed by 9 zeros, an 11-byte text by one zero, and a 15-byte text is cut
    ''' to its first 11 bytes plus a zero.
    ''' </summary>
    Private Shared Sub WriteStringN(ByVal bw As System.IO.BinaryWriter, ByVal s As String, ByVal Length As Integer)
        Dim b() As Byte = [Lib].ModuleString.GetEncodingThisApp.GetBytes(s)
        If b.Length <= Length - 1 Then
            bw.Write(b)
            Length -= b.Length
            If Length > 0 Then
                Dim bZero(Length - 1) As Byte
                bw.Write(bZero)
            End If
        Else
            bw.Write(b, 0, Length - 1)
            bw.Write(CByte(0))
        End If
    End Sub

    ''' <summary>
    ''' Walks FileOldestDate to FileNewestDate one day at a time through the source reader in save
    ''' mode. Clearing the reader each day keeps only that day in memory. A day is written only when
    ''' the first member has data, and the first failed write stops the loop and returns False.
    ''' </summary>
    Private Shared Function WriteRecFile(ByVal RecFolder As String, ByVal RecModule As ClassRecModule2) As Boolean

        Dim dr As IDataReader = RecModule.MemberList(0).GetReader
        Dim rm As ClassReaderModeBackup = ChangeReaderModeForSave(dr)

        Dim FileOK As Boolean = True
        Dim Day As Date = RecModule.FileOldestDate
        Do While Day <= RecModule.FileNewestDate

            dr.ClearData()
            For Each m As ClassRecMember In RecModule.MemberList
                m.CreateMeasData()
            Next
            For Each m As ClassRecMember In RecModule.MemberList
                m.ReadData(Day)
            Next
            If RecModule.MemberList(0).MeasData.DataCount > 0 Then
                If Not Write1DayRecFile(RecFolder, RecModule, Day) Then
                    FileOK = False
                    Exit Do
                End If
            End If
            Day = Day.AddDays(1)
        Loop
        ' Restores the reader's mode and display flag on both the success and the failed-write
        ' path.
        ChangeReaderModeForNormal(dr, rm)

        Return FileOK
    End Function

    ''' <summary>
    ''' The header start and end are the first and last sample times of the first member. The row
    ''' count is 1 + (end - start) \ interval, so a 0 to 3600 s span at 60 s gives 61 rows. An
    ''' interval of 0 throws at that division, which is caught and returns False.
    ''' </summary>
    Private Shared Function Write1DayRecFile(ByVal RecFolder As String, ByVal RecModule As ClassRecModule2, ByVal WriteDate As Date) As Boolean
        Dim RecFile As String = GetRecFileName(RecFolder, RecModule, WriteDate)
        Try
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(RecFile))
        Catch ex As Exception
            Return False
        End Try

        With RecModule.MemberList(0).MeasData
            Dim nStartDate As Integer = ToIntegerTime(.CHMeasData(0).MeasDate)
            Dim nEndDate As Integer = ToIntegerTime(.CHMeasData(.CHMeasData.Count - 1).MeasDate)
            Dim Interval As Integer = .Interval
            Dim bw As IO.BinaryWriter = Nothing
            Try
                bw = New IO.BinaryWriter(New IO.FileStream(RecFile, IO.FileMode.Create))
                bw.Write(100S)
                bw.Write(24S)
                bw.Write(nStartDate)
                bw.Write(nEndDate)
                bw.Write(Interval)
                bw.Write(1 + (nEndDate - nStartDate) \ Interval)
                bw.Write(4S)
                bw.Write(1S)
                Dim dte As Date = ToDate(nStartDate)
                Dim EndDate As Date = ToDate(nEndDate)
                Dim itrvlTick As Long = Interval * TimeSpan.TicksPerSecond

                ' Rows walk from start to end one interval at a time, with one value per member
                ' looked up by time, so members with missing points still fill their column.
                Do While dte <= EndDate
                    For Each m As ClassRecMember In RecModule.MemberList
                        bw.Write(ModuleData.ToSavedValue(m.MeasData(dte)))
                    Next
                    dte = dte.AddTicks(itrvlTick)
                Loop
            Catch ex As Exception
                Return False
            Finally
                If bw IsNot Nothing Then bw.Close()
            End Try
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns the caller's settings so ChangeReaderModeForNormal can put them back once the save
    ''' loop ends.
    ''' </summary>
    Private Shared Function ChangeReaderModeForSave(ByVal dr As IDataReader) As ClassReaderModeBackup
        Dim rm As New ClassReaderModeBackup
        rm.ReadMode = dr.ReadMode
        rm.ReadForDisplay = dr.ReadForDisplay
        dr.ReadMode = IDataReader.idrReadMode.The0HourIsToday
        dr.ReadForDisplay = False
        Return rm
    End Function

    Private Shared Sub ChangeReaderModeForNormal(ByVal dr As IDataReader, ByVal m As ClassReaderModeBackup)
        dr.ReadMode = m.ReadMode
        dr.ReadForDisplay = m.ReadForDisplay
    End Sub

    Private Class ClassReaderModeBackup
        Public ReadMode As IDataReader.idrReadMode
        Public ReadForDisplay As Boolean
    End Class

#End Region

#Region "Њvђ"

#Region "ScalingЊvђ"
    ''' <summary>
    ''' Raised once per day by the calculated-member loops, before that day is read.
    ''' </summary>
    Public Event EventReadingFile(ByVal sender As ClassDataReaderHrp2, ByVal ReadDate As Date)

    ''' <summary>
    ''' ScaleSetting is valid only while CalcWith1Member runs and is cleared afterwards.
    ''' </summary>
    Public Function CreateScalingMember(ByVal BaseMember As ClassRecMember, ByVal FromDate As Date, ByVal ToDate As Date, ByVal Setting As ClassCalcMemberSetting, _
                                 ByVal aScaleSetting As ClassScaleSetting) As ClassRecMember
        ScaleSetting = aScaleSetting
        Dim m As ClassRecMember = CalcWith1Member(BaseMember, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_ScalingData, AddressOf CalcScaling)
        ScaleSetting = Nothing
        Return m
    End Function

    Private ScaleSetting As ClassScaleSetting
    ''' <summary>
    ''' v * A + B * Exp. For example, A = 2, B = 1 and Exp = 10 turn 3 into 16.
    ''' </summary>
    Private Function CalcScaling(ByVal v As Single) As Single
        With ScaleSetting
            Return CSng(v * .A + .B * .Exp)
        End With
    End Function
#End Region

#Region "ScalingЊvђ"
    ''' <summary>
    ''' Running sum over every sample of one CreateIntegMember call, carried across days and reset
    ''' at the start of each call.
    ''' </summary>
    Dim IntegValue As Double
    Public Function CreateIntegMember(ByVal BaseMember As ClassRecMember, ByVal FromDate As Date, ByVal ToDate As Date, ByVal Setting As ClassCalcMemberSetting) As ClassRecMember
        IntegValue = 0
        Dim m As ClassRecMember = CalcWith1Member(BaseMember, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_IntegData, AddressOf CalcInteg)
        Return m
    End Function

    ''' <summary>
    ''' Inputs 1, 2 and 3 give 1, 3 and 6. The sum is kept as a Double and only the result is
    ''' narrowed to Single.
    ''' </summary>
    Private Function CalcInteg(ByVal v As Single) As Single
        IntegValue += v
        Return CSng(IntegValue)
    End Function

#End Region

#Region "PowerЊvђ"
    Private PowerSetting As ClassPowerCalcSetting
    Public Function CreatePowerMember(ByVal BaseMember1 As ClassRecMember, ByVal BaseMember2 As ClassRecMember, _
                                      ByVal FromDate As Date, ByVal ToDate As Date, ByVal Setting As ClassCalcMemberSetting _
                                      , ByVal aPowerSetting As ClassPowerCalcSetting) As ClassRecMember
        PowerSetting = aPowerSetting
        Dim m As ClassRecMember
        ' Single-phase two-wire uses only BaseMember1; the other two wirings combine both members.
        ' A wiring not listed leaves m as Nothing, and Nothing is returned.
        Select Case PowerSetting.Wiring
            Case ClassPowerCalcSetting.PowerWiring.ekW1P2W
                m = CalcWith1Member(BaseMember1, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_PowerData, _
                                 AddressOf Calc1P2W)
            Case ClassPowerCalcSetting.PowerWiring.ekW1P3W
                m = CalcWith2Member(BaseMember1, BaseMember2, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_PowerData, _
                              AddressOf Calc1P3W)
            Case ClassPowerCalcSetting.PowerWiring.ekW3P3W
                m = CalcWith2Member(BaseMember1, BaseMember2, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_PowerData, _
                              AddressOf Calc3P3W)
        End Select
        PowerSetting = Nothing
        Return m
    End Function

    Private Function Calc1P2W(ByVal i1 As Single) As Single
        With PowerSetting
            ' Current × voltage × power factor: 10 × 100 × 0.9 = 900.
            Return CSng(i1 * .Volt1 * .Pf)
        End With
    End Function

    Private Function Calc1P3W(ByVal i1 As Single, ByVal i2 As Single) As Single
        With PowerSetting
            Return CSng(.Pf * (i1 * .Volt1 + i2 * .Volt2))
        End With

    End Function

    Private Function Calc3P3W(ByVal i1 As Single, ByVal i2 As Single) As Single
        With PowerSetting
            ' Same as 1P3W times √3/2, so 10 × 200 + 10 × 200 at Pf 1 gives about 3464.
            Return CSng(.Pf * (i1 * .Volt1 + i2 * .Volt2) * SQRT3div2)
        End With

    End Function

#End Region


#Region "Dewpoint"
    Private DewPoint As ClassDewPointTemperature
    Public Function CreateDewPointMember(ByVal BaseMember1 As ClassRecMember, ByVal BaseMember2 As ClassRecMember, _
                                      ByVal FromDate As Date, ByVal ToDate As Date, ByVal Setting As ClassCalcMemberSetting) As ClassRecMember
        DewPoint = New ClassDewPointTemperature
        Dim m As ClassRecMember = CalcWith2Member(BaseMember1, BaseMember2, FromDate, ToDate, Setting _
                                                  , CommonResource.My.Resources.Res_AllCommon.Res_DewPointData, AddressOf CalcDewPoint)
        DewPoint = Nothing
        Return m
    End Function

    ''' <summary>
    ''' Temperature is clamped to -100..100 and humidity to 0..100 before CalcTD, so a humidity of
    ''' 105 is treated as 100.
    ''' </summary>
    Private Function CalcDewPoint(ByVal Temp As Single, ByVal Hum As Single) As Single
        If Temp < -100 Then
            Temp = -100
        ElseIf 100 < Temp Then
            Temp = 100
        End If

        If Hum < 0 Then
            Hum = 0
        ElseIf 100 < Hum Then
            Hum = 100
        End If

        Return CSng(DewPoint.CalcTD(Temp, Hum))

    End Function

#End Region

#Region "ChCalcђ"
    Public Enum EnumChCalc
        Plus
        Minus
        Mul
        Div
    End Enum

    Private Calc As EnumChCalc
    Public Function CreateChCalcMember(ByVal BaseMember1 As ClassRecMember, ByVal BaseMember2 As ClassRecMember, _
                                      ByVal FromDate As Date, ByVal ToDate As Date, ByVal Setting As ClassCalcMemberSetting _
                                       , ByVal aCalc As EnumChCalc) As ClassRecMember
        Calc = aCalc
        Dim m As ClassRecMember = CalcWith2Member(BaseMember1, BaseMember2, FromDate, ToDate, Setting _
                                        , CommonResource.My.Resources.Res_AllCommon.Res_ChCalcData, AddressOf CalcCh)
        Return m
    End Function

    ''' <summary>
    ''' Single division by zero yields Infinity or NaN rather than an exception. An unknown
    ''' operation returns 0.
    ''' </summary>
    Private Function CalcCh(ByVal v1 As Single, ByVal v2 As Single) As Single
        Select Case Calc
            Case EnumChCalc.Plus
                Return v1 + v2
            Case EnumChCalc.Minus
                Return v1 - v2
            Case EnumChCalc.Mul
                Return v1 * v2
            Case EnumChCalc.Div
                Return v1 / v2
        End Select
        Return 0
    End Function
#End Region

#Region "OverCorrectђ"
    Private CorrectSetting As ClassOverCorrectSetting
    Public Function CreateOverCorrectMember(ByVal BaseMember As ClassRecMember, ByVal FromDate As Date, ByVal ToDate As Date _
        , ByVal Setting As ClassCalcMemberSetting, ByVal aCorrectSetting As ClassOverCorrectSetting) As ClassRecMember
        CorrectSetting = aCorrectSetting

        Dim m As ClassRecMember = CalcWith1Member(BaseMember, FromDate, ToDate, Setting, CommonResource.My.Resources.Res_AllCommon.Res_CorrectData, AddressOf OverCorrect)
        CorrectSetting = Nothing

        Return m
    End Function
    ''' <summary>
    ''' Values below Lo become LoConv only when fLoConv is set, and values above Hi become HiConv
    ''' only when fHiConv is set. Lo is checked first. With Lo 0 and LoConv 0, -5 becomes 0.
    ''' </summary>
    Private Function OverCorrect(ByVal v As Single) As Single

        With CorrectSetting
            If .fLoConv AndAlso v < .Lo Then
                Return .LoConv
            ElseIf .fHiConv AndAlso .Hi < v Then
                Return .HiConv
            End If
            Return v
        End With

    End Function
#End Region

    ''' <summary>
    ''' Creates a calculated member under a new module, writes its index entry and setting file,
    ''' then for each day reads the base member, applies CalcFunc to every sample at the same
    ''' timestamp and writes that day's file. Unset Setting fields are filled from the base member
    ''' on the caller's own Setting object: Interval 0 and DgtNum Integer.MinValue mean inherit.
    ''' Returns Nothing when an argument is missing or any write fails.
    ''' </summary>
    Private Function CalcWith1Member(ByVal BaseMember As ClassRecMember, ByVal FromDate As Date, ByVal ToDate As Date, _
                                     ByVal Setting As ClassCalcMemberSetting, ByVal CommentSub As String, _
                                     ByVal CalcFunc As DelegateCalcWith1Member) As ClassRecMember
        If BaseMember Is Nothing OrElse Setting Is Nothing Then Return Nothing

        Dim rm As ClassReaderModeBackup

        Dim m As ClassRecMember = CreateNewMember(BaseMember, BaseMember.ModelComment, FromDate, ToDate)
        With Setting
            If .Interval = 0 Then .Interval = BaseMember.Interval
            If .Comment Is Nothing Then .Comment = BaseMember.Comment & CommentSub
            If .UnitWithoutExp Is Nothing Then .UnitWithoutExp = BaseMember.UnitWithoutExp
            If .DgtNum = Integer.MinValue Then .DgtNum = BaseMember.DgtNum
            Dim Attr As String = ModuleLib.ToRecMemberAttributeString(CInt(.Attribute))
            m.SetMemberInfo(.Interval, BaseMember.ModelComment, .Comment, .UnitWithoutExp, .DgtNum, .DgtExpValue, Attr, BaseMember.ModuleType, 0, Nothing)
        End With

        Dim ml As New List(Of ClassRecModule)
        ml.Add(CType(m.Parent, ClassRecModule))

        ' ReadFileFullName is this reader's own index, so the new module is added to the open
        ' project.
        If Not WriteHrp2File(ReadFileFullName, ml) Then
            Return Nothing
        End If

        If Not WriteSettingFile(DataFolder, CType(m.Parent, ClassRecModule2)) Then
            Return Nothing
        End If
        Dim FileOK As Boolean = True

        Dim drBase As IDataReader = BaseMember.GetReader

        rm = ChangeReaderModeForSave(drBase)

        Dim Day As Date
        Day = FromDate.Date
        Do While Day <= ToDate
            RaiseEvent EventReadingFile(Me, Day)
            drBase.ClearData()
            BaseMember.CreateMeasData()
            m.CreateMeasData()
            BaseMember.ReadData(Day)
            ' Any nonzero count counts as True here.
            If BaseMember.MeasData.DataCount Then
                For Each pd As ClassPlotData In BaseMember.MeasData.CHMeasData
                    m.MeasData.Add(New ClassPlotData(CalcFunc.Invoke(pd.Value), pd.MeasDate))
                Next
                If m.MeasData.DataCount > 0 Then
                    If Not Write1DayRecFile(DataFolder, CType(m.Parent, ClassRecModule2), Day) Then
                        FileOK = False
                        Exit Do
                    End If
                End If
            End If
            Day = Day.AddDays(1)
        Loop
        ChangeReaderModeForNormal(drBase, rm)
        ' IIf returns Object, which is converted back to the member type on return.
        Return IIf(FileOK, m, Nothing)
    End Function

    Private Delegate Function DelegateCalcWith1Member(ByVal v1 As Single) As Single

    Private Delegate Function DelegateCalcWith2Member(ByVal v1 As Single, ByVal v2 As Single) As Single

    ''' <summary>
    ''' Like CalcWith1Member, but samples are paired by time. It steps from the first sample of
    ''' BaseMember1 by Setting.Interval while the day of month is unchanged, and skips times where
    ''' either value is NaN. The default interval is the least common multiple, so 10 s and 15 s
    ''' give 30 s. Only BaseMember1's reader is cleared and switched to save mode, and BaseMember2
    ''' is read only on days when BaseMember1 has data.
    ''' </summary>
    Private Function CalcWith2Member(ByVal BaseMember1 As ClassRecMember, ByVal BaseMember2 As ClassRecMember, ByVal FromDate As Date, ByVal ToDate As Date, _
                                     ByVal Setting As ClassCalcMemberSetting, ByVal CommentSub As String, _
                                     ByVal CalcFunc As DelegateCalcWith2Member) As ClassRecMember

        If BaseMember1 Is Nothing OrElse BaseMember2 Is Nothing OrElse Setting Is Nothing Then Return Nothing

        Dim rm As ClassReaderModeBackup
        Dim m As ClassRecMember = CreateNewMember(BaseMember1, BaseMember1.ModelComment, FromDate, ToDate)
        With Setting
            If .Interval = 0 Then .Interval = [Lib].ModuleValue.LeastCommonMultiple(BaseMember1.Interval, BaseMember2.Interval)
            If .Comment Is Nothing Then .Comment = BaseMember1.Comment & CommentSub
            If .UnitWithoutExp Is Nothing Then .UnitWithoutExp = BaseMember1.UnitWithoutExp
            If .DgtNum = Integer.MinValue Then .DgtNum = -1
            Dim Attr As String = ModuleLib.ToRecMemberAttributeString(CInt(.Attribute))
            m.SetMemberInfo(.Interval, BaseMember1.ModelComment, .Comment, .UnitWithoutExp, .DgtNum, .DgtExpValue, Attr, BaseMember1.ModuleType, 0, Nothing)
        End With
        Dim ml As New List(Of ClassRecModule)
        ml.Add(CType(m.Parent, ClassRecModule))

        If Not WriteHrp2File(ReadFileFullName, ml) Then
            Return Nothing
        End If

        If Not WriteSettingFile(DataFolder, CType(m.Parent, ClassRecModule2)) Then
            Return Nothing
        End If
        Dim FileOK As Boolean = True

        Dim drBase As IDataReader = BaseMember1.GetReader

        rm = ChangeReaderModeForSave(drBase)

        Dim Day As Date
        Day = FromDate.Date
        Do While Day <= ToDate
            RaiseEvent EventReadingFile(Me, Day)
            drBase.ClearData()
            BaseMember1.CreateMeasData()
            BaseMember2.CreateMeasData()
            m.CreateMeasData()
            BaseMember1.ReadData(Day)
            If BaseMember1.MeasData.DataCount Then
                BaseMember2.ReadData(Day)

                Dim d1 As Date = BaseMember1.MeasData.CHMeasData(0).MeasDate
                Dim idxDay As Integer = Day.Day
                ' Stops when adding the interval crosses midnight. For example, with a 30 s
                ' interval from 00:00:00, the last time handled is 23:59:30.
                Do While d1.Day = idxDay
                    Dim v1 As Single = BaseMember1.GetMeasValue(d1)
                    Dim v2 As Single = BaseMember2.GetMeasValue(d1)
                    If Not Single.IsNaN(v1) AndAlso Not Single.IsNaN(v2) Then
                        Dim v3 As Single = CalcFunc.Invoke(v1, v2)
                        m.MeasData.Add(New ClassPlotData(v3, d1))
                    End If
                    d1 = d1.AddSeconds(Setting.Interval)
                Loop
                If m.MeasData.DataCount > 0 Then
                    If Not Write1DayRecFile(DataFolder, CType(m.Parent, ClassRecModule2), Day) Then
                        FileOK = False
                        Exit Do
                    End If
                End If
            End If
            Day = Day.AddDays(1)
        Loop
        ChangeReaderModeForNormal(drBase, rm)
        Return IIf(FileOK, m, Nothing)
    End Function

    ''' <summary>
    ''' ID_Upper is moved up by ID_OFFSET so IsCalculatedMember recognises the result, for example
    ''' 12 becomes 1000000012. ID_Middle is the lowest value not already used with that ID_Upper
    ''' among the reader's members: used values 0 and 1 give 2. The module spans FromDate to ToDate
    ''' and has one member numbered 1.
    ''' </summary>
    Private Function CreateNewMember(ByVal BaseMember As ClassRecMember, ByVal ModelComment As String, ByVal FromDate As Date, ByVal ToDate As Date) As ClassRecMember
        Dim dr As IDataReader = BaseMember.GetReader
        Dim id_middle As Integer = 0
        Dim id_upper As Integer = BaseMember.ID_Upper
        If id_upper < ID_OFFSET Then id_upper += ID_OFFSET

        ' Each collision raises id_middle and restarts the whole scan, so the loop ends on the
        ' first free value.
        Do
            Dim fOK As Boolean = True
            For Each m1 As ClassRecMember In dr.GetAllMember
                If m1.ID_Upper = id_upper AndAlso m1.ID_Middle = id_middle Then
                    fOK = False
                    id_middle += 1
                    Exit For
                End If
            Next
            If fOK Then Exit Do
        Loop

        Dim m2 As New ClassRecModule2
        With m2
            .ComID = id_upper
            .ModuleID = id_middle
            .MemberList = New List(Of ClassRecMember)
            .ModuleType = BaseMember.ModuleType
            .Comment = ModelComment
            .FileOldestDate = FromDate
            .FileNewestDate = ToDate
            .RecStartDate = .FileOldestDate
            .RecordID = 1
        End With

        Dim idx As Integer = ModuleList.BinarySearch(m2)
        ' Insert takes the complement of the search result, placing the module at its sorted
        ' position in ModuleList.
        ModuleList.Insert(Not (idx), m2)

        ' The member reports the base member's reader as its reader and the new module as its
        ' parent.
        Dim m As New ClassRecMember(dr, m2, id_upper, id_middle, 1)
        m2.MemberList.Add(m)
        m2.RecMemberCount = 1
        Return m
    End Function

    ''' <summary>
    ''' Calculated members are recognised by ID_Upper alone, and CreateNewMember is what raises it
    ''' to ID_OFFSET or above.
    ''' </summary>
    Private Shared Function IsCalculatedMember(ByVal m As ClassRecMember) As Boolean
        Return m.ID_Upper >= ID_OFFSET
    End Function
    Private Const ID_OFFSET As Integer = 1000000000

#End Region

End Class
