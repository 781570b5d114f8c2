' Stores named view settings as XML files under a ViewTemplate folder, and one previous setting
' per data file under PrevSettings. Each setting holds the graph setting, the displayed item IDs,
' the display span and the modules with their data counts. SaveViewToFile builds a SaveViewSetting
' from the displayed members and serializes it. GetViewSettingToRestore deserializes a setting and
' maps the stored IDs back onto live members. Listing and reuse both pass each setting through
' CanReadPropertyList, which compares stored module counts with what the reader reports.
' INI-and-binary settings are read into fixed-layout structures, converted to the same
' SaveViewSetting shape, written as XML and then moved into an OldVersion folder.
Imports System.Xml.Serialization
Imports System.IO

Imports Brilavel.SmartSite.Lib.ModuleSystem
Imports Brilavel.SmartSite.Lib.ModuleString
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Graph

Public Class ClassView

    ''' <summary>
    ''' Holds view names without folder or .xml extension. MakeViewFileList rebuilds it, SaveView
    ''' adds to it and re-sorts it, and DeleteView removes from it, so it tracks the files that this
    ''' object has seen or written.
    ''' </summary>
    Private _viewList As Generic.List(Of String) = New Generic.List(Of String)

    Private Const SET_SAVE_FOLDER As String = "ViewTemplate"
    Private Const SET_PREV_FOLDER As String = "PrevSettings"
    ''' <summary>
    ''' Fixed byte arrays below use STR_MAX_BYTE - 1 as their VBFixedArray upper bound, so each
    ''' holds 44 bytes; changing this value changes the binary layout that FileGet reads.
    ''' </summary>
    Public Const STR_MAX_BYTE As Short = 44
    ''' <summary>
    ''' Upper bound of GraphY, giving 16 series entries indexed 0 to 15. The graph conversion loops
    ''' run over that same range.
    ''' </summary>
    Public Const CHMaxNumber As Short = 15


    ''' <summary>
    ''' Returns the list instance itself, so changes made by callers also change this object's list.
    ''' </summary>
    Public ReadOnly Property ViewList() As Generic.List(Of String)
        Get
            Return _viewList
        End Get
    End Property


    ''' <summary>すべてのView設定のリストを作成する</summary>
    Public Sub MakeViewFileList(ByVal Reader As IDataReader)

        ' Cleared before the folder check so that a missing folder leaves an empty list rather
        ' than names from an earlier call.
        _viewList.Clear()

        Dim ViewPath As String = GetViewPath()
        If Not Directory.Exists(ViewPath) Then Return

        ' Only *.xml files directly inside the folder are considered. A file is listed only when
        ' it deserializes and its PropertyList matches the reader.
        Dim aryFiles() As String = Directory.GetFiles(ViewPath, "*.xml")
        Dim vs As SaveViewSetting
        For i As Integer = 0 To aryFiles.GetUpperBound(0)
            vs = New SaveViewSetting()
            Try
                'デシリアライズ
                vs = DirectCast(ObjectDeserialize(aryFiles(i), GetType(SaveViewSetting)), SaveViewSetting)
                ' A null result is replaced by a new SaveViewSetting so that the property check
                ' below still runs on an object. Any exception in this block just leaves that file
                ' out of the list.
                If vs Is Nothing Then vs = New SaveViewSetting()

                'Viewファイルに書かれている計測器が全て合っているか
                If CanReadPropertyList(vs.PropertyList, Reader) = False Then
                    Continue For
                End If

                ' The extension is dropped here; GetViewFileName adds .xml back when the file is
                ' opened again.
                _viewList.Add(Path.GetFileNameWithoutExtension(aryFiles(i)))
            Catch ex As Exception
            End Try
        Next i
    End Sub

    ''' <summary>PrevUserSet か VB6データを読み込んで表示を行って良いか調べる</summary>
    Public Shared Function CanUsePrevView(ByVal Reader As IDataReader) As Boolean

        ' Tries the XML previous setting for this data file first. If it is missing, unreadable or
        ' does not match the reader, the method reads PrevUserSet.ini and PrevUserSet in the data
        ' folder instead. A match there is converted and written to the XML previous-setting path,
        ' so the next call finds the XML file.
        Dim s As String = Reader.ReadFileFullName
        Dim PrevFile As String = GetPrevFileName(s)
        Dim vs As New SaveViewSetting()

        'PrevUserSet
        If File.Exists(PrevFile) Then
            Try
                vs = DirectCast(ObjectDeserialize(PrevFile, GetType(SaveViewSetting)), SaveViewSetting)
                ' A deserialization error is logged and then falls through to the INI-and-binary
                ' setting instead of returning False.
                If CanReadPropertyList(vs.PropertyList, Reader) Then Return True
            Catch ex As Exception
                Call ClassLog.OutLog(PrevFile & " could not be read.", ClassLog.LOG_LEVEL.Debug)
            End Try
        End If

        'VB6
        vs = New SaveViewSetting()
        ' String.Empty as the last_file argument makes MakeMikataIniStr and MakeMikataBinStr
        ' choose the PrevUserSet files in the folder named after the data file.
        If Not ReadMikataVB6(vs, String.Empty, s) Then Return False
        If vs.ItemList Is Nothing Then Return False
        If Not CanReadPropertyList(vs.PropertyList, Reader) Then Return False

        ' True only when the converted setting was actually written. A folder or serialization
        ' failure therefore reports the previous view as unusable.
        Return SaveViewVB6(GetPrevFileName(s), vs)
    End Function


    ''' <summary>必要な計測器が接続されているかを返す</summary>
    Private Shared Function CanReadPropertyList(PropertyList As Generic.List(Of SaveModuleProperty), _
                                                Reader As IDataReader) As Boolean

        ' An empty list counts as not readable. Each entry passes when the reader's count for
        ' (ID_Upper, ID_Middle) equals the stored Count, or when the stored Count is -1 and the
        ' reader reports more than zero. Example: stored 3 with reader 3 passes, stored -1 with
        ' reader 0 fails, and stored 2 with reader 5 fails.
        If PropertyList.Count = 0 Then Return False

        Dim Count As Int32
        For i As Integer = 0 To PropertyList.Count - 1
            With PropertyList(i)
                Reader.GetModuleProperty(.ID_Upper, .ID_Middle, Count)
            End With

            If Count = PropertyList(i).Count Then Continue For
            If PropertyList(i).Count = -1 AndAlso 0 < Count Then Continue For

            Return False
        Next i

        Return True
    End Function


    ''' <summary>指定されたチャンネルを計測している計測器を保存する</summary>
    Private Shared Function SaveProperty(DispMember As Generic.List(Of ClassRecMember), _
                                         Optional ByVal fNotSaveCount As Boolean = False) As Generic.List(Of SaveModuleProperty)

        ' Builds one property entry per displayed member and keeps the list in the order defined
        ' by SaveModuleProperty's default comparison. An entry that BinarySearch finds equal to
        ' one already present is dropped.
        Dim PropertyList As New Generic.List(Of SaveModuleProperty)
        For Each Member As ClassRecMember In DispMember
            Dim Property1 As New SaveModuleProperty()
            With Member
                Property1.ID_Upper = .ID_Upper
                Property1.ID_Middle = .ID_Middle
                If fNotSaveCount Then
                    ' -1 means any nonzero count, which CanReadPropertyList accepts when the
                    ' reader reports more than zero.
                    Property1.Count = -1
                Else
                    .GetReader.GetModuleProperty(.ID_Upper, .ID_Middle, Property1.Count)
                End If
            End With
            Dim Index As Int32 = PropertyList.BinarySearch(Property1)
            If Index < 0 Then
                ' A negative BinarySearch result is the bitwise complement of the insertion point,
                ' and Not recovers it. Example: -3 gives insertion index 2.
                PropertyList.Insert(Not Index, Property1)
            End If
        Next Member

        Return PropertyList
    End Function


    ''' <summary>ファイル名を返す。UserPrevSetting用</summary>
    Private Shared Function GetPrevFileName(ByVal FullFileName As String) As String

        ' For data file dir\run.hrm this is dir\run\PrevUserSet. The result is the PrevSettings
        ' folder plus "PrevUserSet_", the getMd5Hash value of the upper-cased path and ".xml", so
        ' paths that differ only in letter case share a file. When the data file does not exist,
        ' strFile is just PrevUserSet, and every such call yields the same name.
        Dim strFile As String = Path.Combine(GetDataFolderName(FullFileName), "PrevUserSet")

        Return GetPrevViewPath(True) & Path.GetFileNameWithoutExtension(strFile) & "_" & getMd5Hash(strFile.ToUpper) & ".xml"
    End Function


    Private Shared Function SaveViewVB6(ByVal FileName As String, _
                                        ByVal svs As SaveViewSetting) As Boolean

        ' Needs ItemList. It creates the target folder on demand and returns False instead of
        ' throwing when that fails; otherwise the result comes from ObjectSerialize.
        If svs.ItemList Is Nothing Then Return False
        Dim strPath As String = Path.GetDirectoryName(FileName)
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
                Call ClassLog.OutLog(strPath & " could not be created.", ClassLog.LOG_LEVEL.Debug)
                Return False
            End Try
        End If

        Return ObjectSerialize(FileName, svs, True)
    End Function

    ''' <summary>現在表示されている表示設定から指定されたViewを保存する。</summary>
    Public Sub SaveView(ByVal ViewName As String, _
                        ByVal GraphSetting As SaveGraphSetting, _
                        ByVal DispMember As Generic.List(Of ClassRecMember), _
                        ByVal DispSpan As ModuleSpan.EnumSpan, _
                        ByVal DispFrom As Boolean, _
                        ByVal FullFileName As String)

        ' The list is touched only after the write succeeds, so a failed write leaves the list
        ' unchanged.
        If Not SaveViewToFile(ViewName, GraphSetting, DispMember, DispSpan, DispFrom, FullFileName) Then
            'ファイルに保存できなかった場合には保存されていないので終了する
            MsgBox(My.Resources.Res_ClassView.Res_ErrorSaveView, MsgBoxStyle.Exclamation)
            Return
        End If

        With _viewList
            ' Overwriting an existing view keeps a single list entry. A new name is added and the
            ' list re-sorted.
            If .IndexOf(ViewName) < 0 Then
                .Add(ViewName)
                .Sort()
            End If
        End With
    End Sub
    Private Shared Function SaveViewToFile(ByVal ViewName As String, _
                                           ByVal GraphSetting As SaveGraphSetting, _
                                           ByVal DispMember As Generic.List(Of ClassRecMember), _
                                           ByVal DispSpan As ModuleSpan.EnumSpan, _
                                           ByVal DispFrom As Boolean, _
                                           ByVal FullFileName As String, _
                                           Optional ByVal fNotSaveCount As Boolean = False) As Boolean

        ' A null DispMember writes nothing and returns False.
        If DispMember Is Nothing Then Return False

        Dim vs As New SaveViewSetting()

        If GraphSetting IsNot Nothing Then vs.GraphSetting = GraphSetting
        vs.DateSetting = SaveDate(DispSpan, DispFrom)
        vs.ItemList = GetDispListToSave(DispMember)
        vs.PropertyList = SaveProperty(DispMember, fNotSaveCount)

        Dim strFileName As String
        ' An empty ViewName selects the per-data-file previous-setting path; any other name
        ' selects ViewTemplate\<name>.xml.
        If ViewName = String.Empty Then
            'PrevSetting
            strFileName = GetPrevFileName(FullFileName)
        Else
            'User Setting
            strFileName = GetViewFileName(ViewName)
        End If

        ' The target folder is created on demand. Failure is logged and reported as False before
        ' any serialization.
        Dim strPath As String = Path.GetDirectoryName(strFileName)
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
                Call ClassLog.OutLog(strPath & " could not be created.", ClassLog.LOG_LEVEL.Debug)
                Return False
            End Try
        End If

        Return ObjectSerialize(strFileName, vs, True)
    End Function

    ''' <summary>FilePrevUserSetを保存する。</summary>
    Public Shared Function SavePrevView(ByVal GraphSetting As SaveGraphSetting, _
                                        ByVal DispMember As Generic.List(Of ClassRecMember), _
                                        ByVal DispSpan As ModuleSpan.EnumSpan, _
                                        ByVal DispFrom As Boolean, _
                                        ByVal FullFileName As String, _
                                        ByVal fAsk As Boolean) As Boolean

        ' Returns False only when the user picks Cancel. Otherwise it returns True, including when
        ' nothing is displayed and nothing is written.
        If DispMember Is Nothing Then Return True

        If fAsk Then
            Dim ret As MsgBoxResult
            Dim fSave As Boolean = False

            ' With fAsk, the stored previous setting is compared with the current one. If the
            ' stored file cannot be read, bufvs is Nothing and the user is asked.
            Dim bufvs As SaveViewSetting = TryCast(ObjectDeserialize(GetPrevFileName(FullFileName), GetType(SaveViewSetting)), SaveViewSetting)
            Dim ms1, ms2 As MemoryStream
            If bufvs IsNot Nothing Then
                '保存内容と一致していればファイルに保存しない
                Mask(bufvs)
                ms1 = GetMemoryStream(bufvs)
                Dim vs As SaveViewSetting = New SaveViewSetting()
                If GraphSetting IsNot Nothing Then vs.GraphSetting = GraphSetting
                vs.ItemList = GetDispListToSave(DispMember)
                ' Counts are taken from the reader here, as in SaveViewToFile's default, so both
                ' sides hold comparable counts.
                vs.PropertyList = SaveProperty(DispMember)
                ' Mask runs on the result of CloneSerializableObject rather than on vs, whose
                ' GraphSetting is the caller's instance.
                vs = DirectCast(CloneSerializableObject(vs), SaveViewSetting)
                Mask(vs)
                ms2 = GetMemoryStream(vs)

                ' fSave is True when the serialized bytes match, meaning nothing changed, so the
                ' prompt below is skipped.
                fSave = IsSameMemoryStream(ms1, ms2)
            End If

            If Not fSave Then
                ret = MsgBox(My.Resources.Res_ClassView.Res_ClosedFile & Path.GetFileName(FullFileName) & vbCrLf & vbCrLf & My.Resources.Res_ClassView.Res_AskSave, MsgBoxStyle.YesNoCancel)
                ' No returns True without saving, Cancel returns False, and Yes falls through to
                ' the save.
                If ret = MsgBoxResult.No Then Return True
                If ret = MsgBoxResult.Cancel Then Return False
            End If
        End If

        ' The write result is not checked; True is returned whether or not the file was written.
        ' An unchanged setting is also rewritten here.
        SaveViewToFile(String.Empty, GraphSetting, DispMember, DispSpan, DispFrom, FullFileName)
        Return True
    End Function
    ''' <summary>「名前を付けて保存」用にPrevUserSetを保存する。</summary>
    Public Shared Sub SavePrevViewForSaveAs(ByVal GraphSetting As SaveGraphSetting, _
                                            ByVal DispMember As Generic.List(Of ClassRecMember), _
                                            ByVal DispSpan As ModuleSpan.EnumSpan, _
                                            ByVal DispFrom As Boolean, _
                                            ByVal FullFileName As String)

        ' fNotSaveCount True stores each module with Count -1. The saved setting then matches any
        ' reader that reports a nonzero count for that module, not only the exact count at save
        ' time.
        SaveViewToFile(String.Empty, GraphSetting, DispMember, DispSpan, DispFrom, FullFileName, True)
    End Sub
    ''' <summary>
    ''' Changes the given setting in place; callers apply it only to copies used for comparison.
    ''' AxisData must not be Nothing when GraphSetting is set, because the For Each walks it.
    ''' </summary>
    Private Shared Sub Mask(ByVal svs As SaveViewSetting)

        svs.DateSetting = Nothing
        If svs.GraphSetting IsNot Nothing Then
            With svs.GraphSetting
                .DrawOffsetTime = Date.MinValue
                .CursorOffsetTime = Nothing
                For Each axis As Brilavel.SmartSite.Graph.SaveAxisSetting In .AxisData
                    axis.DrawMinValue = 0
                Next axis
            End With
        End If
    End Sub
    ''' <summary>
    ''' Serializes with an XmlSerializer for the runtime type and rewinds to position 0 so that
    ''' IsSameMemoryStream reads from the start.
    ''' </summary>
    Private Shared Function GetMemoryStream(ByVal svs As SaveViewSetting) As MemoryStream

        Dim ms As New MemoryStream()
        Dim xmlserializer As New XmlSerializer(svs.GetType())
        xmlserializer.Serialize(ms, svs)
        ms.Position = 0

        Return ms
    End Function
    ''' <summary>
    ''' Compares byte by byte from each stream's current position, so both must be at 0, which
    ''' GetMemoryStream ensures. Different lengths return False without reading.
    ''' </summary>
    Private Shared Function IsSameMemoryStream(ByVal a As MemoryStream, _
                                               ByVal b As MemoryStream) As Boolean

        If a.Length <> b.Length Then Return False

        For i As Int64 = 1 To a.Length
            If a.ReadByte() <> b.ReadByte() Then Return False
        Next i

        Return True
    End Function

    ''' <summary>
    ''' Viewファイルの読み込みを行い、グラフ設定、表示項目、表示期間を返す。
    ''' </summary>
    Public Shared Sub GetViewSettingToRestore(ByVal FullFileName As String, _
                                              ByVal ViewName As String, _
                                              ByVal MemberList As Generic.List(Of ClassRecMember), _
                                              ByRef DispList As Generic.List(Of ClassRecMember), _
                                              ByRef GraphSetting As SaveGraphSetting, _
                                              ByRef DispSpan As ModuleSpan.EnumSpan, _
                                              ByRef DispFrom As Boolean)

        ' Uses the same path choice as SaveViewToFile: an empty ViewName means the previous
        ' setting for FullFileName.
        Dim strFileName As String
        If ViewName = String.Empty Then
            'PrevSetting
            strFileName = GetPrevFileName(FullFileName)
        Else
            'User Setting
            strFileName = GetViewFileName(ViewName)
        End If

        Dim svs As SaveViewSetting = TryCast(ObjectDeserialize(strFileName, GetType(SaveViewSetting)), SaveViewSetting)
        ' A missing or unreadable file falls back to a new SaveViewSetting, and its default values
        ' are what the ByRef outputs receive.
        If svs Is Nothing Then svs = New SaveViewSetting()

        GraphSetting = svs.GraphSetting
        ' Only stored items that match a live member are returned, in the stored order.
        DispList = GetDispListToRestore(svs.ItemList, MemberList)
        DispSpan = CType(svs.DateSetting.DispSpan, ModuleSpan.EnumSpan)
        DispFrom = svs.DateSetting.DispFrom
    End Sub

    ''' <summary>計測期間を保存する</summary>
    Private Shared Function SaveDate(ByVal DispSpan As ModuleSpan.EnumSpan, _
                                     ByVal DispFrom As Boolean) As SaveDateSetting

        Dim sds As New SaveDateSetting()
        sds.DispSpan = DispSpan
        sds.DispFrom = DispFrom

        Return sds
    End Function
    ''' <summary>計測期間を復元する</summary>
    Private Shared Sub RestoreDate(ByVal sds As SaveDateSetting, _
                                   ByRef DispSpan As ModuleSpan.EnumSpan, _
                                   ByRef DispFrom As Boolean)

        DispSpan = CType(sds.DispSpan, ModuleSpan.EnumSpan)
        DispFrom = sds.DispFrom
    End Sub

    ''' <summary>表示項目を保存する</summary>
    Private Shared Function GetDispListToSave(ByVal DispMember As Generic.List(Of ClassRecMember)) As Generic.List(Of SaveMemberID)

        ' Keeps display order and any duplicates; only the three ID parts of each member are
        ' stored.
        Dim l As New Generic.List(Of SaveMemberID)
        l.Clear()
        For i As Integer = 0 To DispMember.Count - 1
            Dim iID As New SaveMemberID()
            With DispMember(i)
                iID.ID_Upper = .ID_Upper
                iID.ID_Middle = .ID_Middle
                iID.ID_Lower = .ID_Lower
            End With
            l.Add(iID)
        Next i

        Return l
    End Function
    ''' <summary>表示項目を復元する</summary>
    Private Shared Function GetDispListToRestore(ByVal l As Generic.List(Of SaveMemberID), _
                                                 ByVal MemberList As Generic.List(Of ClassRecMember)) As Generic.List(Of ClassRecMember)

        ' For each stored ID, the first member with equal ID_Upper, ID_Middle and ID_Lower is
        ' added, and unmatched IDs are dropped, so the result can be shorter than the saved list.
        ' Example: saved (1,2,3) and (1,2,9) with members only for (1,2,3) gives one entry.
        Dim lst As New Generic.List(Of ClassRecMember)
        For i As Integer = 0 To l.Count - 1
            With l(i)
                For j As Integer = 0 To MemberList.Count - 1
                    If MemberList(j).ID_Upper = .ID_Upper AndAlso _
                       MemberList(j).ID_Middle = .ID_Middle AndAlso _
                       MemberList(j).ID_Lower = .ID_Lower Then
                        lst.Add(MemberList(j))
                        Exit For
                    End If
                Next j
            End With
        Next i

        Return lst
    End Function


    ''' <summary>
    '''  Viewの削除とListの更新を行う
    ''' </summary>
    Public Sub DeleteView(ByVal FileName As String)
        ' The name leaves the list only after the file was deleted; a missing file or a failed
        ' delete keeps it.
        If Not DeleteViewFile(FileName) Then Return

        _viewList.Remove(FileName)
    End Sub
    ''' <summary>
    '''  ファイルの削除を行う
    ''' </summary>
    Private Function DeleteViewFile(ByVal FileName As String) As Boolean
        ' Passing the name through GetViewFileName drops any folder or extension, so the file is
        ' always looked up in the ViewTemplate folder.
        Dim strFilePath As String = GetViewFileName(FileName)
        If Not File.Exists(strFilePath) Then
            Call ClassLog.OutLog(strFilePath & " could not be found.", ClassLog.LOG_LEVEL.Debug)
            'ファイルが無い場合は、ファイルが作られていないか、既に消されている
            Return False
        End If

        Try
            File.Delete(strFilePath)
        Catch ex As Exception
            Call ClassLog.OutLog(strFilePath & " could not be deleted.", ClassLog.LOG_LEVEL.Debug)
            ' Unlike a missing file, a delete failure is shown to the user as well as logged.
            MsgBox(My.Resources.Res_ClassView.Res_ErrorDeleteFile, MsgBoxStyle.Exclamation)
            Return False
        End Try

        Return True
    End Function


    ''' <summary>viewファイルが存在する場所を返す。Disk上には作成されない</summary>
    Private Shared Function GetViewPath(Optional ByVal Yen As Boolean = True) As String
        ' Yen True appends a backslash so that callers can concatenate file names directly. The
        ' folder is not created here.
        Return SettingPathYen & SET_SAVE_FOLDER & CStr(IIf(Yen, "\", ""))
    End Function

    ''' <summary>Prevファイルが存在する場所を返す。Disk上には作成されない</summary>
    Private Shared Function GetPrevViewPath(Optional ByVal Yen As Boolean = True) As String
        ' Same as GetViewPath, but under the PrevSettings folder used for per-data-file previous
        ' settings.
        Return SettingPathYen & SET_PREV_FOLDER & CStr(IIf(Yen, "\", ""))
    End Function


    ''' <summary>パス無しのファイル名からフルパスのFileNameを返す</summary>
    Public Shared Function GetViewFileName(ByVal s As String) As String
        ' Example: "x\Report.ini" and "Report" both give the ViewTemplate folder plus
        ' "Report.xml".
        Return GetViewPath() & Path.GetFileNameWithoutExtension(s) & ".xml"
    End Function

#Region "VB6Version用"
    ''' <summary>
    ''' These structures are filled directly by FileGet, so their field order, types and fixed array
    ''' sizes must stay as they are to match the bytes in the binary files.
    ''' </summary>
    Public Structure TypeMikataSetting
        Dim prevDate As Date
        Dim prevEndDate As Date
        Dim version As Short
        <VBFixedArray(STR_MAX_BYTE - 1)> Dim ViewName() As Byte
        Dim AutoRepoNow As Boolean
        Dim IsLoad As Boolean
        Dim binFile As Boolean

        ''' <summary>
        ''' Allocates the fixed-size array; the array is Nothing until this is called.
        ''' </summary>
        Public Sub Initialize()
            ReDim ViewName(STR_MAX_BYTE - 1)
        End Sub
    End Structure

    Public Structure TypeMikataHRPSubItem
        Dim ComID As Short
        Dim ModuleID As Short
        Dim ModuleType As Short
        Dim DataNum As Short
        <VBFixedArray(STR_MAX_BYTE - 1)> Dim Comment() As Byte
        Dim StartDate As Date
        Public Sub Initialize()
            ReDim Comment(STR_MAX_BYTE - 1)
        End Sub
    End Structure
    Public Structure TypeMikataGraph
        Dim GraphX As TypeMikataGraphX
        ''' <summary>
        ''' Sixteen series entries, 0 to CHMaxNumber; the graph conversion loops walk this bound.
        ''' </summary>
        <VBFixedArray(CHMaxNumber)> Dim GraphY() As TypeMikataGraphY
        Dim GraphCursol As TypeMikataGraphC
        Dim IsLoad As Boolean
        Dim binFile As Boolean

        Public Sub Initialize()
            ReDim GraphY(CHMaxNumber)
        End Sub
    End Structure

    ''' <summary>
    ''' Initialize allocates the fixed arrays of SettingInfo and GRAPH_SAVE only; the other members
    ''' have no Initialize call here.
    ''' </summary>
    Private Structure TypeMikata
        Dim strName As String
        Dim SettingInfo As TypeMikataSetting
        Dim UserItem As TypeMikataUserItem
        Dim HRP_INFO As TypeMikataHRPInfo
        Dim GRAPH_SAVE As TypeMikataGraph

        Public Sub Initialize()
            SettingInfo.Initialize()
            GRAPH_SAVE.Initialize()
        End Sub
    End Structure

    ''' <summary>
    ''' Pairs a ListChNo with a member ID so that CnvTypeMikataUserItem can sort by No. CompareTo
    ''' subtracts, giving ascending order. No is filled from Short fields, so the subtraction cannot
    ''' overflow.
    ''' </summary>
    Public Class ClassListChNo
        Implements System.IComparable(Of ClassListChNo)

        Public No As Int32
        Public Id As New SaveMemberID()

        Public Function CompareTo(ByVal other As ClassListChNo) As Integer Implements System.IComparable(Of ClassListChNo).CompareTo
            Return No - other.No
        End Function
    End Class

    Public Structure TypeMikataGraphC
        Dim HAValue As Short
        Dim HBValue As Short
        Dim intCalcCheck As Short
    End Structure

    Public Structure TypeMikataGraphX
        Dim DivTNo As Single
        Dim DivYNo As Single
        Dim GridMode As Boolean
        Dim GridSize As Single
        Dim IndexTime As Integer
        Dim MaxTime As Integer
        Dim StartTime As Integer
        Dim StopTime As Integer
        Dim TimeScale As Single
        Dim TimeScale0 As Single
        Dim TimeScale1 As Single
        Dim TimeScale1No As Short
        Dim YAxisMode As Short
        Dim YAxisCHNo As Short
        Dim YAlarm As Short
        Dim YAlarmDispMode As Short
    End Structure

    Public Structure TypeMikataGraphY
        Dim Color As Int32
        Dim Enabled As Boolean
        Dim GraphMode As Short
        Dim YMaxGraph As Single
        Dim YMinGraph As Single
        Dim YPosition As Single
        Dim YScale As Single
        Dim YScale0 As Single
        Dim YScale1 As Single
        Dim YScale1No As Short
        Dim YAlarmHi As Single
        Dim YAlarmLo As Single
    End Structure
    Public Structure TypeMikataHRPInfo
        Dim HrpVersion As Short
        Dim RecModuleNum As Short
        Dim SubItem() As TypeMikataHRPSubItem
        Dim IsLoad As Boolean
        Dim binFile As Boolean
    End Structure

    Public Structure TypeMikataUserItem
        Dim DispMode As Short
        Dim FormatMode As Short
        Dim SubItem() As TypeMikataUserSubItem
        Dim IsLoad As Boolean
        Dim binFile As Boolean
    End Structure
    Public Structure TypeMikataUserSubItem
        Dim DispMode As Short
        Dim ListChNo As Short
        Dim intInitOrder As Short
        Dim ComID As Short
        Dim ModuleID As Short
        Dim ChNo As Short
    End Structure

    ''' <summary>
    ''' ユーザー情報をV.3 インスアンス形式に変換する
    ''' </summary>
    Private Shared Function CnvTypeMikataUserItem(ByRef l As Generic.List(Of SaveMemberID), _
                                                  ByVal stUser As TypeMikataUserItem) As Boolean

        ' Appends to l rather than clearing it. SubItem must be allocated, since its upper bound
        ' is read. Example: shown items with ListChNo 3 and 1 come out as the 1 item, then the 3
        ' item.
        If l Is Nothing Then l = New Generic.List(Of SaveMemberID)

        Dim lst As New Generic.List(Of ClassListChNo)

        lst.Clear()
        For i As Integer = 0 To stUser.SubItem.GetUpperBound(0)
            'VB6: hrpuser.ini
            '[UserItemNum]
            'DispMode=0 でエラー
            If stUser.SubItem(i).DispMode = 0 Then Continue For

            Dim index As New Integer
            index = i

            Dim itm As New ClassListChNo()
            itm.No = stUser.SubItem(index).ListChNo
            itm.Id.ID_Upper = stUser.SubItem(index).ComID
            itm.Id.ID_Middle = stUser.SubItem(index).ModuleID
            itm.Id.ID_Lower = stUser.SubItem(index).ChNo
            lst.Add(itm)
        Next i
        ' List.Sort is not stable, so items with equal ListChNo can come out in either order.
        lst.Sort()

        For i As Integer = 0 To lst.Count - 1
            Dim itm As New SaveMemberID()
            With lst(i).Id
                itm.ID_Upper = .ID_Upper
                itm.ID_Middle = .ID_Middle
                itm.ID_Lower = .ID_Lower
            End With
            l.Add(itm)
        Next i

        Return True
    End Function

    ''' <summary>
    ''' 計測器情報をV.3 インスアンス形式に変換する
    ''' </summary>
    Private Shared Function CnvTypeMikataHRPInfo(ByRef l As Generic.List(Of SaveModuleProperty), _
                                                 ByVal itemList As Generic.List(Of SaveMemberID), _
                                                 ByVal stHRP As TypeMikataHRPInfo) As Boolean

        ' Creates one SaveModuleProperty per module record, with Count from DataNum, and appends
        ' it to l.
        If l Is Nothing Then l = New Generic.List(Of SaveModuleProperty)

        For j As Integer = 0 To stHRP.SubItem.GetUpperBound(0)
            Dim i As New SaveModuleProperty()

            Dim index As New Integer
            index = j
            i.ID_Upper = stHRP.SubItem(index).ComID
            i.ID_Middle = stHRP.SubItem(index).ModuleID
            i.Count = stHRP.SubItem(index).DataNum

            '指定された計測器の場合のみ、Countが設定される
            Dim match As Boolean = False
            For k As Integer = 0 To itemList.Count - 1
                If (itemList(k).ID_Upper = i.ID_Upper AndAlso _
                 itemList(k).ID_Middle = i.ID_Middle) Then
                    match = True
                    Exit For
                End If
            Next k
            ' Keeps a module only when some displayed item has the same ComID and ModuleID, so the
            ' property list covers only modules actually shown.
            If Not match Then Continue For

            l.Add(i)
        Next j

        Return True
    End Function

    Private Shared Function CnvTypeMikataGraph(ByRef gs As SaveGraphSetting, _
                                               ByVal stGraph As TypeMikataGraph, _
                                               ByVal itemCount As Int32) As Boolean

        ' YAxisMode 0 gives one shared axis built with AxisNo 0. Any other value gives one axis
        ' per displayed item, numbered from 1, each showing only its own channel. Example:
        ' itemCount 3 with a nonzero mode gives AxisCount 3 with axes 1 to 3.
        If gs Is Nothing Then gs = New SaveGraphSetting()

        If stGraph.GraphX.YAxisMode = 0 Then
            gs.AxisCount = 1
            gs.AxisData.Add(GetSaveAxisSetting(stGraph, itemCount))
        Else
            gs.AxisCount = itemCount
            For ii As Integer = 0 To itemCount - 1
                gs.AxisData.Add(GetSaveAxisSetting(stGraph, itemCount, ii + 1))
            Next
        End If

        For i As Integer = 0 To stGraph.GraphY.GetUpperBound(0)
            ' Colors are stored as Win32 COLORREF values and converted to ARGB integers. Series at
            ' or past itemCount are hidden; for example, itemCount 2 shows series 0 and 1 and
            ' hides 2 to 15.
            gs.SeriesColor(i) = Drawing.ColorTranslator.FromWin32(stGraph.GraphY(i).Color).ToArgb
            If itemCount - 1 < i Then
                '計測器が接続されていないので表示しない
                gs.SeriesVisible(i) = False
            Else
                gs.SeriesVisible(i) = True
            End If
            ' GraphMode 0 means a line series; any other value marks the series as a bar graph.
            If stGraph.GraphY(i).GraphMode = 0 Then
                gs.IsBarGraph(i) = False
            Else
                gs.IsBarGraph(i) = True
            End If
        Next i

        Return True
    End Function

    Private Shared Function GetSaveAxisSetting(ByVal stGraph As TypeMikataGraph, _
                                               ByVal itemCount As Int32, _
                                               Optional ByVal AxisNo As Int32 = 0) As SaveAxisSetting

        ' With AxisNo 0, a channel is visible only if it is below itemCount and Enabled. With
        ' AxisNo n, only channel n-1 is visible and AxisIndex becomes n-1. When YAlarm is nonzero,
        ' each visible channel overwrites the boundary values, so a shared axis keeps those of its
        ' last visible channel.
        Dim axis As New SaveAxisSetting()
        For i As Integer = 0 To stGraph.GraphY.GetUpperBound(0)
            If AxisNo = 0 Then
                If itemCount - 1 < i Then
                    axis.AxisMeasCHVisible(i) = False
                Else
                    axis.AxisMeasCHVisible(i) = stGraph.GraphY(i).Enabled
                End If
            Else
                If i + 1 = AxisNo Then
                    axis.AxisMeasCHVisible(i) = True
                    axis.AxisIndex = i
                Else
                    axis.AxisMeasCHVisible(i) = False
                End If
            End If

            If axis.AxisMeasCHVisible(i) Then
                If stGraph.GraphX.YAlarm = 0 Then
                    axis.IsBoundary = False
                Else
                    axis.IsBoundary = True
                    axis.BoundaryMaxValue = stGraph.GraphY(i).YAlarmHi
                    axis.BoundaryMinValue = stGraph.GraphY(i).YAlarmLo
                    If stGraph.GraphX.YAlarmDispMode = 0 Then
                        axis.BoundaryKind = 0
                    Else
                        axis.BoundaryKind = 1
                    End If
                End If
            End If
        Next i

        ' Per-item axes get a label made of the common axis text and their number; the shared axis
        ' gets none.
        If AxisNo <> 0 Then axis.AxisComment = My.Resources.Res_Common.Res_Axis & AxisNo.ToString()

        Return axis
    End Function

    ''' <summary>
    ''' VB6のviewを読めても見れないときがあるの検査
    ''' </summary>
    ''' <param name="FullFileName">HRMのフルパス</param>
    Public Shared Sub CheckVB6View(ByVal FullFileName As String)
        ' Runs over every *.ini in the ViewTemplate folder under HomePathYen. Each file is read
        ' with its Bin data and written as an XML view under the settings path. Only after that
        ' succeeds are the ini and its Bin files moved to OldVersion; a file that fails to read or
        ' save stays where it is.
        If Not Directory.Exists(GetViewPathVB6()) Then Return

        Dim aryFiles() As String = Directory.GetFiles(GetViewPathVB6(), "*.ini")
        Dim SettingPath As String = GetViewPathVB6()
        Dim strOld As String = GetViewPath() & "OldVersion"

        For i As Integer = 0 To aryFiles.GetUpperBound(0)
            ' OldVersion is created inside the loop, so it appears only when there is at least one
            ' ini. A creation failure skips that file.
            If Not Directory.Exists(strOld) Then
                Try
                    Directory.CreateDirectory(strOld)
                Catch ex As Exception
                    Continue For
                End Try
            End If

            Dim svs As New SaveViewSetting()
            If Not ReadMikataVB6(svs, aryFiles(i), FullFileName) Then Continue For

            Dim ViewName As String = Path.GetFileNameWithoutExtension(aryFiles(i))
            If Not SaveViewVB6(GetViewFileName(ViewName), svs) Then Continue For

            'ファイルの移動
            Call MoveFiles(SettingPath, strOld, aryFiles(i))
        Next i
    End Sub


    ''' <summary>
    ''' The ini is moved first; if that fails, nothing else moves. Then every file in fmDir\Bin with
    ''' the same base name and any extension moves to toDir\Bin, and fmDir\Bin and fmDir are deleted
    ''' when empty. A failure after the ini move returns False with the ini already moved, and
    ''' delete failures are only logged.
    ''' </summary>
    Private Shared Function MoveFiles(ByVal fmDir As String, _
                                      ByVal toDir As String, _
                                      ByVal FileName As String) As Boolean

        Dim strFile As String = Path.GetFileName(FileName)
        ' Keeps the original folder, because fmDir is reassigned to its Bin subfolder below.
        Dim strFrom As String = fmDir

        Try
            File.Move(Path.Combine(fmDir, strFile), Path.Combine(toDir, strFile))
        Catch ex As Exception
            Call ClassLog.OutLog(strFile & " could not be moved to " & toDir & " form " & fmDir, ClassLog.LOG_LEVEL.Debug)
            Return False
        End Try

        fmDir = Path.Combine(fmDir, "Bin")
        toDir = Path.Combine(toDir, "Bin")
        If Not Directory.Exists(toDir) Then
            Try
                Directory.CreateDirectory(toDir)
            Catch ex As Exception
                Call ClassLog.OutLog(toDir & " could not be created.", ClassLog.LOG_LEVEL.Debug)
                Return False
            End Try
        End If

        strFile = Path.GetFileNameWithoutExtension(strFile) & ".*"
        Dim FileName1 As String = String.Empty
        Try
            Dim Files As String() = Directory.GetFiles(fmDir, strFile)
            For i As Int32 = 0 To Files.Length - 1
                FileName1 = Path.GetFileName(Files(i))
                File.Move(Path.Combine(fmDir, FileName1), Path.Combine(toDir, FileName1))
            Next i
        Catch ex As Exception
            Call ClassLog.OutLog(FileName1 & " could not be moved to " & toDir & " form " & fmDir, ClassLog.LOG_LEVEL.Debug)
            Return False
        End Try

        '何もファイルがない場合、ディレクトリを削除する。
        Dim aryFiles() As String = Directory.GetFiles(fmDir, "*.*")
        ' GetUpperBound(0) is -1 for an empty array, so this means the Bin folder is empty.
        If aryFiles.GetUpperBound(0) < 0 Then
            Try
                Directory.Delete(fmDir)
            Catch ex As Exception
                Call ClassLog.OutLog(fmDir & " could not be deleted.", ClassLog.LOG_LEVEL.Debug)
            End Try
        End If

        aryFiles = Directory.GetFiles(strFrom, "*.*")
        If aryFiles.GetUpperBound(0) < 0 Then
            Try
                Directory.Delete(strFrom)
            Catch ex As Exception
                Call ClassLog.OutLog(strFrom & " could not be deleted.", ClassLog.LOG_LEVEL.Debug)
            End Try
        End If

        Return True
    End Function

    Private Shared Function ReadMikataVB6(ByRef svs As SaveViewSetting, _
                                          ByVal last_file As String, _
                                          ByVal FullFileName As String) As Boolean

        ' User items are read first because the HRP conversion filters modules by those items and
        ' the graph conversion needs their count. Each reader returns True without adding data
        ' when its section's binFile key is False.
        Dim strFile As String = MakeMikataIniStr(last_file, FullFileName)
        Dim strBinFile As String = MakeMikataBinStr(last_file, FullFileName)

        If Not ReadMikataUser(strFile, strBinFile, svs.ItemList) Then Return False
        If Not ReadMikataHRP(strFile, strBinFile, svs.ItemList, svs.PropertyList) Then Return False
        '興味対象はPropertyListのみ。Count以外が保存されているわけではない
        If Not ReadMikataGraph(strFile, strBinFile, svs.GraphSetting, svs.ItemList.Count) Then Return False
        svs.GraphSetting.DivisionPixelX = 0

        Return True
    End Function

    Private Shared Function ReadMikataHRP(ByVal strFile As String, _
                                          ByVal strBinFile As String, _
                                          ByVal itemList As Generic.List(Of SaveMemberID), _
                                          ByRef propertyList As Generic.List(Of SaveModuleProperty)) As Boolean

        Dim stHRP As New TypeMikataHRPInfo()

        ' The same base name gets a different suffix in each reader: .ubin for user items, .hbin
        ' here, .gbin for graphs.
        strBinFile += ".hbin"

        If Not File.Exists(strFile) Then Return False

        Try
            ' A binFile value of False means there is no binary data, which is treated as success
            ' with nothing added. A value that CBool cannot convert returns False.
            If Not CBool(ReadIniFile(strFile, "HRP_INFO", "binFile", "False")) Then Return True
        Catch ex As Exception
            Return False
        End Try
        ' FreeFile supplies an unused file number for the VB file functions. FileClose runs on
        ' both the success and failure paths.
        Dim intFile As Integer = FreeFile()
        If Not File.Exists(strBinFile) Then Return False

        Dim hrpinfo As New TypeMikataHRPInfo()
        Try
            ' The record length is the structure's Len. RecordNumber -1 makes FileGet read from
            ' the current position, here the start of the file.
            FileOpen(intFile, strBinFile, OpenMode.Binary, OpenAccess.Read, , Len(hrpinfo))
            FileGet(intFile, hrpinfo, -1)
            stHRP = hrpinfo
            FileClose(intFile)
        Catch ex As Exception
            FileClose(intFile)
            Return False
        End Try

        Return CnvTypeMikataHRPInfo(propertyList, itemList, stHRP)
    End Function

    Private Shared Function ReadMikataUser(ByVal strFile As String, _
                                           ByVal strBinFile As String, _
                                           ByRef itemList As Generic.List(Of SaveMemberID)) As Boolean

        Dim stUser As New TypeMikataUserItem()

        ' User items read from the .ubin file that shares the base name from MakeMikataBinStr.
        strBinFile += ".ubin"

        If Not File.Exists(strFile) Then Return False

        Try
            ' The binFile key sits in the UserItem section; False returns True and leaves itemList
            ' as it was.
            If Not CBool(ReadIniFile(strFile, "UserItem", "binFile", "False")) Then Return True
        Catch ex As Exception
            Return False
        End Try
        Dim intFile As Integer = FreeFile()
        If Not File.Exists(strBinFile) Then Return False

        Dim Useritem As New TypeMikataUserItem()
        Try
            FileOpen(intFile, strBinFile, OpenMode.Binary, OpenAccess.Read, , Len(Useritem))
            FileGet(intFile, Useritem, -1)
            stUser = Useritem
            FileClose(intFile)
        Catch ex As Exception
            FileClose(intFile)
            Return False
        End Try

        Return CnvTypeMikataUserItem(itemList, stUser)
    End Function

    Private Shared Function ReadMikataGraph(ByVal strFile As String, _
                                            ByVal strBinFile As String, _
                                            ByRef gs As SaveGraphSetting, _
                                            ByVal itemCount As Int32) As Boolean

        Dim stGraph As New TypeMikataGraph()

        ' Graph settings read from the .gbin file with the same base name.
        strBinFile += ".gbin"

        If Not File.Exists(strFile) Then Return False

        Try
            ' Without binary graph data, a default single axis makes the first itemCount channels
            ' visible; for example, itemCount 4 shows channels 0 to 3. With more than 16 items
            ' this default is skipped and gs is left untouched.
            If Not CBool(ReadIniFile(strFile, "GRAPH_SAVE", "binFile", "False")) Then
                If 16 < itemCount Then Return True

                Dim axis As New SaveAxisSetting()
                With axis
                    For i As Int32 = 0 To itemCount - 1
                        .AxisMeasCHVisible(i) = True
                        gs.SeriesVisible(i) = True
                    Next i
                End With
                gs.AxisData.Add(axis)

                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Dim intFile As Integer = FreeFile()
        If Not File.Exists(strBinFile) Then Return False

        Dim Graph As New TypeMikataGraph()
        Try
            FileOpen(intFile, strBinFile, OpenMode.Binary, OpenAccess.Read, , Len(Graph))
            FileGet(intFile, Graph, -1)
            stGraph = Graph
            FileClose(intFile)
        Catch ex As Exception
            FileClose(intFile)
            Return False
        End Try

        Return CnvTypeMikataGraph(gs, stGraph, itemCount)
    End Function

    ''' <summary>
    ''' HRPフルファイル名からフォルダ名を返す
    ''' </summary>
    Private Shared Function GetDataFolderName(ByVal FullFileName As String) As String

        ' Returns the data file path without its extension, for example dir\run.hrm gives dir\run.
        ' An empty string for a missing file makes the derived ini and bin paths bare file names.
        If Not File.Exists(FullFileName) Then Return String.Empty
        Return Path.Combine(Path.GetDirectoryName(FullFileName), Path.GetFileNameWithoutExtension(FullFileName))
    End Function

    Private Shared Function GetPrevIniFile(ByVal FullFileName As String) As String
        Return Path.Combine(GetDataFolderName(FullFileName), "PrevUserSet.ini")
    End Function

    Private Shared Function GetPrevBinFile(ByVal FullFileName As String) As String
        Return Path.Combine(GetDataFolderName(FullFileName), "PrevUserSet")
    End Function

    Private Shared Function MakeMikataIniStr(ByVal s As String, _
                                             ByVal FullFileName As String) As String
        ' An empty s selects PrevUserSet.ini in the data folder. Otherwise s keeps only its base
        ' name and is placed in the ViewTemplate folder under HomePathYen with .ini.
        If s = String.Empty Then
            s = GetPrevIniFile(FullFileName)
        Else
            s = GetViewPathVB6() & Path.GetFileNameWithoutExtension(s) & ".ini"
        End If

        Return s
    End Function
    Private Shared Function MakeMikataBinStr(ByVal s As String, _
                                             ByVal FullFileName As String) As String
        ' Returns a base path without extension; each reader appends its own .ubin, .hbin or .gbin
        ' suffix.
        If s = String.Empty Then
            s = GetPrevBinFile(FullFileName)
        Else
            s = GetViewPathVB6() & "Bin\" & Path.GetFileNameWithoutExtension(s)
        End If

        Return s
    End Function

    Private Shared Function GetViewPathVB6(Optional ByVal Yen As Boolean = True) As String
        ' Uses HomePathYen rather than SettingPathYen, so INI views are read from a different root
        ' than XML views, under the same ViewTemplate folder name.
        Return HomePathYen & SET_SAVE_FOLDER & CStr(IIf(Yen, "\", ""))
    End Function

#End Region
End Class
