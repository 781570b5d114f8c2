' Pairs one timestamp with the alarms that occurred at it; the marker reads Time for its placement
' and AlarmList for its colour, menus and clicks, sharing the caller's list instance rather than a
' copy.
Imports Brilavel.SmartSite.Data

Public Class ClassAlarmTimeData

    Private _time As DateTime           ' アラームタイマーデータ名
    Public ReadOnly Property Time() As DateTime
        Get
            Return _time
        End Get
    End Property
    Private _alarmList As List(Of ClassAlarmData)   ' アラームデータリスト
    Public ReadOnly Property AlarmList() As List(Of ClassAlarmData)
        Get
            Return _alarmList
        End Get
    End Property

    Public Sub New(ByVal AlarmDate As DateTime, _
        ByVal AlarmList As List(Of ClassAlarmData))
        _time = AlarmDate
        _alarmList = AlarmList
    End Sub

End Class
