Imports Brilavel.SmartSite.Lib

Partial Public Class ClassMakeReport

    '*****************************************************************************************************
    ' NAME:			Private Function GetTagDate(strTemp As String, dtmLast As Date, SecSpan As Integer) As Boolean
    ' PARAMETERS:          strTemp:                        対象となる文字列
    '                      dtmLast:                        取得した時刻(0時からの時刻。24:00は翌日の0:00)
    '                      SecSpan:                        時刻範囲の秒数(範囲指定がなければ0)
    ' RETURN:              True                            時刻タグである
    '---------------------------------------------------------------------------------------------------
    ' 機能:
    '   T時刻 または T開始時刻-終了時刻 の時刻タグから、時刻（範囲の時は終了時刻）と範囲の秒数を取得する。
    '   時刻は H:mm か H:mm:ss で 0:00 から 24:00 まで。'T00:00-01:00' で 01:00 と 3600。
    '*****************************************************************************************************
    Private Function GetTagDate(ByVal strTemp As String, ByRef dtmLast As Date, ByRef SecSpan As Integer) As Boolean
        ' Times holds one part for a single time, or two parts (start, end) for a range.
        Dim Times() As String
        Dim StartSec As Integer
        Dim EndSec As Integer

        ' Only tags that begin with T or t qualify, because UCase makes the check ignore case.
        If UCase(Left(strTemp, 1)) <> "T" Then Return False
        ' The text after T is split on "-"; "T1:00-2:00-3:00" gives three parts and is refused on
        ' the next line.
        Times = Split(Mid(strTemp, 2), "-")
        If Times.Length > 2 Then Return False
        ' The last part is always the end time, so a single time is handled the same way as the
        ' end of a range.
        If GetTagSecond(Times(Times.GetUpperBound(0)), EndSec) = False Then Return False

        If Times.Length = 2 Then
            If GetTagSecond(Times(0), StartSec) = False Then Return False
            ' A range must run forward; equal or reversed times fail.
            If StartSec >= EndSec Then Return False
            ' "T00:00-01:00" gives StartSec 0 and EndSec 3600, so SecSpan is 3600.
            SecSpan = EndSec - StartSec
        Else
            SecSpan = 0
        End If
        ' The date counts ticks from 0001-01-01 00:00, so 24:00 (86400 s) becomes 0:00 of the next
        ' day.
        dtmLast = New Date(EndSec * TimeSpan.TicksPerSecond)
        Return True
    End Function

    ''' <summary>H:mm または H:mm:ss を0時からの秒数にする。24:00(:00)まで。</summary>
    Private Shared Function GetTagSecond(ByVal strTime As String, ByRef Sec As Integer) As Boolean
        Dim hms() As String = Split(strTime, ":")
        ' Only H:mm or H:mm:ss is accepted: two or three fields.
        If hms.Length < 2 OrElse hms.Length > 3 Then Return False

        Sec = 0
        For i As Integer = 0 To hms.GetUpperBound(0)
            ' Each field must be digits and at most two characters long, so "100:00" fails.
            If Not ModuleString.IsDigit(hms(i)) OrElse hms(i).Length > 2 Then Return False
            ' Minutes and seconds stop at 59; hours are limited only by the two digits and the
            ' 86400 check.
            If i > 0 AndAlso CInt(hms(i)) > 59 Then Return False
            Sec = Sec * 60 + CInt(hms(i))
        Next
        ' H:mm has no seconds yet, so "1:30" builds 90 and becomes 5400 s.
        If hms.Length = 2 Then Sec *= 60

        ' The upper limit is inclusive: 24:00 and 24:00:00 pass, while 24:01 (86460 s) fails.
        Return Sec <= 86400
    End Function

End Class
