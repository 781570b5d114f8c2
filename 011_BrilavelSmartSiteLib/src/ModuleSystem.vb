' Provides process-wide helpers for a WinForms app: moving calls onto the UI thread, message
' boxes, application paths, XML settings files with backup copies, INI access, and a buffered CSV
' log. SetMainFormAndMainThread must run on the UI thread before worker threads call
' ExecMainThread or MsgBoxMain, because the thread name and MainForm it stores decide whether a
' call runs inline or through Invoke/BeginInvoke. ObjectSerialize, FileBackup, BackupFileName and
' ObjectDeserialize share the HomePath-based backup\prev and backup\same folders, and a load
' failure is reported back through ExecMainThread. ClassLog writes under HomePath\log and is used
' by the other helpers to record their errors.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Text

Public Module ModuleSystem
    ''' <summary>
    ''' Name given to the UI thread by SetMainFormAndMainThread; ExecMainThread compares the current
    ''' thread's name with it to decide whether marshalling is needed.
    ''' </summary>
    Private Const MAIN_THREAD_NAME As String = "Main"

    ''' <summary>
    ''' Form whose Invoke/BeginInvoke carry calls onto the UI thread; while it is Nothing,
    ''' ExecMainThread runs delegates directly on the calling thread and MsgBoxMain cannot work.
    ''' </summary>
    Private MainForm As Form
    ''' <summary>
    ''' Caption for AppMsgBox; while empty, message boxes use the default title.
    ''' </summary>
    Private AppName As String = String.Empty
    ''' <summary>
    ''' Backing field for ExitByWindowsShutDown; when True, ObjectSerialize skips writing.
    ''' </summary>
    Private _ExitByWindowsShutDown As Boolean
    Private m_SIMULATION As Boolean

    ''' <summary>
    ''' ANSI entry points of the Win32 profile API, wrapped by ReadIniFile and WriteIniFile.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "Kernel32" Alias "WritePrivateProfileStringA" (ByVal lpSectionName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileString Lib "Kernel32" Alias "GetPrivateProfileStringA" (ByVal lpSectionName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

#Region "Main Thread"
    ''' <summary>
    ''' Must be called on the UI thread. A thread that already has a name keeps it, so if the UI
    ''' thread had another name the equality test in ExecMainThread fails there and its calls go
    ''' through Invoke instead of running inline.
    ''' </summary>
    Public Sub SetMainFormAndMainThread(ByVal f As Form)
        If Thread.CurrentThread.Name Is Nothing Then
            Thread.CurrentThread.Name = MAIN_THREAD_NAME
        End If
        MainForm = f
    End Sub

    Public Function GetMainForm() As Form
        Return MainForm
    End Function

    Public Sub SetApplicationName(ByVal Name As String)
        AppName = Name
    End Sub

    ''' <summary>
    ''' Every ExecMainThread overload follows the same pattern: run inline when no form is
    ''' registered or the caller is the thread named "Main"; otherwise use Invoke, which blocks
    ''' until the UI thread finishes, or BeginInvoke, which queues and returns, when fSync is False.
    ''' Exceptions thrown by the delegate under Invoke come back to this thread and are logged with
    ''' ID 0, which makes ClassLog flush at once. With BeginInvoke they surface on the UI thread and
    ''' are not caught here.
    ''' </summary>
    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentsAreStringBooleanInteger, ByVal s As String, ByVal b As Boolean, ByVal i As Integer, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(s, b, i)
            ElseIf fSync Then
                MainForm.Invoke(Func, s, b, i)
            Else
                MainForm.BeginInvoke(Func, s, b, i)
            End If
        Catch ex As Exception
            ' Reuses the parameter s for the log text; the caller's string is unaffected because
            ' it was passed ByVal.
            s = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsNothing, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke()
            ElseIf fSync Then
                MainForm.Invoke(Func)
            Else
                MainForm.BeginInvoke(Func)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsInteger, ByVal Value As Integer, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(Value)
            ElseIf fSync Then
                MainForm.Invoke(Func, Value)
            Else
                MainForm.BeginInvoke(Func, Value)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsBoolean, ByVal Value As Boolean, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(Value)
            ElseIf fSync Then
                MainForm.Invoke(Func, Value)
            Else
                MainForm.BeginInvoke(Func, Value)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentsAre3Singles, ByVal s1 As Single, ByVal s2 As Single, ByVal s3 As Single, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(s1, s2, s3)
            ElseIf fSync Then
                MainForm.Invoke(Func, s1, s2, s3)
            Else
                MainForm.BeginInvoke(Func, s1, s2, s3)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsObject, ByVal Obj As Object, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(Obj)
            ElseIf fSync Then
                MainForm.Invoke(Func, Obj)
            Else
                MainForm.BeginInvoke(Func, Obj)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentsAreObjectArray, ByVal Obj As Object(), Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(Obj)
            ElseIf fSync Then
                ' Wrapping the array in a one-element array makes Invoke pass it as the single
                ' Obj() parameter; passing Obj directly would spread its items as separate
                ' arguments that do not match the delegate signature.
                MainForm.Invoke(Func, New Object() {Obj})
            Else
                MainForm.BeginInvoke(Func, New Object() {Obj})
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsString, ByVal s As String, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(s)
            ElseIf fSync Then
                MainForm.Invoke(Func, s)
            Else
                MainForm.BeginInvoke(Func, s)
            End If
        Catch ex As Exception
            Dim s1 As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s1, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsDate, ByVal d As Date, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(d)
            ElseIf fSync Then
                MainForm.Invoke(Func, d)
            Else
                MainForm.BeginInvoke(Func, d)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentsAreStringx3BooleanInteger, ByVal Msg1 As String, ByVal Msg2 As String, ByVal Msg3 As String, ByVal fNewLine As Boolean, ByVal Status As Integer, Optional ByVal fSync As Boolean = True)
        Try
            If MainForm Is Nothing OrElse Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke(Msg1, Msg2, Msg3, fNewLine, Status)
            ElseIf fSync Then
                MainForm.Invoke(Func, Msg1, Msg2, Msg3, fNewLine, Status)
            Else
                MainForm.BeginInvoke(Func, Msg1, Msg2, Msg3, fNewLine, Status)
            End If
        Catch ex As Exception
            Dim s As String = "ExecMainThreadError: method=" & Func.Method.Name & " " & ex.Message
            ClassLog.OutLog(s, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Always goes through MainForm.Invoke, even on the UI thread, and blocks until the box is
    ''' closed; MainForm must be set first. The dialog's result is discarded.
    ''' </summary>
    Public Sub MsgBoxMain(ByVal s As String, Optional ByVal m As MsgBoxStyle = MsgBoxStyle.OkOnly)
        MainForm.Invoke(New DelegateMsgBox(AddressOf FuncMsgBox), s, m)
    End Sub

    Private Delegate Sub DelegateMsgBox(ByVal s As String, ByVal m As MsgBoxStyle)

    Private Sub FuncMsgBox(ByVal s As String, ByVal m As MsgBoxStyle)
        AppMsgBox(s, m)
    End Sub

    ''' <summary>
    ''' Uses AppName as the caption only once it has been set through SetApplicationName.
    ''' </summary>
    Public Function AppMsgBox(ByVal Msg As String, Optional ByVal Style As MsgBoxStyle = MsgBoxStyle.OkOnly) As MsgBoxResult
        If IsNullOrEmpty(AppName) Then
            Return MsgBox(Msg, Style)
        Else
            Return MsgBox(Msg, Style, AppName)
        End If
    End Function

#End Region

#Region "Main and Setting Path"
    ''' <summary>
    ''' Home and setting paths start as the executable's folder, and the data path as My Documents,
    ''' until the Set methods replace them; none of the setters checks or normalises the value.
    ''' </summary>
    Private _HomePath As String = Application.StartupPath
    Private _SettingPath As String = Application.StartupPath
    Private _DataPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments

    ''' <summary>
    ''' Checked by ObjectSerialize, which returns True without writing while this is set, so
    ''' settings are not saved during a Windows shutdown exit.
    ''' </summary>
    Public Property ExitByWindowsShutDown() As Boolean
        Get
            Return _ExitByWindowsShutDown
        End Get
        Set(ByVal value As Boolean)
            _ExitByWindowsShutDown = value
        End Set
    End Property

    Public ReadOnly Property HomePath() As String
        Get
            Return _HomePath
        End Get
    End Property

    ''' <summary>
    ''' Appends a backslash only when one is missing, so a home path ending in "App" and one ending
    ''' in "App\" both give the "App\" form; BackupFileName and ClassLog build their paths from
    ''' this.
    ''' </summary>
    Public ReadOnly Property HomePathYen() As String
        Get
            Dim sTmp As String = _HomePath
            If Right(sTmp, 1) <> "\" Then
                sTmp = sTmp & "\"
            End If
            Return sTmp
        End Get
    End Property

    Public Sub SetHomePath(ByVal p As String)
        _HomePath = p
    End Sub

    Public ReadOnly Property AppPathYen() As String
        Get
            Dim sTmp As String = Application.StartupPath
            If Right(sTmp, 1) <> "\" Then
                sTmp = sTmp & "\"
            End If
            Return sTmp
        End Get
    End Property

    Public ReadOnly Property SettingPath() As String
        Get
            Return _SettingPath
        End Get
    End Property

    Public ReadOnly Property SettingPathYen() As String
        Get
            Dim sTmp As String = _SettingPath
            If Right(sTmp, 1) <> "\" Then
                sTmp = sTmp & "\"
            End If
            Return sTmp
        End Get
    End Property

    Public Sub SetSettingPath(ByVal p As String)
        _SettingPath = p
    End Sub

    Public ReadOnly Property DataPath() As String
        Get
            Return _DataPath
        End Get
    End Property

    ''' <summary>
    ''' Example: with an executable named Tool.exe, this is DataPath combined with "ToolTemp". It is
    ''' computed on each read, so it follows SetDataPath.
    ''' </summary>
    Public ReadOnly Property DataTempPath() As String
        Get
            Return System.IO.Path.Combine(_DataPath, System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "Temp")
        End Get
    End Property

    Public ReadOnly Property DesktopPath() As String
        Get
            Return My.Computer.FileSystem.SpecialDirectories.Desktop
        End Get
    End Property

    Public ReadOnly Property DataPathYen() As String
        Get
            Dim sTmp As String = _DataPath
            If Right(sTmp, 1) <> "\" Then
                sTmp = sTmp & "\"
            End If
            Return sTmp
        End Get
    End Property

    Public Sub SetDataPath(ByVal p As String)
        _DataPath = p
    End Sub

#End Region

#Region "Object File"
    ''' <summary>
    ''' Writes SaveObj as XML using its runtime type. With fBackup, the file already on disk is
    ''' first copied into backup\prev, and after a successful write the new file is copied into
    ''' backup\same, the copy that ObjectDeserialize falls back on. Backup failures do not stop the
    ''' save. A write failure is logged and returns False, and True is also returned when the save
    ''' is skipped because of ExitByWindowsShutDown.
    ''' </summary>
    Public Function ObjectSerialize(ByVal FileName As String, ByVal SaveObj As Object, Optional ByVal fBackup As Boolean = True) As Boolean
        If ExitByWindowsShutDown Then
            Return True
        End If

        Dim TextWriter As TextWriter = Nothing
        Try
            If fBackup Then
                FileBackup(FileName, True)
            End If

            ' Creates the target folder, so a settings file may be saved into a directory that
            ' does not yet exist.
            Directory.CreateDirectory(Path.GetDirectoryName(FileName))

            ' StreamWriter truncates any existing file, which is why the prev backup is taken
            ' before this line.
            TextWriter = New StreamWriter(FileName)
            Dim Ser As New XmlSerializer(SaveObj.GetType)
            Ser.Serialize(TextWriter, SaveObj)
            ' Closed explicitly before the second backup so that the copy sees the complete file.
            TextWriter.Close()
            TextWriter.Dispose()

            If fBackup Then
                FileBackup(FileName, False)
            End If
        Catch ex As Exception
            ClassLog.OutLog("ObjectSerialize: " & FileName & ": " & ex.Message)
            If TextWriter IsNot Nothing Then
                TextWriter.Close()
                TextWriter.Dispose()
            End If
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' fPrev selects the backup\prev target, taken before a save; otherwise the target is
    ''' backup\same, taken after the save. A missing source under fPrev counts as success with
    ''' nothing copied. Errors are only written to the debug output and reported as False.
    ''' </summary>
    Private Function FileBackup(ByVal FileName As String, ByVal fPrev As Boolean) As Boolean
        If fPrev Then
            If Not System.IO.File.Exists(FileName) Then
                'バックアップデータファイル(古い方)は、もともとがなければ作成しない。
                Return True
            End If
        End If

        Dim fResult As Boolean = True
        Try
            Dim sBakFileName As String = BackupFileName(FileName, fPrev)
            Directory.CreateDirectory(Path.GetDirectoryName(sBakFileName))
            System.IO.File.Copy(FileName, sBakFileName, True)
        Catch ex As Exception
            Debug.WriteLine(FileName & CommonResource.My.Resources.Res_ModuleSystem.Res_Backup)
            fResult = False
        End Try
        Return fResult
    End Function

    ''' <summary>
    ''' Maps a file under HomePath into the backup tree by replacing the home prefix: a file at
    ''' &lt;home&gt;\set\a.xml becomes &lt;home&gt;\backup\same\set\a.xml. The file name is
    ''' lowercased before the match, so the returned path is lowercase apart from the inserted home
    ''' prefix. A file outside HomePath has no prefix match and comes back only lowercased, in its
    ''' own folder.
    ''' </summary>
    Private Function BackupFileName(ByVal FileName As String, Optional ByVal fPrev As Boolean = False) As String
        ' Under Mono Path.Combine joins with "/" while HomePathYen ends in "\": both are compared in "\" form.
        FileName = FileName.Replace("/", "\")
        Dim HomePathYen As String = ModuleSystem.HomePathYen.Replace("/", "\")
        If fPrev Then
            Return FileName.ToLower.Replace(HomePathYen.ToLower, HomePathYen & "backup\prev\")
        Else
            Return FileName.ToLower.Replace(HomePathYen.ToLower, HomePathYen & "backup\same\")
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the file is absent, without any message. The loop makes at most two
    ''' attempts: first on the original file; if that yields Nothing, the backup\same copy is copied
    ''' over the original and the second attempt reads the backup file. After any failed attempt the
    ''' user is shown a message on the UI thread, and its outline is changed to the restored-backup
    ''' text when the second attempt succeeded.
    ''' </summary>
    Public Function ObjectDeserialize(ByVal FileNameOrg As String, ByVal SaveObjType As Type) As Object
        If System.IO.File.Exists(FileNameOrg) = False Then
            Return Nothing
        End If

        Dim sFileName As String = FileNameOrg
        Dim infoClass As FormInformation.ClassInfo = Nothing
        Dim SaveObj As Object = Nothing
        Dim LoopNo As Integer
        For LoopNo = 1 To 2
            Dim Ser As XmlSerializer = Nothing
            Dim sr As StreamReader = Nothing
            Try
                sr = New StreamReader(sFileName)
                Ser = New XmlSerializer(SaveObjType)
                ' Parse errors are swallowed here; a failed read just leaves SaveObj as Nothing,
                ' which drives the retry below.
                SaveObj = Ser.Deserialize(sr)
            Catch ex As Exception
            Finally
                If sr IsNot Nothing Then
                    sr.Close()
                    sr.Dispose()
                End If
            End Try

            If SaveObj IsNot Nothing Then
                Exit For
            End If

            If LoopNo = 2 Then Exit For
            ' The info object is created only after a first attempt has failed, so its presence
            ' after the loop decides whether a message is shown.
            infoClass = New FormInformation.ClassInfo
            infoClass.Outline = "エラー"
            infoClass.Detail = FileNameOrg
            ' Because sFileName is replaced, the second pass reads the backup file itself rather
            ' than the restored original.
            sFileName = BackupFileName(sFileName, False)
            If Not System.IO.File.Exists(sFileName) Then
                Exit For
            End If
            Try
                ' Overwrites the unreadable original with the backup; if this copy fails, the loop
                ' ends and the error is still reported.
                System.IO.File.Copy(sFileName, FileNameOrg, True)
            Catch ex As Exception
                Exit For
            End Try
        Next
        If infoClass IsNot Nothing Then
            If SaveObj IsNot Nothing Then
                infoClass.Outline = "バックアップファイルを復元"
            End If
            ' Synchronous, so the loader waits until the information form call returns before
            ' handing back its result.
            ExecMainThread(New Delegate_ArgumentsAreObjectArray(AddressOf ShowErrorInformation), New Object() {infoClass, "設定ファイルの読み込みでエラーが発生しました"}, True)
        End If
        Return SaveObj
    End Function

    ''' <summary>
    ''' Expects the two-element array built in ObjectDeserialize; TryCast yields Nothing for an
    ''' element of another type instead of throwing.
    ''' </summary>
    Private Sub ShowErrorInformation(ByVal Obj() As Object)
        FormInformation.ShowForm(TryCast(Obj(0), FormInformation.ClassInfo), TryCast(Obj(1), String))
    End Sub

    ''' <summary>
    ''' Produces a deep copy by binary-serialising Obj to memory and reading it back; every object
    ''' in its graph must be marked serializable, otherwise Serialize throws to the caller.
    ''' </summary>
    Public Function CloneSerializableObject(ByVal Obj As Object) As Object
        Dim ms As New IO.MemoryStream()
        Dim f As New BinaryFormatter()
        f.Serialize(ms, Obj)

        ' Rewinds the stream, since Deserialize reads from the current position, which is at the
        ' end after writing.
        ms.Position = 0
        Return f.Deserialize(ms)
    End Function
#End Region

#Region "Ini File"
    ''' <summary>
    ''' Values longer than the 1024-character buffer come back truncated, and DefData is returned
    ''' when the section or key is missing.
    ''' </summary>
    Public Function ReadIniFile(ByVal IniFile As String, ByVal SectName As String, ByVal KeyName As String, ByVal DefData As String) As String
        Dim sbuf As New StringBuilder(1024)
        GetPrivateProfileString(SectName, KeyName, DefData, sbuf, sbuf.Capacity, IniFile)
        Return sbuf.ToString()
    End Function

    ''' <summary>
    ''' The API's result is ignored, so a failed write is silent.
    ''' </summary>
    Public Sub WriteIniFile(ByVal IniFile As String, ByVal SectName As String, ByVal KeyName As String, ByVal WData As String)
        WritePrivateProfileString(SectName, KeyName, WData, IniFile)
    End Sub

#End Region

#Region "Log File"
    ''' <summary>
    ''' Buffers log lines in memory and appends them to a CSV file under HomePath\log whose name is
    ''' built from LogDate. All access to the buffer goes through SyncObj, so worker threads may log
    ''' concurrently.
    ''' </summary>
    Public Class ClassLog
        ''' <summary>
        ''' Time of the last flush. It starts at DateTime's default value, so the very first message
        ''' is written out immediately.
        ''' </summary>
        Private Shared LastFileWriteDate As DateTime
        ''' <summary>
        ''' Time of the most recent buffered message; a message on a new calendar date first flushes
        ''' the buffer under the previous date's file name.
        ''' </summary>
        Private Shared LogDate As DateTime
        Public Const RefreshSecond As Integer = 10              '書き込み間隔(秒)
        Private Shared SyncObj As New Object
        ''' <summary>
        ''' Formatted lines waiting for the next Flush.
        ''' </summary>
        Private Shared LogList As New List(Of String)
        ''' <summary>
        ''' Prefix of log file names, also used by RemoveMonthFile to find the files to delete.
        ''' </summary>
        Public Shared FileHeader As String = "V_"
        Public Shared OutLogEnabled As Boolean = True
        ''' <summary>Message IDs for OutLog; Debug is the default ID 900.</summary>
        Public Enum LOG_LEVEL As Integer
            Debug = 900
        End Enum

        ''' <summary>
        ''' Each line is "HH:mm:ss, MsgID, Msg". A flush happens when the ID is 0 or when at least
        ''' RefreshSecond seconds have passed since the last write; otherwise the line waits in
        ''' memory. Example: a first message at 10:00:00 is flushed, lines at 10:00:04 and 10:00:09
        ''' stay buffered, and one at 10:00:10 flushes all three.
        ''' </summary>
        Public Shared Sub OutLog(ByVal Msg As String, Optional ByVal MsgID As Integer = 900)
            If OutLogEnabled = False Then
                Exit Sub
            End If
            SyncLock SyncObj
                Dim Time As DateTime = Now
                If Time.Date <> LogDate.Date Then
                    Flush()
                End If
                Dim MsgData As String = Time.ToString("HH:mm:ss, ") & MsgID.ToString & ", " & Msg
                ' Beyond 10000 buffered lines the buffer is discarded and replaced by a single
                ' marker line, which keeps memory bounded under a burst of messages between
                ' flushes.
                If LogList.Count > 10000 Then
                    'バッファ満杯なら、バッファクリア
                    LogList.Clear()
                    LogList.Add(Time.ToString("HH:mm:ss, 900, Log Buffer Full. Cleared."))
                End If
                LogList.Add(MsgData)
                LogDate = Time
                'Flushタイミングなら、書き込み実行
                If MsgID = 0 Or (Time - LastFileWriteDate).TotalSeconds >= RefreshSecond Then
                    Flush()
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Called only inside OutLog's SyncLock. The file name comes from LogDate, so lines go to
        ''' the file for the day they were buffered. The buffer is cleared even if opening or
        ''' writing the file fails, so such lines are dropped.
        ''' </summary>
        Private Shared Sub Flush()
            If LogList.Count = 0 Then
                Return
            End If
            Dim FileName As String = ModuleSystem.HomePathYen & "log\" & FileHeader & "Log" & ModuleString.getCEDateString(LogDate, True, True, True, True, "_") & ".csv"

            Try
                Directory.CreateDirectory(Path.GetDirectoryName(FileName))
            Catch ex As Exception
                'fileexistに任せる
            End Try

            Try
                ' Opens in append mode with Shift-JIS encoding, so each flush adds to any existing
                ' file of that name.
                Using TextWriter = New StreamWriter(FileName, True, Encoding.GetEncoding("shift-jis"))
                    Try
                        For DataIndex As Integer = 0 To LogList.Count - 1
                            TextWriter.WriteLine(LogList(DataIndex))
                        Next
                    Catch ex As Exception
                    End Try
                    TextWriter.Close()
                End Using
            Catch ex As Exception
            End Try

            'バッファクリア
            LogList.Clear()
            ' Restarts the RefreshSecond interval measured by OutLog.
            LastFileWriteDate = Now
        End Sub

        ''' <summary>
        ''' Example: without the option, the cutoff is today minus four months, and the loop visits
        ''' the months from nine back to four back. With Module9768Option.IsOptionRalviNoEnabled()
        ''' True, the cutoff is one year back, and the months from 17 back to 12 back are visited.
        ''' Only these six months are scanned per call, so older months remain unless earlier calls
        ''' already removed them.
        ''' </summary>
        Public Shared Sub ClearLog()
            '削除対象データを古い方から１年まで
            Dim endDate As Date = New DateTime(Now.Year, Now.Month, Now.Day)
            If Module9768Option.IsOptionRalviNoEnabled() Then
                endDate = endDate.AddYears(-1)
            Else
                endDate = endDate.AddMonths(-4)
            End If
            For DayOffset As Integer = -5 To 0
                RemoveMonthFile(endDate.AddMonths(DayOffset))
            Next
        End Sub

        '指定月のログファイルを削除
        Private Shared Sub RemoveMonthFile(ByVal d As System.DateTime)
            ' Deletes the files in HomePath\log whose names start with FileHeader and contain the
            ' date text getCEDateString builds for d, followed by "_" and two characters. Any
            ' error, such as a missing log folder, ends the deletion and is only written to the
            ' debug output.
            Try
                Dim FullName As String = ModuleSystem.HomePathYen & "log"
                Dim Files() As String
                Files = Directory.GetFiles(FullName, FileHeader & "*" & ModuleString.getCEDateString(d, True, True, False, True, "_") & "_??.csv")
                If Files Is Nothing Then
                    Exit Sub
                End If
                Dim i As Integer
                For i = 0 To Files.GetUpperBound(0)
                    System.IO.File.Delete(Files(i))
                Next
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine(ex.Message)
            End Try
        End Sub
    End Class ' ClassLog
#End Region

#Region "Delegate"
    ''' <summary>
    ''' Signatures accepted by the matching ExecMainThread overloads; a target method must have
    ''' exactly these parameter types.
    ''' </summary>
    Public Delegate Sub Delegate_ArgumentsAreStringBooleanInteger(ByVal Msg As String, ByVal fNewLine As Boolean, ByVal Status As Integer)
    Public Delegate Sub Delegate_ArgumentsAreStringx3BooleanInteger(ByVal Msg1 As String, ByVal Msg2 As String, ByVal Msg3 As String, ByVal fNewLine As Boolean, ByVal Status As Integer)
    Public Delegate Sub Delegate_ArgumentIsNothing()
    Public Delegate Sub Delegate_ArgumentIsInteger(ByVal Value As Integer)
    Public Delegate Sub Delegate_ArgumentIsBoolean(ByVal Value As Boolean)
    Public Delegate Sub Delegate_ArgumentsAre3Singles(ByVal s1 As Single, ByVal s2 As Single, ByVal s3 As Single)
    Public Delegate Sub Delegate_ArgumentIsObject(ByVal Obj As Object)
    Public Delegate Sub Delegate_ArgumentsAreObjectArray(ByVal Obj() As Object)
    Public Delegate Sub Delegate_ArgumentIsString(ByVal s As String)
    Public Delegate Sub Delegate_ArgumentIsDate(ByVal d As Date)
    Public Delegate Function DelegateIsCancel() As Boolean
#End Region

#Region "Simulation"
    ''' <summary>
    ''' Global flag readable from anywhere and changed only through SetSIMULATION.
    ''' </summary>
    Public ReadOnly Property SIMULATION() As Boolean
        Get
            Return m_SIMULATION
        End Get
    End Property

    Public Sub SetSIMULATION(ByVal b As Boolean)
        m_SIMULATION = b
    End Sub
#End Region

End Module
