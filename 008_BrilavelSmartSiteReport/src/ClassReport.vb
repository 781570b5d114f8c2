' Manages report creation for one record file. It loads that file's ClassReportSetting from an XML
' file and drives a timer that triggers automatic runs. Each run happens on a foreground
' ClassReportThread, which builds every enabled entry through ClassMakeReport and, for automatic
' runs, mails the produced files. Worker events are passed to the owner form's thread through
' Invoke before the public events are raised. A non-Nothing ReportObj marks a run in progress and
' blocks new runs until ReportCompleted clears it.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Windows.Forms

Partial Public Class ClassReport
    Implements LibMail.IEventObject
    Public Event AutoReportStatusChanged(ByVal sender As ClassReport, ByVal IsRunning As Boolean)
    Public Event Running(ByVal sender As ClassReport, ByVal fAuto As Boolean)
    Public Event Message(ByVal sender As ClassReport, ByVal Msg As String)
    Public Event Completed(ByVal sender As ClassReport)

    ''' <summary>
    ''' Callers get CloneSerializableObject results or give a setting to MakeReport. The timer,
    ''' IsRunning and ObjectID always read this field.
    ''' </summary>
    Private Setting As ClassReportSetting                       'オリジナルはここで保持する
    Private ConstTimer As [Lib].ClassConstTimer2
    Private OwnerForm As Form

    Public Sub New(ByVal Owner As Form, ByVal RecFileName As String)
        ' The owner is needed because every event is raised through OwnerForm.Invoke or
        ' BeginInvoke.
        If Owner Is Nothing Then Trace.Assert(False)

        OwnerForm = Owner

        ' The timer starts Off. SetRecFile switches it on only if the loaded setting says it is
        ' running.
        ConstTimer = New [Lib].ClassConstTimer2([Lib].ClassConstTimer2.EnumMode.Off, 1, Nothing)
        AddHandler ConstTimer.TimeArrived, AddressOf Timer_TimeArrived

        ' Clearing OwnerForm when the form is disposed makes every later Invoke call skip, since
        ' each one checks for Nothing first.
        AddHandler OwnerForm.Disposed, AddressOf OwnerForm_Disposed

        SetRecFile(RecFileName)
    End Sub

    Public Sub Dispose()
        Cancel()

        If ConstTimer Is Nothing = False Then
            RemoveHandler ConstTimer.TimeArrived, AddressOf Timer_TimeArrived
            ConstTimer.Dispose()
            ConstTimer = Nothing
        End If
        If OwnerForm Is Nothing = False Then
            RemoveHandler OwnerForm.Disposed, AddressOf OwnerForm_Disposed
            OwnerForm = Nothing
        End If
    End Sub

    Private Sub OwnerForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs)
        OwnerForm = Nothing
    End Sub

    Private Sub StartAutoReportTimer(ByVal s As ClassReportSetting)
        With s
            ' The interval becomes whole seconds by integer division of ticks. For example, a
            ' TimeSpan of 1 h 30 min gives 5400. ConstTime mode uses TimeList instead.
            ConstTimer.Change(If(.fConstTime, [Lib].ClassConstTimer2.EnumMode.ConstTime, [Lib].ClassConstTimer2.EnumMode.Interval), _
                              CInt([Lib].ToHMS(.Interval).Ticks \ TimeSpan.TicksPerSecond), .TimeList)
        End With
    End Sub

    Private Sub StopAutoReportTimer()
        ConstTimer.Change([Lib].ClassConstTimer2.EnumMode.Off, 1, Nothing)
    End Sub

    Public Function SetRecFile(ByVal RecFileName As String) As ClassReportSetting
        '1.2.2.0 2014/04/28
        VB6Gokan(RecFileName)

        ' The old schedule is stopped before Setting is replaced. It restarts only if the newly
        ' read setting is running.
        StopAutoReportTimer()

        Setting = ReadReportSetting(RecFileName)
        If Setting.IsRunning Then StartAutoReportTimer(Setting)
        Return CType([Lib].CloneSerializableObject(Setting), ClassReportSetting)
    End Function
    ''' <summary>
    ''' True from iMakeReport until ReportCompleted sets ReportObj to Nothing.
    ''' </summary>
    Public ReadOnly Property IsMakingReport() As Boolean
        Get
            Return (ReportObj Is Nothing) = False
        End Get
    End Property
    Public Sub Cancel()
        If Not ReportObj Is Nothing Then ReportObj.Cancel()
    End Sub

    Private ReportObj As ClassReportThread
    Private Sub iMakeReport(ByVal fAuto As Boolean, ByVal DateTo As Date, ByVal fVisible As Boolean, ByVal fShow As Boolean)
        ' Only one run at a time: a call made while a run is active is dropped.
        If ReportObj Is Nothing = False Then Exit Sub

        ReportObj = New ClassReportThread(Me, Setting, fAuto)
        ' Date and display options apply only to manual runs. Automatic runs call the
        ' single-argument MakeReport.
        If fAuto = False Then
            With ReportObj
                .DateTo = DateTo
                .fVisible = fVisible
                .fShow = fShow
            End With
        End If

        AddHandler ReportObj.Message, AddressOf ReportMessage
        AddHandler ReportObj.Completed, AddressOf ReportCompleted

        Dim d3 As New DelegateRunning(AddressOf _RaiseEventRunning)
        If OwnerForm Is Nothing = False Then
            ' Invoke waits until Running has been raised on the form's thread, so listeners see it
            ' before the thread starts.
            OwnerForm.Invoke(d3, New Object() {fAuto})
        End If

        ' Handlers are attached before the thread starts, so no Message or Completed is missed.
        ReportObj.Start()
    End Sub
    Private Delegate Sub DelegateRunning(ByVal fAuto As Boolean)
    Private Sub _RaiseEventRunning(ByVal fAuto As Boolean)
        RaiseEvent Running(Me, fAuto)
    End Sub
    Private Delegate Sub DelegateMessage(ByVal Msg As String)
    Private Sub _RaiseEventMessage(ByVal Msg As String)
        RaiseEvent Message(Me, Msg)
    End Sub
    Private Delegate Sub DelegateArgumentIsNothing()
    Private Sub _RaiseEventCompleted()
        RaiseEvent Completed(Me)
    End Sub
    Private Sub ReportMessage(ByVal sender As ClassReportThread, ByVal Msg As String)
        Dim d2 As New DelegateMessage(AddressOf _RaiseEventMessage)
        ' Invoke blocks the worker thread until the UI handler returns. After the form is gone,
        ' messages are dropped.
        If Not OwnerForm Is Nothing Then OwnerForm.Invoke(d2, New Object() {Msg})
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, because ClassReportThread raises Completed from ThreadFunc. The
    ''' setting is saved after every run. ReportObj is cleared last, which is what allows the next
    ''' run.
    ''' </summary>
    Private Sub ReportCompleted(ByVal sender As ClassReportThread)
        WriteReportSetting(Setting)

        Dim d2 As New DelegateArgumentIsNothing(AddressOf _RaiseEventCompleted)
        If OwnerForm Is Nothing = False Then OwnerForm.Invoke(d2)

        RemoveHandler ReportObj.Message, AddressOf ReportMessage
        RemoveHandler ReportObj.Completed, AddressOf ReportCompleted
        ReportObj = Nothing
    End Sub

    Public Sub ShowDialogAuto()
        ShowDialog(True)
    End Sub
    Public Sub ShowDialogManual()
        ShowDialog(False)
    End Sub

    Private Function ShowDialog(ByVal fAuto As Boolean) As Boolean
        ' The dialog works on a clone, and its third argument is True for manual mode. An OK
        ' result toggles automatic mode: a running schedule stops, and a stopped one adopts the
        ' dialog's setting, runs once at once, then starts the timer.
        Dim Dlg As New DialogReport(Me, CType([Lib].CloneSerializableObject(Setting), ClassReportSetting), Not fAuto)
        If Dlg.ShowDialog() = DialogResult.OK Then
            If Setting.IsRunning Then
                Setting.IsRunning = False
                StopAutoReportTimer()
            Else
                '自動から帳票作成開始
                Setting = Dlg.GetSetting()
                Setting.IsRunning = True

                ' With fAuto True the date and display arguments are ignored.
                iMakeReport(True, Date.MaxValue, False, False)

                StartAutoReportTimer(Setting)
            End If
            ' Saved in both branches, so the stored IsRunning follows the toggle.
            WriteReportSetting(Setting)

            '自動帳票の開始/終了が切り替わった時のメッセージ通知
            RaiseEvent AutoReportStatusChanged(Me, Setting.IsRunning)
        End If
        ' Disposed whether the dialog returned OK or not.
        Dlg.Dispose()
    End Function

    Private Sub Timer_TimeArrived(ByVal sender As [Lib].ClassConstTimer2)
        Dim deleg As New DelegateArgumentIsNothing(AddressOf MakeReport)
        ' BeginInvoke queues MakeReport on the form's thread without waiting. Nothing is queued
        ' once the form is gone.
        If OwnerForm Is Nothing = False Then OwnerForm.BeginInvoke(deleg)
    End Sub
    ''' <summary>
    ''' Called on each timer tick. A run still in progress makes the tick do nothing.
    ''' </summary>
    Public Sub MakeReport()
        If IsMakingReport Then
            Exit Sub
        End If

        ' Re-reading from disk each tick means a stored IsRunning of False stops the schedule. It
        ' also raises AutoReportStatusChanged(False) once.
        Setting = ReadReportSetting(Setting.RecFile)

        '自動開始フラグが立っていればレポート作成開始
        If Setting.IsRunning Then
            iMakeReport(True, Date.MaxValue, False, False)
            Exit Sub
        End If

        '自動開始フラグが寝てたら帳票停止をお知らせ
        '示シテイテ？
        '履歴に残す？
        '一度しか発生しないので残さないことにする  2010/06/08
        StopAutoReportTimer()
        RaiseEvent AutoReportStatusChanged(Me, False)
    End Sub
    ''' <summary>
    ''' The caller's object becomes the held Setting itself, not a clone.
    ''' </summary>
    Public Sub MakeReport(ByVal s As ClassReportSetting, ByVal DateTo As Date, Optional ByVal fVisible As Boolean = False, Optional ByVal fShow As Boolean = False)
        Setting = s
        iMakeReport(False, DateTo, fVisible, fShow)
    End Sub
    Public ReadOnly Property NextMakeReportTime() As DateTime
        Get
            Return ConstTimer.NextDate
        End Get
    End Property
    Private Function GetSettingFileName(ByVal RecFileName As String) As String
        ' Builds ReportSettings\<name>_<MD5 of upper-cased full path>.xml. Upper-casing makes
        ' different casings of one path share a file. The hash keeps C:\a\x.rec and D:\b\x.rec
        ' apart although both start with "x_".
        Return Path.Combine([Lib].SettingPath, "ReportSettings\" & Path.GetFileNameWithoutExtension(RecFileName) & "_" & [Lib].ModuleString.getMd5Hash(RecFileName.ToUpper()) & ".xml")
    End Function

    Private Function ReadReportSetting(ByVal RecFileName As String) As ClassReportSetting
        ' An empty name gives a default setting with no RecFile.
        If [Lib].ModuleString.IsNullOrEmpty(RecFileName) Then Return New ClassReportSetting
        Dim obj As Object = [Lib].ObjectDeserialize(GetSettingFileName(RecFileName), GetType(ClassReportSetting))

        Dim s As ClassReportSetting = Nothing
        If (obj Is Nothing) = False Then
            Try
                s = CType(obj, ClassReportSetting)
                ' A stored setting whose RecFile differs from the requested name, ignoring case,
                ' is treated as absent.
                If String.Compare(RecFileName, s.RecFile, True) <> 0 Then s = Nothing
                '1.2.2.0 2014/04/28 ↑こんなもので変わってしまうのか？
            Catch ex As Exception
                s = Nothing
            End Try
        End If
        ' The fallback keeps RecFile, so the next write goes to the same file name.
        If s Is Nothing Then
            s = New ClassReportSetting
            '1.2.2.0
            s.RecFile = RecFileName
        End If
        Return s
    End Function
    Private Function WriteReportSetting(ByVal s As ClassReportSetting) As Boolean
        Return [Lib].ObjectSerialize(GetSettingFileName(s.RecFile), s, True)
    End Function

    Public ReadOnly Property IsRunning() As Boolean Implements LibMail.IEventObject.IsRunning
        Get
            Return Setting.IsRunning
        End Get
    End Property

    ReadOnly Property IsTextFileSendObject() As Boolean Implements LibMail.IEventObject.IsTextFileSendObject
        Get
            ' Outside automatic mode this is always True; while running it follows CSVOut.
            Return If(Setting.IsRunning, Setting.CSVOut, True)
        End Get
    End Property

    Public ReadOnly Property ObjectID() As Long Implements LibMail.IEventObject.ObjectID
        Get
            Return Setting.ObjectID
        End Get
    End Property
    Public Sub SetAndSaveObjectID(ByVal id As Long) Implements LibMail.IEventObject.SetAndSaveObjectID
        ' Saved at once so the new ID survives a restart.
        Setting.ObjectID = id
        WriteReportSetting(Setting)
    End Sub

    ''' <summary>
    ''' Returns True when there is nothing to do (mail off or no files). It returns False only for a
    ''' missing setting or a failed send.
    ''' </summary>
    Private Function Send(ByVal Setting As ClassReportSetting, ByVal MakeFileNameList As List(Of String)) As Boolean
        If Setting Is Nothing Then Return False
        If Not Setting.MailSend Then Return True
        If (MakeFileNameList Is Nothing OrElse MakeFileNameList.Count = 0) Then Return True

        Dim Manager As New LibMail.ClassMailManager
        Dim fOK As Boolean = Manager.Send(Me, MakeFileNameList)
        If fOK Then
            '送信success
        Else
            '送信fail
        End If
        Return fOK
    End Function

    Private Class ClassReportThread
        Public Event Message(ByVal sender As ClassReportThread, ByVal Msg As String)
        Public Event Completed(ByVal sender As ClassReportThread)
        Public DateTo As Date
        Public fVisible, fShow As Boolean       'once

        Private Setting As ClassReportSetting
        Private fAuto As Boolean
        Private fCancel As Boolean            'マルチスレッドの表裏で同時にアクセスはしない
        Private ReportObj As ClassMakeReport
        Private ExecNo As Integer
        Private ClsRpt As ClassReport
        Public Sub New(ByVal _ClsRpt As ClassReport, ByVal _Setting As ClassReportSetting, ByVal _fAuto As Boolean)

            ClsRpt = _ClsRpt

            Setting = _Setting
            fAuto = _fAuto

        End Sub

        Public Sub Start()
            Dim t As New Threading.Thread(AddressOf ThreadFunc)
            ' A foreground thread keeps the process alive until the run finishes.
            t.IsBackground = False
            t.Start()
        End Sub
        Public Sub Cancel()
            ' fCancel is set only while a template is being built. ThreadFunc checks it after that
            ' template returns and leaves the loop.
            If ReportObj Is Nothing = False Then
                fCancel = True
                ReportObj.Cancel()
            End If
        End Sub
        Private Sub ThreadFunc()
            Dim CountEnabled As Integer = 0                         'Enabledで値が入っているもの(作成される帳票)の個数
            'LastEnabled:最後にEnabled=Trueの場所を記憶(帳票作成後コールが戻ってくる時に検査する)
            Dim LastEnabled As Integer = 0
            fCancel = False
            ' The first pass finds the index of the last enabled entry. For Enabled = T, F, T, F,
            ' LastEnabled is 2.
            For i As Integer = 0 To Setting.ReportList.Count - 1
                If Setting.ReportList(i).Enabled Then
                    LastEnabled = i
                    CountEnabled += 1
                End If
            Next

            For i As Integer = 0 To Setting.ReportList.Count - 1
                '１レコード(テンプレートファイルの)
                Dim Temp As ClassOneReportSetting = Setting.ReportList(i)
                If Temp.Enabled = False Then Continue For
                ' ExecNo is the 1-based position in the full list, disabled entries included. In
                ' the example the third entry reports as "No.3".
                ExecNo = i + 1
                ReportObj = New ClassMakeReport(Setting.RecFile)
                With ReportObj
                    .IsReportDgt = Setting.IsReportDgt
                    AddHandler .Message, AddressOf Report_Message
                    If fAuto Then
                        .MakeReport(Temp)
                    Else
                        ' Manual runs go from each entry's WriteDate to DateTo. fShow is passed
                        ' only for the last enabled entry (i = 2 in the example), so only the
                        ' final report can be shown.
                        .MakeReport(Temp, Temp.WriteDate, DateTo, fVisible, fShow AndAlso (i = LastEnabled), True)
                    End If

                    RemoveHandler .Message, AddressOf Report_Message
                    '作成したファイルリストを取り込む
                    Dim Files As List(Of String) = .ReportFileList


                    '自動作成でメール送信ONなら送信実行
                    Dim fOK As Boolean
                    ' Only automatic runs send mail. Send returns True when mail is off or Files
                    ' is empty.
                    If fAuto AndAlso Not ClsRpt Is Nothing AndAlso Setting.MailSend Then
                        'メール送信は、Setting.vbの単位で(全て取り込んで一度に送る)
                        'Templateの単位では送らない
                        fOK = ClsRpt.Send(Setting, Files)
                    End If
                End With
                ReportObj = Nothing

                System.GC.Collect()

                ' Cancel takes effect only between templates; the current one finishes first.
                If fCancel Then Exit For
            Next
            ' Raised after cancellation as well, so ClassReport always clears ReportObj.
            RaiseEvent [Completed](Me)
        End Sub

        Private Sub Report_Message(ByVal sender As ClassMakeReport, ByVal Msg As String)
            ' Gives messages such as "No.3:  " followed by the text, with two spaces.
            RaiseEvent Message(Me, "No." & ExecNo.ToString & ":  " & Msg)
        End Sub
    End Class
End Class
