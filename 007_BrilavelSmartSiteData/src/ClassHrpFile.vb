' Keeps a list of per-module record entries and writes them to a project file laid out as a title
' line, the measurement entries, a blank line, and then the remaining entries. The constructor
' loads an existing file through ReadHrpFile and marks each loaded entry as already existing.
' AddInfo and SetStartDate then edit the list by ComID/ModuleID pair, and WriteFile writes it back
' to the same path. The IsAlreadyExist flag set on load is what makes SetStartDate protect dates
' that came from the file.
Imports Brilavel.SmartSite.Lib

Partial Public Class ClassHrpFile

    ''' <summary>
    ''' One entry of the file; the ComID and ModuleID pair identifies it in SearchInfo and AddInfo.
    ''' </summary>
    Public Class ClassModuleInfo
        Public ComID As Integer             '親機ID　WDLも親機番号と一緒
        Public ModuleID As Integer          '46証券のID 仮想WDLを接続した場合WDLのIDが入る
        Public ModuleType As Integer        '0x9768等のタイプID
        Public RecMemberCount As Integer    '記録されているメンバー数
        Public Comment As String            'コメント　書き込み時は通常は空文字
        Public StartDate As DateTime        '記録開始時間 書き込み時は未使用
        Public IsMeasRecord As Boolean      '報告書の測定結果のレコードかどうか
        Public IsAlreadyExist As Boolean    '書き込み時に既に記録ファイルが存在している場合Trueにする　書き込み時は未使用

        ''' <summary>
        ''' Copies every field into a new instance, so later edits to the copy leave this entry
        ''' unchanged.
        ''' </summary>
        Public Function Clone() As ClassModuleInfo
            Dim _item As New ClassModuleInfo
            With _item
                .ComID = ComID
                .ModuleID = ModuleID
                .ModuleType = ModuleType
                .RecMemberCount = RecMemberCount
                .Comment = Comment
                .StartDate = StartDate
                .IsMeasRecord = IsMeasRecord
                .IsAlreadyExist = IsAlreadyExist
            End With
            Return _item
        End Function
    End Class

    ''' <summary>
    ''' Positions 0 to 5 follow the field order that WriteHrpFile passes to WriteLine.
    ''' </summary>
    Private Enum Hrp_Ver2
        comID
        ModuleID
        ModuleType
        RecMemberCount
        Comment
        StartDate
    End Enum

    'フォーマット
    '''''''''''''''''''''''''''''''''''''''''
    'タイトル,Version,有効行数
    'ComID,9768ID,0x9768,Membercount,start year,start month,start date,start hour,start minute,start second
    'ComID,9444ID,0x9444,Membercount,start year,start month,start date,start hour,start minute,start second
    '.....
    'ComID,2319PID,0x2319,Membercount,start year,start month,start date,start hour,start minute,start second
    '--------------------------------
    'start year,,start month,,start date,,start hour,,start minute,,start second
    '------------------------------------------------



    Private HrpFile As String
    Private InfoList As New List(Of ClassModuleInfo)

    ''' <summary>
    ''' When the file is missing, fSuccess stays True and the list starts empty; when ReadHrpFile
    ''' fails, fSuccess is False and no entry is marked.
    ''' </summary>
    Public Sub New(ByVal a_HrpFile As String, ByRef fSuccess As Boolean)

        HrpFile = a_HrpFile
        fSuccess = True
        If Not System.IO.File.Exists(HrpFile) Then Exit Sub
        fSuccess = ReadHrpFile()
        If Not fSuccess Then Exit Sub
        For Each _info As ClassModuleInfo In InfoList
            _info.IsAlreadyExist = True
        Next
    End Sub

    Shared Function WriteHrpFile(ByVal HrpInfo As List(Of ClassModuleInfo), ByVal FileName As String) As Boolean
        Dim myFreeFile As Integer = FreeFile()
        Dim fContinue As Boolean = True
        ' An empty list returns False before the file is opened, so an existing file keeps its
        ' contents.
        If HrpInfo.Count = 0 Then Return False
        Try
            FileOpen(myFreeFile, FileName, OpenMode.Output)
            '測定記録数を調べる
            Dim SumMeasure As Integer = 0
            For Each _info As ClassModuleInfo In HrpInfo
                If _info.IsMeasRecord Then
                    SumMeasure += 1
                End If
            Next
            '報告書用レコードがある場合はSumMeasere>0
            '実行日時、メンバー5
            Dim TitleLine As String = "BRILAVEL Record Project File,2," & SumMeasure.ToString()
            PrintLine(myFreeFile, TitleLine)
            '報告書用レコード
            For Each _info As ClassModuleInfo In HrpInfo
                If _info.IsMeasRecord Then
                    With _info
                        ' With this option enabled, measurement entries are written with a member
                        ' count of 1 whatever RecMemberCount holds; non-measurement entries always
                        ' keep their own count.
                        If Module9768Option.IsOptionRalviNoEnabled() Then
                            'Membercount固定
                            WriteLine(myFreeFile, .ComID, .ModuleID, .ModuleType, 1, .Comment, .StartDate)
                        Else
                            WriteLine(myFreeFile, .ComID, .ModuleID, .ModuleType, .RecMemberCount, .Comment, .StartDate)
                        End If
                    End With
                End If
            Next
            PrintLine(myFreeFile, "")
            For Each _info As ClassModuleInfo In HrpInfo
                If Not _info.IsMeasRecord Then
                    With _info
                        WriteLine(myFreeFile, .ComID, .ModuleID, .ModuleType, .RecMemberCount, .Comment, .StartDate)
                    End With
                End If
            Next
        Catch ex As Exception
            fContinue = False
            ' Errors are shown to the user and turned into a False result instead of being
            ' rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Try
                ' Closing runs even after a write error, and a failure to close also makes the
                ' result False.
                FileClose(myFreeFile)
            Catch ex As Exception
                fContinue = False
            End Try
        End Try
        Return fContinue
    End Function

    Public Function WriteFile() As Boolean
        Return WriteHrpFile(InfoList, HrpFile)
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return InfoList.Count
        End Get
    End Property

    Private Function SearchInfo(ByVal ComID As Integer, ByVal ModuleID As Integer) As ClassModuleInfo
        For Each _info As ClassModuleInfo In InfoList
            ' The first entry in list order with both IDs matching wins.
            If _info.ComID = ComID And _info.ModuleID = ModuleID Then
                Return _info
            End If
        Next
        Return Nothing
    End Function

    Public Function AddInfo(ByVal minfo As ClassModuleInfo) As Boolean
        If minfo Is Nothing Then Return False

        Dim _Info As ClassModuleInfo = SearchInfo(minfo.ComID, minfo.ModuleID)
        If _Info IsNot Nothing Then
            '上書き
            InfoList(InfoList.IndexOf(_Info)) = minfo
        Else
            InfoList.Add(minfo)
        End If
        Return True
    End Function

    ''' <summary>
    ''' StartDateの設定
    ''' </summary>
    ''' <param name="ComID"></param>
    ''' <param name="ModuleID"></param>
    ''' <param name="StartDate"></param>
    ''' <param name="fForce"></param>
    ''' <remarks></remarks>
    Public Sub SetStartDate(ByVal ComID As Integer, ByVal ModuleID As Integer, ByVal StartDate As DateTime, Optional ByVal fForce As Boolean = False)
        Dim minfo As ClassModuleInfo = SearchInfo(ComID, ModuleID)
        If minfo Is Nothing Then Exit Sub
        If fForce Then
            ' With fForce, a loaded entry only moves to an earlier date: a stored 10:00 given
            ' 09:00 becomes 09:00, but 11:00 is ignored. Without fForce, loaded entries keep their
            ' date and only new entries take it, and unknown IDs change nothing.
            If (Not minfo.IsAlreadyExist) OrElse StartDate < minfo.StartDate Then
                minfo.StartDate = StartDate
            End If
        Else
            If Not minfo.IsAlreadyExist Then
                minfo.StartDate = StartDate
            End If
        End If
    End Sub

    Public Function GetModuleInfoList() As ClassModuleInfo()
        Return InfoList.ToArray
    End Function
End Class
