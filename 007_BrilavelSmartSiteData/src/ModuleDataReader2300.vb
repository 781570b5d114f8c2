' Finds which year-month folders and daily files hold recorded data for each recording module and
' stores each module's FileOldestDate and FileNewestDate. It also builds daily file paths, parses
' stored start timestamps and measured values, and derives alarm lists and date ranges from
' modules and their members. SetExistFileDate scans the folder tree and writes those two date
' fields. OldestDate, NewestDate, GetNewDate and GetSmallestOldDate only read those fields, so
' they reflect the last scan. CreateMobingAverageMemberCommon turns one member's samples into a
' new single-member module appended to the caller's module list.
Imports Brilavel.SmartSite.Lib

Friend Module ModuleDataReader2300
    ''' <summary>
    ''' Maps a record folder, a module and a day to the path of that day's data file.
    ''' SetExistFileDate only tests the returned path for existence.
    ''' </summary>
    Public Delegate Function DelegateGetRecFileName( _
                                    ByVal RecFolder As String, _
                                    ByVal RecModule As ClassRecModule, _
                                    ByVal FileDate As DateTime) As String

    ''' <summary>
    ''' 記録データフォルダにデータがある年月を調査。調査結果はモジュール単位で返す
    ''' </summary>
    Public Sub SetExistFileDate(ByVal Folder As String, _
                                ByVal ModList As List(Of ClassRecModule), _
                                ByVal FuncGetFileName As DelegateGetRecFileName)

        Dim SubFolders As String()
        Dim FileDates As New List(Of DateTime)
        Dim FolderList As New List(Of String)

        Try
            ' Only folders named Y199?_?? or Y20??_?? are taken. A missing or unreadable Folder
            ' makes GetDirectories throw, and the method returns with no module changed.
            SubFolders = System.IO.Directory.GetDirectories(Folder, "Y199?_??")
            If SubFolders IsNot Nothing Then
                FolderList.AddRange(SubFolders)
            End If

            SubFolders = System.IO.Directory.GetDirectories(Folder, "Y20??_??")
            If SubFolders IsNot Nothing Then
                FolderList.AddRange(SubFolders)
            End If

        Catch e As Exception
            Return
        End Try

        If FolderList.Count = 0 Then
            Return
        End If

        For i As Integer = 0 To FolderList.Count - 1
            Try
                Dim l As Integer = FolderList(i).Length
                ' The year is the four characters before the underscore and the month is the last
                ' two, so ...\Y2005_03 gives 2005-03-01. Names that don't form a valid date, such
                ' as Y2005_13, throw and are skipped.
                FileDates.Add(New DateTime(CInt(Mid(FolderList(i), l - 6, 4)), CInt(Right(FolderList(i), 2)), 1))
            Catch e As Exception

            End Try
        Next

        If FileDates.Count = 0 Then Return

        ' Ascending order lets the forward scan below find the earliest day first and the backward
        ' scan find the latest.
        FileDates.Sort()

        Dim fExist As Boolean
        For Each Mod1 As ClassRecModule In ModList
            ' そのモジュールのデータが記録されている日付を得る
            fExist = False
            ' A stored oldest date is kept if its file still exists, which avoids a day-by-day
            ' rescan. If the delegate throws here, the module is skipped and both of its dates
            ' stay as they were.
            If Mod1.FileOldestDate <> Nothing Then
                Try
                    fExist = IO.File.Exists( _
                        FuncGetFileName.Invoke(Folder, Mod1, Mod1.FileOldestDate))
                Catch e As Exception
                    Continue For
                End Try
            End If 'If oldestfile<>nothing

            If fExist = False Then
                ' Walks each month from its first day forward, ignoring days before the date of
                ' RecStartDate, and stores the first day whose file exists. Exit For leaves the
                ' month loop directly.
                For i As Integer = 0 To FileDates.Count - 1
                    Dim yy As Integer = FileDates(i).Month
                    Dim dt As DateTime = FileDates(i)
                    Do While dt.Month = yy
                        If dt >= Mod1.RecStartDate.Date Then
                            Try
                                If IO.File.Exists( _
                                        FuncGetFileName.Invoke(Folder, Mod1, dt)) Then
                                    fExist = True
                                    Mod1.FileOldestDate = dt
                                    Exit For
                                End If
                            Catch e As Exception

                            End Try
                        End If 'If Mod1.RecStartDate<=x.Date
                        dt = dt.AddDays(1)
                    Loop 'Do While day.Month=yy
                    If fExist = True Then Exit For
                Next 'For i=0 To FileDates.count-1
                ' A module with no file at all keeps its old dates and gets no newest-date search.
                If fExist = False Then Continue For
            End If 'If fExist=False

            fExist = False
            For i As Integer = FileDates.Count - 1 To 0 Step -1
                Dim yy As Integer = FileDates(i).Month
                ' Starts at the last day of the month, so 2005-02-01 gives 2005-02-28, and walks
                ' backward while still in that month.
                Dim dt As DateTime = FileDates(i).AddMonths(1).AddDays(-1)
                Do While dt.Month = yy
                    Try
                        If System.IO.File.Exists( _
                                FuncGetFileName.Invoke(Folder, Mod1, dt)) Then
                            fExist = True
                            Mod1.FileNewestDate = dt
                            Exit For
                        End If
                    Catch e As Exception

                    End Try
                    dt = dt.AddDays(-1)
                Loop 'Do while day.Month=yy
                If fExist = True Then Exit For
            Next 'For i=filedate.count-1 to 0=-1

            ' If no file is found walking back, a module with no newest date yet falls back to its
            ' oldest date. An already set newest date is left unchanged.
            If fExist = False AndAlso Mod1.FileNewestDate = Nothing Then
                Mod1.FileNewestDate = Mod1.FileOldestDate
            End If

        Next

    End Sub


    ''' <summary>
    ''' Ext -> 空文字列  返す文字列を拡張子無にする
    ''' Ext -> ".tmp" 指定された拡張子を付加した文字列を返す
    ''' </summary>
    Public Function GetRecFileName(ByVal Folder As String, ByVal m As ClassRecModule, ByVal d As DateTime, ByVal Extension As String) As String
        ' A dot is prepended when missing, so "tmp" and ".tmp" give the same name. An empty
        ' Extension leaves the name without one.
        If Extension <> "" AndAlso Extension(0) <> "."c Then Extension = "." & Extension
        ' With d = 2005-03-07, ComID 4, ModuleID 12 and Extension "tmp", the result is
        ' Folder\Y2005_03\D07_04_12.tmp. The month folder matches the patterns SetExistFileDate
        ' searches.
        Return System.IO.Path.Combine(Folder, String.Format( _
            "Y{0}_{1}\D{2}_{3}_{4}" & Extension, _
            d.Year.ToString("0000"), d.Month.ToString("00"), d.Day.ToString("00"), _
            m.ComID.ToString("00"), m.ModuleID.ToString("00")))
    End Function

    ''' <summary>
    ''' データファイルのFromTo記録の文字列をdatetimeに変換する
    ''' </summary>
    Public Function ParseRecStartDate(ByVal s As String) As DateTime

        ' Nothing here is DateTime.MinValue, and that is what is returned when neither part
        ' parses.
        ParseRecStartDate = Nothing
        Dim strTmp As String() = Nothing
        Dim StrDate As String()

        ' Input such as #2005/03/07 12:34:56# has its # marks stripped and is split on the space
        ' into a date part and a time part.
        s = s.Trim("#"c)
        StrDate = Split(s, " ")

        If StrDate.Length = 2 Then
            strTmp = Split(StrDate(1), ":")
            If strTmp.Length = 3 Then
                Try
                    ' The time is built on 0001-01-01, whose tick count is the time of day alone,
                    ' so adding the date's ticks below combines the two. A bad time leaves the
                    ' result at MinValue.
                    ParseRecStartDate = New DateTime(1, 1, 1, CInt(strTmp(0)), CInt(strTmp(1)), CInt(strTmp(2)))
                Catch e As Exception

                End Try
            End If
        End If

        ' Both / and - separators are accepted, in year, month, day order. If the date fails, the
        ' result keeps only the time on 0001-01-01.
        StrDate(0) = StrDate(0).Replace("/", "-")
        strTmp = Split(StrDate(0), "-")
        If strTmp.Length = 3 Then
            Try
                ParseRecStartDate = ParseRecStartDate.AddTicks(New DateTime(CInt(strTmp(0)), CInt(strTmp(1)), CInt(strTmp(2))).Ticks)
            Catch e As Exception

            End Try
        End If

    End Function

    ''' <summary>
    ''' データファイルの測定値を指数値ありに変換
    ''' </summary>
    ''' <param name="DgtExpValue">指数表示文字位置</param>
    ''' <param name="DgtNum">桁数</param>
    Public Function FormatMeasValue(ByVal s As String, ByVal DgtExpValue As Integer, ByVal DgtNum As Integer) As Single
        ' Empty text, or text that CSng can't convert, gives NaN instead of an exception.
        If ModuleString.IsNullOrEmpty(s) Then Return Single.NaN
        Try
            Return ModuleValue.FormatValue(CSng(s), DgtExpValue, DgtNum)
        Catch ex As Exception
            Return Single.NaN
        End Try
    End Function

    ''' <summary>
    ''' データファイルの測定値を指数値ありに変換
    ''' </summary>
    ''' <param name="DgtExpValue">指数表示文字位置</param>
    ''' <param name="DgtNum">桁数</param>
    Public Function FormatMeasValue(ByVal s As Single, ByVal DgtExpValue As Integer, ByVal DgtNum As Integer) As Single
        ' NaN and magnitudes of 3.4E+38 or more, which include the infinities, are returned as NaN
        ' without formatting.
        If Single.IsNaN(s) OrElse Math.Abs(s) >= 3.4E+38F Then Return Single.NaN
        Return ModuleValue.FormatValue(s, DgtExpValue, DgtNum)
    End Function

    ''' <summary>
    ''' RecMemberListのメンバーに発生したアラームが一つでも含まれている場合、そのアラームを返す
    ''' </summary>
    Friend Function GetAlarmList(ByVal MemberList As List(Of ClassRecMember)) As List(Of ClassAlarmData)
        ' Works on a copy so the caller's list is not changed. Members are consumed one parent
        ' module at a time.
        Dim RestMember As New List(Of ClassRecMember)(MemberList)
        Dim AlarmData As New List(Of ClassAlarmData)

        Do While RestMember.Count > 0
            Dim CurrentModule As ClassRecModule = RestMember(0).Parent
            Dim CurAlarmList As List(Of ClassAlarmData) = CurrentModule.AlarmList
            If CurAlarmList IsNot Nothing Then
                For Each a As ClassAlarmData In CurAlarmList
                    Dim fx As Boolean = False
                    ' Reset alarms and alarms of type -1 are taken for every module visited,
                    ' whatever their members. An alarm with no MemberID list is dropped.
                    If a.AlarmType = Module2300Alarm.Enum2300Alarm.Reset OrElse _
                        a.AlarmType = CType(-1, Module2300Alarm.Enum2300Alarm) Then

                        fx = True

                    ElseIf a.AlarmItem.MemberID Is Nothing Then
                        fx = False

                    Else
                        ' Any remaining member, not only those of the current module, whose ID is
                        ' in the alarm's MemberID list selects the alarm. GoTo leaves both loops
                        ' at the first match.
                        For Each pm As ClassRecMember In RestMember
                            For i As Integer = 0 To a.AlarmItem.MemberID.Count - 1
                                If a.AlarmItem.MemberID(i) = pm.MemberID Then
                                    fx = True
                                    GoTo LOOPEND1
                                End If
                            Next
                        Next
LOOPEND1:
                    End If

                    If fx = True Then
                        ' Sorted insertion keeps AlarmData ordered by the alarm's default
                        ' comparison and skips an alarm that compares equal to one already
                        ' present, so an alarm reached from several modules appears once.
                        Dim n As Integer = AlarmData.BinarySearch(a)
                        If n < 0 Then AlarmData.Insert(Not n, a)
                    End If
                Next
            End If

            ' The loop advances only if these removals include RestMember(0). Remove ignores
            ' members that are no longer in the list.
            For i As Integer = 0 To CurrentModule.RecMemberCount - 1
                RestMember.Remove(CurrentModule.MemberList(i))
            Next
        Loop

        Return AlarmData
    End Function

    ''' <summary>
    ''' ModuleList中のデータのある最も古い日付を得る
    ''' </summary>
    Friend Function OldestDate(ByVal ModuleList As List(Of ClassRecModule)) As DateTime
        Dim dt As DateTime = DateTime.MaxValue
        For Each m As ClassRecModule In ModuleList
            ' Modules with an unset oldest date are skipped. If none is set, or the list is empty,
            ' Nothing is returned instead of MaxValue.
            If m.FileOldestDate = Nothing Then Continue For
            If dt > m.FileOldestDate Then dt = m.FileOldestDate
        Next
        If dt = DateTime.MaxValue Then dt = Nothing
        Return dt
    End Function

    ''' <summary>
    ''' ModuleList中のデータのある最も新しい日付を得る
    ''' </summary>
    Friend Function NewestDate(ByVal ModuleList As List(Of ClassRecModule)) As DateTime
        ' Starting at Nothing (MinValue) means any set date wins, and an empty list or all-unset
        ' dates return Nothing.
        Dim dt As DateTime = Nothing
        For Each m As ClassRecModule In ModuleList
            If dt < m.FileNewestDate Then dt = m.FileNewestDate
        Next
        Return dt
    End Function

    ''' <summary>
    ''' RecMemberListのメンバーの中をさがし、一番大きな最終データありの日時＆最小のデータ有りの開始日時を返す
    ''' </summary>
    ''' <param name="fBiggest">True:最終データ最大の日時, False:開始データ有り最小の日時</param>
    Friend Function GetNewDate(ByVal Member As List(Of ClassRecMember), ByVal fBiggest As Boolean) As DateTime
        If Member Is Nothing OrElse Member.Count = 0 Then Return Nothing

        Dim ModuleList As New List(Of ClassRecModule)
        Dim i As Integer
        For Each pm As ClassRecMember In Member
            ' Collects distinct parent modules in sorted order using the module's default
            ' comparison, so members that share a module count once.
            i = ModuleList.BinarySearch(pm.Parent)
            If i < 0 Then ModuleList.Insert(Not i, pm.Parent)
        Next

        ' Both branches compare FileNewestDate: True gives the latest newest date and False gives
        ' the earliest newest date among the modules.
        GetNewDate = ModuleList(0).FileNewestDate

        If fBiggest = True Then
            For i = 1 To ModuleList.Count - 1
                If GetNewDate < ModuleList(i).FileNewestDate Then
                    GetNewDate = ModuleList(i).FileNewestDate
                End If
            Next
        Else
            For i = 1 To ModuleList.Count - 1
                If GetNewDate > ModuleList(i).FileNewestDate Then
                    GetNewDate = ModuleList(i).FileNewestDate
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' RecMemberListのメンバーの中をさがし、一番小さな最古データありの日時を返す
    ''' </summary>
    Friend Function GetSmallestOldDate(ByVal Member As List(Of ClassRecMember)) As DateTime
        GetSmallestOldDate = DateTime.MaxValue

        For Each pm As ClassRecMember In Member
            Dim Reader As ClassRecModule = pm.Parent
            ' An unset FileOldestDate equals MinValue, so any such parent makes the result
            ' Nothing. An empty list also gives Nothing through the MaxValue check.
            If GetSmallestOldDate > Reader.FileOldestDate Then
                GetSmallestOldDate = Reader.FileOldestDate
            End If
        Next
        If GetSmallestOldDate = DateTime.MaxValue Then GetSmallestOldDate = Nothing
    End Function

    ''' <summary>
    ''' DBMemberTableから
    ''' </summary>
    Friend Function CreateMobingAverageMemberCommon(ByVal dr As IDataReader _
        , ByVal ModuleList As List(Of ClassRecModule) _
        , ByVal Source As ClassRecMember, ByVal AveMinute As Integer _
        , ByVal TSchedule As List(Of DateTime)) As ClassRecMember
        Dim sDate As DateTime
        Dim eDate As DateTime

        ' The source's parent must be a ClassRecModule. Otherwise nothing is created and
        ' ModuleList is left untouched.
        Dim mmod As ClassRecModule = TryCast(Source.Parent, ClassRecModule)
        If mmod Is Nothing Then Return Nothing

        Dim mdat As New ClassRecModule
        With mdat
            ' The new module takes the source ComID times 1000, ModuleID 1 and one member, and it
            ' is appended to the caller's ModuleList.
            .ComID = mmod.ComID * 1000
            .ModuleID = 1
            .ModuleType = mmod.ModuleType
            .RecMemberCount = 1
            .Comment = mmod.Comment
        End With
        ModuleList.Add(mdat)

        Dim dest As New ClassRecMember(dr, mdat, mdat.ComID, mdat.ModuleID, 1)
        mdat.MemberList = New List(Of ClassRecMember)
        mdat.MemberList.Add(dest)

        With Source
            dest.SetMemberInfo(.Interval, mdat.Comment, .Comment, .UnitWithoutExp, .DgtNum, .DgtExpValue, ModuleLib.ToRecMemberAttributeString(CInt(.Attribute)), -1, RecMduValueTypes.All, Nothing)
        End With
        dest.CreateMeasData()

        sDate = Source.MeasData.FirstDate
        ' The window is inclusive and spans AveMinute minutes of samples. With AveMinute 10 and
        ' Interval 60 it runs from 00:00 to 00:09, and each average is stamped at the window end.
        eDate = sDate.AddMinutes(AveMinute).AddSeconds(-Source.Interval)
        Dim st As ClassMeasCHData.StructCalcData
        ' Each pass slides both ends by one Interval until the end passes the last sample, so
        ' Interval must be positive for the loop to end. Windows with no data, or whose end falls
        ' in a schedule exclusion, add no point.
        Do While eDate <= Source.MeasData.LastDate
            st = Source.MeasData.GetCalcData(sDate, eDate)
            If st.DataCount > 0 Then
                If IsTimeScheduleNotChange(eDate, TSchedule, Source.Interval) Then
                    dest.MeasData.Add(New ClassPlotData(st.Ave, eDate))
                End If
            End If
            sDate = sDate.AddSeconds(Source.Interval)
            eDate = eDate.AddSeconds(Source.Interval)
        Loop

        Return dest
    End Function

    ''' <summary>
    ''' Returns False when the time falls in the span around any schedule entry's clock time and
    ''' True otherwise. An empty list gives True.
    ''' </summary>
    Private Function IsTimeScheduleNotChange(ByVal DateTime As DateTime, _
                                             ByVal DateList As List(Of DateTime), _
                                             ByVal MeasInterval As Integer) As Boolean

        DateTime = ModuleValue.ToHMS(DateTime)
        For i As Integer = 0 To DateList.Count - 1
            ' The offsets 86100 and 86700 are one day minus and plus 300 seconds. An entry at
            ' 08:00:00 with Interval 60 therefore excludes 07:56:00 to 08:05:00.
            Dim st As DateTime = DateList(i).AddSeconds(86100 + MeasInterval)
            Dim et As DateTime = DateList(i).AddSeconds(86700)
            ' When the span crosses midnight, as an entry at 23:58 giving 23:54 to 00:03 does, the
            ' end comes before the start on the clock, so Or covers both sides of midnight.
            If st.Day <> et.Day Then
                If DateTime >= ModuleValue.ToHMS(st) OrElse _
                    DateTime <= ModuleValue.ToHMS(et) Then
                    Return False
                End If
            Else
                If DateTime >= ModuleValue.ToHMS(st) AndAlso _
                    DateTime <= ModuleValue.ToHMS(et) Then
                    Return False
                End If
            End If

        Next

        Return True
    End Function
End Module
