''' <summary>中間IdataReader実装クラス</summary>
''' <remarks>共通メンバーを実装する</remarks>
Public MustInherit Class ClassDataReader
    Implements IDataReader
    Public Event EventReading As IDataReader.EventReadingEventHandler Implements IDataReader.EventReading
    ''' <summary>
    ''' Derived readers cannot raise the base class's EventReading themselves, so they report
    ''' progress through this method. It raises the event with this reader as sender and passes the
    ''' current and total counts through.
    ''' </summary>
    Protected Sub RaiseEvent_EventReading(NowReadCount As Integer, TotalReadCount As Integer)
        RaiseEvent EventReading(Me, NowReadCount, TotalReadCount)
    End Sub


    Public MustOverride Function CreateMember() As Integer Implements IDataReader.CreateMember
    Public MustOverride Function GetAllMember() As System.Collections.Generic.List(Of Brilavel.SmartSite.Data.ClassRecMember) Implements IDataReader.GetAllMember
    Protected MustOverride Sub ReadMemberInfo_(MemberList As List(Of ClassRecMember))
    ''' <summary>
    ''' This public entry point only forwards to the abstract ReadMemberInfo_ that each derived
    ''' reader supplies. The Dummy argument is accepted but never read.
    ''' </summary>
    Public Sub ReadMemberInfo(MemberList As List(Of ClassRecMember), Optional Dummy As Boolean = True) Implements IDataReader.ReadMemberInfo
        ReadMemberInfo_(MemberList)
    End Sub

    Public MustOverride Sub RefreshDateInfo() Implements IDataReader.RefreshDateInfo
    Public MustOverride Sub ClearData() Implements IDataReader.ClearData
    Public MustOverride Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date) Implements IDataReader.ReadData
    Public MustOverride Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date) Implements IDataReader.ReadData
    Public MustOverride Sub ReadData(ByVal MemberList As System.Collections.Generic.List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date) Implements IDataReader.ReadData
    Public MustOverride ReadOnly Property ReadFileFullName() As String Implements IDataReader.ReadFileFullName
    Public MustOverride ReadOnly Property OldestDate() As Date Implements IDataReader.OldestDate
    Public MustOverride ReadOnly Property NewestDate() As Date Implements IDataReader.NewestDate

    Public MustOverride Function GetSmallestOldDate(MemberList As List(Of ClassRecMember)) As Date Implements IDataReader.GetSmallestOldDate
    Public MustOverride Function GetBiggestNewDate(MemberList As List(Of ClassRecMember)) As Date Implements IDataReader.GetBiggestNewDate
    Public MustOverride Function GetSmallestNewDate(MemberList As List(Of ClassRecMember)) As Date Implements IDataReader.GetSmallestNewDate


    Public Property MaxReadCount() As Integer Implements IDataReader.MaxReadCount
        Get
            Return _MaxReadCount
        End Get
        Set(Value As Integer)
            _MaxReadCount = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to Integer.MaxValue. This class only stores the limit, so applying any cap on
    ''' reading is up to the derived readers.
    ''' </summary>
    Private _MaxReadCount As Integer = Integer.MaxValue
    ''' <summary>
    ''' Derived readers set this flag, and GetLastReadError returns its current value unchanged.
    ''' </summary>
    Protected LastReadError As Boolean
    Public Function GetLastReadError() As Boolean Implements IDataReader.GetLastReadError
        Return LastReadError
    End Function
    Public Property ReadMode() As IDataReader.idrReadMode Implements IDataReader.ReadMode
        Get
            Return _ReadMode
        End Get
        Set(ByVal value As IDataReader.idrReadMode)
            _ReadMode = value
        End Set
    End Property
    ''' <summary>
    ''' New readers start in The0HourIsToday mode until a caller sets ReadMode.
    ''' </summary>
    Private _ReadMode As IDataReader.idrReadMode = IDataReader.idrReadMode.The0HourIsToday
    Public Overridable Property ReadForDisplay() As Boolean Implements IDataReader.ReadForDisplay
        Get
            Return _ReadForDisplay
        End Get
        Set(value As Boolean)
            _ReadForDisplay = value
        End Set
    End Property
    Private _ReadForDisplay As Boolean
    ''' <summary>
    ''' Readers without alarm data inherit this default, which returns a new empty list rather than
    ''' Nothing.
    ''' </summary>
    Public Overridable Function GetAlarmList(MemberList As List(Of ClassRecMember)) As List(Of ClassAlarmData) Implements IDataReader.GetAlarmList
        Return New List(Of ClassAlarmData)
    End Function

    ''' <summary>モジュール数を返す(refモジュール用)</summary>
    ''' <param name="Count">それぞれのモジュールが提供する指示値数を返す</param>
    Public Sub GetModuleProperty(ByVal ID_Upper As Integer, ByVal ID_Middle As Integer, ByRef Count As Integer) Implements IDataReader.GetModuleProperty
        ' Counts this reader's members whose ID_Upper and ID_Middle both match the arguments. For
        ' members with IDs (1,2), (1,2) and (1,3), asking for 1 and 2 gives Count = 2.
        Count = 0
        For Each member In Me.GetAllMember
            If ID_Upper = member.ID_Upper AndAlso ID_Middle = member.ID_Middle Then
                Count = Count + 1
            End If
        Next

    End Sub

    ''' <summary>Displayの設定ファイル処理中に呼ばれる。複数のデータリーダ間でIDが重複していると保存や参照時に問題が生じるため。</summary>
    ''' <param name="ReaderList">複数のデータリーダ</param>
    Public Sub CheckAndCorrectDuplicateID(ReaderList As List(Of IDataReader)) Implements IDataReader.CheckAndCorrectDuplicateID
        ' Returns at once, leaving every ID unchanged, when no list or an empty list is given.
        If ReaderList Is Nothing Then Exit Sub
        If ReaderList.Count = 0 Then Exit Sub
        ' The member list is fetched once, and renumbering is applied through SetIDMiddle on the
        ' records in this list.
        Dim mlist As List(Of ClassRecMember) = Me.GetAllMember
        Do ' ２台以上のHIOKIでID_Uppperの交換のためループを繰り返し見る
            For Each reader As IDataReader In ReaderList
                For Each dmember As ClassRecMember In reader.GetAllMember
                    Dim upper As Integer = dmember.ID_Upper
                    Dim middle As Integer = dmember.ID_Middle
                    For Each MyMember As ClassRecMember In mlist
                        If MyMember.ID_Upper = upper AndAlso MyMember.ID_Middle = middle Then '自分が同じIDを持っていた
                            For Each record As ClassRecMember In mlist
                                If record.ID_Upper = upper AndAlso record.ID_Middle = middle Then
                                    ' Every member of this reader that holds the clashing pair has
                                    ' 1000 added to its ID_Middle. For example, (3,5) becomes
                                    ' (3,1005). If another reader also holds (3,1005), the next
                                    ' pass moves it on to (3,2005).
                                    record.SetIDMiddle(middle + 1000)
                                End If
                            Next
                            ' The jump lands just before Loop, so the Do restarts the whole scan
                            ' from the first reader using the changed IDs.
                            GoTo NEXT_1
                        End If
                    Next
                Next
            Next
            ' Reached only after a full pass over every reader's members finds no ID pair shared
            ' with this reader.
            Exit Do
NEXT_1:
        Loop
    End Sub
End Class
