' Decodes a fixed 20-byte big-endian alarm record into a Class2300Alarm and orders alarms by time,
' then by number. GetAlarmDataVer3Format checks the length and the type byte at offset 16, and
' reads the number and time. It then maps the type code onto Enum2300Alarm and reads the level,
' value and member index. The private helpers swap byte order before BitConverter reads each
' field.
Imports Brilavel.SmartSite.Data.Module2300Alarm
Imports System.Xml.Serialization

Public Class Class2300Alarm
    Implements IComparable(Of Class2300Alarm)
#Region "通常のアラーム"
    ''' <summary>
    ''' Marks a value the record never set. Value and AlarmLevel keep it unless the type code is 23
    ''' to 26, 27 to 42 or 61 to 66.
    ''' </summary>
    Public Const FLT_MAX As Single = 3.4E+38

    Public AlarmDate As Date
    Public AlarmModule As Object
    Public AlarmMember As Object
    Public AlarmMemberIndex As Integer
    Public AlarmType As Enum2300Alarm
    Public Value As Single = FLT_MAX
    Public AlarmLevel As Single = FLT_MAX
    Public PowerRecoveryDate As Date
    Public AlarmNo As Integer          '順番
    Public WaveFile As String

#End Region
#Region "波形(WaveFileTriggerType.Relaの場合)"
    Public WaveTriggerType As UInt16
    Public WaveAreaNo As Integer
    Public WaveCalcValue As Single = FLT_MAX
#End Region
    Public Function CompareTo(ByVal other As Class2300Alarm) As Integer Implements System.IComparable(Of Class2300Alarm).CompareTo
        ' The difference is counted in whole seconds, truncated toward zero, so two alarms 0.9 s
        ' apart tie and AlarmNo decides.
        Dim Num As Long = (AlarmDate - other.AlarmDate).Ticks \ 10000000
        If Num <> 0 Then
            Return Math.Sign(Num)
        End If
        Return AlarmNo - other.AlarmNo
    End Function
    ''' <summary>
    ''' Returns Nothing unless the record is exactly 20 bytes with type 20, 21, 23 to 42 or 61 to
    ''' 66, so callers must check the result.
    ''' </summary>
    Public Shared Function GetAlarmDataVer3Format(ByVal Bytes() As Byte) As Class2300Alarm
        If Bytes.Length <> 20 Then
            Return Nothing
        End If

        Dim Type As Integer = Bytes(16)
        If Type < 20 Then
            Return Nothing
        End If

        Dim Alarm As New Class2300Alarm
        With Alarm
            ' Bytes 0 to 3 hold the alarm number and bytes 4 to 7 the seconds count of the time,
            ' both big-endian.
            .AlarmDate = ToDate(Bytes, 4)
            .AlarmNo = ToInteger(Bytes, 0, True)
        End With

        Select Case Type
            Case 20
                With Alarm
                    .AlarmType = Enum2300Alarm.PowerDown
                    ' In a power-down record the time at offset 4 becomes the recovery time and
                    ' the outage time comes from offset 8.
                    .PowerRecoveryDate = .AlarmDate
                    .AlarmDate = ToDate(Bytes, 8)
                End With
            Case 21
                ' 波形トリガ発生
                Alarm.AlarmType = Enum2300Alarm.Trigger
            Case 22
                Return Nothing
            ' Codes 23 to 26 become 0 to 3, plus 2 when bit 7 of byte 17 is set. Code 24 gives
            ' LoRecovery (1), or HiRecovery (3) with the bit set.
            Case Enum2300Alarm.Predict1Occur To Enum2300Alarm.Predict2Recovery
                Dim IsAlarmType2354 As Boolean = (Bytes(17) And &H80) <> 0 ' 上位1ビットが0なら3644　1なら2354
                Dim Index As Integer = (Bytes(17) And &H7F) ' 下位7ビットがアラームを持つ対象のインデックス
                With Alarm
                    Type -= 23
                    If IsAlarmType2354 Then
                        Type += 2
                    End If
                    .AlarmType = CType(Type, Enum2300Alarm)
                    .AlarmLevel = ToSingle(Bytes, 12, True)
                    .Value = ToSingle(Bytes, 8, True)
                    .AlarmMemberIndex = Index
                End With
            ' Subtracting 16 maps codes 27 to 42 onto LoNearOccur (11) through Predict2Recovery
            ' (26); for example, code 30 gives HiNearRecovery (14).
            Case 27 To 42
                Dim IsAlarmType2354 As Boolean = (Bytes(17) And &H80) <> 0 ' 上位1ビットが0なら3644　1なら2354
                Dim Index As Integer = (Bytes(17) And &H7F) ' 下位7ビットがアラームを持つ対象のインデックス
                With Alarm
                    Type -= 16
                    .AlarmType = CType(Type, Enum2300Alarm)
                    .AlarmLevel = ToSingle(Bytes, 12, True)
                    .Value = ToSingle(Bytes, 8, True)
                    .AlarmMemberIndex = Index
                End With
            ' Subtracting 30 maps codes 61 to 66 onto Demand2354Level1 (31) through
            ' Demand2354DemandOver (36).
            Case 61 To 66
                Dim Index As Integer = (Bytes(17) And &H7F) ' 下位7ビットがアラームを持つ対象のインデックス
                With Alarm
                    Type -= 30
                    .AlarmType = CType(Type, Enum2300Alarm)
                    .AlarmLevel = ToSingle(Bytes, 12, True)
                    .Value = ToSingle(Bytes, 8, True)
                    .AlarmMemberIndex = Index
                End With
            Case Else
                Return Nothing
        End Select
        Return Alarm
    End Function
    ''' <summary>
    ''' Reverses the byte order, so &amp;H11223344 becomes &amp;H44332211. The masks drop the sign
    ''' bits that the right shifts bring in, so the four sums never carry.
    ''' </summary>
    Private Shared Function Conv4ByteEndian(ByVal i As Integer) As Integer
        Return (i << 24) _
             + (i << 8 And &HFF0000) _
             + (i >> 8 And &HFF00) _
             + (i >> 24 And &HFF)
    End Function
    Private Shared Function ToDate(ByVal Bytes2300 As Byte(), ByVal StartIndex As Integer) As Date
        Return ToDate(Conv4ByteEndian(BitConverter.ToInt32(Bytes2300, StartIndex)))
    End Function
    Private Shared Function ToDate(ByVal Time2300 As Integer) As Date
        ' Four bytes of &HFF read as -1 and mean no time. Other values count seconds from the base
        ' date, so 86400 gives the next day.
        If Time2300 = -1 Then
            Return Date.MinValue
        End If
        Dim BaseDate As New Date(2000, 1, 1, 0, 0, 0)
        Return BaseDate.AddSeconds(Time2300)
    End Function
    Private Shared Function ToInteger(ByVal Bytes2300 As Byte(), ByVal StartIndex As Integer, Optional ByVal fConv As Boolean = True) As Integer
        Dim i As Integer = BitConverter.ToInt32(Bytes2300, StartIndex)
        If fConv Then
            Return Conv4ByteEndian(i)
        End If
        Return i
    End Function

    ''' <summary>
    ''' Big-endian input is copied in reverse because BitConverter reads in host order, which is
    ''' little-endian on common platforms.
    ''' </summary>
    Private Shared Function ToSingle(ByVal Bytes As Byte(), ByVal StartIndex As Integer, Optional ByVal fBigEndian As Boolean = True) As Single
        Dim FourBytes(3) As Byte
        If fBigEndian Then
            For Count As Integer = 0 To 3
                FourBytes(Count) = Bytes(StartIndex + 3 - Count)
            Next
        Else
            For Count As Integer = 0 To 3
                FourBytes(Count) = Bytes(StartIndex + Count)
            Next
        End If
        Return BitConverter.ToSingle(FourBytes, 0)
    End Function
End Class
