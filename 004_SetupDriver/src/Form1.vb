' Shows a guidance window while device drivers are installed. Init must run before the form is
' used: it stores the target folder, bitness and install step, detects Windows NT 5.x and picks
' the form size, picture and instructions to match. On NT 5.x, Button1 asks the user to connect
' the device, then polls for about ten seconds, using CloseDeviceWizardWindows to close the
' new-hardware wizard window. On other systems the button just closes the form.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Public Class Form1
    Dim strModuleFullName As String = ""
    Dim strTargetDir As String = ""
    Dim b64bitOS As Boolean
    ''' <summary>
    ''' Set by Init; decides whether Button1 runs the connect prompt and wizard-polling path or
    ''' closes straight away.
    ''' </summary>
    Dim bWinXP As Boolean
    ''' <summary>
    ''' Selects the device name and prompt text; any step other than the two named cases is treated
    ''' as the third device.
    ''' </summary>
    Dim InstallStep As InstallDriver.enumStep
    Dim strDpinst86 As String = "Driver\dpinst.exe"
    Dim strDpinst64 As String = "Driver\dpinst64.exe"

    ''' <summary>
    ''' CSIDL value passed as nFolder to SHGetFolderPath.
    ''' </summary>
    Private Const COMMON_APP_DATA As Int32 = &H23 ' "C:\ProgramData"

    Private Declare Function SHGetFolderPath Lib "shell32.dll" _
        Alias "SHGetFolderPath" _
        (ByVal hwndOwner As IntPtr, ByVal nFolder As Int32, ByVal hToken As IntPtr, _
         ByVal dwFlags As Int32, ByVal pszPath As System.Text.StringBuilder) As Int32


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "LR5000 应用程序安装"
    End Sub

    Private Sub Form1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseHover
        Me.Activate()
        Me.BringToFront()
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' TopMost keeps the form above ordinary windows for as long as it stays open.
        Me.TopMost = True
        Me.BringToFront()
    End Sub

    Public Sub Init(ByVal a_strTargetDir As String, ByVal a_b64bitOS As Boolean, ByVal _step As InstallDriver.enumStep)
        strTargetDir = a_strTargetDir
        b64bitOS = a_b64bitOS
        InstallStep = _step
        Dim osInfo As OperatingSystem = System.Environment.OSVersion
        ' Major version 5 matches every NT 5.x release, and all of them take this layout, not just
        ' XP.
        If osInfo.Platform = PlatformID.Win32NT And osInfo.Version.Major = 5 Then
            bWinXP = True
            Me.Width = 637
            Me.Height = 530
            Me.PictureBox1.Visible = True
            Me.PictureBox2.Visible = False
            Me.PictureBox3.Visible = False
            Me.PictureBox4.Visible = False
            ' Only the window title text differs per device here; the wizard instruction below is
            ' the same for all steps.
            Select Case InstallStep
                Case InstallDriver.enumStep.Install_LR509x
                    strModuleFullName = "通信适配器 LR5091 和 数据回收器 LR5092"
                Case InstallDriver.enumStep.Install_3912
                    strModuleFullName = "通讯仪 3912"
                Case Else
                    strModuleFullName = "通讯仪 3913"
            End Select
            Me.Label1.Text = strModuleFullName + " 的设备驱动程序正在进行安装。" + vbNewLine + vbNewLine + _
                "安装过程中，若出现如下图所示的" + vbNewLine + _
                "没有通过微软徽标测试的信息，" + vbNewLine + _
                "请点击[仍然继续(C)]，继续安装。"
            Me.Label2.Text = "本公司虽然没有进行过本软件的徽标认证，" + vbNewLine + _
                "但本公司经过验证确认，" + vbNewLine + _
                "安装本软件不会对系统造成严重危害。"
        Else
            bWinXP = False
            Me.Width = 857
            Me.Height = 476
            Me.PictureBox1.Visible = False
            Me.PictureBox2.Visible = True
            Me.PictureBox3.Visible = False
            Me.PictureBox4.Visible = False
            Me.Label1.Text = "正在安装设备驱动程序。" + vbNewLine + vbNewLine + _
                "安装过程中，可能会多次出现如下图所示的" + vbNewLine + _
                "确认是否安装的提示信息。" + vbNewLine + _
                "此时请点击[安装]，继续安装。"
            Me.Label2.Visible = False
        End If
    End Sub
    Private Sub createProgramDataFOlder()

        ' Call the [out of the box] Win32 API
        ' passing it [the out of the box] CSIDL value.

        Dim pathBuilder As New System.Text.StringBuilder(256)
        Dim hResult As Int32 = _
            SHGetFolderPath(IntPtr.Zero, COMMON_APP_DATA, _
            IntPtr.Zero, 0, pathBuilder)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Get OS version information.
        Dim osInfo As OperatingSystem = System.Environment.OSVersion
        ' Only the NT 5.x path waits for the wizard; otherwise control drops to Me.Close below.
        If bWinXP Then
            Dim MsgText As String = ""
            Select Case InstallStep
                Case InstallDriver.enumStep.Install_LR509x
                    MsgText = "请将通信适配器LR5091或" + vbNewLine + "数据回收器LR5092连接到计算机。" + vbNewLine
                    MsgText += vbNewLine + "连接后请点击[OK]。" + vbNewLine
                    MsgText += vbNewLine + "如果您没有LR5091或LR5092，请点击[取消]。"
                Case InstallDriver.enumStep.Install_3912
                    MsgText = "请将通讯仪3912连接到计算机。" + vbNewLine
                    MsgText += vbNewLine + "连接后请点击[OK]。" + vbNewLine
                    MsgText += vbNewLine + "如果您不使用或没有3912，请点击[取消]。"
                Case Else
                    MsgText = "请将通讯仪3913连接到计算机。" + vbNewLine
                    MsgText += vbNewLine + "连接后请点击[OK]。" + vbNewLine
                    MsgText += vbNewLine + "如果您不使用或没有3913，请点击[取消]。"
            End Select
            ' Choosing Cancel closes the form without waiting, so no wizard window is closed.
            If MessageBox.Show(MsgText, "", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                Me.Close()
                Exit Sub
            End If
            ' Disabling the button stops a second click from starting another wait loop while this
            ' one runs.
            Me.Button1.Enabled = False

            Me.Label1.Text = "正在安装设备驱动程序。" + vbNewLine + vbNewLine + _
                "安装过程中，若出现如下图所示的" + vbNewLine + _
                "没有通过微软徽标测试的信息，" + vbNewLine + _
                "请点击[仍然继续(C)]，继续安装。"
            ' Refresh repaints the new text now, because the loop below blocks the UI thread
            ' between DoEvents calls.
            Me.Label1.Refresh()
            Dim iMilliSeconds As Integer = 50
            ' 10000 / 50 gives 200, so i runs from 0 to 200: 201 sleeps of 50 ms, about ten
            ' seconds, unless a wizard window closes first.
            For i As Integer = 0 To 10000 / iMilliSeconds
                Threading.Thread.Sleep(iMilliSeconds)                     '等待上边设置的时间
                ' DoEvents pumps pending messages so the form keeps painting and responding during
                ' the wait.
                Application.DoEvents()
                If CloseDeviceWizardWindows() Then
                    Exit For
                End If
            Next i
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Overwrites Label1 with the three strings, each followed by a line break.
    ''' </summary>
    Public Sub Test(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        Me.Label1.Text = str1 + vbNewLine + str2 + vbNewLine + str3 + vbNewLine
    End Sub
    ''' <summary>
    ''' Scans every running process for a rundll32 window whose title contains the wizard title. It
    ''' returns True as soon as CloseMainWindow reports that the close message was sent, which also
    ''' ends the scan.
    ''' </summary>
    Private Function CloseDeviceWizardWindows() As Boolean
        Dim i As Integer
        Dim Proc As Process
        Dim Procs() As Process
        Dim strTitle As String = "找到新的硬件向导"
        CloseDeviceWizardWindows = False
        Procs = Process.GetProcesses()
        For i = 0 To Procs.Length - 1
            Proc = Procs(i)
            ' Processes without a main window are skipped, since there is nothing to close.
            If Proc.MainWindowHandle.Equals(IntPtr.Zero) = False Then
                ' Any exception while reading a process's name or title, for example because it
                ' exited or access was refused, is ignored and the scan continues.
                Try
                    If Proc.ProcessName = "rundll32" And Proc.MainWindowTitle.IndexOf(strTitle) >= 0 Then
                        CloseDeviceWizardWindows = Proc.CloseMainWindow()
                    End If
                Catch ex As Exception
                End Try
            End If
            If CloseDeviceWizardWindows Then
                Exit For
            End If
        Next i
    End Function

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click

    End Sub


End Class
