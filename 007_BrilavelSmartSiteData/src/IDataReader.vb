'IDataReaderの定義

Public Interface IDataReader

    Enum idrReadMode As Integer
        The0HourIsPrevDay = 0
        The0HourIsToday = 1
        ''' <summary>
        ''' Another name for The0HourIsToday (value 1), so the enum holds only two distinct values.
        ''' </summary>
        StartAtSecond0 = The0HourIsToday
    End Enum

    Property ReadMode() As idrReadMode
    ''' <summary>
    ''' ClassRecMember.CreateMeasData reads this when it builds a member's measurement object and
    ''' passes the value on.
    ''' </summary>
    Property ReadForDisplay() As Boolean

    Event EventReading(ByVal sender As Object, _
                       ByVal NowReadCount As Integer, _
                       ByVal TotalReadCount As Integer)

    Function CreateMember() As Integer
    Function GetAllMember() As List(Of ClassRecMember)

    Sub ReadMemberInfo(ByVal MemberList As List(Of ClassRecMember), _
                       Optional ByVal Dummy As Boolean = True)    'Optional: Dummyは無効値

    ''' <summary>
    ''' ClassRecMember reads its MeasData straight after these calls, so an implementation must
    ''' leave that member's measurement object in place, covering the requested dates, when the call
    ''' returns.
    ''' </summary>
    Sub ReadData(ByVal Member As ClassRecMember, _
                 ByVal ReadDate As DateTime)

    Sub ReadData(ByVal Member As ClassRecMember, _
                 ByVal StartDate As DateTime, _
                 ByVal StopDate As DateTime)

    Sub ReadData(ByVal MemberList As List(Of ClassRecMember), _
                ByVal StartDate As DateTime, _
                ByVal StopDate As DateTime)

    Sub ClearData()

    ReadOnly Property ReadFileFullName() As String

    Sub RefreshDateInfo()
    Function GetLastReadError() As Boolean
    Property MaxReadCount() As Integer

    ReadOnly Property OldestDate() As DateTime
    ReadOnly Property NewestDate() As DateTime
    ''' <summary>
    ''' ClassRecMember.GetNewestDate calls this with a list holding only itself to get that member's
    ''' newest date.
    ''' </summary>
    Function GetSmallestNewDate(ByVal MemberList As List(Of ClassRecMember)) As DateTime
    Function GetBiggestNewDate(ByVal MemberList As List(Of ClassRecMember)) As DateTime
    Function GetSmallestOldDate(ByVal MemberList As List(Of ClassRecMember)) As DateTime

    Function GetAlarmList(ByVal MemberList As List(Of ClassRecMember)) As List(Of ClassAlarmData)

    Sub GetModuleProperty(ByVal ID_Upper As Integer, _
                ByVal ID_Middle As Integer, _
                ByRef Count As Integer)

    '------------------------------------------------------------------------------
    'ID:2002-033-S010
    '名称:CheckAndCorrectDuplicateID
    '機能:ReaderListで登録されている機器IDにおいて、同じ番号を持つ機器があればその番号を修正する
    '
    '説明    ：
    'データレコーダモード + FlashMemoryの組み合わせ、データモード + LANの組み合わせでは
    '同じ機器IDを持つ機器を登録できるようにする。
    '  ただし、レコーダモードでFlashMemory + LANの組み合わせだけは同じ機器IDを持つ機器を登録できない現状とする。
    '  （同時記録の都合上、データサーチャー機能とレコーダ機能で共通の登録方法にするため）

    'パラメータの渡し方 :
    '名称        入出力     内容
    '------------------------------------------------------------------------------
    Sub CheckAndCorrectDuplicateID(ByVal ReaderList As List(Of IDataReader))

End Interface

Public Interface IMovingAverage
    Function CreateMovingAverageMember(ByVal Source As ClassRecMember, _
                                       ByVal AveMinute As Integer, _
                                       ByVal DateList As List(Of DateTime)) As ClassRecMember
End Interface
