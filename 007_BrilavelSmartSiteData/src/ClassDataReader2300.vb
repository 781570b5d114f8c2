' Reads a recorder's data set from disk: an .hrp file lists the modules, and per-day CSV files
' under a folder of the same base name hold each module's header and samples. CreateMember must
' run first; it builds ModuleList and the members, and every later call walks that list. ReadData
' groups the requested members by module, loads each module's header through ReadMemberInfo, then
' reads each day once through DLLCsvRead into the members' MeasData. Per module it records the
' days already read, and ClearData resets that record. Date ranges, alarm lists and moving
' averages are delegated to ModuleDataReader2300.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Brilavel.SmartSite.Lib

Partial Public Class ClassDataReader2300
  Inherits ClassDataReader
  Implements IMovingAverage

#Region " 変数及び関数宣言 "
  ''' <summary>
  ''' The .hrp path without its extension, e.g. "data\site.hrp" gives "data\site"; it stays empty
  ''' when the constructor gets no name or the path cannot be split.
  ''' </summary>
  Private DataFolder As String = String.Empty
  ''' <summary>
  ''' Replaced as a whole by CreateMember; every member-level method walks this list.
  ''' </summary>
  Private ModuleList As New List(Of ClassRecModule)
#End Region

#Region " データリーダー（CSV＆dllライブラリ使用） "
  ' DataDate crosses as OLE dates (how .NET marshals a DateTime): Mono marshals no DateTime
  ' array, so DLLCsvRead (ClassDataReader2300.CsvReadAndAlarms.vb) converts them.
  Private Declare Function CsvRead Lib "HiViewer.dll" (ByRef pReadCount As Integer, _
                                     ByVal FileName As String, _
                                     ByVal MemberCount As Int32, _
                                     ByVal HeaderLineCount As Integer, _
                                     ByVal FileDate As Date, _
                                     ByVal StartIndex As Integer, _
                                     ByVal ArraySize As Integer, _
                  <[In](), Out()> ByVal DataDate() As Double, _
                  <[In](), Out()> ByVal DataX() As Integer, _
                  <[In](), Out()> ByVal DataY(,) As Single, _
                                     ByVal OptSkip0Hour As Integer, _
                                     ByVal OptOnly0Hour As Integer) As Int32

#End Region

  Public Sub New(ByVal aFileName As String)
    If aFileName IsNot Nothing AndAlso aFileName <> String.Empty Then
      Try
        ' Keeps the directory and drops the extension, so ReadFileFullName and CreateMember can
        ' add ".hrp" back and the recording files can be looked up under this base.
        DataFolder = IO.Path.Combine(IO.Path.GetDirectoryName(aFileName), IO.Path.GetFileNameWithoutExtension(aFileName))
      Catch ex As Exception
      End Try
    End If
    ReadMode = IDataReader.idrReadMode.The0HourIsPrevDay
  End Sub

  Public Overrides Function CreateMember() As Integer
    Dim RetCount As Integer = 0
    ' A missing or malformed .hrp yields an empty list, so the method then returns 0.
    ModuleList = CreateModule(DataFolder & ".hrp")
    ' Sorts by ClassRecModule's own comparison so module order, and thus GetAllMember's order,
    ' does not depend on line order in the .hrp.
    ModuleList.Sort()

    Dim SpeedTest As New ClassSpeedTest("Search Folder. " & DataFolder)
    ' Passes GetRecFileName as the per-day file-name builder so the shared routine can probe which
    ' daily files exist for each module.
    ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)
    SpeedTest.Close()

    For Each Module1 As ClassRecModule In ModuleList
      RetCount += Module1.RecMemberCount
      Module1.MemberList = New List(Of ClassRecMember)
      ' Members are numbered from 1, so a module with RecMemberCount 4 gets members 1 to 4; the
      ' return value sums these counts over all modules.
      For lp As Integer = 1 To Module1.RecMemberCount
        Module1.MemberList.Add(New ClassRecMember(Me, Module1, Module1.ComID, Module1.ModuleID, lp))
      Next
    Next
    Return RetCount
  End Function

#Region " HRP ファイル読込み関連 "
  Private Const CSV_EXTENSION As String = ".csv"

  ''' <summary>
  ''' Column positions of a module line in the .hrp file, from 0 (comID) to 5 (RecStartDate).
  ''' </summary>
  Private Enum CSVData
    comID
    ModuleID
    ModuleType
    RecMemberCount
    Comment
    RecStartDate
  End Enum

  Private Shared Function GetRecFileName(ByVal RecFolder As String, ByVal RecModule As ClassRecModule, ByVal FileDate As Date) As String
    Return ModuleDataReader2300.GetRecFileName(RecFolder, RecModule, FileDate, CSV_EXTENSION)
  End Function

#Region " ReadModule "
  ''' <summary> モジュール情報の読込み</summary>
  '''<history>
  '''	2011/06/13 	新規作成
  ''' </history>
  Private Shared Function CreateModule(ByVal FileName As String) As List(Of ClassRecModule)
    Dim ModuleList As New List(Of ClassRecModule)

    Dim fno As Integer = FreeFile()
    ' Any runtime error from here on, including a short line or a non-numeric field, jumps to
    ' ERR_TRAP, which closes the file and returns an empty list, so a partly read file never
    ' yields partial modules.
    On Error GoTo ERR_TRAP
    FileOpen(fno, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

    Dim Line As String = LineInput(fno)
    Dim Velue() As String = Split(Line, ",")
    ' The first line must have exactly three fields (upper bound 2); the third is the number of
    ' module lines that follow.
    If Velue.GetUpperBound(0) <> 2 Then
      GoTo ERR_TRAP
    End If

    Dim MaxModule As Integer = CInt(Velue(2))
    For lp As Integer = 1 To MaxModule
      Line = LineInput(fno)
      Velue = Split(Line, ",")
      Dim cdr As New ClassRecModule()
      With cdr
        .ComID = CInt(Velue(CSVData.comID))
        .ModuleID = CInt(Velue(CSVData.ModuleID))
        .ModuleType = CInt(Velue(CSVData.ModuleType))
        .RecMemberCount = CInt(Velue(CSVData.RecMemberCount))
        .Comment = (Velue(CSVData.Comment)).Trim(""""c)
        .RecStartDate = ModuleDataReader2300.ParseRecStartDate(Velue(CSVData.RecStartDate))
      End With
      ' Modules recording no members are dropped, so they never get a MemberList or file lookups.
      If cdr.RecMemberCount > 0 Then
        ModuleList.Add(cdr)
      End If
    Next
    FileClose(fno)

    Return ModuleList

ERR_TRAP:
    Err.Clear()
    FileClose(fno)
    ModuleList.Clear()
    Return ModuleList
  End Function
#End Region

#End Region

#Region " メンバー情報読込み "
  ''' <summary>表示用に読み込みを行うかどうか</summary>
  Public Overrides Property ReadForDisplay() As Boolean
    Get
      Return MyBase.ReadForDisplay
    End Get
    Set(ByVal Value As Boolean)
      ' Resetting the cached write time makes the next ReadMemberInfo see the setting file as
      ' changed and re-apply it in the new mode, with or without digit settings.
      If Value <> MyBase.ReadForDisplay Then
        ' 切り替わり時にキャッシュをクリア
        For Each Module1 As ClassRecModule In ModuleList
          Module1.DispSettingFileWriteTime = Date.MinValue
        Next
      End If
      MyBase.ReadForDisplay = Value
    End Set
  End Property

  ''' <summary>メンバー情報の読込み</summary>
  ''' <param name="MemberList">読込み対象のメンバーリスト</param>
  '''<history>
  '''	2011/06/14 	新規作成
  '''	2011/06/16 	ファイルの古い情報も読込むように変更
  ''' </history>
  Protected Overrides Sub ReadMemberInfo_(ByVal MemberList As List(Of ClassRecMember))
    ' Null entries are dropped so that WorkList(0).Parent is always usable.
    Dim WorkList As New List(Of ClassRecMember)
    For Each Member As ClassRecMember In MemberList
      If Member IsNot Nothing Then
        WorkList.Add(Member)
      End If
    Next

    ' One pass per module: its info is read once, then all of its members leave the work list, so
    ' three members of one module cost a single read.
    Do Until WorkList.Count <= 0
      Dim RecModule As ClassRecModule = CType(WorkList(0).Parent, ClassRecModule)
      ReadMemberInfo(DataFolder, RecModule, Me.ReadForDisplay)

      For lp As Integer = 0 To RecModule.MemberList.Count - 1
        WorkList.Remove(RecModule.MemberList(lp))
      Next
    Loop
  End Sub

  Private Shared Sub ReadMemberInfo(ByVal Folder As String, ByVal RecModule As ClassRecModule, ByVal ReadForDisplay As Boolean)
    Dim CashExist As Boolean = False

    '表示設定読込み（最新のもの１項目のみ）
    Dim SettingFileName As String = ClassDispSetting.GetSettingFileName(Folder, RecModule.ComID, RecModule.ModuleID)
    ' CashExist records that a setting file exists; its values, applied below or on an earlier
    ' call, later take priority over the header comments.
    If IO.File.Exists(SettingFileName) = False Then
    Else
      CashExist = True
      Dim fi As New IO.FileInfo(SettingFileName)
      ' An unchanged last-write time means the file was already applied, so it is not read again.
      If RecModule.DispSettingFileWriteTime = fi.LastWriteTime Then
        '既に読込み済みなら読込まない
      Else
        RecModule.DispSettingFileWriteTime = fi.LastWriteTime
        Dim Setting As ClassDispSetting = ClassDispSetting.RestoreMemberDispSetting(Folder, RecModule)
        If Setting IsNot Nothing Then
          Try
            If ReadForDisplay Then
              ' Display mode applies digit count and exponent from the file; otherwise -1 and 0
              ' are passed, and only comments are taken.
              For lp As Integer = 0 To RecModule.RecMemberCount - 1
                RecModule.MemberList(lp).UpdateSetting(Setting.ModuleComment, Setting.CHComment(lp), Setting.DgtNum(lp), ModuleValue.ToExpReal(Setting.DgtExpIndex(lp)))
              Next
            Else
              For lp As Integer = 0 To RecModule.RecMemberCount - 1
                RecModule.MemberList(lp).UpdateSetting(Setting.ModuleComment, Setting.CHComment(lp), -1, 0)
              Next
            End If
          Catch ex As Exception
            ModuleSystem.AppMsgBox("Format error. Please delete this file." & Chr(13) & Chr(10) & SettingFileName, MsgBoxStyle.Exclamation)
          End Try
        End If
      End If
    End If

    '表示に必要な情報を読込む（最新のものから古い方に向かって探す）
    '	１モジュール全てのメンバーで最新日時のファイルから読込む
    '	ファイル内の全データが読込み済みになっていたら終了

    Dim worked_MCommentModule As String = Nothing
    Dim worked_ChInfo As List(Of String) = Nothing
    Dim worked_Unit As List(Of String) = Nothing
    Dim worked_MCommentCH As List(Of String) = Nothing

    Dim FormatVer As Integer = 0
    Dim MemberCount As Integer
#Region " ファイル情報読込み "
    ' Starts one day past the newest file because the loop subtracts a day before each check, so
    ' the first date tried is FileNewestDate itself.
    Dim work_FileDate As Date = RecModule.FileNewestDate.AddDays(1)
    Do
      work_FileDate = work_FileDate.AddDays(-1)

      ' FileMemberInfoDate holds the date whose header was applied last; reaching it means nothing
      ' newer exists, so the members are left as they are.
      If work_FileDate <= RecModule.FileMemberInfoDate Then
        Return      ' 前回読込む位置まできたので終了
      End If
      If work_FileDate < RecModule.FileOldestDate Then
        Return      ' データがない日付まで戻ったので終了
      End If

      Dim FileName As String = GetRecFileName(Folder, RecModule, work_FileDate)
      If IO.File.Exists(FileName) = False Then
        ' Missing or unopenable files fall through to the previous day.
        Continue Do
      End If

      Dim sr As StreamReader
      Try
        sr = New StreamReader(New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), ModuleString.GetEncodingThisApp)
      Catch ex As Exception
        Continue Do
      End Try

      Try
        '１行目
        Dim Value() As String = ReadLine(sr)
        FormatVer = CInt(Value(1))
        ' Only header versions 4, 5 and 6 are read; other versions show a message and the search
        ' moves to the previous day.
        If FormatVer <> 4 AndAlso FormatVer <> 5 AndAlso FormatVer <> 6 Then
          MsgBox("This file format is not supported." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & FileName)
          Continue Do
        End If

        '２行目（ID）
        ReadLine(sr)
        '３行目（Member Count）
        MemberCount = CInt(ReadLine(sr)(1))
        '４行目（Recorder Type）
        ReadLine(sr)
        '５行目（Module Comment）
        worked_MCommentModule = ReadLine(sr)(1)
        '６行目
        ReadLine(sr)
        '７行目
        worked_ChInfo = New List(Of String)(ReadLine(sr))
        '８行目
        worked_Unit = New List(Of String)(ReadLine(sr))
        ' Versions 5 and 6 have two more header lines before the channel comments, which is why
        ' ReadData uses 11 header lines for them and 9 for version 4.
        If FormatVer = 5 OrElse FormatVer = 6 Then
          ReadLine(sr)
          ReadLine(sr)
        End If
        'CH Comment
        worked_MCommentCH = New List(Of String)(ReadLine(sr))

        ' Leaves the search loop with the worked_ lists filled from the newest readable file; any
        ' exception, including indexing the Nothing that ReadLine returns at end of file, sends
        ' the search one day back.
        Exit Do
      Catch ex As Exception
        Continue Do
      Finally
        sr.Close()
        sr.Dispose()
      End Try
    Loop
#End Region

    ' Header rows are indexed from 1 for member 1, so field 0 of each row is not used as member
    ' data.
    For lp As Integer = 1 To RecModule.RecMemberCount
      Dim Member As ClassRecMember = RecModule.MemberList(lp - 1)
      Dim CHComment As String = worked_MCommentCH(lp)
      Dim DgtNum As Integer = -1
      Dim ExpVal As Integer = 0
      ' When a setting file exists, the comments, digits and exponent already stored on the member
      ' replace the header values.
      If CashExist Then
        worked_MCommentModule = Member.ModelComment
        CHComment = Member.Comment
        DgtNum = Member.DgtNum
        ExpVal = Member.DgtExpValue
      End If
      Member.SetMemberInfo(MemberCount, worked_MCommentModule, CHComment, worked_Unit(lp), DgtNum, ExpVal, worked_ChInfo(lp), -1, 0, _
      RecModule.RecStartDate)
    Next

    ' Stored so the next call stops at this date unless a newer daily file has appeared.
    RecModule.FileMemberInfoDate = work_FileDate
    RecModule.FileVersion = FormatVer
  End Sub

  ''' <summary>
  ''' Returns Nothing at end of stream; callers that index the result then throw, and their Catch
  ''' blocks treat that as an unreadable file.
  ''' </summary>
  Private Shared Function ReadLine(ByVal sr As StreamReader) As String()
    If sr.EndOfStream Then
      Return Nothing
    End If
    Return Split(sr.ReadLine(), ",")
  End Function
#End Region

#Region " 全体情報取得 "
  Public Overrides Function GetAllMember() As List(Of ClassRecMember)
    Dim RetMemberList As New List(Of ClassRecMember)
    For Each Module1 As ClassRecModule In ModuleList
      RetMemberList.AddRange(Module1.MemberList)
    Next
    Return RetMemberList
  End Function

  ''' <summary>読み込み済み記録データを廃棄</summary>
  Public Overrides Sub ClearData()
    ' Emptying ReadDateList makes ReadData treat every day as unread again.
    For Each Module1 As ClassRecModule In ModuleList
      Module1.ReadDateList.Clear()
      For Each Member1 As ClassRecMember In Module1.MemberList
        Member1.ClearMeasData()
      Next
      Module1.AlarmList = Nothing
    Next
  End Sub
#End Region

#Region " データ情報読込み "
  Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date)
    ReadDate = New Date(ReadDate.Year, ReadDate.Month, ReadDate.Day)
    ' ReadDateList is kept sorted, because ReadData inserts each date at its binary-search
    ' position, so a hit means this day was already loaded and the call returns at once.
    If CType(Member.Parent, ClassRecModule).ReadDateList.BinarySearch(ReadDate) >= 0 Then
      Return
    End If
    Dim MemberList As New List(Of ClassRecMember)
    MemberList.Add(Member)
    ReadData(MemberList, ReadDate, ReadDate)
  End Sub
  Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date)
    Dim MemberList As New List(Of ClassRecMember)
    MemberList.Add(Member)
    ReadData(MemberList, StartDate, StopDate)
  End Sub

  Public Overrides Sub ReadData(ByVal arg_MemberList As List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)
    LastReadError = False
    If arg_MemberList Is Nothing Then
      Return
    End If

    Dim MemberList As New List(Of ClassRecMember)
    For Each Member As ClassRecMember In arg_MemberList
      If Member Is Nothing Then
      Else
        MemberList.Add(Member)
        If Member.MeasData Is Nothing Then
          Member.CreateMeasData()
        End If
      End If
    Next

    ' Swapping lets callers pass the range in either order.
    If StartDate > StopDate Then
      Dim WorkDate As Date = StartDate
      StartDate = StopDate
      StopDate = WorkDate
    End If

    StartDate = New Date(StartDate.Year, StartDate.Month, StartDate.Day)
    StopDate = New Date(StopDate.Year, StopDate.Month, StopDate.Day)

    ' Whole days counted inclusively: a start on day 1 and a stop on day 3 give 2 + 1 = 3.
    Dim DateSpan As Integer = CInt((StopDate - StartDate).Ticks \ TimeSpan.TicksPerDay) + 1
    Dim TotalDataCount As Integer = MemberList.Count * DateSpan

    Dim SpeedTest As New ClassSpeedTest("Read File. ")
    Dim RestList As New List(Of ClassRecMember)(MemberList)
    Do Until RestList.Count <= 0
      Dim RecModule As ClassRecModule = CType(RestList(0).Parent, ClassRecModule)
      '情報が読込まれていないモジュールは、まず全体情報を読込む
      ReadMemberInfo(DataFolder, RecModule, Me.ReadForDisplay)

      Dim HeaderCount As Integer = 9
      If RecModule.FileVersion = 5 OrElse RecModule.FileVersion = 6 Then
        HeaderCount = 11
      End If
      Dim Index As Integer
      '１日ずつ、ファイル先頭から末尾へ進む。
      Dim TargetDate As Date = StartDate
      Do Until TargetDate > StopDate
        Dim read_Over4000Data As Boolean = False

        ' The date is inserted before reading, so the day counts as read even when its file is
        ' missing or yields no rows, and later calls skip it.
        Index = RecModule.ReadDateList.BinarySearch(TargetDate)
        If Index < 0 Then
          ' A negative BinarySearch result is the bitwise complement of the insertion point, e.g.
          ' -2 gives index 1, which keeps the list sorted.
          RecModule.ReadDateList.Insert(Not Index, TargetDate)   ' insert index value

          ' Counts the days still ahead, this one included, over this and the other pending
          ' modules. With 2 modules, 3 days and the first day, this gives 1*3 + 2 + 1 = 6, so
          ' progress is 6 - 6 + 1 = 1 of 6, and the next day gives 2 of 6.
          Dim ThroughModule As Integer = (RestList.Count - 1) * DateSpan + CInt((StopDate - TargetDate).Ticks \ TimeSpan.TicksPerDay) + 1
          RaiseEvent_EventReading(TotalDataCount - ThroughModule + 1, TotalDataCount)

          Dim RecFile As String = GetRecFileName(DataFolder, RecModule, TargetDate)
          If File.Exists(RecFile) Then
            ' A result of 0 means the interval could not be read, and the file is skipped.
            Dim IntervalSec As Integer = GetCsvFileInterval(RecFile)
            If IntervalSec <> 0 Then

              '１日分のデータの格納数
              Dim DataCount As Integer = 86400 \ IntervalSec
              If ReadMode = IDataReader.idrReadMode.The0HourIsPrevDay Then
                DataCount += 1
              End If

              Dim DataDate(DataCount - 1) As DateTime
              Dim DataIndex(DataCount - 1) As Int32
              Dim MeasData(RecModule.RecMemberCount - 1, DataCount - 1) As Single

              'メインの読み込み　(ファイルのなかでも古い順に読み込み) 
              Dim CurrentReadDataCount As Integer = 0
              If ReadMode = IDataReader.idrReadMode.The0HourIsToday Then
                'day直後の時刻（０時）をその日のデータとする
                DLLCsvRead(CurrentReadDataCount, RecFile, RecModule.RecMemberCount, HeaderCount, TargetDate, 0, DataCount, DataDate, DataIndex, MeasData, 0, 0)
              Else
                ' In prev-day mode the first day of the range is read with OptSkip0Hour = 1, and
                ' later days with both options 0.
                If TargetDate = StartDate Then
                  '前日の最後24時をその日の０時とする。
                  DLLCsvRead(CurrentReadDataCount, RecFile, RecModule.RecMemberCount, HeaderCount, TargetDate, 0, DataCount, DataDate, DataIndex, MeasData, 1, 0)
                Else
                  'Dateが同じな時刻を当日のデータにして、Read日付の23時59をその日の0時とする。
                  DLLCsvRead(CurrentReadDataCount, RecFile, RecModule.RecMemberCount, HeaderCount, TargetDate, 0, DataCount, DataDate, DataIndex, MeasData, 0, 0)
                End If
                ' On the last day the next day's file is read with OptOnly0Hour = 1, starting at
                ' index CurrentReadDataCount so its rows follow the day's rows; Plus adds what was
                ' appended.
                If TargetDate = StopDate Then
                  RecFile = GetRecFileName(DataFolder, RecModule, TargetDate.AddDays(1))
                  If File.Exists(RecFile) Then
                    Dim Plus As Integer
                    DLLCsvRead(Plus, RecFile, RecModule.RecMemberCount, HeaderCount, TargetDate.AddDays(1), CurrentReadDataCount, DataCount, DataDate, DataIndex, MeasData, 0, 1)
                    CurrentReadDataCount += Plus
                  End If
                End If
              End If

              If CurrentReadDataCount > 0 Then
                'メインの読み込み　ここまで
                '1日分のデータのバックアップ
                For lp As Integer = 0 To RecModule.RecMemberCount - 1
                  If RecModule.MemberList(lp).MeasData IsNot Nothing Then
                    RecModule.MemberList(lp).MeasData.Add(MeasData, DataDate, CurrentReadDataCount, lp)
                    ' Exceeding MaxReadCount flags LastReadError and ends the day loop for this
                    ' module, so no further days are loaded for it.
                    If RecModule.MemberList(lp).MeasData.DataCount > MaxReadCount Then
                      read_Over4000Data = True
                      LastReadError = True
                    End If
                  End If
                Next
                '１日分のデータのバックアップ完了
              End If
            End If
          End If

          '該当する日付のAlarm情報を取得
          ReadAlarmData(RecModule, TargetDate)
          With RecModule
            If .AlarmList Is Nothing Then
              .AlarmList = New List(Of ClassAlarmData)
            End If
          End With
        End If

        TargetDate = TargetDate.AddDays(1D)
        If read_Over4000Data Then
          Exit Do
        End If

      Loop

      ' Removes every member of this module, requested or not, so the outer loop moves on to the
      ' next module.
      For Index = 0 To (RecModule.RecMemberCount - 1)
        RestList.Remove(RecModule.MemberList(Index))
      Next
    Loop
    SpeedTest.Close()
  End Sub

  ''' <summary>
  ''' Takes the second field of the third line as the sample interval in seconds; any failure to
  ''' open or parse returns 0.
  ''' </summary>
  Private Shared Function GetCsvFileInterval(ByVal CsvFile As String) As Integer
    Dim RetVal As Integer = 0

    Dim sr As StreamReader
    Try
      sr = New StreamReader(New FileStream(CsvFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), ModuleString.GetEncodingThisApp)
    Catch ex As Exception
      Return RetVal
    End Try

    Try
      ReadLine(sr)
      ReadLine(sr)
      RetVal = CInt(ReadLine(sr)(1))
    Catch ex As Exception
    Finally
      sr.Close()
      sr.Dispose()
    End Try

    Return RetVal
  End Function


  ''' <summary>
  ''' Builds
  ''' Folder\Y&lt;yyyy&gt;_&lt;MM&gt;\Alarm\A&lt;dd&gt;_&lt;ComID&gt;_&lt;ModuleID&gt;&lt;ext&gt;
  ''' with two-digit IDs, e.g. ComID 3 and ModuleID 7 give "A&lt;dd&gt;_03_07"; an extension without
  ''' a leading dot gets one.
  ''' </summary>
  Private Shared Function GetAlarmFileName(ByVal Folder As String, ByVal m As ClassRecModule, ByVal d As Date, ByVal Extension As String) As String
    If Extension(0) <> "."c Then
      Extension = "." & Extension
    End If

    Return IO.Path.Combine(Folder, (String.Format("Y{0}_{1}\Alarm\A{2}_{3}_{4}" & Extension, d.Year.ToString("0000"), d.Month.ToString("00"), d.Day.ToString("00"), m.ComID.ToString("00"), m.ModuleID.ToString("00"))))
  End Function
  ''' <summary>
  ''' Month folder holding wave files: Folder\Y&lt;yyyy&gt;_&lt;MM&gt;\Wave.
  ''' </summary>
  Private Shared Function GetWaveFolder(ByVal Folder As String, ByVal d As Date) As String
    Return IO.Path.Combine(Folder, (String.Format("Y{0}_{1}\Wave", d.Year.ToString("0000"), d.Month.ToString("00"))))
  End Function
#End Region

#Region " Alarm データの読込み  "
  Public Overrides Function GetAlarmList(ByVal MemberList As System.Collections.Generic.List(Of ClassRecMember)) As System.Collections.Generic.List(Of ClassAlarmData)
    Return ModuleDataReader2300.GetAlarmList(MemberList)
  End Function
#End Region

#Region " 情報（読込みファイル名・古い日付・新しい日付）取得 "
  Public Overrides ReadOnly Property ReadFileFullName() As String
    Get
      ' The same .hrp path that CreateMember reads.
      Return DataFolder & ".hrp"
    End Get
  End Property


  Public Overrides ReadOnly Property OldestDate() As Date
    Get
      ' Both bounds come from the per-module file dates found by SetExistFileDate, so they follow
      ' the last CreateMember or RefreshDateInfo.
      Return ModuleDataReader2300.OldestDate(ModuleList)
    End Get
  End Property
  Public Overrides ReadOnly Property NewestDate() As Date
    Get
      Return ModuleDataReader2300.NewestDate(ModuleList)
    End Get
  End Property

  Public Overrides Function GetSmallestOldDate(ByVal Member As System.Collections.Generic.List(Of ClassRecMember)) As Date
    Return ModuleDataReader2300.GetSmallestOldDate(Member)
  End Function
  Public Overrides Function GetBiggestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
    ' The flag asks the shared routine for the largest newest date when True and the smallest when
    ' False.
    Return ModuleDataReader2300.GetNewDate(Member, True)
  End Function
  Public Overrides Function GetSmallestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
    Return ModuleDataReader2300.GetNewDate(Member, False)
  End Function

  Public Overrides Sub RefreshDateInfo()
    ' Re-probes the daily files so new recordings show up in the date bounds without rebuilding
    ' the members.
    ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)
  End Sub

  Public Function CreateMovingAverageMember(ByVal Source As ClassRecMember, ByVal AveMinute As Integer, ByVal DateList As List(Of Date)) As ClassRecMember Implements IMovingAverage.CreateMovingAverageMember
    Return ModuleDataReader2300.CreateMobingAverageMemberCommon(Me, ModuleList, Source, AveMinute, DateList)
  End Function
#End Region

End Class
