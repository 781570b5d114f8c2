' Runs as a Windows Installer custom action that shows Form1 modally, set up from the "step",
' "dir" and "os" install parameters. On NT 5.x it first minimizes the msiexec window whose title
' contains a fixed fragment, and restores it once the form closes. The window helpers find that
' window by scanning running processes and drive it through user32 calls. MakeDataMiniFolder makes
' a DataMini folder under the all-users Documents folder and ignores any failure.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.IO

<RunInstaller(True)> Public Class InstallDriver
    Inherits System.Configuration.Install.Installer


    ''' <summary>
    ''' Install picks a member from the "step" parameter; any value it does not recognise falls back
    ''' to Install_LR509x.
    ''' </summary>
    Public Enum enumStep
        Install_LR509x = 0
        Install_3912 = 1
        Install_3913 = 2
    End Enum


    Public Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' The field order follows the Win32 MSG structure, so PeekMessage and DispatchMessage can fill
    ''' and read it by reference.
    ''' </summary>
    Public Structure MSG
        Dim HWnd As Integer
        Dim Msg As Integer
        Dim WParam As Integer
        Dim LParam As Integer
        Dim Time As Integer
        Dim Pt As POINTAPI
    End Structure

    ''' <summary>
    ''' PM_REMOVE takes the message off the queue, so each message is dispatched once.
    ''' </summary>
    Private Enum PeekMsgOption
        PM_NOREMOVE = 0
        PM_REMOVE = 1
    End Enum

    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    ''' <summary>
    ''' These are nCmdShow values for ShowWindowAsync: 7 minimizes without activating and 9 restores
    ''' a minimized window.
    ''' </summary>
    Private Const SW_SHOWMINNOACTIVE = 7
    Private Const SW_MINIMIZE = 6
    Private Const SW_SHOWNOACTIVATE = 4
    Private Const SW_RESTORE = 9
    Private Const SW_HIDE = 0
    Private Const SW_SHOW = 5

    Private Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, _
            ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' These are the hWndInsertAfter values and wFlags bits for SetWindowPos; the bits are combined
    ''' with Or.
    ''' </summary>
    Private Const HWND_NOTOPMOST As Integer = -2
    Private Const HWND_TOPMOST As Integer = -1
    Private Const HWND_TOP As Integer = 0
    Private Const HWND_BOTTOM As Integer = 1
    Private Const SWP_ASYNCWINDOWPOS As Integer = &H4000
    Private Const SWP_DEFERERASE As Integer = &H2000
    Private Const SWP_DRAWFRAME As Integer = &H20
    Private Const SWP_FRAMECHANGED As Integer = &H20
    Private Const SWP_HIDEWINDOW As Integer = &H80
    Private Const SWP_NOACTIVATE As Integer = &H10
    Private Const SWP_NOCOPYBITS As Integer = &H100
    Private Const SWP_NOMOVE As Integer = &H2
    Private Const SWP_NOOWNERZORDER As Integer = &H200
    Private Const SWP_NOREDRAW As Integer = &H8
    Private Const SWP_NOREPOSITION As Integer = &H200
    Private Const SWP_NOSENDCHANGING As Integer = &H400
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOZODER As Integer = &H4
    Private Const SWP_SHOWWINDOW As Integer = &H40

    ''' <summary>
    ''' GetWindowRect fills this in screen coordinates, so width is Right - Left and height is
    ''' Bottom - Top.
    ''' </summary>
    Private Structure Rect
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Private Declare Function GetDesktopWindow Lib "user32.dll" () As IntPtr
    Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpRect As Rect) As Integer

    Private Declare Function PeekMessage Lib "user32.dll" Alias "PeekMessage" ( _
ByRef lpMsg As MSG, _
ByVal hwnd As Int32, _
ByVal wMsgFilterMin As Int32, _
ByVal wMsgFilterMax As Int32, _
ByVal wRemoveMsg As PeekMsgOption) As Boolean

    Private Declare Function DispatchMessage Lib "user32.dll" Alias "DispatchMessage" (ByRef lpMsg As MSG) As Int32
    Private Function TranslateMessage(ByRef lpMsg As MSG) As Boolean

    End Function
    ''' <summary>
    ''' CSIDL_COMMON_DOCUMENTS selects the all-users Documents folder, and MAX_PATH sizes the buffer
    ''' SHGetFolderPath writes into.
    ''' </summary>
    Private Const CSIDL_COMMON_DOCUMENTS As Long = &H2E
    Private Const MAX_PATH As Integer = 260
    Private Const SHGFP_TYPE_CURRENT As Integer = 0
    Private Const S_OK As Integer = 0
    Private Const S_FALSE As Integer = 1

    ''' <summary>
    ''' Binds the ANSI entry point; it returns an HRESULT that is 0 (S_OK) when the path was written
    ''' to pszPath.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("shfolder", EntryPoint:="SHGetFolderPathA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
Private Shared Function SHGetFolderPath(hwndOwner As IntPtr, nFolder As Integer, hToken As IntPtr, dwFlags As Integer, pszPath As System.Text.StringBuilder) As Integer
    End Function

    ''' <summary>
    ''' Handles at most one pending message per call rather than draining the queue; hwnd 0 with a
    ''' 0..0 filter takes any message for this thread.
    ''' </summary>
    Public Sub MyDoEvents()
        Dim msgData As MSG
        If (PeekMessage(msgData, 0, 0, 0, PeekMsgOption.PM_REMOVE)) Then
            TranslateMessage(msgData)
            DispatchMessage(msgData)
        End If
    End Sub

    ''' <summary>
    ''' Looks the window up again on every call, does nothing if it is not found or is already
    ''' minimized, and swallows any error.
    ''' </summary>
    Private Sub minimizeInstallerWindow()
        Dim wnd As IntPtr = getInstallerWindowsHandle()
        If wnd <> IntPtr.Zero Then
            Try
                If Not IsIconic(wnd) Then
                    ' The asynchronous show command does not wait for the target thread, and it
                    ' minimizes without taking focus.
                    ShowWindowAsync(wnd, SW_SHOWMINNOACTIVE)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only a minimized window is restored, so calling this on a normal window changes nothing.
    ''' </summary>
    Private Sub restoreInstallerWindow()
        Dim wnd As IntPtr = getInstallerWindowsHandle()
        Try
            If IsIconic(wnd) Then
                ShowWindowAsync(wnd, SW_RESTORE)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pumps one message before and after moving the window so pending updates can be processed.
    ''' </summary>
    Private Sub setWindowCenter()
        MyDoEvents()
        Dim wnd As IntPtr = getInstallerWindowsHandle()
        Try
        Catch ex As Exception
        End Try
        Dim wndDesktop As IntPtr = GetDesktopWindow()
        Dim RCDesktop As New Rect
        Dim RCWindow As New Rect
        GetWindowRect(wndDesktop, RCDesktop)
        GetWindowRect(wnd, RCWindow)

        ' For a 1920x1080 desktop and an 800-pixel-wide window: X = (1920 - 800) / 2 = 560.
        Dim X As Integer = (RCDesktop.Right - (RCWindow.Right - RCWindow.Left)) / 2
        Dim Y As Integer = (RCDesktop.Bottom - (RCWindow.Bottom - RCWindow.Top)) / 2
        X = 0
        Y = 0
        ' SWP_NOSIZE makes SetWindowPos ignore cx and cy, so only the position and z-order change.
        SetWindowPos(wnd, HWND_TOP, X, Y, RCWindow.Right - RCWindow.Left, RCWindow.Bottom - RCWindow.Top, SWP_NOSIZE)
        MyDoEvents()
    End Sub

    ''' <summary>
    ''' Returns the main window of the first msiexec process whose title contains the fragment, or
    ''' IntPtr.Zero if none matches; processes with no main window are skipped.
    ''' </summary>
    Private Function getInstallerWindowsHandle() As IntPtr
        Dim strWindow As String = "LR5000 应用程序"
        For Each p As Process In Process.GetProcesses()
            If Not p.MainWindowHandle.Equals(IntPtr.Zero) Then
                Try
                    ' And evaluates both sides, so the title is read for every process; errors
                    ' from processes that exit during the scan are swallowed.
                    If p.ProcessName = "msiexec" And (p.MainWindowTitle.IndexOf(strWindow) >= 0) Then
                        Return p.MainWindowHandle
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' Does nothing unless the folder lookup returns S_OK, and ignores errors from creating the
    ''' directory.
    ''' </summary>
    Private Sub MakeDataMiniFolder()
        Dim sbPath As New System.Text.StringBuilder(MAX_PATH)
        Dim dwRes As Long = SHGetFolderPath(IntPtr.Zero, CSIDL_COMMON_DOCUMENTS, IntPtr.Zero, SHGFP_TYPE_CURRENT, sbPath)
        If dwRes = S_OK Then
            Dim strPath As String = sbPath.ToString
            strPath = System.IO.Path.Combine(strPath, "DataMini")
            Try
                If Not Directory.Exists(strPath) Then
                    Directory.CreateDirectory(strPath)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub InstallDriver_AfterInstall(ByVal sender As Object, ByVal e As _
   InstallEventArgs) Handles Me.AfterInstall
    End Sub

    <Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand)> _
    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)

        ' The base installer runs first, so its state is in stateSaver before the form appears.
        MyBase.Install(stateSaver)
        Dim st As String = Me.Context.Parameters("step")
        Dim dir As String = Me.Context.Parameters("dir")
        ' The "os" parameter must be present, because Equals is called on its value; the match is
        ' exact and case-sensitive.
        Dim is64bit As Boolean = IIf(Me.Context.Parameters("os").Equals("64bit"), True, False)

        Dim OSVInfo As OperatingSystem = System.Environment.OSVersion

        ' 判断是否 Windows XP
        Dim isWinXP As Boolean = False

        ' Major version 5 covers every NT 5.x release, not only XP.
        If OSVInfo.Platform = PlatformID.Win32NT And OSVInfo.Version.Major = 5 Then
            isWinXP = True
            minimizeInstallerWindow()
        End If

        Dim MyForm As Form1 = New Form1
        Dim eStep As enumStep
        ' For example, "2" gives Install_3912, while a missing step or "7" gives Install_LR509x.
        Select Case st
            Case "1"
                eStep = enumStep.Install_LR509x
            Case "2"
                eStep = enumStep.Install_3912
            Case "3"
                eStep = enumStep.Install_3913
            Case Else
                eStep = enumStep.Install_LR509x
        End Select
        MyForm.Init(dir, is64bit, eStep)
        MyForm.StartPosition = FormStartPosition.CenterScreen
        MyForm.ShowInTaskbar = True
        ' ShowDialog blocks, so Install returns only after the user closes the form.
        MyForm.ShowDialog()

        MyForm.Close()
        MyForm.Dispose()
        MyForm = Nothing

        ' The restore runs only when the window was minimized above.
        If isWinXP Then
            restoreInstallerWindow()
        End If
    End Sub

End Class
