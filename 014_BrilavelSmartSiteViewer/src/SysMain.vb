' Main sets up logging and paths, names the UI thread, and creates the MDI main form. It then
' loads settings from an XML file, runs the message loop and saves the settings once the form
' closes. Other code reaches the loaded settings through the accessors, which return the live
' objects. ExecMainThread and MsgBoxMain run work on the UI thread, and both rely on Main having
' set the thread name and created _FormMain first.
Imports System.Windows.Forms

Public Module SysMain

    Private Const MAIN_THREAD_NAME As String = "Main"
    Private _FormMain As FormMain


    Public Const FILE_SSWV = "SSWv.exe"
    Public Const FILE_HELP = "help\SSUtil.pdf"
    Private _ViewerSettingsFolder As String = "ViewerSettings"   'Ver1.3.5.0 MAX2500対応
    Private _DataSaveFolder As String = ""
    Private SSVSetting As ClassSSVSetting
    Private SSV_XML_FILE As String = "SSViewer.xml"



    '*********************************************************************************
    'プロパティー　バージョン番号文字列の返却
    '機能説明　バージョン番号を文字列形式で返却する
    '　　　　　フォーマット　Major.Minor.Build.Revison
    '戻り値　　String
    '備考　　　プロダクト　バージョン　や　ファイルバージョンとの対比は無い。
    '*********************************************************************************
    Public ReadOnly Property VersionNumberString() As String
        Get
            Dim MyAssembly As System.Reflection.Assembly
            Dim MyVersion As System.Version
            Dim Ptx As String
            'アセンブリーを得る
            MyAssembly = System.Reflection.Assembly.GetExecutingAssembly()

            'アセンブリーからバージョンを取得
            MyVersion = MyAssembly.GetName().Version
            Dim Revision As Integer = MyVersion.Revision
            If Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000 Then
                If Revision = 0 Then
                    Ptx = ""
                Else
                    Ptx = "." & Revision.ToString
                End If
            Else
                If Revision = 0 Then
                    Ptx = ""
                Else
                    Ptx = Revision.ToString
                End If
            End If
            Return MyVersion.Major.ToString & "." & MyVersion.Minor.ToString("0") & MyVersion.Build.ToString("0") & Ptx
        End Get
    End Property

    ''' <summary>アプリプラケーション初期処理</summary>
    ''' <remarks></remarks>
    <STAThread()>
    Friend Sub Main()
        Brilavel.SmartSite.Lib.ModuleSystem.SetApplicationName(IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName))

        If Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000 Then
            ' When this option is set, logging is switched off before any log call below.
            Brilavel.SmartSite.Lib.ModuleSystem.ClassLog.OutLogEnabled = False
        End If
        Call Brilavel.SmartSite.Lib.ModuleSystem.ClassLog.ClearLog()
        Brilavel.SmartSite.Lib.ModuleSystem.ClassLog.OutLog("Apprication Start")

        Brilavel.SmartSite.Lib.ModuleSystem.SetHomePath(Application.StartupPath)
        ' _DataSaveFolder is empty, so Path.Combine returns the startup folder itself as the data
        ' path.
        Brilavel.SmartSite.Lib.ModuleSystem.SetDataPath(IO.Path.Combine(Application.StartupPath, _DataSaveFolder))
        Brilavel.SmartSite.Lib.ModuleSystem.SetSettingPath((IO.Path.Combine(Application.StartupPath, _ViewerSettingsFolder)))


        '起動直後にスレッドにメインスレッド名を登録する
        System.Threading.Thread.CurrentThread.Name = SysMain.MAIN_THREAD_NAME
        _FormMain = New FormMain()
        With _FormMain
            .IsMdiContainer = True
        End With

        ' Settings must be loaded before the form runs, because the accessors below dereference
        ' SSVSetting. Saving happens only after Application.Run returns.
        Call InitSSVSetting()
        Application.Run(_FormMain)
        Call SaveSSVSetting()
        Brilavel.SmartSite.Lib.ModuleSystem.ClassLog.OutLog("Apprication ShutDown")

    End Sub

    '*********************************************************************************
    'ファンクション　二重起動のチェック
    '機能説明　アプリケーションの多重起動をチェックします
    '引数　　　なし
    '戻り値　　True:多重起動である／False:多重起動でない
    '*********************************************************************************
    Public Function PrevInstance() As Boolean
        ' UBound is the process count minus one, so a value above zero means another process
        ' shares this process name.
        Dim ProcessIdZ As Integer = UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName))
        If ProcessIdZ > 0 Then 'プロセスカウント
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub XmlSerializerBugFix()
        Dim p As New System.Diagnostics.Process
        Try
            With p.StartInfo
                .FileName = "cmd.exe"
                .CreateNoWindow = True
                .Arguments = " /C conime.exe"
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            p.Start()
        Catch ex As Exception
        Finally
            p.Close()
            p.Dispose()
        End Try
    End Sub

    Public Delegate Sub Delegate_ArgumentIsNothing()
    Public Delegate Sub Delegate_ArgumentIsBoolean(ByVal Value As Boolean)
    Public Delegate Function DelegateIsCancel() As Boolean

    Public Sub ExecMainThread(ByVal Func As Delegate_ArgumentIsNothing, Optional fSync As Boolean = True)
        Try
            ' On the named main thread the delegate runs inline. Otherwise fSync chooses Invoke,
            ' which waits for the UI thread, or BeginInvoke, which returns at once.
            If System.Threading.Thread.CurrentThread.Name = MAIN_THREAD_NAME Then
                Func.Invoke()
            Else
                If fSync Then
                    _FormMain.Invoke(Func)
                Else
                    _FormMain.BeginInvoke(Func)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged with the delegate's method name and are not rethrown. An exception
            ' thrown later inside a BeginInvoke call does not reach this handler.
            Dim strError = "ExecMainThreadError: method=" + Func.Method.Name + " " + ex.Message
            Brilavel.SmartSite.Lib.ModuleSystem.ClassLog.OutLog(strError)
        End Try
    End Sub

    Private Delegate Sub DelegateMsgBox(ByVal s As String, ByVal m As MsgBoxStyle)
    Public Sub MsgBoxMain(ByVal s As String, Optional ByVal m As MsgBoxStyle = MsgBoxStyle.OkOnly)
        ' The call is always marshalled through Invoke, so the calling thread waits until the
        ' message box is closed.
        _FormMain.Invoke(New DelegateMsgBox(AddressOf FuncMsgBox), New Object() {s, m})
    End Sub
    Private Sub FuncMsgBox(ByVal s As String, ByVal m As MsgBoxStyle)
        MsgBox(s, m)
    End Sub
#Region "MDIフォームの状態を取得・設定・保存する"
    Private Sub InitSSVSetting()
        ' The path is plain string concatenation of the settings path and the file name.
        Dim xmlPath = Brilavel.SmartSite.Lib.ModuleSystem.SettingPathYen + SSV_XML_FILE
        SSVSetting = New ClassSSVSetting
        ' A missing file, an exception or a Nothing result each leave a default object, so
        ' SSVSetting is never Nothing afterwards.
        If IO.File.Exists(xmlPath) Then
            Try
                SSVSetting = Brilavel.SmartSite.Lib.ModuleSystem.ObjectDeserialize(xmlPath, SSVSetting.GetType)
                If SSVSetting Is Nothing Then
                    SSVSetting = New ClassSSVSetting
                End If
            Catch ex As Exception
                SSVSetting = New ClassSSVSetting
            End Try
        End If
    End Sub

    Private Sub SaveSSVSetting()
        ' The whole object, including changes made through the accessors, is written back to the
        ' same path.
        Brilavel.SmartSite.Lib.ModuleSystem.ObjectSerialize(Brilavel.SmartSite.Lib.ModuleSystem.SettingPathYen + SSV_XML_FILE, SSVSetting, True)
    End Sub

    Public Function GetLastHrpName() As String
        Return SSVSetting.LastHrpName
    End Function

    Public Sub SetLastHrpName(ByVal m As String)
        SSVSetting.LastHrpName = m
        ' Setting the last name also moves it to the newest end of the recent list.
        SSVSetting.HrpNameList_Add(m)
    End Sub
    Public Function GetRecentHrpName() As String()
        ' ToArray returns a copy ordered oldest first and newest last.
        Return SSVSetting.HrpNameList.ToArray
    End Function

    Public Property FormMDISetting() As ClassSSVSetting.StructFormMDISetting
        Get
            ' The stored object itself is returned, so changing its fields is enough for them to
            ' be saved on exit.
            Return SSVSetting.FormMDISetting
        End Get
        Set(ByVal value As ClassSSVSetting.StructFormMDISetting)
            SSVSetting.FormMDISetting = value
        End Set
    End Property

    Public Property AutoReLoadSetting() As ClassSSVSetting.ClassAutoReLoadSetting
        Get
            Return SSVSetting.AutoReLoadSetting
        End Get
        Set(ByVal value As ClassSSVSetting.ClassAutoReLoadSetting)
            SSVSetting.AutoReLoadSetting = value
        End Set
    End Property

    Public Property FormGraphSetting() As ClassSSVSetting.ClassFormGraphSetting
        Get
            Return SSVSetting.FormGraphSetting
        End Get
        Set(ByVal value As ClassSSVSetting.ClassFormGraphSetting)
            SSVSetting.FormGraphSetting = value
        End Set
    End Property


#End Region


End Module
