''' <summary>
''' Provides two timers that raise TimeArrived either every N seconds or at fixed times of day; the
''' module constants are the mode numbers, and EnumMode reuses the same values. Each class drives a
''' one-second Threading.Timer whose TimerTick decrements Counter under SyncObj. When Counter
''' reaches zero, TimerTick raises the event and reloads Counter from GetNextInterval, which also
''' records NextDate. Change replaces the settings, restarts the countdown, and stops the timer when
''' the mode ends up Off. ClassConstTimer raises the event through ExecMainThread, while
''' ClassConstTimer2 raises it directly.
''' </summary>
Public Module ModuleConstTimer
    Public Const CONST_MODE_OFF As Integer = 0
    Public Const CONST_MODE_INTERVAL As Integer = 1
    Public Const CONST_MODE_TIME As Integer = 2
End Module

Public Class ClassConstTimer
    Implements IDisposable

    Public Event TimeArrived(ByVal sender As ClassConstTimer)

    Private Timer1s As Threading.Timer
    Private ConstMode As Integer
    Private ConstInterval As Integer
    Private ConstTime As List(Of DateTime)
    ''' <summary>
    ''' Seconds left until the next event; TimerTick subtracts one on each tick.
    ''' </summary>
    Private Counter As Integer
    ''' <summary>
    ''' Time at which the next event is expected; it is MinValue while the timer is off.
    ''' </summary>
    Private _NextDate As DateTime

    Public Sub New(ByVal a_ConstMode As Integer, ByVal a_ConstInterval As Integer, ByVal a_ConstTime As List(Of Date))

        ' The timer is created stopped (due time -1) and must exist before Change runs, because
        ' Change starts or stops it.
        Timer1s = New Threading.Timer(AddressOf TimerTick, Nothing, -1, -1)
        ConstTime = New List(Of DateTime)()
        Change(a_ConstMode, a_ConstInterval, a_ConstTime)
    End Sub

    Public Sub Change(ByVal a_ConstMode As Integer, ByVal a_ConstInterval As Integer, ByVal a_ConstTime As List(Of Date))

        SyncLock SyncObj
            ConstMode = a_ConstMode
            ConstInterval = a_ConstInterval
            ' A copy of the given times is kept and sorted in ascending order, so GetNextInterval
            ' can take the first later entry or wrap around to the earliest one; later changes to
            ' the caller's list have no effect.
            ConstTime.Clear()

            If a_ConstTime IsNot Nothing Then

                For Each wConstTime In a_ConstTime

                    ConstTime.Add(wConstTime)
                Next

                ConstTime.Sort()
            End If

            ' Time mode with no times falls back to Off, because GetNextInterval would otherwise
            ' index an empty list.
            If ConstMode = CONST_MODE_TIME AndAlso ConstTime.Count = 0 Then
                ConstMode = CONST_MODE_OFF
            End If

            If ConstMode = CONST_MODE_OFF Then
                Timer1s.Change(-1, -1)
                _NextDate = DateTime.MinValue
            Else
                ' The first event fires after Counter one-second ticks; for example, an interval
                ' of 60 gives an event about 60 s after Change. An interval of 0 or less lets
                ' Counter reach zero on the first tick, so the event then repeats every second.
                Counter = GetNextInterval()
                Timer1s.Change(1000, 1000)
            End If

        End SyncLock
    End Sub

    Private Function GetNextInterval() As Integer
        Dim wNow = Now
        Dim wNextInterval As Integer = -1

        Select Case ConstMode
            Case CONST_MODE_INTERVAL
                wNextInterval = ConstInterval
            Case CONST_MODE_TIME
                'TimeValueが日付型でなく、時刻型または時刻を表す文字列型'
                'のデータが同じであれば、同一の値となる'
                Dim wNowTime = TimeSerial(wNow.Hour, wNow.Minute, wNow.Second)

                For Each wConstTime In ConstTime
                    ' The first sorted entry later than the current time gives the wait in
                    ' seconds.
                    If wConstTime > wNowTime Then

                        wNextInterval = DateDiff(DateInterval.Second, wNowTime, wConstTime)
                        Exit For
                    End If
                Next

                ' No entry is later than now, so the earliest entry moved one day ahead is used;
                ' for example, entries 09:00 and 18:00 at 20:00 give 13 hours, or 46800 s.
                If wNextInterval = -1 Then

                    Dim wConstTime = ConstTime(0).AddDays(1)
                    wNextInterval = DateDiff(DateInterval.Second, wNowTime, wConstTime)
                End If
            Case Else
                _NextDate = DateTime.MinValue
                Return -1
        End Select

        ' NextDate is the same Now plus the interval, and is updated each time the counter is
        ' reloaded.
        _NextDate = wNow.AddSeconds(wNextInterval)
        Return wNextInterval
    End Function

    Public ReadOnly Property NextDate As DateTime
        Get
            SyncLock SyncObj
                Return _NextDate
            End SyncLock
        End Get
    End Property

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' disposedValue makes every Dispose call after the first do nothing.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' Stopping and then disposing the timer ends any further TimerTick callbacks.
            Timer1s.Change(-1, -1)
            Timer1s.Dispose()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private SyncObj As New Object

    Private Sub TimerTick(ByVal state As Object)
        ' The decision is taken under the lock, but the event is raised after the lock is
        ' released, so handlers that call Change or read NextDate do not run inside it.
        Dim wInervalEvent = False

        SyncLock SyncObj
            Counter -= 1
            'イベントはハンドラの実行時間より短い周期で発生しないようにする
            If Counter <= 0 Then
                wInervalEvent = True
                Counter = GetNextInterval()
            End If
        End SyncLock

        If wInervalEvent Then
            ExecMainThread(AddressOf RaiseEventTimeArrived, False)
        End If
    End Sub

    Private Sub RaiseEventTimeArrived()
        RaiseEvent TimeArrived(Me)
    End Sub
End Class

Public Class ClassConstTimer2
    Public Enum EnumMode As Integer
        'ClassConstTimerのCONST_MODE_OFFなどとVALUEを合わせる
        Off = 0
        Interval = 1
        ConstTime = 2
    End Enum

    Public Event TimeArrived(ByVal sender As ClassConstTimer2)

    Private Timer1s As Threading.Timer
    Private ConstMode As EnumMode
    Private ConstInterval As Integer
    Private ConstTime As List(Of DateTime)
    Private Counter As Integer
    Private _NextDate As DateTime

    Public Sub New(ByVal a_ConstMode As EnumMode, ByVal a_ConstInterval As Integer, ByVal a_ConstTime As List(Of DateTime))

        Timer1s = New Threading.Timer(AddressOf TimerTick, Nothing, -1, -1)
        ConstTime = New List(Of DateTime)()
        Change(a_ConstMode, a_ConstInterval, a_ConstTime)
    End Sub

    ''' <summary>
    ''' Setting Timer1s to Nothing makes a second Dispose do nothing; Change must not be called
    ''' afterwards, because it needs Timer1s.
    ''' </summary>
    Public Sub Dispose()
        If Timer1s IsNot Nothing Then
            Timer1s.Change(-1, -1)
            Timer1s.Dispose()
            Timer1s = Nothing
        End If
    End Sub

    Public Sub Change(ByVal a_ConstMode As EnumMode, ByVal a_ConstInterval As Integer, ByVal a_ConstTime As List(Of DateTime))

        SyncLock SyncObj
            ConstMode = a_ConstMode
            ConstInterval = a_ConstInterval
            ConstTime.Clear()

            If a_ConstTime IsNot Nothing Then

                For Each wConstTime In a_ConstTime
                    ' Each time goes through ToHMS, the same conversion GetNextInterval applies to
                    ' the current time, so both sides of the comparison share one form.
                    ConstTime.Add(ToHMS(wConstTime))
                Next

                ConstTime.Sort()
            End If

            If ConstMode = EnumMode.ConstTime AndAlso ConstTime.Count = 0 Then
                ConstMode = EnumMode.Off
            End If

            ' Unlike ClassConstTimer, an interval below 1 turns the timer off instead of firing it
            ' every second.
            If ConstMode = EnumMode.Interval AndAlso ConstInterval < 1 Then
                ConstMode = EnumMode.Off
            End If

            If ConstMode = EnumMode.Off Then
                Timer1s.Change(-1, -1)
                _NextDate = DateTime.MinValue
            Else
                Counter = GetNextInterval()
                Timer1s.Change(1000, 1000)
            End If

        End SyncLock
    End Sub

    Private Function GetNextInterval() As Integer
        Dim wNow = Now
        Dim wNextInterval As Integer = -1

        Select Case ConstMode
            Case EnumMode.Interval
                wNextInterval = ConstInterval
            Case EnumMode.ConstTime
                Dim wNowTime = ToHMS(wNow)

                For Each wConstTime In ConstTime
                    If wConstTime > wNowTime Then

                        Dim wDif As TimeSpan = (wConstTime - wNowTime)
                        ' CInt rounds any fractional seconds in the difference to a whole number.
                        wNextInterval = CInt(wDif.TotalSeconds)
                        Exit For
                    End If
                Next

                If wNextInterval = -1 Then

                    Dim wConstTime = ConstTime(0).AddDays(1)
                    Dim wDif As TimeSpan = (wConstTime - wNowTime)
                    wNextInterval = CInt(wDif.TotalSeconds)
                End If
            Case Else
                _NextDate = DateTime.MinValue
                Return -1
        End Select

        _NextDate = wNow.AddSeconds(wNextInterval)
        Return wNextInterval
    End Function

    Public ReadOnly Property NextDate As DateTime
        Get
            SyncLock SyncObj
                Return _NextDate
            End SyncLock
        End Get
    End Property

    Private SyncObj As New Object

    Private Sub TimerTick(ByVal state As Object)
        Dim wInervalEvent = False

        SyncLock SyncObj
            Counter -= 1
            'イベントはハンドラの実行時間より短い周期で発生しないようにする
            If Counter <= 0 Then
                wInervalEvent = True
                Counter = GetNextInterval()
            End If
        End SyncLock

        If wInervalEvent Then
            ' The event is raised on the thread-pool thread that runs the timer callback, so
            ' handlers run there rather than on the thread that called Change.
            RaiseEvent TimeArrived(Me)
        End If
    End Sub
End Class
