' Loads a CSV measurement log whose first line carries a fixed signature and exposes each of its
' data columns as a record member with a shared timestamp list. CreateMember reads the whole file
' into a byte array and checks the signature. CreateMember3169 then parses the header with a
' StreamReader, and ReadCsvAndChooseMember parses the data rows in place through ClassBufRead and
' the native AtoF/AtoI routines. The results are stored in MemberList, DateList, FirstDate and
' LastDate, which the ReadData overloads later slice by date. CreateMember must run before any
' other member, since every other member reads MemberList.
Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports SubModule = Brilavel.SmartSite.Lib.ModuleString
Imports Imports9768Option = Brilavel.SmartSite.Lib.Module9768Option

Public Class ClassDataReaderCSV

  Inherits ClassDataReader

  ''' <summary>
  ''' Pairs a record member with its values; Data(k) belongs to the timestamp DateList(k), so both
  ''' arrays are sized to the same data line count.
  ''' </summary>
  Private Class ClassCsvMember
    Public RecMember As ClassRecMember
    Public Data() As Single
  End Class

  ''' <summary>
  ''' Forward-only cursor over the raw file bytes; SplitLine changes the buffer itself, so the same
  ''' array must not be parsed as text afterwards.
  ''' </summary>
  Private Class ClassBufRead
    Private Buf() As Byte
    Private Size As Integer
    Private Pos As Integer

    Public Sub New(ByVal aBuf() As Byte)
      Buf = aBuf
      Size = Buf.GetLength(0)

      '終わりに0x1aがあれば無視
      If Buf(Size - 1) = &H1A Then Size -= 1
    End Sub

    '改行nをこえるまで,ポインタを進める
    Public Function ThroughLine(ByVal n As Integer) As Boolean
      ' Counts only LF bytes, so CRLF and LF files behave alike; returns False if the buffer ends
      ' before n line feeds are passed, e.g. n=14 on a 10-line file.
      Dim nLine As Integer = 0
      Dim fOK As Boolean = False

      While Pos < Size
        If Buf(Pos) = &HA Then
          nLine += 1
        End If
        Pos += 1

        If nLine = n Then
          fOK = True
          Exit While
        End If
      End While

      Return fOK
    End Function

    '改行までのバイト列を文字列として返す.
    Public Function ReadLine() As String
      ' CR bytes are dropped and the collected bytes are decoded with the application encoding
      ' once an LF is reached.
      Dim b As Byte
      Dim Ret As String = Nothing
      Dim l As List(Of Byte) = New List(Of Byte)

      While Pos < Size
        b = Buf(Pos)
        Pos += 1

        Select Case b
          Case &HD

          Case &HA
            Return SubModule.GetEncodingThisApp().GetString(l.ToArray)

          Case Else
            l.Add(b)
        End Select
      End While

      '到達不可能
      Return Nothing
    End Function

    '改行までのカンマをヌルに変える.
    '分割後の先頭位置をPosArrayに設定する.
    '戻り値は数.(戻り値=PosArray.Lengthとは限らない)
    Public Function SplitLine(ByVal PosArray() As Integer) As Integer
      Dim i As Integer
      Dim b As Byte

      ' Each comma becomes a 0 byte, so every field turns into a null-terminated run that the
      ' native parsers stop at; PosArray(k) holds the first byte of field k.
      PosArray(0) = Pos
      i = 1

      While Pos < Size
        b = Buf(Pos)

        Select Case b
          Case COMMA
            Buf(Pos) = 0
            Pos += 1

            ' Fields beyond the array's capacity are still counted but not recorded, so a caller
            ' can reject the line by comparing the count.
            If i < PosArray.Length Then
              PosArray(i) = Pos
            End If
            i += 1

          Case &HA
            Buf(Pos) = 0
            Pos += 1
            Return i

          Case Else
            Pos += 1
        End Select
      End While

      ' A final line with no LF also lands here and is treated as end of data.
      Return -1
    End Function

  End Class 'ClassBufRead

#Region "Declare:API"
  ''' <summary>
  ''' Passing an array element ByRef hands the native routine the address of that byte, so parsing
  ''' starts at that field's position in the buffer.
  ''' </summary>
  Public Declare Function AtoF Lib "HiViewer.dll" (ByRef Buf As Byte) As Single
  Public Declare Function AtoI Lib "HiViewer.dll" (ByRef Buf As Byte) As Integer

#End Region

#Region "Attribute"
  Private FileName As String = String.Empty
  ''' <summary>
  ''' Timestamps of the first data row and of the last parsed row; ReadData clamps its requested
  ''' range to these.
  ''' </summary>
  Private FirstDate, LastDate As Date

  Private MemberList As List(Of ClassCsvMember)
  ''' <summary>
  ''' One timestamp per counted data line, ascending; unfilled trailing slots hold Date.MaxValue so
  ''' a binary search still sees a sorted array.
  ''' </summary>
  Private DateList() As Date

#End Region '"Attribute"

#Region "CommonMethod"
  Friend Sub New(ByVal aFileName As String)
    If SubModule.IsNullOrEmpty(aFileName) = False Then
      FileName = aFileName
    End If
  End Sub

  ''' <summary>
  ''' Matches by ClassRecMember.CompareTo; returns Nothing when no member matches.
  ''' </summary>
  Private Function SearchCsvMember(ByVal rm As ClassRecMember) As ClassCsvMember
    Dim cm As ClassCsvMember

    For Each cm In MemberList
      If cm.RecMember.CompareTo(rm) = 0 Then
        Return cm
      End If
    Next

    '到達不能
    Return Nothing
  End Function
#End Region '"CommonMethod"

#Region "Member"
  ''' <summary>
  ''' Always resets MemberList first, so a missing file or a parse failure leaves an empty list and
  ''' a return value of 0 instead of stale members.
  ''' </summary>
  Public Overrides Function CreateMember() As Integer
    MemberList = New List(Of ClassCsvMember)
    If File.Exists(FileName) = False Then Return 0

    Dim Buf() As Byte
    Dim Frm As FormDoing
    Dim sp As ClassSpeedTest = New ClassSpeedTest("CreateMember " + FileName)

    Frm = New FormDoing
    With Frm
      .TopMost = True
      .DispText(CommonResource.My.Resources.Res_ClassDataReader2300.Res_Reading)
      .Show()
    End With

    ' Lets the progress form paint before the blocking file read.
    Application.DoEvents()

    GC.Collect()
    Console.WriteLine((GC.GetTotalMemory(False) / 1024).ToString)

    Try
      Buf = My.Computer.FileSystem.ReadAllBytes(FileName)
    Catch ex As Exception
      If TypeOf ex Is OutOfMemoryException Then
        MsgBox(CommonResource.My.Resources.Res_ClassDataReader2300.Res_NotEnoughMemory, MsgBoxStyle.Critical)
      Else
        MsgBox(ex.Message, MsgBoxStyle.Critical)
      End If
      GoTo End1
    End Try

    ' Only the signature-bearing format is parsed; any other file shows a message and yields no
    ' members.
    Dim eCsvType As EnumCsvType = CheckCsvType(Buf)

    Try
      If eCsvType = EnumCsvType.Csv3169 Then
        MemberList = CreateMember3169(Me, Buf, Frm, DateList, FirstDate, LastDate)
      Else
        MsgBox(CommonResource.My.Resources.Res_ClassDataReader2300.Res_CSVnotSupport, MsgBoxStyle.Exclamation)
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical)
    End Try

' Reached both normally and after a read failure, so the form is always disposed and the buffer
' released.
End1:
    sp.Close()
    Frm.Dispose()
    Application.DoEvents()

    Buf = Nothing
    System.GC.Collect()

    If MemberList Is Nothing Then
      MemberList = New List(Of ClassCsvMember)
    End If

    Return MemberList.Count
  End Function

  Private Enum EnumCsvType
    Unknown
    Csv3169
  End Enum

  ''' <summary>
  ''' Looks only at the first line, decoded by a StreamReader over a copy-free memory stream of the
  ''' buffer.
  ''' </summary>
  Private Function CheckCsvType(ByVal Buf() As Byte) As EnumCsvType
    Dim s As String
    Dim Reader As StreamReader = New StreamReader(New MemoryStream(Buf))
    Dim eCsvType As EnumCsvType = EnumCsvType.Unknown

    s = Reader.ReadLine
    If InStr(s, "BRILAVEL 3169") <> 0 Then
      eCsvType = EnumCsvType.Csv3169
    End If

    Reader.Close()
    Reader.Dispose()

    Return eCsvType
  End Function

  ''' <summary>
  ''' Header layout is positional: title, SERIAL, CIRCUIT, four skipped lines, INTERVAL, five
  ''' skipped lines, then the column header, optionally preceded by one extra line. Any mismatch
  ''' sets ErrorStr and returns an empty list after showing it.
  ''' </summary>
  Private Shared Function CreateMember3169(ByVal Reader As ClassDataReaderCSV, ByVal Buf() As Byte, _
                                           ByVal Frm As FormDoing, ByRef DateList() As Date, ByRef FirstDate As Date, ByRef LastDate As Date) As List(Of ClassCsvMember)
    Dim MemberList As List(Of ClassCsvMember) = Nothing
    Dim ErrorStr As String = Nothing
    Dim Serial As Integer
    Dim Ch1 As Boolean
    Dim IntervalSec As Integer
    Dim StartLineCount, DataCount As Integer
    Dim MemberNo As Integer

    Dim StreamReader As StreamReader = New System.IO.StreamReader(New MemoryStream(Buf))
    Dim iStr As String
    Dim Str() As String

    StreamReader.ReadLine()

    iStr = StreamReader.ReadLine()
    Str = Split(iStr, ",")

    If Str.Length < 2 OrElse InStr(Str(0), "SERIAL") = 0 Then
      ErrorStr = "Field [SERIAL] Error!"
      GoTo End1
    End If

    Serial = CInt(Str(1))

    iStr = StreamReader.ReadLine()
    Str = Split(iStr, ",")
    If Str.Length < 2 OrElse InStr(Str(0), "CIRCUIT") = 0 Then
      ErrorStr = "Field [CIRCUIT] Error!"
      GoTo End1
    End If

    ' A circuit value of "1" means a single circuit; any other value makes GetDispComment add a
    ' circuit label to "_1" names.
    If Str(1) = "1" Then
      Ch1 = False
    Else
      Ch1 = True
    End If
    For MemberNo = 1 To 4
      StreamReader.ReadLine()
    Next

    iStr = StreamReader.ReadLine()
    Str = Split(iStr, ",")
    If Str.Length < 2 OrElse InStr(Str(0), "INTERVAL") = 0 Then
      ErrorStr = "Field [INTERVAL] Error!"
      GoTo End1
    End If

    ' An interval in ms, or one with no recognised unit, gives 0 and aborts the load.
    IntervalSec = GetIntervalSec(Str(1))
    If IntervalSec = 0 Then
      ErrorStr = "Interval too small!"
      GoTo End1
    End If

    For MemberNo = 1 To 5
      StreamReader.ReadLine()
    Next

    iStr = StreamReader.ReadLine()
    Str = Split(iStr, ",")
    If Str.Length < 3 Then
      ErrorStr = "Field [START] Error1!"
      GoTo End1
    End If

    ' Title plus 13 header lines gives 14 lines before the data; if the expected line does not
    ' start with DATE, the next line is taken as the header, and the data starts after 15 lines.
    If String.Compare(Str(0), "DATE", True) <> 0 Then
      'data start 2nd line
      iStr = StreamReader.ReadLine()
      Str = Split(iStr, ",")
      StartLineCount = 15
    Else
      StartLineCount = 14
    End If

    If Str.Length < 5 OrElse String.Compare(Str(0), "DATE", True) <> 0 Then
      ErrorStr = "Field [MEMBER] Error!"
      GoTo End1
    End If

    'CheckLine
    Frm.DispText(CommonResource.My.Resources.Res_ClassDataReader2300.Res_CheckLine)
    ' Counts every remaining line, including any that will later be rejected for a wrong field
    ' count, so DataCount is an upper bound on parsed rows.
    DataCount = 0
    While StreamReader.EndOfStream = False
      StreamReader.ReadLine()
      DataCount += 1
    End While
    If DataCount = 0 Then
      ErrorStr = "MeasData is nothing!"
      GoTo End1
    End If

    'InitMember
    Frm.DispText(CommonResource.My.Resources.Res_ClassDataReader2300.Res_InitMember)
    MemberList = New List(Of ClassCsvMember)
    ' The first four columns are the two date/time pairs; column k from 4 on becomes member number
    ' k-3, e.g. column 4 becomes member 1.
    For MemberNo = 4 To Str.GetUpperBound(0)
      Dim BasicUnit As String = GetUnit(Str(MemberNo))
      Dim Member As ClassCsvMember = New ClassCsvMember
      Member.RecMember = New ClassRecMember(Reader, _
                                            Nothing, Serial, 1, MemberNo - 3)
      Member.RecMember.SetMemberInfo(IntervalSec, _
                                     String.Empty, Str(MemberNo), BasicUnit, -1, GetExpValue(BasicUnit), _
                                     GetAttribute(Str(MemberNo)), 3169, 0, Date.MinValue)
      MemberList.Add(Member)
    Next
    ' At least five header fields were required, so this list cannot be empty here.
    If MemberList.Count = 0 Then
      MemberList = Nothing
      ErrorStr = "DataColumn is nothing!"
      GoTo End1
    End If

    'ReadCsv AndChooseMember
    If ReadCsvAndChooseMember(Buf, Frm, StartLineCount, DataCount, MemberList, DateList) = False Then
      ErrorStr = "Data Read Error!"
      MemberList = Nothing
      GoTo End1
    End If

    ' RemoveAt shifts the later items, so the loop restarts from the same index each time it drops
    ' a hidden member.
    MemberNo = 0
Loop1:
    For MemberNo = MemberNo To MemberList.Count - 1
      If MemberList.Item(MemberNo) Is Nothing Then
        MemberList.RemoveAt(MemberNo)
        GoTo Loop1
      End If
    Next
    If MemberList.Count = 0 Then
      MemberList = Nothing
      ErrorStr = "DataColumn is nothing2!"
      GoTo End1
    End If

    'get firstdate lastdate
    FirstDate = DateList(0)
    ' Walks back past the Date.MaxValue padding to find the last real timestamp.
    For No = DateList.GetUpperBound(0) To 0 Step -1
      If DateList(No) <> [Date].MaxValue Then
        LastDate = DateList(No)
        Exit For
      End If
    Next

    ' Every member gets the same start date because all columns share one DateList.
    For Each Member As ClassCsvMember In MemberList
      Member.RecMember.SetRecStartDate(FirstDate)
      Member.RecMember.SetComment(GetDispComment(Member.RecMember, Ch1))
    Next

End1:
    StreamReader.Close()
    StreamReader.Dispose()

    ' Error messages are shown only when the result is empty.
    If MemberList Is Nothing Then
      MemberList = New List(Of ClassCsvMember)
      If SubModule.IsNullOrEmpty(ErrorStr) = False Then
        MsgBox(ErrorStr, MsgBoxStyle.Exclamation)
      End If
    End If

    Return MemberList
  End Function

  ''' <summary>
  ''' Strips the unit suffix and converts to seconds, e.g. "5min" gives 300 and "10sec" gives 10;
  ''' the ByRef argument is changed by the replacement.
  ''' </summary>
  Private Shared Function GetIntervalSec(ByRef s As String) As Integer
    If InStr(s, "ms") <> 0 Then
      Return 0
    ElseIf InStr(s, "sec") <> 0 Then
      s = Replace(s, "sec", "")
      Return CInt(s)
    ElseIf InStr(s, "min") <> 0 Then
      s = Replace(s, "min", "")
      Return CInt(s) * 60
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Returns the text between the first "[" and the first "]", e.g. "P1_INST[W]" gives "W"; it
  ''' returns an empty string if either bracket is missing or they are out of order.
  ''' </summary>
  Private Shared Function GetUnit(ByRef MemberName As String) As String
    Dim i1 As Integer = InStr(MemberName, "[")
    Dim i2 As Integer = InStr(MemberName, "]")

    If i1 = 0 OrElse i2 = 0 OrElse i1 >= i2 Then
      Return ""
    Else
      Return Mid(MemberName, i1 + 1, i2 - i1 - 1)
    End If
  End Function

  ''' <summary>
  ''' Power and energy units get 3, and every other unit gets 0; the value is passed to
  ''' SetMemberInfo as the exponent argument.
  ''' </summary>
  Private Shared Function GetExpValue(ByRef Unit As String) As Integer
    Select Case Unit
      Case "Wh", "W", "var", "varh", "VA"
        Return 3
      Case Else
        Return 0
    End Select
  End Function

  ''' <summary>
  ''' The first matching substring wins, so a name containing both INTVL and MAX is classed as
  ''' integrated.
  ''' </summary>
  Private Shared Function GetAttribute(ByRef MemberName As String) As RecMemberAttribute
    If InStr(MemberName, "INTVL") <> 0 Then
      Return RecMemberAttribute.Integ
    ElseIf InStr(MemberName, "MAX") <> 0 Then
      Return RecMemberAttribute.Max
    ElseIf InStr(MemberName, "MIN") <> 0 Then
      Return RecMemberAttribute.Min
    ElseIf InStr(MemberName, "AVE") <> 0 Then
      Return RecMemberAttribute.Ave
    Else
      Return RecMemberAttribute.Inst
    End If
  End Function

  ''' <summary>
  ''' Hidden members are set to Nothing rather than removed, so list index k still matches file
  ''' column k+4; the caller removes them afterwards.
  ''' </summary>
  Private Shared Function ReadCsvAndChooseMember(ByVal Buf() As Byte, ByVal Frm As FormDoing, _
                                                 ByVal HeaderCount As Integer, ByVal DataCount As Integer, _
                                                 ByVal MemberList As List(Of ClassCsvMember), ByRef DateList() As Date) As Boolean
    Dim BufRead As ClassBufRead = New ClassBufRead(Buf)
    Dim ColumnCount As Integer
    Dim pArray() As Integer
    Dim DataNo, Interval As Integer
    Dim para_Member As ClassCsvMember
    Dim MaxLoop, LoopCount As Integer

    If BufRead.ThroughLine(HeaderCount) = False Then
      Return False
    End If

    For No = 0 To MemberList.Count - 1
      If Not IsDisplayMember(MemberList.Item(No).RecMember.Comment) Then
        MemberList(No) = Nothing
      End If
    Next

    ' Arrays are sized from the line count, before the number of accepted rows is known.
    ReDim DateList(DataCount - 1)

    For Each para_Member In MemberList
      If para_Member IsNot Nothing Then
        ReDim para_Member.Data(DataCount - 1)
        Interval = para_Member.RecMember.Interval
      End If
    Next

    'ReadCsv

    Frm.DispText(CommonResource.My.Resources.Res_ClassDataReader2300.Res_DataAnalyze)
    Frm.InitProgressBar(DataCount)

    ' The count includes the Nothing entries, so only lines whose field count equals the full
    ' header width are accepted, e.g. 6 member columns need exactly 10 fields.
    ColumnCount = MemberList.Count + 4 '1:DATE 2:TIME 3:DATE2 4:TIME2
    ReDim pArray(ColumnCount - 1)
    DataNo = 0

    While True
      MaxLoop = BufRead.SplitLine(pArray)
      If MaxLoop = -1 Then
        Exit While
      End If

      If MaxLoop = ColumnCount Then
        DateList(DataNo) = GetDate(Buf, pArray(0), pArray(1))

        For LoopCount = 0 To MemberList.Count - 1
          If MemberList.Item(LoopCount) IsNot Nothing Then
            MemberList.Item(LoopCount).Data(DataNo) = AtoF(Buf(pArray(LoopCount + 4)))
          End If
        Next

        DataNo += 1
        ' Updates the progress bar every 16 rows to limit UI work.
        If (DataNo And 15) = 0 Then
          Frm.DispProgressBar(DataNo, DataCount)
        End If
      End If
    End While

    ' Slots left by rejected lines get Date.MaxValue so DateList stays ascending for BinarySearch.
    For No = DataNo To DateList.GetUpperBound(0)
      DateList(No) = Date.MaxValue
    Next

    Return True
  End Function

  '表示するメンバーならTRUE
  Private Shared Function IsDisplayMember(ByRef s As String) As Boolean
    ' Date/time columns and harmonic columns are never shown; the application option adds a
    ' stricter filter.
    If InStr(s, "DATE") <> 0 OrElse _
                InStr(s, "TIME") <> 0 Then
      Return False
    End If

    If IsHarm(s) = True Then
      Return False
    End If

    ' Under this option only integrated or interval energy columns are kept, and reactive energy
    ' (WQ) columns are dropped.
    If Imports9768Option.IsAppForLR5000 = True Then
      'ＬＲ５０００アプリの場合は、積算／Howのみ表示
      If InStr(s, "INTEG") = 0 AndAlso _
              InStr(s, "INTVL") = 0 Then
        Return False
      End If

      If InStr(s, "WQ") <> 0 Then
        Return False
      End If
    End If

    Return True
  End Function

  ''' <summary>
  ''' Any name with "(", THD or TOTAL counts as a harmonic column.
  ''' </summary>
  Private Shared Function IsHarm(ByRef s As String) As Boolean
    If InStr(s, "(") <> 0 OrElse _
                InStr(s, "THD") <> 0 OrElse _
                InStr(s, "TOTAL") <> 0 Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Byte values of the separators compared against the raw buffer.
  ''' </summary>
  Private Shared SLASH As Byte = AscW("/"c)
  Private Shared COMMA As Byte = AscW(","c)
  Private Shared COLON As Byte = AscW(":"c)

  'Pos から Count バイトがバッファ内にあり,区切り(0)を含まなければTRUE
  Private Shared Function IsFieldSpan(ByVal Buf() As Byte, ByVal Pos As Integer, ByVal Count As Integer) As Boolean
    ' Guards the fixed offsets GetDate reads, so a short or empty field cannot run into the next
    ' field or past the buffer.
    If Pos < 0 OrElse Pos + Count > Buf.Length Then
      Return False
    End If

    For i As Integer = Pos To Pos + Count - 1
      If Buf(i) = 0 Then
        Return False
      End If
    Next

    Return True
  End Function

  Private Shared Function GetDate(ByVal Buf() As Byte, ByVal DatePos As Integer, ByVal TimePos As Integer) As DateTime
    ' Expects a four-digit year with slashes at offsets 4 and 7 and a time with colons at offsets
    ' 2 and 5; the separators are overwritten with 0 so each number ends where AtoI stops.
    If IsFieldSpan(Buf, DatePos, 8) AndAlso IsFieldSpan(Buf, TimePos, 6) AndAlso _
       Buf(DatePos + 4) = SLASH AndAlso Buf(DatePos + 7) = SLASH Then
      Buf(DatePos + 4) = 0    '/
      Buf(DatePos + 7) = 0    '/

      If Buf(TimePos + 2) = COLON AndAlso Buf(TimePos + 5) = COLON Then
        Buf(TimePos + 2) = 0    ':
        Buf(TimePos + 5) = 0    ':

        ' Reads the year at offset 0, the month at 5, the day at 8, and the hour, minute and
        ' second at 0, 3 and 6 of the time field.
        Return New Date(AtoI(Buf(DatePos)), AtoI(Buf(DatePos + 5)), AtoI(Buf(DatePos + 8)), _
                        AtoI(Buf(TimePos)), AtoI(Buf(TimePos + 3)), AtoI(Buf(TimePos + 6)))
      End If
    End If

    ' Returning Nothing yields Date.MinValue for a malformed date or time.
    Return Nothing
  End Function

  ''' <summary>
  ''' Builds a display label from the member comment by removing its "[unit]" part, then mapping the
  ''' signal codes to Japanese labels.
  ''' </summary>
  Public Shared Function GetDispComment(ByVal rm As ClassRecMember, ByVal fCircuitN As Boolean) As String
    Dim s As String = Replace(rm.Comment, "[" + rm.UnitWithoutExp + "]", "")

    ' English mode only removes the unit.
    If SubModule.IsLanguageEnglish = True Then
      Return s
    End If

    ' Three-phase totals drop their "_1" suffix, so they get no circuit label.
    If InStr(s, "P3") <> 0 OrElse _
                InStr(s, "Q3") <> 0 OrElse _
                InStr(s, "S3") <> 0 OrElse _
                InStr(s, "PF3") <> 0 Then
      s = Replace(s, "_1", "")
    End If

    If Left(s, 2) = "F_" Then
      s = Replace(s, "F", "周波数")
    End If

    ' In the other branch the statistic suffixes are stripped first; harmonic names return at that
    ' point without code mapping or circuit labels.
    If InStr(s, "P_DEM_MAX") <> 0 Then
      s = Replace(s, "P_DEM_MAX", "最大デマンド値 有効電力")
    Else
      s = Replace(s, "_INST", "")
      s = Replace(s, "_MAX", "")
      s = Replace(s, "_MIN", "")
      s = Replace(s, "_AVE", "")

      If IsHarm(s) = True Then
        Return s
      End If

      s = Replace(s, "U1", "電圧CH1")
      s = Replace(s, "U2", "電圧CH2")
      s = Replace(s, "U3", "電圧CH3")
      s = Replace(s, "Uave", "電圧CH平均")
      s = Replace(s, "I1", "電流CH1")
      s = Replace(s, "I2", "電流CH2")
      s = Replace(s, "I3", "電流CH3")
      s = Replace(s, "I4", "電流CH4")
      s = Replace(s, "Iave", "電流CH平均")
      s = Replace(s, "P1", "有効電力CH1")
      s = Replace(s, "P2", "有効電力CH2")
      s = Replace(s, "P3", "有効電力CH3")
      s = Replace(s, "Q1", "無効電力CH1")
      s = Replace(s, "Q2", "無効電力CH2")
      s = Replace(s, "Q3", "無効電力CH3")
      s = Replace(s, "S1", "皮相電力CH1")
      s = Replace(s, "S2", "皮相電力CH2")
      s = Replace(s, "S3", "皮相電力CH3")
      s = Replace(s, "PF1", "力率CH1")
      s = Replace(s, "PF2", "力率CH2")
      s = Replace(s, "PF3", "力率CH3")
      s = Replace(s, "WP+_INTEG", "有効電力量(消費)")
      s = Replace(s, "WP-_INTEG", "有効電力量(回生)")
      s = Replace(s, "WQ+_INTEG", "無効電力量(遅れ)")
      s = Replace(s, "WQ-_INTEG", "無効電力量(進み)")
      s = Replace(s, "WP+_INTVL", "時間内 有効電力量(消費)")
      s = Replace(s, "WP-_INTVL", "時間内 有効電力量(回生)")
      s = Replace(s, "WQ+_INTVL", "時間内 無効電力量(遅れ)")
      s = Replace(s, "WQ-_INTVL", "時間内 無効電力量(進み)")
      s = Replace(s, "P_DEM_MAX", "デマンド値 最大有効電力")
      s = Replace(s, "P_DEM", "デマンド値 有効電力(消費)")
      s = Replace(s, "Q_DEM", "デマンド値 無効電力(遅れ)")
      s = Replace(s, "PF_DEM", "デマンド値 力率")
      ' The order matters: the longer codes such as PF_DEM and PF must be replaced before the bare
      ' P, Q and S, or those would break the longer ones apart.
      s = Replace(s, "PF", "力率")
      s = Replace(s, "P", "有効電力")
      s = Replace(s, "Q", "無効電力")
      s = Replace(s, "S", "皮相電力")
    End If

    ' "_1" gets a circuit label only when the CIRCUIT field was not "1"; "_2" to "_4" always get
    ' one.
    s = Replace(s, "_1", IIf(fCircuitN, " 回路1", ""))
    s = Replace(s, "_2", " 回路2")
    s = Replace(s, "_3", " 回路3")
    s = Replace(s, "_4", " 回路4")

    Return s
  End Function

#End Region 'Member

#Region "Abstract メソッドの実装"
  ''' <summary>
  ''' Member info comes entirely from the header parse in CreateMember, so there is nothing to read
  ''' here.
  ''' </summary>
  Protected Overrides Sub ReadMemberInfo_(ByVal MemberList As List(Of ClassRecMember))
  End Sub
#End Region '"Abstract メソッドの実装"

#Region "Override"
  Public Overrides Sub RefreshDateInfo()

  End Sub

  ''' <summary>
  ''' Returns a new list of the existing member objects in column order.
  ''' </summary>
  Public Overrides Function GetAllMember() As List(Of ClassRecMember)
    Dim MemberList As List(Of ClassRecMember) = New List(Of ClassRecMember)
    Dim CsvMember As ClassCsvMember

    For Each CsvMember In Me.MemberList
      MemberList.Add(CsvMember.RecMember)
    Next

    Return MemberList
  End Function

  ' P7 部分的なものをすべて消去する
  Public Overrides Sub ClearData()
    Dim csv_member As ClassCsvMember

    ' Clears each member's loaded measurement data; the parsed Data arrays are kept, so ReadData
    ' can refill it.
    For Each csv_member In Me.MemberList
      csv_member.RecMember.ClearMeasData()
    Next
  End Sub

  ''' <summary>
  ''' Single-day read, delegated to the list overload with equal start and stop dates.
  ''' </summary>
  Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date)
    Dim MemberList As List(Of ClassRecMember) = New List(Of ClassRecMember)
    MemberList.Add(Member)

    ReadData(MemberList, ReadDate, ReadDate)
  End Sub

  ''' <summary>
  ''' Wraps one member in a list for the range overload.
  ''' </summary>
  Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date)
    Dim MemberList As List(Of ClassRecMember) = New List(Of ClassRecMember)
    MemberList.Add(Member)

    ReadData(MemberList, StartDate, StopDate)
  End Sub

  'StartDateからStopDateの期間にある引数歴データを読む.
  '含まれるStartDate,StopDateは、日付のみを使う.
  Public Overrides Sub ReadData(ByVal arg_ReadList As List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)
    ' Converts the date range into indices of DateList and appends the matching slice of each
    ' member's Data to its MeasData.
    LastReadError = False

    If arg_ReadList Is Nothing Then
      Exit Sub
    End If

    Dim iDate As Date

    'Listをコピーし,DAMMYをすてる.
    Dim ReadList As List(Of ClassRecMember) = New List(Of ClassRecMember)
    For Each rm As ClassRecMember In arg_ReadList
      If rm Is Nothing Then
        Continue For
      End If

      ReadList.Add(rm)
    Next

    If ReadList.Count = 0 Then
      Exit Sub
    End If

    '膨張して表示されると,半日ずれるので時刻情報はけずる.
    If StartDate > StopDate Then
      ' Swaps reversed arguments so the range is always ascending.
      iDate = StartDate
      StartDate = StopDate
      StopDate = iDate
    End If

    ' Drops the time of day, so only the calendar days decide the range.
    StartDate = New Date(StartDate.Year, StartDate.Month, StartDate.Day)
    StopDate = New Date(StopDate.Year, StopDate.Month, StopDate.Day)

    ' One mode covers 00:00:00 to 23:59:59 of each day; the other covers 00:00:01 to 00:00:00 of
    ' the next day.
    If ReadMode = IDataReader.idrReadMode.The0HourIsToday Then
      StopDate = StopDate.AddSeconds(60 * 60 * 24 - 1)
    Else
      'cf.この変換をしないと前日にShiftしたときEndDateが変わってしまう.
      'StartDate=00:00:01
      'StopDate=次の日の00:00:00
      StartDate = StartDate.AddSeconds(1)
      StopDate = StopDate.AddDays(1)
    End If

    '読むデータがあるかを調べる
    If StartDate > LastDate Then
      '日付調節のため、指定されたStartDateが大きくて対象となるデータがない場合
      Exit Sub
    ElseIf StartDate < FirstDate Then
      '日付調節のため、指定されたStartDateが小さい時はFirstDateに変更する
      StartDate = FirstDate
    End If

    ' The range is clamped to the file's data, and it exits early when the two do not overlap.
    If StopDate < FirstDate Then
      Exit Sub
    End If
    If StopDate > LastDate Then
      StopDate = LastDate
    End If

    '検索開始位置
    Dim StartPos As Integer = Array.BinarySearch(DateList, StartDate)
    ' When there is no exact match, the complement of BinarySearch is the first index after
    ' StartDate, e.g. 10:00:30 in [10:00, 10:01] gives 1.
    If StartPos < 0 Then StartPos = Not StartPos

    Dim StopPos As Integer = Array.BinarySearch(DateList, StopDate)
    ' The complement minus one is the last index at or before StopDate.
    If StopPos < 0 Then StopPos = (Not StopPos) - 1

    ' No timestamp falls inside the range.
    If StopPos < StartPos Then
      Exit Sub
    End If

    '実際に読む
    For Each rm As ClassRecMember In ReadList
      Dim csv_member As ClassCsvMember = SearchCsvMember(rm)

      ' SearchCsvMember must find the member, so only members returned by GetAllMember should be
      ' passed in.
      rm.MeasData.Add(csv_member.Data, DateList, StartPos, StopPos)
    Next
  End Sub

  Public Overrides ReadOnly Property OldestDate() As Date
    Get
      ' Gives Date.MinValue when no members were loaded, which is also what NewestDate returns in
      ' that case.
      If MemberList Is Nothing OrElse MemberList.Count = 0 Then
        Return Date.MinValue
      End If

      Return FirstDate.Date
    End Get
  End Property

  Public Overrides ReadOnly Property NewestDate() As Date
    Get
      If MemberList Is Nothing OrElse MemberList.Count = 0 Then
        Return Date.MinValue
      End If

      Return LastDate.Date
    End Get
  End Property

  ''' <summary>
  ''' All columns share one DateList, so the member argument does not change the answer.
  ''' </summary>
  Public Overrides Function GetSmallestNewDate(ByVal MemberList As List(Of ClassRecMember)) As Date
    Return Me.NewestDate
  End Function

  Public Overrides Function GetBiggestNewDate(ByVal MemberList As List(Of ClassRecMember)) As Date
    Return Me.NewestDate
  End Function

  Public Overrides Function GetSmallestOldDate(ByVal MemberList As List(Of ClassRecMember)) As Date
    Return Me.OldestDate
  End Function

  ''' <summary>
  ''' The path given to the constructor, or an empty string if it was null or empty.
  ''' </summary>
  Public Overrides ReadOnly Property ReadFileFullName As String
    Get
      Return FileName
    End Get
  End Property
#End Region '"Override"

End Class 'ClassDataReaderCSV
