' Picks a data reader class from the recorder file's extension, compared case-insensitively. It
' returns Nothing when the file or folder is absent or the extension is not recognised, and a name
' without an extension is treated as a folder. ClassRecModule holds one module's recorded members,
' date range and alarms, ordered by ComID and then ModuleID.
Imports System.IO
Public Module ModuleDataReader
    ''' <summary>レコーダ形式に応じてリーダークラスのインスタンスを生成してします。</summary>
    ''' <param name="RecName">レコーダーファイル名</param>
    ''' <returns>成功したならばインスタンス、失敗ならばNothingを返す。</returns>
    Public Function CreateDataReader(ByVal RecName As String) As IDataReader
        Dim ext As String

        ' Upper-casing the extension makes .hrp and .HRP equivalent.
        ext = Path.GetExtension(RecName).ToUpper()

        If ext = ".HRP" Then
            If (Not File.Exists(RecName)) Then Return Nothing
            Return New ClassDataReader2300(RecName)
        ElseIf ext = ".HRP2" Then
            If (Not File.Exists(RecName)) Then Return Nothing
            Return New ClassDataReaderHrp2(RecName)
        ElseIf ext = ".HLB" Then '2300-20
            If (Not File.Exists(RecName)) Then Return Nothing
            Return New ClassDataReaderDataMini(RecName)

        ElseIf ext = ".CSV" Then
            If (Not File.Exists(RecName)) Then Return Nothing
            Return New ClassDataReaderCSV(RecName)

        ElseIf ext = String.Empty Then
            If (Not Directory.Exists(RecName)) Then Return Nothing
            Return New ClassDataReader2354Bin(RecName)
        End If

        Return Nothing 'cannot open it

    End Function
    Public Function IsExistRecFile(ByVal RecName As String) As Boolean
        ' Applies the same file-or-directory rule as CreateDataReader, but does not check whether
        ' the extension is one that has a reader.
        If System.IO.Path.GetExtension(RecName) = String.Empty Then Return System.IO.Directory.Exists(RecName)
        Return System.IO.File.Exists(RecName)
    End Function

End Module
''' <summary>各種データファイルリーダルーチン</summary>
Friend Class ClassRecModule
    Implements IComparable(Of ClassRecModule)
    Public ComID As Integer    '上位ID
    Public ModuleID As Integer '下位ID(煩雑な概念)

    Public ModuleType As Integer
    Public RecMemberCount As Integer '記録チャンネル数
    Public Comment As String         'コメント
    Public RecStartDate As Date    'レコーダー記録開始日
    Public FileVersion As Integer    'ファイルのバージョン


    Public MemberList As List(Of ClassRecMember) '記録されている項目のリスト
    Public FileOldestDate As Date = Nothing
    Public FileNewestDate As Date = Nothing
    Public FileMemberInfoDate As Date = Nothing
    Public DispSettingFileWriteTime As Date = Nothing
    Public ReadDateList As New List(Of Date)	'この日以降を読みこんだという日付のリスト
    Friend AlarmList As List(Of ClassAlarmData) 'アラーム情報リスト

    Public Function CompareTo(ByVal other As ClassRecModule) As Integer Implements System.IComparable(Of ClassRecModule).CompareTo
        Dim r As Integer

        ' Orders by ComID first and uses ModuleID only to break a tie. For example, (1,5) sorts
        ' before (2,0) because 1 − 2 is negative.
        r = Me.ComID - other.ComID
        If r <> 0 Then Return r
        Return Me.ModuleID - other.ModuleID
    End Function
End Class
