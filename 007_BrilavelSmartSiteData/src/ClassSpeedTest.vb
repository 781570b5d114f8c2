' Times the span from construction to Close and reports it in a message box, on the console, or
' appended to a CSV file.
Imports System.IO
Imports Brilavel.SmartSite.Lib


Public Class ClassSpeedTest
    Dim Msg As String
    Dim Start As DateTime
    Shared fChecked As Boolean ' 存在を調べる位置を限定するため

    Shared fOutFile As Boolean
    Public Sub New(ByRef aMsg As String)
        ' The check for an OutSpeedTest file in the working directory runs once per process and is
        ' shared by all instances.
        If Not fChecked Then
            fOutFile = File.Exists("OutSpeedTest")
            fChecked = True
        End If
        Me.Msg = aMsg
        Me.Start = Now

    End Sub

    Sub [Close](Optional ByVal fDisp As Boolean = False, Optional ByVal fConsole As Boolean = False)
        If fDisp Then
            MsgBox(Msg & ": " & (Now - Start).TotalMilliseconds.ToString & "ms")
        ElseIf fConsole Then
            Console.WriteLine(Msg & ": " & (Now - Start).TotalMilliseconds.ToString & "ms")
        End If

        If Not fOutFile Then Exit Sub

        Try
            ' Appends a line using code page 932, and any write error is swallowed so timing never
            ' disturbs the caller.
            My.Computer.FileSystem.WriteAllText("SpeedTest" & ModuleString.getCEDateString(Now, False, True, True, False, "") & ".csv",
                Now.ToString & "," & Msg & "," & (Now - Start).TotalMilliseconds.ToString & ",ms" & vbCrLf,
                True, System.Text.Encoding.GetEncoding(932))
        Catch ex As Exception

        End Try

    End Sub


End Class
