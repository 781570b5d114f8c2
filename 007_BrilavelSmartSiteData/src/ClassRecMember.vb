''' <summary>
''' Holds one recorded channel: three integer ID parts, display settings and a link to the
''' IDataReader that owns its data. The ID parts are packed into one Long key, and CompareTo looks
''' at nothing else. A List sorted with the default comparer can therefore be searched by
''' SearchRecMember using a probe object that carries only a key. Settings start with defaults in
''' the constructor and are filled by SetMemberInfo or changed by UpdateSetting and the single-field
''' setters. The value methods first ask the reader to load data for this member and then read
''' _MeasData, so that object must exist when the reader call returns.
''' </summary>
Public NotInheritable Class ClassRecMember
    Implements IComparable(Of ClassRecMember)

    ''' <summary>
    ''' All per-member settings live in this one structure value, so the class itself needs only a
    ''' few fields.
    ''' </summary>
    Private Structure StructRecMemberParam
        Public ID_Upper As Integer
        Public ID_Middle As Integer
        Public ID_Lower As Integer
        ''' <summary>
        ''' Cached key built by MakeMemberIDVal. Every change to an ID part must recompute it, as
        ''' the constructors, SetIDLower and SetIDMiddle do, or sorting and searching stop matching
        ''' the IDs.
        ''' </summary>
        Public MemberIDVal As Long
        Public Interval As Integer
        Public ModuleComment As String
        Public Comment As String
        Public UnitWithoutExp As String
        Public DgtNum As Integer
        Public DgtExpValue As Integer
        Public Attribute As ModuleLib.RecMemberAttribute
        Public ModuleType As Integer
        ''' <summary>
        ''' 0 is treated as "not recorded" by HardwareCHNo, and 0 is also what an omitted optional
        ''' argument gives.
        ''' </summary>
        Public HardwareCH As Integer            'レコード記録時のハードウェアチャンネル番号
        ''' <summary>
        ''' DateTime.MinValue (midnight) when SetMemberInfo is called without a date.
        ''' </summary>
        Public RecStartDate As DateTime         'レコード記録時の記録開始日付
    End Structure

    ''' <summary>
    ''' Is Nothing in probe objects made by the private constructor. ReadFileFullName checks for
    ''' that; the other members use it directly.
    ''' </summary>
    Private Reader As IDataReader
    Private Param As StructRecMemberParam
    Private _Parent As Object
    ''' <summary>
    ''' Replaced by each CreateMeasData call and released by ClearMeasData; read by MeasData and the
    ''' value methods.
    ''' </summary>
    Private _MeasData As ClassMeasCHData
    Private _ReadWithIntegrating As Boolean

    '小計、チャンネルでのモジュール情報に対して、
    '追加情報がある場合は文字列を変更してください。

    'モデル毎に表示するべきモジュール型ナンバーは異なる。
    '本来は種類を毎回調べ直す仕様にするのが好ましいが、
    '現状はメモリ使用量に最も影響する部分なのでそのままとする。
    'また、チャネル情報もモデル名もメモリの使用量に影響する項目の一つである。
    Private Shared Str363x As String() = _
        New String() {"363x", "3636", "3637", "3638", "3639", "3638", "3640", "3645"}

    ''' <summary>
    ''' This table and the ones around it serve ModuleTypeString. Each is indexed by ModuleType
    ''' minus the first number of its range, so its length must match that range: 8 for 1–8, 5 for
    ''' 20–24, 9 for 100–108, 2 for 150–151.
    ''' </summary>
    Private Shared Str367x As String() = _
        New String() {"3670", "3671", "3672", "3673", "3674"}

    Private Shared Str50xx As String() = _
        New String() {"LR5001", "LR5011", "LR5021", "LR5031", "LR5041", "LR5042", _
                      "LR5043", "LR5051", "LR5061"}

    Private Shared Str509x As String() = _
        New String() {"LR5091", "LR5092"}

    ''' <summary>
    ''' Sets the packed key and the "unset" defaults: DgtNum -1, ModuleType -1 (which
    ''' ModuleTypeString turns into an empty string in LR5000 mode) and Attribute Inst. HardwareCH
    ''' and RecStartDate keep the zero values of the structure.
    ''' </summary>
    Public Sub New(ByVal aReader As IDataReader, _
                   ByVal aParent As Object, _
                   ByVal aID_Upper As Integer, _
                   ByVal aID_Middle As Integer, _
                   ByVal aID_Lower As Integer)

        Me.Reader = aReader
        Me._Parent = aParent

        Param.ID_Upper = aID_Upper
        Param.ID_Middle = aID_Middle
        Param.ID_Lower = aID_Lower
        Param.MemberIDVal = MakeMemberIDVal(Param.ID_Upper, _
                                            Param.ID_Middle, _
                                            Param.ID_Lower)
        Param.Interval = 0
        Param.ModuleComment = ""
        Param.Comment = ""
        Param.UnitWithoutExp = ""
        Param.DgtNum = -1
        Param.DgtExpValue = 0
        Param.Attribute = ModuleLib.RecMemberAttribute.Inst
        Param.ModuleType = -1

    End Sub

    ''' <summary>
    ''' Places Upper at bit 32 and above, Middle in bits 16–31 and Lower in bits 0–15. For 1, 2, 3
    ''' the key is 4294967296 + 131072 + 3 = 4295098371. Keys order by Upper, then Middle, then
    ''' Lower only while Middle and Lower stay within 0–65535, since neither is masked.
    ''' </summary>
    Private Function MakeMemberIDVal( _
                       ByVal Upper As Integer, _
                       ByVal Middle As Integer, _
                       ByVal Lower As Integer) As Long

        Return (CLng(Upper) << 32) Or (CLng(Middle) << 16) Or (Lower)

    End Function

    ''' <summary>
    ''' Takes the attribute as text. ToRecMemberAttribute matches "AVE", "MAX", "MIN", "INST",
    ''' "INTEG" and "LOGIC" exactly and turns any other string into Inst. An omitted HardwareCH
    ''' becomes 0 and an omitted RecStartDate becomes DateTime.MinValue, and HardwareCHNo and
    ''' RecStartDate report those as not recorded.
    ''' </summary>
    Public Sub SetMemberInfo( _
                       ByVal aInterval As Integer, _
                       ByVal aModuleComment As String, _
                       ByVal aComment As String, _
                       ByVal UnitWithoutExp As String, _
                       ByVal aDgtNum As Integer, _
                       ByVal aDgtExpValue As Integer, _
                       ByVal Attr As String, _
                       Optional ByVal aModuleType As Integer = -1, _
                       Optional ByVal HardwareCH As Integer = Nothing, _
                       Optional ByVal RecStartDate As DateTime = Nothing)

        With Param
            .Interval = aInterval
            .ModuleComment = aModuleComment
            .Comment = aComment
            .DgtNum = aDgtNum
            .DgtExpValue = aDgtExpValue
            .UnitWithoutExp = UnitWithoutExp
            .Attribute = ModuleLib.ToRecMemberAttribute(Attr)
            .ModuleType = aModuleType
            .HardwareCH = HardwareCH
            .RecStartDate = RecStartDate
        End With

    End Sub

    ''' <summary>
    ''' Same as the string overload, but stores the attribute as given, so values such as Option or
    ''' Calculation are kept.
    ''' </summary>
    Public Sub SetMemberInfo( _
                       ByVal aInterval As Integer, _
                       ByVal aModuleComment As String, _
                       ByVal aComment As String, _
                       ByVal UnitWithoutExp As String, _
                       ByVal aDgtNum As Integer, _
                       ByVal aDgtExpValue As Integer, _
                       ByVal Attr As ModuleLib.RecMemberAttribute, _
                       Optional ByVal aModuleType As Integer = -1, _
                       Optional ByVal HardwareCH As Integer = Nothing, _
                       Optional ByVal RecStartDate As DateTime = Nothing)

        With Param
            .Interval = aInterval
            .ModuleComment = aModuleComment
            .Comment = aComment
            .DgtNum = aDgtNum
            .DgtExpValue = aDgtExpValue
            .UnitWithoutExp = UnitWithoutExp
            .Attribute = Attr
            .ModuleType = aModuleType
            .HardwareCH = HardwareCH
            .RecStartDate = RecStartDate
        End With

    End Sub


    ''' <summary>
    ''' Changing the key does not move this object within any list. A sorted list holding it must be
    ''' sorted again before SearchRecMember is used on it.
    ''' </summary>
    Public Sub SetIDLower(ByVal ID_Lower As Integer)
        Param.ID_Lower = ID_Lower
        Param.MemberIDVal = MakeMemberIDVal(Param.ID_Upper, _
                                            Param.ID_Middle, _
                                            Param.ID_Lower)
    End Sub

    ''' <summary>
    ''' Same rule as SetIDLower; there is no setter for ID_Upper.
    ''' </summary>
    Public Sub SetIDMiddle(ByVal ID_Middle As Integer)
        Param.ID_Middle = ID_Middle
        Param.MemberIDVal = MakeMemberIDVal(Param.ID_Upper, _
                                            Param.ID_Middle, _
                                            Param.ID_Lower)
    End Sub

    Public Sub SetRecStartDate(ByVal d As DateTime)
        Param.RecStartDate = d
    End Sub

    Public Sub SetComment(ByVal NewComment As String)
        Param.Comment = NewComment
    End Sub

    ''' <summary>
    ''' Changes only the display fields; Interval, unit, attribute, module type and the IDs stay as
    ''' they were.
    ''' </summary>
    Public Sub UpdateSetting( _
               ByVal aModuleComment As String, _
               ByVal aComment As String, _
               ByVal aDgtNum As Integer, _
               ByVal aDgtExpValue As Integer)

        With Param
            .ModuleComment = aModuleComment
            .Comment = aComment
            .DgtNum = aDgtNum
            .DgtExpValue = aDgtExpValue
        End With

    End Sub

    ''' <summary>
    ''' Builds a new measurement object for this member, passing the reader's ReadForDisplay value
    ''' as it is at this moment. The object is kept in _MeasData as well as returned.
    ''' </summary>
    Public Function CreateMeasData(ByVal CHIndex As Integer) As ClassMeasCHData

        _MeasData = New ClassMeasCHData(Me, Reader.ReadForDisplay, CHIndex)

        Return _MeasData

    End Function

    Public Sub CreateMeasData()

        ' Same as the overload above, with -1 passed in place of a channel index.
        _MeasData = New ClassMeasCHData(Me, Reader.ReadForDisplay, -1)

    End Sub

    ''' <summary>
    ''' From here on MeasData returns Nothing until CreateMeasData runs again.
    ''' </summary>
    Public Sub ClearMeasData()
        If _MeasData IsNot Nothing Then
            _MeasData = Nothing
        End If
    End Sub

    Public ReadOnly Property Parent() As Object
        Get
            Return Me._Parent
        End Get
    End Property

    Public ReadOnly Property ModelComment() As String
        Get
            Return Param.ModuleComment
        End Get
    End Property

    Public ReadOnly Property ModuleType() As Integer
        Get
            Return Param.ModuleType
        End Get
    End Property

    'レコード記録間隔(秒)
    Public Property Interval() As Integer
        Get
            Return Param.Interval
        End Get
        Set(ByVal value As Integer)
            Param.Interval = value
        End Set
    End Property

    Public ReadOnly Property Comment() As String
        Get
            Return Param.Comment
        End Get
    End Property

    Public ReadOnly Property SerialNo() As String
        Get
            ' Zero-padded to nine digits: ID_Upper 12345 gives "000012345".
            Return Param.ID_Upper.ToString("000000000")
        End Get
    End Property

    '読み込まれたHrpファイルに記録されているレコーダ機ハードウェアCH番号を返す。
    '(旧Hrpファイルのため記録されていない場合は""を返す)
    Public ReadOnly Property HardwareCHNo() As String
        Get
            ' For an Integer, Nothing is 0, so a recorded channel 0 also yields an empty string.
            If Param.HardwareCH = Nothing Then
                Return String.Empty
            End If
            Return Param.HardwareCH.ToString()
        End Get
    End Property

    '読み込まれたHrpファイルに記録されている記録開始日付を返す。
    '対象機器と記録開始日付は常に一対一で適合する。
    '(旧Hrpファイルでは記録開始日付情報がないため0時0分0秒の日付を返す)
    Public ReadOnly Property RecStartDate() As DateTime
        Get
            Return Param.RecStartDate
        End Get
    End Property


    ''' <summary>
    ''' This is the text form the string overload of SearchRecMember parses. LR5000 mode pads to 10,
    ''' 5 and 4 digits, otherwise to 2 digits each: IDs 1, 2, 3 give "0000000001-00002-0003" or
    ''' "01-02-03". Values wider than the padding are printed in full.
    ''' </summary>
    Public ReadOnly Property MemberID() As String
        Get
            If [Lib].Module9768Option.IsAppForLR5000() Then
                Return String.Format("{0}-{1}-{2}", _
                                      Param.ID_Upper.ToString("0000000000"), _
                                      Param.ID_Middle.ToString("00000"), _
                                      Param.ID_Lower.ToString("0000"))
            Else
                Return String.Format("{0}-{1}-{2}", _
                                      Param.ID_Upper.ToString("00"), _
                                      Param.ID_Middle.ToString("00"), _
                                      Param.ID_Lower.ToString("00"))
            End If
        End Get
    End Property

    Public ReadOnly Property MemberIDValue() As Long
        Get
            Return Param.MemberIDVal
        End Get
    End Property

    Public ReadOnly Property ID_Upper() As Integer
        Get
            Return Param.ID_Upper
        End Get
    End Property

    Public ReadOnly Property ID_Middle() As Integer
        Get
            Return Param.ID_Middle
        End Get
    End Property

    Public ReadOnly Property ID_Lower() As Integer
        Get
            Return Param.ID_Lower
        End Get
    End Property

    Public ReadOnly Property Attribute() As ModuleLib.RecMemberAttribute
        Get
            Return Param.Attribute
        End Get
    End Property

    Public ReadOnly Property AttributeString() As String
        Get
            Return ModuleLib.AttributeDispString(Param.Attribute)
        End Get
    End Property

    Public ReadOnly Property UnitWithoutExp() As String
        Get
            Return Param.UnitWithoutExp
        End Get
    End Property

    Public ReadOnly Property Unit() As String
        Get
            Return [Lib].ModuleValue.ToExpString(Me.DgtExpValue) & Me.UnitWithoutExp
        End Get
    End Property

    '表示する小数点以下桁数
    Public ReadOnly Property DgtNum() As Integer
        Get
            Return Param.DgtNum
        End Get
    End Property

    '表示する指数
    Public ReadOnly Property DgtExpValue() As Integer
        Get
            Return Param.DgtExpValue
        End Get
    End Property

    'チャンネルの付加情報
    '主にバックグラウンド測定値計算時の集計処理で使用する
    Public ReadOnly Property MeasData() As ClassMeasCHData
        Get
            Return _MeasData
        End Get
    End Property

    Public ReadOnly Property ReadFileFullName() As String
        Get
            If (Reader Is Nothing) Then Return String.Empty
            Return Reader.ReadFileFullName
        End Get
    End Property

    ''' <summary>
    ''' Subtracts the keys as Long and clamps the result into Integer range. Keys that differ in
    ''' ID_Upper differ by at least 4294967296, which clamps to Integer.MaxValue. Only the sign
    ''' matters to List.Sort and BinarySearch, and other must not be Nothing.
    ''' </summary>
    Public Function CompareTo(ByVal other As ClassRecMember) As Integer _
                              Implements IComparable(Of ClassRecMember).CompareTo


        Dim res As Long = Me.Param.MemberIDVal - other.Param.MemberIDVal

        If (res > Integer.MaxValue) Then
            res = Integer.MaxValue
        ElseIf (res < -(Integer.MaxValue)) Then
            res = -(Integer.MaxValue)
        End If

        Return CInt(res)

    End Function

    ''' <summary>
    ''' Probe for BinarySearch: only MemberIDVal is set, so the object is fit for comparison and
    ''' nothing else.
    ''' </summary>
    Private Sub New(ByVal Upper As Integer, _
                    ByVal Middle As Integer, _
                    ByVal Lower As Integer)

        Param.MemberIDVal = MakeMemberIDVal(Upper, Middle, Lower)

    End Sub

    ''' <summary>
    ''' The list must already be sorted ascending by key, for example with List.Sort using this
    ''' class's CompareTo; otherwise BinarySearch can miss a member that is present. A negative
    ''' index means no match, and with duplicate keys any one of them may be returned.
    ''' </summary>
    Public Shared Function SearchRecMember( _
                        ByVal SearchList As List(Of ClassRecMember), _
                        ByVal ID_Upper As Integer, _
                        ByVal ID_Middle As Integer, _
                        ByVal ID_Lower As Integer) As ClassRecMember

        If SearchList Is Nothing Then Return Nothing

        '上位/中位/下位をまとめて検索
        Dim m As New ClassRecMember(ID_Upper, _
                                    ID_Middle, _
                                    ID_Lower)

        Dim i As Integer = SearchList.BinarySearch(m)

        If (i < 0) Then
            'みつからない
            Return Nothing
        Else
            '見つかりました。
            Return SearchList(i)
        End If

    End Function

    Public Shared Function SearchRecMember( _
                        ByVal SearchList As List(Of ClassRecMember), _
                        ByVal MemberID As String) As ClassRecMember

        ' Expects exactly three parts, as MemberID produces. Leading zeros do not matter, so both
        ' the LR5000 and the short forms parse. A missing or extra dash returns Nothing, and so
        ' does a part that CInt cannot turn into an Integer.
        Dim s As String() = Split(MemberID, "-")

        If s.Length <> 3 Then Return Nothing

        Dim ID_Upper As Integer
        Dim ID_Middle As Integer
        Dim ID_Lower As Integer

        Try
            ID_Upper = CInt(s(0))
            ID_Middle = CInt(s(1))
            ID_Lower = CInt(s(2))

        Catch ex As Exception
            Return Nothing

        End Try

        Return SearchRecMember(SearchList, ID_Upper, ID_Middle, ID_Lower)

    End Function

    ''' <summary>
    ''' The reader only offers date queries over a list, so this member is wrapped in a one-element
    ''' list. The smallest newest date of a single member is its own newest date.
    ''' </summary>
    Public Function GetNewestDate() As DateTime

        Dim Dummy As New List(Of ClassRecMember)

        Dummy.Add(Me)
        Return Reader.GetSmallestNewDate(Dummy)

    End Function

    Public Sub ReadData(ByVal d As DateTime)
        Reader.ReadData(Me, d)
    End Sub

    ''' <summary>
    ''' Loads data for d through the reader, then reads the value with ClassMeasCHData's default
    ''' property indexed by that date.
    ''' </summary>
    Public Function GetMeasValue(ByVal d As DateTime) As Single

        Reader.ReadData(Me, d)


        'リストで渡すのも煩雑なので、
        'ここで、この機器の計測データにたする指定時刻のデータを返す。
        Return _MeasData(d)

    End Function

    ''' <summary>
    ''' Loads the span, then takes the index GetIndexSameOrMore gives for FromTime. That sample is
    ''' accepted only if the index is non-negative and the sample is not later than ToTime;
    ''' otherwise the result is NaN.
    ''' </summary>
    Public Function GetFirstMeasValueInTimeSpan( _
                      ByVal FromTime As DateTime, _
                      ByVal ToTime As DateTime) As Single

        Reader.ReadData(Me, FromTime, ToTime)

        Dim i As Integer = _MeasData.GetIndexSameOrMore(FromTime)

        If (i >= 0) AndAlso _
           (_MeasData.CHMeasData(i).MeasDate <= ToTime) Then
            Return _MeasData.CHMeasData(i).Value
        Else

            Return Single.NaN
        End If

    End Function

    ''' <summary>
    ''' Mirror of the method above: the index from GetIndexLessOrSame for ToTime counts only if it
    ''' is non-negative and its sample is not earlier than FromTime; otherwise the result is NaN.
    ''' </summary>
    Public Function GetLastMeasValueInTimeSpan( _
                    ByVal FromTime As DateTime, _
                    ByVal ToTime As DateTime) As Single

        Reader.ReadData(Me, FromTime, ToTime)

        Dim i As Integer = _MeasData.GetIndexLessOrSame(ToTime)

        If (i >= 0) AndAlso _
           (FromTime <= _MeasData.CHMeasData(i).MeasDate) Then
            Return _MeasData.CHMeasData(i).Value
        Else

            Return Single.NaN
        End If

    End Function

    Public Function GetMeasCalcData(ByVal a As DateTime, ByVal b As DateTime) As ClassMeasCHData.StructCalcData

        ' GetCalcData summarises over the same bounds that were just loaded.
        Reader.ReadData(Me, a, b)
        Return _MeasData.GetCalcData(a, b)

    End Function

    Public Function GetReader() As IDataReader
        Return Reader
    End Function

    ''' <summary>
    ''' Outside LR5000 mode every member reports "2300". In LR5000 mode the number picks a table
    ''' entry: 3 gives Str363x(2) = "3637", 102 gives "LR5021" and 151 gives "LR5092". 90 and 3169
    ''' have fixed text, and any other number, including the default -1, gives an empty string.
    ''' </summary>
    Public ReadOnly Property ModuleTypeString() As String
        Get

            If [Lib].Module9768Option.IsAppForLR5000() = False Then

                Return "2300"

            Else

                Select Case ModuleType
                    Case 1 To 8
                        Return Str363x(ModuleType - 1)

                    Case 20 To 24
                        Return Str367x(ModuleType - 20)

                    Case 90
                        Return "3635-5x"

                    Case 100 To 108
                        Return Str50xx(ModuleType - 100)

                    Case 150 To 151
                        Return Str509x(ModuleType - 150)

                    Case 3169
                        Return "3169"

                    Case Else
                        Return String.Empty
                End Select

            End If

        End Get

    End Property

    ''' <summary>
    ''' True for exactly the two ranges that ModuleTypeString maps through Str50xx and Str509x.
    ''' </summary>
    Public Shared Function IsModuleTypeLR5000(ByVal ModuleType As Integer) As Boolean

        Select Case ModuleType
            Case 100 To 108
                Return True

            Case 150 To 151
                Return True

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Only stored here; nothing in this class reads it.
    ''' </summary>
    Public Property ReadWithIntegrating() As Boolean
        Get
            Return _ReadWithIntegrating
        End Get
        Set(ByVal value As Boolean)
            _ReadWithIntegrating = value
        End Set
    End Property

End Class
