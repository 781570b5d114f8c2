Imports System.Diagnostics

''' <summary>
''' Holds at most one external process at a time; hProcess is Nothing whenever none is held, and
''' GetAppExist reads that.
''' </summary>
Public Class ClassExternalApp
	Friend Event ApplicationExited(ByVal sender As ClassExternalApp)

	Private AppPath As String
	Private AppName As String
	Private WithEvents hProcess As Process

	Private Const SW_SHOWNORMAL As Integer = 1
	Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

	Friend Sub New(ByVal app_path As String, ByVal app_name As String)
		AppPath = ""
		AppName = ""

		If Not app_path Is Nothing Then
			AppPath = app_path
		End If
		If Not app_name Is Nothing Then
			AppName = app_name
		End If
	End Sub

	Friend Overridable Sub Dispose()
		If Not hProcess Is Nothing Then
			Call CloseProcess()
		End If
	End Sub

	Friend Overridable Function OpenApp(ByVal strCommanLine As String, ByVal fWait As Boolean) As Boolean

		' A second call while a process is held starts nothing and still reports success.
		If Not hProcess Is Nothing Then
			Return True
		End If

		hProcess = New Process	'-- Generate Process

		' Windows finds the program in the working folder; Mono takes neither the folder's closing
		' "\" nor a program name relative to it, so the folder is trimmed and the path given whole.
		Dim Folder As String = AppPath.TrimEnd("\"c)
		With hProcess.StartInfo
			.FileName = System.IO.Path.Combine(Folder, AppName)
			.CreateNoWindow = True
			.Arguments = strCommanLine
			.ErrorDialog = False
			.WorkingDirectory = Folder
			.WindowStyle = ProcessWindowStyle.Normal
		End With

		' Without this flag Process never raises Exited, so ApplicationExited would never fire.
		hProcess.EnableRaisingEvents = True '-- Use Exited Event Flag...
		
		Try
			hProcess.Start()
			If fWait = True Then
				' Waits until the new program can take input; a program without a message loop
				' makes this throw, which counts as a failed start.
				hProcess.WaitForInputIdle()
			End If
		Catch
			If Not hProcess Is Nothing Then
				Call CloseProcess()
			End If
			Return False
		End Try

		Return True
	End Function

	Friend Sub CloseApp()
		If hProcess Is Nothing Then
			Exit Sub
		End If

		' CloseMainWindow returns False when there is no main window to ask; the process is then
		' killed, as is one that has not shut down itself within five seconds of the request.
		If Not hProcess.CloseMainWindow OrElse Not hProcess.WaitForExit(5000) Then
			hProcess.Kill()
		End If

		Call CloseProcess()
	End Sub

	Private Sub CloseProcess()
		If hProcess Is Nothing Then
			Exit Sub
		End If

		Try
			hProcess.Kill()
		Catch ex As Exception
		Finally
			Try
				hProcess.Close()
				hProcess.Dispose()
			Catch ex As Exception
			End Try
			hProcess = Nothing
		End Try
	End Sub

	Friend Function GetAppExist() As Boolean
		Return IIf(hProcess Is Nothing, False, True)
	End Function

	Private Sub hProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles hProcess.Exited
		' The handle is cleared before ApplicationExited is raised, so handlers already see
		' GetAppExist return False.
		Call CloseProcess()
		Call ExecMainThread(AddressOf RaiseEventAppExited, False)
	End Sub

	Private Sub RaiseEventAppExited()
		RaiseEvent ApplicationExited(Me)
	End Sub
	Public ReadOnly Property ApplicationPath() As String
		Get
			Return AppPath
		End Get
	End Property

	Public ReadOnly Property ApplicationWindowHandle() As IntPtr
		Get
			' Throws when no process is held; callers check GetAppExist first.
			Return hProcess.MainWindowHandle
		End Get
	End Property

	Public Shared Sub FileOpen(ByVal obj As Form, ByVal file_name As String)
		Try
			' The ShellExecute result is not checked, so a file with no associated program fails
			' without an exception.
			Call ShellExecute(obj.Handle.ToInt32, "OPEN", file_name, Nothing, Nothing, ClassExternalApp.SW_SHOWNORMAL)
		Catch ex As Exception
			Throw New System.Exception(ex.Message)
		End Try
	End Sub


End Class
