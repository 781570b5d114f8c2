' Stores per-module display settings (module comment, per-channel comments, digit counts and
' expanded-digit indices) as one file per ComID/ModuleID pair under a ModuleDispSetting subfolder,
' and reads them back. SaveDispSetting and RestoreMemberDispSetting both build the path through
' GetSettingFileName, so the same ID pair always maps to the same file.
Imports System.IO
Imports Brilavel.SmartSite.Lib

<Serializable()> Public Class ClassDispSetting

    Public ComID As Integer                 '親機ID(WDLも一緒)
    Public ModuleID As Integer              '親機あるいはWDLのID

    Public ModuleComment As String = ""     'モジュールコメント
    Public CHComment As New List(Of String) 'CHコメント
    Public DgtNum As New List(Of Integer)   '有効桁数
    Public DgtExpIndex As New List(Of Integer) '拡張桁index 増やした分（先頭から）

    Public Function SaveDispSetting(ByVal folderPath As String) As Boolean
        ' Saving is refused with False when any of the three lists is empty, so the existing file
        ' is left untouched in that case.
        If CHComment.Count <> 0 AndAlso DgtNum.Count <> 0 AndAlso DgtExpIndex.Count <> 0 Then
            Return ModuleSystem.ObjectSerialize(GetSettingFileName(folderPath, ComID, ModuleID), Me, False)
        End If
        Return False
    End Function

    Shared Function GetSettingFileName(ByVal RecFolder As String, ByVal ComID As Integer, ByVal ModuleID As Integer) As String
        ' IDs are zero-padded to at least two digits, e.g. ComID 3 and ModuleID 12 give
        ' RecFolder\ModuleDispSetting\03_12.xml, while 123 stays 123.
        Return Path.Combine(Path.Combine(RecFolder, "ModuleDispSetting"), ComID.ToString("00") & "_" & ModuleID.ToString("00") & ".xml")
    End Function

    ''' <summary>
    ''' メンバー設定記録ファイルがある場合はモジュール情報を更新する
    ''' </summary>
    ''' <param name="RecModule"></param>
    ''' <remarks></remarks>
    Friend Shared Function RestoreMemberDispSetting(ByVal folderPath As String, ByVal RecModule As ClassRecModule) As ClassDispSetting
        '記録設定の入っているファイル名
        Dim xmlFilePath As String = GetSettingFileName(folderPath, RecModule.ComID, RecModule.ModuleID)
        '----先に新しいほうのファイル形式をチェック-----------
        Dim OBJ As Object = Nothing
        ' A missing file returns Nothing rather than raising an error, and so does a deserialize
        ' result of Nothing.
        If File.Exists(xmlFilePath) Then
            OBJ = ModuleSystem.ObjectDeserialize(xmlFilePath, GetType(ClassDispSetting))
        End If

        '記録設定
        If OBJ IsNot Nothing Then
            Return CType(OBJ, ClassDispSetting)
        End If
        Return Nothing
    End Function

End Class
