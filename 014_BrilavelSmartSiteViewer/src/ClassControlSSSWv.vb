Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Drives SSWv.exe; fUseFileMap records whether the last launch used shared memory, which decides
''' the refresh message Update posts.
''' </summary>
Class ClassControlSSSWv
	Inherits ClassExternalApp

	Private fUseFileMap As Boolean

	Const WM_USER As Integer = &H400
	Const WM_SYSCOMMAND As Integer = &H112
	Const SC_MINIMIZE As Integer = &HF020
	Const SC_MAXIMIZE As Integer = &HF030
	Const SC_RESTORE As Integer = &HF120
	'--- HwndInsertAfter
	Public Const HWND_TOP As Integer = 0 ' Places the window at the top of the Z order. 
	Public Const HWND_BOTTOM As Integer = 1 ' Places the window at the bottom of the Z order. If the hWnd parameter identifies a topmost window, the window loses its topmost status and is placed at the bottom of all other windows. 
	Public Const HWND_TOPMOST As Integer = -1
	Public Const HWND_NOTOPMOST As Integer = -2 ' Places the window above all non-topmost windows (that is, behind all topmost windows). This flag has no effect if the window is already a non-topmost window. 
	'---uFlags
	Public Const SWP_NOSIZE As Integer = &H1 ' Retains the current size (ignores the cx and cy parameters). 
	Public Const SWP_NOMOVE As Integer = &H2 ' Retains the current position (ignores the X and Y parameters). 
	Public Const SWP_NOZORDER As Integer = &H4 ' Retains the current Z order (ignores the hWndInsertAfter parameter). 
	Public Const SWP_NOREDRAW As Integer = &H8 ' Does not redraw changes. If this flag is set, no repainting of any kind occurs. This applies to the client area, the nonclient area (including the title bar and scroll bars), and any part of the parent window uncovered as a result of the window being moved. When this flag is set, the application must explicitly invalidate or redraw any parts of the window and parent window that need redrawing. 
	Public Const SWP_NOACTIVATE As Integer = &H10 ' Does not activate the window. If this flag is not set, the window is activated and moved to the top of either the topmost or non-topmost group (depending on the setting of the hWndInsertAfter parameter). 
	Public Const SWP_FRAMECHANGED As Integer = &H20 ' Sends a WM_NCCALCSIZE message to the window, even if the window's size is not being changed. If this flag is not specified, WM_NCCALCSIZE is sent only when the window's size is being changed. 
	Public Const SWP_SHOWWINDOW As Integer = &H40 ' Displays the window. 
	Public Const SWP_HIDEWINDOW As Integer = &H80 ' Hides the window. 
	Public Const SWP_NOCOPYBITS As Integer = &H100 ' Discards the entire contents of the client area. If this flag is not specified, the valid contents of the client area are saved and copied back into the client area after the window is sized or repositioned. 
	Public Const SWP_NOOWNERZORDER As Integer = &H200 ' Does not change the owner window's position in the Z order. 

	Private Declare Function PostMessage Lib "User32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	Private Declare Function IsIconic Lib "User32" (ByVal hWnd As IntPtr) As Integer
	Private Declare Function SetWindowPos Lib "User32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cX As Integer, ByVal cY As Integer, ByVal wFlags As Integer) As Integer

	Public Shared MAX_WAVE_FILE_NUM As Integer = 8

	Friend Sub New(ByVal app_path As String)
		MyBase.New(app_path, "SSWv.exe")
	End Sub

	Friend Overrides Sub Dispose()
		MyBase.Dispose()
	End Sub

	Friend Function ExecSSWv(ByVal c_id As Integer, ByVal m_id As Integer, ByVal file_name As String, ByVal fWait As Boolean) As Boolean
		' Refuses to start while a viewer is held instead of restarting it.
		If GetAppExist() = True Then
			Return False
		End If
		Dim str As String

		fUseFileMap = True
		str = "/MEM " + file_name
		' Each id is padded to two digits: c_id 3 and m_id 12 with name M give "/MEM M /ID 0312".
		' An id of 100 or more adds a digit.
		str += " /ID " & c_id.ToString("00") & m_id.ToString("00")
		Return OpenApp(str, fWait)
	End Function

	Friend Function ExecSSWv(ByVal file_name As String, ByVal fWait As Boolean) As Boolean
		If GetAppExist() = True Then
			Return False
		End If
		Dim str As String

		fUseFileMap = False
		' Quoted so a path with spaces reaches the viewer as one argument.
		str = """" & file_name & """"
		Return OpenApp(str, fWait)
	End Function

	Friend Function ExecSSWv(ByVal FileName() As String, ByVal fWait As Boolean) As Boolean
		Dim str As String
		Dim i As Integer
		
		' Unlike the other overloads, this one closes a running viewer and relaunches.
		Call CloseApp()
		str = Nothing
		' Only indexes below MAX_WAVE_FILE_NUM are read, and skipped empty entries still count
		' toward that limit. {"a", "", "b"} gives the string "a b".
		For i = 0 To FileName.GetUpperBound(0)
			If MAX_WAVE_FILE_NUM <= i Then
				Exit For
			End If

			If FileName(i) Is Nothing OrElse FileName(i) = "" Then
				Continue For
			End If
			If str Is Nothing Then
				str = FileName(i)
			Else
				str += " " & FileName(i)
			End If
		Next
		' An empty array or one holding only empty names launches nothing and returns False.
		If str Is Nothing Then
			Return False
		End If

		fUseFileMap = False
		If FileName.Length = 1 Then
			Return OpenApp("""" & str & """", fWait)
		Else
			Return OpenApp("/MERGE " & """" & str & """", fWait)
		End If

	End Function

	Public Sub Update()
		Dim val As Integer

		If GetAppExist() = False Then
			Exit Sub
		End If

		' Shared-memory launches get WM_USER + &H218 = &H618; file launches get WM_USER + &H200 =
		' &H600.
		val = CInt(IIf(fUseFileMap, &H218, &H200))

		' PostMessage only queues the message and does not wait for the viewer to handle it.
		Call PostMessage(Me.ApplicationWindowHandle, WM_USER + val, 0, 0)

		' A minimized viewer is restored so the refreshed window is visible.
		If IsIconic(Me.ApplicationWindowHandle) = 1 Then
			Call PostMessage(Me.ApplicationWindowHandle, WM_SYSCOMMAND, SC_RESTORE, 0)
		End If
	End Sub

	'---- Topmost
	Public Sub SetWindowTop()
		Dim ret As Integer

		If GetAppExist() = False Then
			Exit Sub
		End If

		Try
			' SWP_NOMOVE Or SWP_NOSIZE makes the zero position and size be ignored, so only the Z
			' order changes.
			ret = SetWindowPos(Me.ApplicationWindowHandle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		Catch ex As Exception
			MsgBox(My.Resources.Res_ClassExternalApp.Res_Error & ex.Message)
			Exit Sub
		End Try
	End Sub
	Public Sub SetWindowNormal()
		Dim ret As Integer

		If GetAppExist() = False Then
			Exit Sub
		End If

		Try
			' Drops topmost status and places the window above all non-topmost windows; no effect
			' if it is not topmost.
			ret = SetWindowPos(Me.ApplicationWindowHandle, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		Catch ex As Exception
			MsgBox(My.Resources.Res_ClassExternalApp.Res_Error & ex.Message)
			Exit Sub
		End Try
	End Sub

End Class
