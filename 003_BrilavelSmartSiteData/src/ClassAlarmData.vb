' Holds one stored alarm row (ClassAlarmDataItem) and a wrapper, ClassAlarmData, that adds the
' module type, reads AlarmKind as an Enum2300Alarm and picks a graph mark for it. The wrapper also
' defines the sort order of alarm lists. The sort compares time, channel, kind, channel comment,
' alarm comment and finally the millisecond suffix of a wave file name held in AnyData. Both
' classes are serializable, and the derived properties carry XmlIgnore so only the stored fields
' reach XML.
Imports System.Xml.Serialization

''' <summary>
''' ClassAlarmData.PlotType picks one of these graph marks for each alarm kind.
''' </summary>
Public Enum EnumPlotType
    Occur
    Recovery
    Trigger
    PowerDown
    Events
    NotPlot
    ' The graph's name for the kinds that get no mark.
    MEMORY_END = NotPlot
End Enum
<Serializable()> _
Public Class ClassAlarmDataItem
    Public AlarmDate As Date
    Public ChNo As Integer
    Public Comment As String
    Public ChComment As String
    ''' <summary>
    ''' The sort reads this as a wave file path and takes a millisecond count from its name.
    ''' </summary>
    Public AnyData As String
    ''' <summary>
    ''' NaN marks a reading or limit the row does not have, since any real number, zero included,
    ''' could be a genuine value.
    ''' </summary>
    Public MeasData As Single = Single.NaN
    Public UpperData As Single = Single.NaN
    Public LowerData As Single = Single.NaN
    Public Unit As String
    Public DgtNum As Integer
    Public AlarmInfo As String
    ''' <summary>
    ''' Holds an Enum2300Alarm value as an Integer. AlarmType and PlotType cast it back, and the
    ''' sort compares it numerically.
    ''' </summary>
    Public AlarmKind As Integer
    Public MemberID As List(Of String)
End Class

<Serializable()> _
Public Class ClassAlarmData
    Implements IComparable(Of ClassAlarmData)
    Public AlarmItem As ClassAlarmDataItem
    Public ModuleType As Integer
    Public Comment As String
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor. AlarmType, PlotType and CompareTo
    ''' all read AlarmItem, so it must be set before they run.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal Item As ClassAlarmDataItem, Optional ByVal aModuleType As Integer = -1)
        AlarmItem = Item
        ModuleType = aModuleType
    End Sub
    <XmlIgnore()> _
    Public ReadOnly Property AlarmType() As Module2300Alarm.Enum2300Alarm
        Get
            Return CType(AlarmItem.AlarmKind, Module2300Alarm.Enum2300Alarm)
        End Get
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property PlotType() As EnumPlotType
        Get
            ' Any kind without a Case below keeps NotPlot. This covers NotUse1 to NotUse3,
            ' CntError, Comment, and PowerOn onward.
            Dim WorkType As EnumPlotType = EnumPlotType.NotPlot
            Select Case AlarmType
                Case Module2300Alarm.Enum2300Alarm.LoOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.LoRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.HiOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.HiRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.IoOn
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.IoOff
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Trigger
                    WorkType = EnumPlotType.Trigger
                Case Module2300Alarm.Enum2300Alarm.PowerDown
                    WorkType = EnumPlotType.PowerDown
                Case Module2300Alarm.Enum2300Alarm.LoNearOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.LoNearRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.HiNearOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.HiNearRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.LoRapidOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.LoRapidRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.HiRapidOccur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.HiRapidRecovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Demand1Occur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.Demand1Recovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Demand2Occur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.Demand2Recovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Predict1Occur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.Predict1Recovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Predict2Occur
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.Predict2Recovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.CntEvent
                    WorkType = EnumPlotType.Events
                Case Module2300Alarm.Enum2300Alarm.CntAbnormalOccur
                    WorkType = EnumPlotType.Events
                Case Module2300Alarm.Enum2300Alarm.CntAbnormalRecovery
                    WorkType = EnumPlotType.Events
                ' This range covers values 31 to 34, so all four level alarms draw an occur mark;
                ' 35 and 36 are handled separately.
                Case Module2300Alarm.Enum2300Alarm.Demand2354Level1 To Module2300Alarm.Enum2300Alarm.Demand2354Level4
                    WorkType = EnumPlotType.Occur
                Case Module2300Alarm.Enum2300Alarm.Demand2354Recovery
                    WorkType = EnumPlotType.Recovery
                Case Module2300Alarm.Enum2300Alarm.Demand2354DemandOver
                    WorkType = EnumPlotType.Occur
            End Select
            Return WorkType
        End Get
    End Property
    Public Function CompareTo(ByVal other As ClassAlarmData) As Integer Implements System.IComparable(Of ClassAlarmData).CompareTo
        ' Delegates to the shared overload, so List.Sort and direct calls use one ordering.
        Return ClassAlarmData.CompareTo(Me, other)
    End Function
    ''' <summary>
    ''' Both arguments and their AlarmItem must be non-null. String.Compare accepts null comments
    ''' and sorts them before any text.
    ''' </summary>
    Public Shared Function CompareTo(ByVal a As ClassAlarmData, ByVal other As ClassAlarmData) As Integer
        ' 発生時刻 比較
        Dim Num As Integer = Date.Compare(a.AlarmItem.AlarmDate, other.AlarmItem.AlarmDate)
        ' Date.Compare works to the tick, unlike Class2300Alarm.CompareTo, which ignores fractions
        ' of a second.
        If Num <> 0 Then
            Return Num
        End If

        ' チャンネル番号 比較
        Dim WaveNum As Integer = 10000
        ' Channel 0 is replaced by 10001, so it sorts after every channel up to 10000. Channel 0
        ' against channel 5 gives 10001 - 5 = 9996, so channel 5 comes first.
        Dim AChNo As Integer = a.AlarmItem.ChNo
        If AChNo = 0 Then
            AChNo = WaveNum + 1
        End If
        Dim BChNo As Integer = other.AlarmItem.ChNo
        If BChNo = 0 Then
            BChNo = WaveNum + 1
        End If
        Num = AChNo - BChNo
        If Num <> 0 Then
            Return Num
        End If

        ' 発生種類 比較
        Num = a.AlarmItem.AlarmKind - other.AlarmItem.AlarmKind
        If Num <> 0 Then
            ' Kinds below 15 (LoOccur to HiNearRecovery) compare in reverse. With equal time and
            ' channel, LoRecovery (1) comes before LoOccur (0). The sign is reversed only when both
            ' kinds are below 15.
            If a.AlarmItem.AlarmKind < 15 AndAlso other.AlarmItem.AlarmKind < 15 Then
                Return Num * -1
            Else
                Return Num
            End If
        End If

        ' チャンネルコメント比較
        Num = String.Compare(a.AlarmItem.ChComment, other.AlarmItem.ChComment, True)
        ' The True argument ignores case, so comments that differ only in case tie and the next
        ' key decides.
        If Num <> 0 Then
            Return Num
        End If
        ' アラームコメント比較
        Num = String.Compare(a.AlarmItem.Comment, other.AlarmItem.Comment, True)
        If Num <> 0 Then
            Return Num
        End If

        ' 波形発生時刻比較
        Dim aSec As Integer = GetWaveOccurTimeMilliSec(a.AlarmItem.AnyData)
        Dim bSec As Integer = GetWaveOccurTimeMilliSec(other.AlarmItem.AnyData)
        ' Rows whose wave names cannot be parsed count as 0 ms, so they sort before parsed rows
        ' with a positive millisecond value.
        Return aSec - bSec
    End Function
    Private Shared Function GetWaveOccurTimeMilliSec(ByVal WaveFile As String) As Integer
        ' In Visual Basic, comparing with String.Empty is also True for Nothing, so a row without
        ' AnyData returns here before the path call.
        If WaveFile = String.Empty Then
            ' 0ミリ秒を返す
            Return 0
        End If
        Dim SubString As String = System.IO.Path.GetFileNameWithoutExtension(WaveFile)
        ' Only names of exactly 26 characters, extension excluded, are read; any other length
        ' counts as 0 ms.
        If SubString.Length <> 26 Then
            ' 0ミリ秒を返す
            Return 0
        End If
        ' The last four characters give the milliseconds, so a name ending in 0345 yields 345.
        SubString = Right(SubString, 4)
        If Not IsNumeric(SubString) Then
            ' 0ミリ秒を返す
            Return 0
        End If
        Return CInt(SubString)
    End Function
End Class
