' Draws an 11×12 alarm marker at an alarm time's position on a time-axis graph, hit-tests mouse
' points against it, and turns clicks or context-menu picks into requests raised as events. The
' constructor builds the bitmap once, with its fill colour chosen from the alarm kinds. DrawParts
' stores the draw area and the marker position that OnParts later reuses, so OnParts answers False
' until DrawParts has run. Left clicks and menu items both end in DispWaveDataEvent, carrying one
' file name taken from an alarm's AnyData, or DispAlarmListEvent, carrying the alarm itself.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Graph.My.Resources

Public Class ClassAlarmMark

    Private img As Bitmap                   ' 出力するイメージ
    ''' <summary>
    ''' posX and posY stay -1 until DrawParts first places the marker inside the visible time range.
    ''' </summary>
    Private posX As Integer = -1            ' 現在の位置座標X
    Private posY As Integer = -1            ' 現在の位置座標Y
    Private imgWidth As Integer = -1        ' 幅
    Private imgHeight As Integer = -1       ' 高さ
    Private Context As New ContextMenu      ' コンテキストメニュー

    Private _alarmTimeData As ClassAlarmTimeData    ' アラーム時間データ
    Private ReadOnly Property AlarmTimeData() As ClassAlarmTimeData
        Get
            Return _alarmTimeData
        End Get
    End Property
    Private _drawArea As ClassDrawArea                       '描画領域情報（Pixel）
    Private ReadOnly Property DrawArea() As ClassDrawArea
        Get
            Return _drawArea
        End Get
    End Property

    Public Sub New(ByVal alarmTimeData As ClassAlarmTimeData)
        _alarmTimeData = alarmTimeData
        imgWidth = 11
        imgHeight = 12

        ' SelectBrushColor reads AlarmList(0), so the list must hold at least one alarm when the
        ' object is built.
        Me.CreatePartsBitmap()
    End Sub

    ''' <summary>
    ''' img and Context are cleared here, so the object must not be drawn or show its menu again
    ''' afterwards.
    ''' </summary>
    Public Sub Dispose()
        img.Dispose()
        img = Nothing
        Context.Dispose()
        Context = Nothing
        _alarmTimeData = Nothing
    End Sub

    ' アラームマーク用ビットマップ作成
    Private Sub CreatePartsBitmap()
        ' The 10×11 outline drawn from 0,0 needs the one-pixel-larger bitmap to keep its right and
        ' bottom edges; the four black bars, 7, 5, 3 and 1 pixels wide and two rows tall, are
        ' centred on x = 5 and form a downward-pointing triangle.
        img = New Bitmap(imgWidth, imgHeight)
        Dim g As Graphics = Graphics.FromImage(img)
        g.FillRectangle(SelectBrushColor(), 0, 0, 10, 11)
        g.DrawRectangle(Pens.Black, 0, 0, 10, 11)
        g.FillRectangle(Brushes.Black, 2, 2, 7, 2)
        g.FillRectangle(Brushes.Black, 3, 4, 5, 2)
        g.FillRectangle(Brushes.Black, 4, 6, 3, 2)
        g.FillRectangle(Brushes.Black, 5, 8, 1, 2)
        g.Dispose()
    End Sub

    ' アラームマーク用ビットマップ描画
    Public Sub DrawParts(ByVal g As Graphics, ByVal drawArea As ClassDrawArea)
        Me._drawArea = drawArea

        ' 描画範囲内かどうかチェック
        With drawArea
            ' 描画範囲外ならスルー
            If AlarmTimeData.Time < .DrawMinTime OrElse .DrawMaxTime < AlarmTimeData.Time Then
                Return
            End If

            ' 単位幅あたりのpixel数
            Dim pixpersec As Double = .DivisionPixelX / .DivisionIntervalX.Ticks

            ' 座標＆幅を計算
            posX = .PlotAreaMarginLeft + CInt(pixpersec * (AlarmTimeData.Time - .DrawMinTime).Ticks) - 5
            posY = .PlotAreaMarginTop + 10      ' 上マージン＋10 = Y軸目盛上（少し余裕を見て）

            Dim width As Integer

            ' 左端にかかっているとき
            If posX < .PlotAreaMarginLeft Then
                ' The bitmap is cropped by (margin - posX + 1) columns and drawn from margin + 1,
                ' leaving the axis line clear; a marker starting 3 pixels left of the margin loses
                ' 4 columns and is drawn 7 wide.
                width = imgWidth - (.PlotAreaMarginLeft - posX + 1)
                g.DrawImage(Me.img, New Rectangle(.PlotAreaMarginLeft + 1, posY, width, imgHeight), _
                        .PlotAreaMarginLeft - posX + 1, 0, width, imgHeight, GraphicsUnit.Pixel)
            ' On the right edge, only the columns up to margin + PlotAreaWidth are kept.
            ElseIf .PlotAreaMarginLeft + .PlotAreaWidth < posX + imgWidth Then
                ' 右端にかかっているとき
                width = .PlotAreaMarginLeft + .PlotAreaWidth - posX
                g.DrawImage(Me.img, New Rectangle(posX, posY, width, imgHeight), _
                        0, 0, width, imgHeight, GraphicsUnit.Pixel)
            Else
                g.DrawImage(Me.img, New Rectangle(posX, posY, imgWidth, imgHeight), _
                        0, 0, imgWidth, imgHeight, GraphicsUnit.Pixel)
            End If
        End With
    End Sub

    ' 優先度が高いブラシカラーを選択する
    Private Function SelectBrushColor() As Brush
        ' Shared Brushes instances make the IsNot identity test work: if every alarm maps to the
        ' same brush it fills the marker, while any mix, such as kinds 6 and 0, turns it white.
        Dim returnBrush As Brush = GetBrushColor(AlarmTimeData.AlarmList(0).AlarmItem.AlarmKind)
        For i As Integer = 1 To AlarmTimeData.AlarmList.Count - 1
            If returnBrush IsNot GetBrushColor(AlarmTimeData.AlarmList(i).AlarmItem.AlarmKind) Then
                returnBrush = Brushes.White
                Exit For
            End If
        Next
        Return returnBrush
    End Function
    ' アラームブラシカラー取得
    Private Shared Function GetBrushColor(ByVal c As Integer) As Brush
        ' Kind 6 is yellow and every other value is red.
        Select Case c
            Case 0, 2, 4
                Return Brushes.Red
            Case 1, 3, 5
                Return Brushes.Red
            Case 6
                Return Brushes.Yellow
            Case 7
                Return Brushes.Red
            Case Else
                Return Brushes.Red
        End Select
    End Function

    ' 表示メッセージを作成し返す
    Friend Function GetMessage() As String
        ' The message gives the event date and time and the alarm count, plus the count of wave
        ' alarms in parentheses when there are any.
        Dim WaveDataList As List(Of ClassAlarmData) = GetWaveDataList()
        Dim ret As String = "" & _
            Res_ClassPartsOnGraph.Res_EventDate & " : " & _
            AlarmTimeData.Time.ToString(getDateFormat(True, True, True, True, "/", False)) & _
            AlarmTimeData.Time.ToString(" HH:mm:ss") & "   " & _
            Res_ClassPartsOnGraph.Res_Alarm & " " & AlarmTimeData.AlarmList.Count.ToString & _
            Res_ClassPartsOnGraph.Res_Ken
        If WaveDataList.Count > 0 Then
            ret += " (" & Res_ClassPartsOnGraph.Res_Wave & " " & WaveDataList.Count.ToString & _
                Res_ClassPartsOnGraph.Res_Ken & ")"
        End If
        Return ret
    End Function
    ' 波形データのみのList作成
    Private Function GetWaveDataList() As List(Of ClassAlarmData)
        Dim returnList As New List(Of ClassAlarmData)
        With AlarmTimeData
            For i As Integer = 0 To .AlarmList.Count - 1
                ' Only WAVE alarms whose AnyData is not empty count as wave data.
                If .AlarmList(i).AlarmItem.AnyData <> String.Empty AndAlso _
                    .AlarmList(i).AlarmType = Module2300Alarm.Enum2300Alarm.WAVE Then
                    returnList.Add(.AlarmList(i))
                End If
            Next
        End With
        Return returnList
    End Function

    ' コンテキストメニュー設定
    Friend Sub DispContextMenu(ByVal sender As Object)
        ' The menu is rebuilt each time it is assigned, so it lists this marker's alarms; sender
        ' must be a PictureBox, or the cast throws.
        CType(sender, PictureBox).ContextMenu = Context
        ChangeMenu()
    End Sub
    ' コンテキストメニューリストアイテム追加・選択
    Private Sub ChangeMenu()
        ' The wave menu and the list menu each get one child per alarm in list order, so child i
        ' matches AlarmList(i), and its Tag carries that alarm to the click handlers.
        DisposeMenuItems(Context.MenuItems)
        Dim parentItems(1) As MenuItem
        parentItems(0) = New MenuItem(Res_ClassPartsOnGraph.Res_DispWaveData)
        parentItems(1) = New MenuItem(Res_ClassPartsOnGraph.Res_DispList)
        Dim Isdisp As Boolean = False

        With AlarmTimeData
            If .AlarmList.Count > 0 Then
                For i As Integer = 0 To .AlarmList.Count - 1
                    Dim AlarmItem As ClassAlarmDataItem = .AlarmList(i).AlarmItem
                    Dim alarmname As String = "[" & AlarmItem.Comment.ToString & "]"
                    If Not ModuleString.IsNullOrEmpty(AlarmItem.ChComment) Then alarmname += "-[" & AlarmItem.ChComment.ToString & "]"
                    AlarmItem = Nothing

                    parentItems(0).MenuItems.Add(alarmname, AddressOf DispWaveData)
                    parentItems(0).MenuItems(i).Tag = .AlarmList(i)
                    ' A wave child is disabled when its alarm has no AnyData, regardless of
                    ' AlarmType, and the wave parent is enabled only if at least one child has
                    ' data.
                    If Not .AlarmList(i).AlarmItem.AnyData = String.Empty Then
                        Isdisp = True
                    Else
                        parentItems(0).MenuItems(i).Enabled = False
                    End If

                    parentItems(1).MenuItems.Add(alarmname, AddressOf DispAlarmList)
                    parentItems(1).MenuItems(i).Tag = .AlarmList(i)
                Next
                parentItems(0).Enabled = Isdisp
            Else
                ' With no alarms, both parents are shown disabled.
                parentItems(0).Enabled = False
                parentItems(1).Enabled = False
            End If
        End With

        Context.MenuItems.AddRange(parentItems)
    End Sub
    Private Sub DisposeMenuItems(ByVal MnuCol As Menu.MenuItemCollection)
        If MnuCol.Count = 0 Then Return
        ' Children are copied to an array first, then disposed depth-first, so no loop indexes the
        ' live collection while items are being disposed.
        Dim MnuItems(MnuCol.Count - 1) As MenuItem
        For i As Integer = 0 To MnuItems.GetUpperBound(0)
            MnuItems(i) = MnuCol(i)
        Next

        For i As Integer = 0 To MnuItems.GetUpperBound(0)
            DisposeMenuItems(MnuItems(i).MenuItems)
        Next

        For i As Integer = 0 To MnuItems.GetUpperBound(0)
            MnuItems(i).Dispose()
        Next
    End Sub

    ' 波形データ表示依頼イベント
    Public Event DispWaveDataEvent(ByVal FileNameList As List(Of String))
    ''' <summary>
    ''' The alarm's AnyData is sent as a single-item file name list.
    ''' </summary>
    Private Sub DispWaveData(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnuItem As MenuItem = CType(sender, MenuItem)
        Dim FileNameList As New List(Of String)
        FileNameList.Add((CType(mnuItem.Tag, ClassAlarmData).AlarmItem.AnyData))
        RaiseEvent DispWaveDataEvent(FileNameList)

    End Sub
    ' アラームデータリスト表示依頼
    Public Event DispAlarmListEvent(ByVal alarmData As ClassAlarmData)
    ''' <summary>
    ''' The clicked child's Tag is passed on as the alarm to list.
    ''' </summary>
    Private Sub DispAlarmList(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnuItem As MenuItem = CType(sender, MenuItem)
        RaiseEvent DispAlarmListEvent(CType(mnuItem.Tag, ClassAlarmData))

    End Sub

    ' アラームマーク上マウスポインタ判定
    Friend Function OnParts(ByVal e As MouseEventArgs) As Boolean
        ' イメージオブジェクト作成前なら表示位置決定できないのでスルー
        If _drawArea Is Nothing Then Return False
        ' アラームマークの描画範囲かどうかチェック
        If AlarmTimeData.Time < _drawArea.DrawMinTime OrElse _
            _drawArea.DrawMaxTime < AlarmTimeData.Time Then
            Return False
        End If
        ' ポイント位置チェック
        If e.X < DrawArea.PlotAreaMarginLeft OrElse DrawArea.PlotAreaMarginLeft + DrawArea.PlotAreaWidth < e.X Then
            Return False
        End If
        ' The bounds are inclusive, so the hit box is one pixel wider and taller than the bitmap;
        ' the plot-area test above drops the part of a cropped marker outside the plot.
        If e.Y < posY OrElse posY + imgHeight < e.Y Then
            Return False
        End If
        If e.X < posX OrElse posX + imgWidth < e.X Then
            Return False
        End If
        Return True
    End Function

    ' クリック（マウスダウン左クリック）時処理
    Friend Sub MouseLeftDown()
        ' Only a lone WAVE alarm with a file opens the wave view; otherwise the first alarm is
        ' sent to the list view, so the list must not be empty.
        Dim alarmDataList As List(Of ClassAlarmData) = AlarmTimeData.AlarmList

        ' 単一の波形アラームなら波形データ、それ以外はアラームリストを表示依頼
        If alarmDataList.Count = 1 AndAlso _
            alarmDataList(0).AlarmItem.AnyData <> String.Empty AndAlso _
            alarmDataList(0).AlarmType = Module2300Alarm.Enum2300Alarm.WAVE Then
            ' 波形データを表示依頼

            Dim FileNameList As New List(Of String)
            FileNameList.Add((alarmDataList(0).AlarmItem.AnyData))

            RaiseEvent DispWaveDataEvent(FileNameList)

        Else
            RaiseEvent DispAlarmListEvent(alarmDataList(0))

        End If

        alarmDataList = Nothing
    End Sub

End Class
