Partial Public Class ClassDataReader2300

  Private Const ALARM_EXTENSION As String = ".bin"

  ''' <summary>
  ''' HiViewer's CsvRead with the row dates as DateTime; the rows read (from StartIndex) get theirs.
  ''' </summary>
  Public Shared Function DLLCsvRead(ByRef pReadCount As Integer, ByVal FileName As String, ByVal MemberCount As Int32, _
                                    ByVal HeaderLineCount As Integer, ByVal FileDate As Date, ByVal StartIndex As Integer, _
                                    ByVal ArraySize As Integer, ByVal DataDate() As DateTime, ByVal DataX() As Integer, _
                                    ByVal DataY(,) As Single, ByVal OptSkip0Hour As Integer, ByVal OptOnly0Hour As Integer) As Int32
    Dim OleDate(DataDate.Length - 1) As Double
    Dim Ret As Int32 = CsvRead(pReadCount, FileName, MemberCount, HeaderLineCount, FileDate, StartIndex, ArraySize, _
                               OleDate, DataX, DataY, OptSkip0Hour, OptOnly0Hour)
    For i As Integer = StartIndex To StartIndex + pReadCount - 1
      DataDate(i) = Date.FromOADate(OleDate(i))
    Next
    Return Ret
  End Function

  ''' <summary>
  ''' Reads the day's alarm file (a 16-byte header, then 20-byte records as Class2300Alarm decodes
  ''' them) into the module's AlarmList, as the 2354 reader does. The member index of a record is
  ''' the member's place in the module.
  ''' </summary>
  Private Sub ReadAlarmData(ByVal RecModule As ClassRecModule, ByVal d As Date)
    Dim AlarmFile As String = GetAlarmFileName(DataFolder, RecModule, d, ALARM_EXTENSION)
    If Not IO.File.Exists(AlarmFile) Then Return
    Dim Bytes() As Byte
    Try
      Bytes = IO.File.ReadAllBytes(AlarmFile)
    Catch ex As Exception
      Return
    End Try
    ' At least one record, and a whole number of records.
    If Bytes.Length < 36 OrElse (Bytes.Length - 16) Mod 20 <> 0 Then Return
    If RecModule.AlarmList Is Nothing Then RecModule.AlarmList = New List(Of ClassAlarmData)

    For Offset As Integer = 16 To Bytes.Length - 20 Step 20
      Dim Buf(19) As Byte
      Array.Copy(Bytes, Offset, Buf, 0, 20)
      Dim Alarm As Class2300Alarm = Class2300Alarm.GetAlarmDataVer3Format(Buf)
      If Alarm Is Nothing Then Continue For

      Dim Item As New ClassAlarmDataItem
      With Item
        .AlarmDate = Alarm.AlarmDate
        .ChNo = Alarm.AlarmMemberIndex + 1
        .Comment = RecModule.Comment
        .AlarmInfo = ""
        .AlarmKind = CInt(Alarm.AlarmType)
        .MemberID = New List(Of String)
        If Module2300Alarm.IsAlarmTypeDependentUponMeasValue(Alarm.AlarmType) AndAlso _
           Alarm.AlarmMemberIndex < RecModule.MemberList.Count Then
          Dim Member As ClassRecMember = RecModule.MemberList(Alarm.AlarmMemberIndex)
          .ChComment = Member.Comment
          .Unit = Member.Unit
          .DgtNum = Member.DgtNum
          .MeasData = ModuleDataReader2300.FormatMeasValue(Alarm.Value, Member.DgtExpValue, Member.DgtNum)
          Select Case Alarm.AlarmType
            Case Module2300Alarm.Enum2300Alarm.UpperLimit, Module2300Alarm.Enum2300Alarm.UpperLimitRecover
              .UpperData = ModuleDataReader2300.FormatMeasValue(Alarm.AlarmLevel, Member.DgtExpValue, Member.DgtNum)
            Case Module2300Alarm.Enum2300Alarm.LowerLimit, Module2300Alarm.Enum2300Alarm.LowerLimitRecover
              .LowerData = ModuleDataReader2300.FormatMeasValue(Alarm.AlarmLevel, Member.DgtExpValue, Member.DgtNum)
          End Select
          .MemberID.Add(Member.MemberID)
        Else
          ' Power and trigger records belong to every member of the module.
          For Each Member As ClassRecMember In RecModule.MemberList
            .MemberID.Add(Member.MemberID)
          Next
        End If
      End With

      ' Kept sorted; a record read again on a repeated read of the day is dropped.
      Dim AlarmData As New ClassAlarmData(Item, RecModule.ModuleType)
      Dim Index As Integer = RecModule.AlarmList.BinarySearch(AlarmData)
      If Index < 0 Then RecModule.AlarmList.Insert(Not Index, AlarmData)
    Next
  End Sub

End Class
