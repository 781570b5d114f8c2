Option Strict On
Option Explicit On

Imports System.IO

Partial Public Class ClassReport

    ''' <summary>
    ''' 以前の設定ファイルを変換する。1.2.2.0 より前の設定ファイルは、記録ファイル名を大文字にしないで
    ''' MD5 を取った名前で保存されていたので、今の名前の設定ファイルがなければその名前に移す。
    ''' </summary>
    Private Sub VB6Gokan(ByVal RecFileName As String)
        ' Without a record file name there is no old file name to build.
        If [Lib].ModuleString.IsNullOrEmpty(RecFileName) Then Exit Sub

        Dim NewFile As String = GetSettingFileName(RecFileName)
        ' The old file sits under ReportSettings in the settings path, named with the record
        ' file's base name and the hash of the name exactly as passed.
        Dim OldFile As String = Path.Combine([Lib].SettingPath, "ReportSettings\" & Path.GetFileNameWithoutExtension(RecFileName) & "_" & [Lib].ModuleString.getMd5Hash(RecFileName) & ".xml")
        ' The file is moved only when the current file is absent and the old one exists, so an
        ' existing current setting is never overwritten.
        If File.Exists(NewFile) OrElse Not File.Exists(OldFile) Then Exit Sub
        Try
            File.Move(OldFile, NewFile)
        Catch ex As Exception
            ' A failed move is logged and not rethrown.
            [Lib].ClassLog.OutLog("VB6Gokan: " & OldFile & ": " & ex.Message, 900)
        End Try
    End Sub

End Class
