' Keeps the alarm marks drawn over a graph and relays their activity to the host through events.
' UpdateParts disposes the current marks and builds one mark per run of equal alarm times, leaving
' out MEMORY_END alarms. InitializeParts hooks a PictureBox so that hovering shows a mark's
' message and context menu, and a left click reaches the mark. ClearMouseEventParts undoes that
' hook. DrawParts paints every mark into a ClassDrawArea.
Imports Brilavel.SmartSite.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
''' <summary>
''' グラフに付随するパーツを管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class ClassPartsOnGraphControl
    Implements IPartsOnGraph

    ''' <summary>
    ''' The host subscribes to these. The two list and wave events are forwarded from the individual
    ''' marks.
    ''' </summary>
    Public Event DispAlarmInfoEvent(ByVal Message As String)
    Public Event DispAlarmListEvent(ByVal alarmData As ClassAlarmData)
    Public Event DispWaveDataEvent(ByVal FileNameList As List(Of String))

    ''' <summary>
    ''' パーツリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private PartsList As New List(Of ClassAlarmMark)

    Public Sub InitializeParts(ByVal DisplayPanel As PictureBox)
        ' Calling this twice on one PictureBox attaches the handlers twice. ClearMouseEventParts
        ' removes one attachment per call.
        AddHandler DisplayPanel.MouseMove, AddressOf Me.Parts_MouseMove
        AddHandler DisplayPanel.MouseDown, AddressOf Me.Parts_MouseDown
    End Sub
    Public Sub ClearMouseEventParts(ByVal DisplayPanel As PictureBox)
        RemoveHandler DisplayPanel.MouseMove, AddressOf Me.Parts_MouseMove
        RemoveHandler DisplayPanel.MouseDown, AddressOf Me.Parts_MouseDown
    End Sub

    Private Sub Parts_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim selectParts As ClassAlarmMark = Nothing

        ' When marks overlap, the last hit in list order is chosen.
        For Each tmpParts As ClassAlarmMark In PartsList
            If tmpParts.OnParts(e) Then
                selectParts = tmpParts
            End If
        Next
        If selectParts IsNot Nothing Then
            Cursor.Current = Cursors.Hand
            RaiseEvent DispAlarmInfoEvent(selectParts.GetMessage)
            selectParts.DispContextMenu(sender)
        Else
            ' Off every mark, an empty message clears the host's info display and the PictureBox
            ' loses its context menu. The cast requires sender to be a PictureBox, as hooked by
            ' InitializeParts.
            RaiseEvent DispAlarmInfoEvent(String.Empty)
            CType(sender, PictureBox).ContextMenu = Nothing
        End If
    End Sub
    Private Sub Parts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only the left button selects a mark. The context menu is set during MouseMove instead.
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim selectParts As ClassAlarmMark = Nothing

        For Each tmpParts As ClassAlarmMark In PartsList
            If tmpParts.OnParts(e) Then
                selectParts = tmpParts
            End If
        Next
        If selectParts IsNot Nothing Then
            selectParts.MouseLeftDown()
        End If
    End Sub
    Public Sub DrawParts(ByVal g As Graphics, ByVal drawArea As ClassDrawArea)

        For Each tmpParts As ClassAlarmMark In PartsList
            ' Marks are painted in list order, so a later mark covers an earlier one at the same
            ' place.
            tmpParts.DrawParts(g, drawArea)
        Next

    End Sub

    Private Sub AddParts(ByVal clsAlarmMark As ClassAlarmMark)
        PartsList.Add(clsAlarmMark)
    End Sub

    Private Sub DispAlarmList(ByVal alarmData As ClassAlarmData)
        RaiseEvent DispAlarmListEvent(alarmData)
    End Sub

    Private Sub DispWaveData(ByVal FileNameList As List(Of String))
        RaiseEvent DispWaveDataEvent(FileNameList)
    End Sub

    Private Sub MakeParts(ByVal alarmList As List(Of ClassAlarmData))
        ''アラームパーツ描画処理を行わない種類のアラームは除外した状態でタイムリストを作成する
        Dim templist As New List(Of ClassAlarmData)
        For Each tmpAlarm As ClassAlarmData In alarmList
            ' MEMORY_END alarms are never turned into marks.
            If tmpAlarm.PlotType <> EnumPlotType.MEMORY_END Then
                templist.Add(tmpAlarm)
            End If
        Next
        Dim clsAlarmTimeDataList As List(Of ClassAlarmTimeData) = GetAlarmTimeList(templist)

        For i As Integer = 0 To clsAlarmTimeDataList.Count - 1
            Dim drawAlarmMark As New ClassAlarmMark(clsAlarmTimeDataList(i))
            ' The handlers go through private relay methods so UpdateParts can remove exactly
            ' these delegates later.
            AddHandler drawAlarmMark.DispWaveDataEvent, AddressOf DispWaveData
            AddHandler drawAlarmMark.DispAlarmListEvent, AddressOf DispAlarmList
            AddParts(drawAlarmMark)
        Next

    End Sub

    ''' <summary>
    ''' パーツを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateParts(ByVal alarmList As List(Of ClassAlarmData))
        '一旦全てのパーツを削除する
        For Each tmpParts As ClassAlarmMark In PartsList
            ' Each mark is unhooked and disposed before the list is cleared, so discarded marks
            ' can no longer raise events here.
            RemoveHandler tmpParts.DispWaveDataEvent, AddressOf DispWaveData
            RemoveHandler tmpParts.DispAlarmListEvent, AddressOf DispAlarmList
            tmpParts.Dispose()
        Next
        PartsList.Clear()
        ''パーツを生成する
        MakeParts(alarmList)

    End Sub

    ''' <summary>
    ''' 同一時刻のアラームをまとめたリストを作成する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAlarmTimeList(ByVal alarmList As List(Of ClassAlarmData)) As List(Of ClassAlarmTimeData)
        Dim clsAlarmTimeDataList As List(Of ClassAlarmTimeData) = New List(Of ClassAlarmTimeData)
        Dim clsAlarmTimeData As ClassAlarmTimeData
        Dim k As Integer

        Dim strIndex As Integer = 0
        ' Only adjacent alarms with equal AlarmDate are grouped, so input order matters. Dates A,
        ' A, B, A produce the groups [A, A], [B] and [A]. An empty list gives no groups.
        Dim endIndex As Integer = alarmList.Count - 1
        For j As Integer = strIndex To endIndex
            Dim tmpAlarmList As List(Of ClassAlarmData) = New List(Of ClassAlarmData)
            Dim tmpNewTime As DateTime = alarmList(j).AlarmItem.AlarmDate

            For k = j To alarmList.Count - 1
                If tmpNewTime = alarmList(k).AlarmItem.AlarmDate Then
                    tmpAlarmList.Add(alarmList(k))
                Else
                    ' Steps k back to the last matching alarm. Setting j to k then lets Next
                    ' resume at the first differing one. If every remaining alarm matches, k ends
                    ' at Count and the outer loop stops.
                    k -= 1
                    Exit For
                End If

            Next

            j = k

            clsAlarmTimeData = New ClassAlarmTimeData(tmpNewTime, tmpAlarmList)
            clsAlarmTimeDataList.Add(clsAlarmTimeData)
        Next
        Return clsAlarmTimeDataList
    End Function

End Class
