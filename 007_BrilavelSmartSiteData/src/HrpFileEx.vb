' Keeps extra information for an .hrp recording as XML files in a folder beside it, named after
' the .hrp file without its extension: a start comment, an end comment and a recording schedule.
' Each Write method fills a serializable object and hands it to ModuleSystem.ObjectSerialize. Each
' Read method deserializes with ModuleSystem.ObjectDeserialize and uses TryCast, so a result of
' any other type comes back as Nothing. End-comment lines are Base64-encoded on write and decoded
' on read, while start-comment lines are stored as given. The schedule is a list of action dates
' that CalcSpanAndIsSuspend walks to give elapsed time, recorded time and pause state, which three
' public wrappers expose.
Option Strict On
Option Explicit On

'******************************************************************************
'ID:2002-001-S024
'概要:.hrpファイルを補足する操作を担うクラス
'
'説明    ：新規作成（．hrpファイルに補足情報を書き込む仕組みが必要に
'******************************************************************************

Public Class ClassHrpFileEx

    '------------------------------------------------------------------------------
    'ID:2002-001-S024
    '名称:WriteStartComment
    '機能:指定した．hrpファイルに対して、開始コメントを書き込む
    '
    '説明    ：指定されたhrpファイルから、
    '        　１．指定したコメント情報を作成する
    '        　２．xmlファイルとして、書き込む
    '       指定するhrpファイルがない場合は何もしない
    '
    '戻り値  ：成否
    '------------------------------------------------------------------------------
    Public Shared Function WriteStartComment(ByVal HrpFile As String, _
                                             ByVal CommentDate As DateTime, _
                                             ByVal Comments As List(Of String)) As Boolean

        Dim Comment As New ClassRecComment
        Dim XMLFile As String = MakeXMLFile(HrpFile, "RecComment.xml")

        '旧形式情報の設定
        Comment.CommentDate = CommentDate
        ' Lines are stored as given, without the Base64 step that WriteEndComment applies, so
        ' ReadStartComment returns them unchanged.
        Comment.Comments = Comments

        Return [Lib].ModuleSystem.ObjectSerialize(XMLFile, Comment, False)

    End Function

    '------------------------------------------------------------------------------
    'ID:2002-001-S024
    '名称:ReadStartComment
    '機能:開始コメントを読み込む
    '
    '説明    ：指定されたhrpファイルから、
    '        　１．xmlファイルとして開始コメント情報を読み込む
    '       指定するhrpファイルがない場合または読み込み失敗の場合はNOTHINGを返す
    '＜パラメータ表＞
    '  名称      入出力         内容
    '  戻り値         o 読み込んだコメント情報
    '------------------------------------------------------------------------------
    Public Shared Function ReadStartComment(ByVal HrpFile As String) As ClassRecComment
        Dim XMLFile As String = MakeXMLFile(HrpFile, "RecComment.xml")

        '旧形式貨情報の読み込み
        Return TryCast([Lib].ModuleSystem.ObjectDeserialize(XMLFile, GetType(ClassRecComment)), _
                       ClassRecComment)


    End Function

    '------------------------------------------------------------------------------
    'ID:2002-001-S024
    '名称:WriteEndComment
    '機能:指定した．hrpファイルに対して、終了コメントを書き込む
    '
    '説明    ：指定されたhrpファイルから、
    '        　１．指定したコメント情報を作成する
    '        　２．xmlファイルとして、書き込む
    '       指定するhrpファイルがない場合は何もしない
    '
    '戻り値  ：成否
    '------------------------------------------------------------------------------
    Public Shared Function WriteEndComment(ByVal HrpFile As String, _
                                           ByVal CommentDate As DateTime, _
                                           ByVal Comments As List(Of String)) As Boolean

        Dim Comment As New ClassRecComment
        Dim XMLFile As String = MakeXMLFile(HrpFile, "EndComment.xml")

        '---- 新コメントの設定
        'コメント日付
        Comment.CommentDate = CommentDate

        'コメントリスト
        If (Comments IsNot Nothing) Then
            ' When Comments is Nothing this block is skipped, and the empty list made by the
            ' ClassRecComment constructor is written instead.
            Dim CommentList As New List(Of String)
            For Each s As String In Comments
                ' Each line is encoded here and ReadEndComment decodes it with FromBase64, so the
                ' two steps must stay paired.
                Dim c As String = [Lib].ModuleString.ToBase64(s)
                CommentList.Add(c)
            Next
            Comment.Comments = CommentList
        End If

        Return [Lib].ModuleSystem.ObjectSerialize(XMLFile, Comment, False)


    End Function

    '------------------------------------------------------------------------------
    'ID:2002-001-S024
    '名称:ReadEndComment
    '機能:終了コメントを読み込む
    '
    '説明    ：指定されたhrpファイルから、
    '        　１．xmlファイルとして終了コメント情報を読み込む
    '       指定するhrpファイルがない場合または読み込み失敗の場合はNOTHINGを返す
    '＜パラメータ表＞
    '  名称      入出力         内容
    '  戻り値         o 読み込んだコメント情報
    '------------------------------------------------------------------------------
    Public Shared Function ReadEndComment(ByVal HrpFile As String) As ClassRecComment
        Dim XMLFile As String = MakeXMLFile(HrpFile, "EndComment.xml")

        '旧形式貨情報の読み込み
        Dim Comment As New ClassRecComment
        ' The object created on the line above is replaced at once by the deserialized one, or by
        ' Nothing.
        Comment = TryCast([Lib].ModuleSystem.ObjectDeserialize(XMLFile, GetType(ClassRecComment)), _
                          ClassRecComment)

        '情報がない。
        If (Comment Is Nothing) Then Return Nothing

        '取得した情報の追加デコード
        If (Comment.Comments IsNot Nothing) Then
            Dim list As New List(Of String)
            For Each s As String In Comment.Comments
                list.Add([Lib].ModuleString.FromBase64(s))
            Next

            ' The decoded lines replace the encoded list in the returned object.
            Comment.Comments = list
        End If

        Return Comment
    End Function

    '------------------------------------------------------------------------------
    'ID:2002-026-S012
    '名称:WriteSchedule
    '機能:指定したmemファイルに対して、開始スケジュール情報を書き込む
    '
    '説明    ：指定されたmemファイルから、
    '        　１．指定したスケジュール情報を作成する
    '        　２．xmlファイルとして、書き込む
    '
    '戻り値  ：成否
    '------------------------------------------------------------------------------
    Public Shared Function WriteSchedule(ByVal HrpFile As String, _
                                         ByVal Completed As Boolean, _
                                         ByVal DateList As List(Of DateTime)) As Boolean

        Dim Sche As New ClassRecSchedule
        Dim XMLFile As String = MakeXMLFile(HrpFile, "Schedule.xml")

        'スケジュール情報の設定
        Sche.Completed = Completed
        ' CalcSpanAndIsSuspend reads this list in ascending order, with entries at even positions
        ' starting recording and entries at odd positions starting pauses.
        Sche.ActionDateList = DateList

        Return [Lib].ModuleSystem.ObjectSerialize(XMLFile, Sche, False)

    End Function

    '------------------------------------------------------------------------------
    'ID:2002-026-S012
    '名称:ReadSchedule
    '機能:スケジュール情報を読み込む
    '
    '説明    ：指定されたmemファイルから、
    '        　１．xmlファイルとしてスケジュール情報を読み込む
    '       指定するmemファイルがない場合または読み込み失敗の場合はNOTHINGを返す
    '＜パラメータ表＞
    '  名称           入出力         内容
    '------------------------------------------------------------------------------
    Public Shared Function ReadSchedule(ByVal HrpFile As String) As ClassRecSchedule

        Dim XMLFile As String = MakeXMLFile(HrpFile, "Schedule.xml")

        'スケジュール情報の読み込み
        Return TryCast([Lib].ModuleSystem.ObjectDeserialize(XMLFile, GetType(ClassRecSchedule)), _
                       ClassRecSchedule)


    End Function

    '------------------------------------------------------------------------------
    'ID:2002-001-S024
    '名称:MakeXMLFile
    '機能:指定されたXMLファイル名を元にフルパスを作成する。
    '
    '説明    ：指定されたhrpファイルから、
    '        　１．指定されたXMLファイル名を結合したフルパスを作成する。
    'パラメータの渡し方 :
    '名称    入出力    内容
    'Ret     out       なし
    '-------------------------------------------------------------------------------
    Private Shared Function MakeXMLFile(ByVal HrpFile As String, _
                                        ByVal xmlName As String) As String
        'ヌル、または空文字の場合は空文字を返す
        If ([Lib].ModuleString.IsNullOrEmpty(HrpFile)) Then
            ' An empty string is returned in place of a path. For a real file, "C:\data\rec01.hrp"
            ' with "Schedule.xml" gives "C:\data\rec01\Schedule.xml".
            Return String.Empty
        End If

        '指定されたデータのデータフォルダフルパスを作成する。
        Return System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(HrpFile), _
               System.IO.Path.GetFileNameWithoutExtension(HrpFile)), xmlName)
    End Function

    ''' <summary>
    ''' 指定した時間において、指定したスケジュール情報の総時間
    ''' (一時停止・記録の合計時間)を取得する
    ''' </summary>
    ''' <param name="d">指定した時間</param>
    ''' <param name="DateList">スケジュール情報</param>
    ''' <returns>総時間</returns>
    ''' <remarks></remarks>
    Public Shared Function CalcTotalSpan(ByVal d As DateTime, _
                                         ByVal DateList As List(Of DateTime), _
                                         ByVal Completed As Boolean) As TimeSpan

        Dim IsSuspend As Boolean
        Dim ExecSpan_UseLess As TimeSpan   '捨てられる
        Dim TotalSpan As TimeSpan

        '総時間・実行時間を算出
        Call CalcSpanAndIsSuspend(d, DateList, Completed, _
                                  TotalSpan, ExecSpan_UseLess, IsSuspend)

        ' Keeps only the elapsed span, which includes pauses and, while Completed is False, the
        ' time since the last stop.
        Return TotalSpan

    End Function

    ''' <summary>
    ''' 指定した時間における、実際にデータレコーディングされた時間を取得する。
    ''' </summary>
    ''' <param name="d">指定時間</param>
    ''' <param name="DateList">スケジュール情報</param>
    ''' <returns>実時間</returns>
    ''' <remarks></remarks>
    Public Shared Function CalcExecSpan(ByVal d As DateTime, _
                                        ByVal DateList As List(Of DateTime), _
                                        ByVal Completed As Boolean) As TimeSpan

        Dim IsSuspend As Boolean
        Dim ExecSpan As TimeSpan
        Dim TotalSpan_UseLess As TimeSpan  '捨てられる


        Call CalcSpanAndIsSuspend(d, DateList, Completed, _
                                  TotalSpan_UseLess, ExecSpan, IsSuspend)

        ' Keeps only the time spent recording, which excludes every pause segment.
        Return ExecSpan


    End Function

    ''' <summary>
    ''' 指定した時間が一時停止中かを算出する
    ''' </summary>
    ''' <param name="d">指定時間</param>
    ''' <param name="DateList">スケジュール情報</param>
    ''' <returns>一時停止ならTrue</returns>
    ''' <remarks></remarks>
    Public Shared Function IsSuspendSpan(ByVal d As DateTime, _
                                         ByVal DateList As List(Of DateTime)) As Boolean

        Dim IsSuspend As Boolean
        Dim ExecSpan_UseLess As TimeSpan   '捨てられる
        Dim TotalSpan_UseLess As TimeSpan  '捨てられる

        ' Completed only affects the total span, so passing False leaves the pause result
        ' unchanged.
        Call CalcSpanAndIsSuspend(d, DateList, False, _
                                  TotalSpan_UseLess, ExecSpan_UseLess, IsSuspend)

        Return IsSuspend

    End Function

    ''' <summary>
    ''' 指定した時間、スケジュール情報の総時間(一時停止含む)
    ''' 実際のデータレコーディングの時間及び、一時停止中かを算出する
    ''' </summary>
    ''' <param name="StdDate">指定された時間</param>
    ''' <param name="DateList">スケジュール情報</param>
    ''' <param name="TotalSpan">総時間(一時停止含む)</param>
    ''' <param name="ExecSpan">実際にデータレコーディングされている時間</param>
    ''' <param name="IsSuspend">一時停止中か</param>
    ''' <remarks></remarks>
    Private Shared Sub CalcSpanAndIsSuspend(ByVal StdDate As DateTime, _
                                            ByVal DateList As List(Of DateTime), _
                                            ByVal Completed As Boolean, _
                                            ByRef TotalSpan As TimeSpan, _
                                            ByRef ExecSpan As TimeSpan, _
                                            ByRef IsSuspend As Boolean)
        ' These zero values are what the three early exits below return: no list, an empty list,
        ' or StdDate earlier than the first entry.
        TotalSpan = TimeSpan.Zero
        ExecSpan = TimeSpan.Zero
        IsSuspend = False   '一時停止ではないとして初期化

        'リスト情報がなければ総時間・実行時間は共にゼロ、一時停止中ではない。
        If (DateList Is Nothing) Then Exit Sub

        'リスト情報の個数が０個の場合も同様
        If (DateList.Count = 0) Then Exit Sub

        '比較日時がリストの一番目の日付より前なら
        '総時間・実行時間は共にゼロ、一時停止中ではない。
        If (StdDate < DateList(0)) Then Exit Sub


        'ミリ秒以下を0にする
        StdDate = New DateTime((StdDate.Ticks \ 10000000) * 10000000)

        ' (Ticks \ 10000000) * 10000000 drops fractions of a second (there are 10,000,000 ticks
        ' per second), so 10:00:05.7 becomes 10:00:05. StdDate was truncated the same way
        ' above, but only after it was compared with the untruncated first entry.
        Dim FromDate As DateTime = New DateTime((DateList(0).Ticks \ 10000000) * 10000000)
        ' ToDate is overwritten at the top of each pass. With a single-entry list the loop is
        ' skipped and only the final step runs, counting everything since that entry as recorded.
        Dim ToDate As DateTime = StdDate
        Dim SpanTime As TimeSpan

        '２番目以降の日付ラインにおいてスケジュール実行されているか調べる
        For i As Integer = 1 To DateList.Count - 1

            'ミリ秒以下を0にする
            ToDate = New DateTime((DateList(i).Ticks \ 10000000) * 10000000)

            '処理の対象が（一時停止区間・記録実行区間を）から終わる区間かを算出する
            'i + 1回目
            '1回目から、２回目の間までの日付は一時停止区間
            '2回目から、３回目の間までの日付は記録実行区間
            '3回目から、４回目の間までの日付は一時停止区間
            '、、、、、
            IsSuspend = ((i And 1) = 0)

            ' Each pass covers the segment from entry i-1 to entry i; odd i is recording and even
            ' i is a pause. When StdDate falls inside the segment or on its end, only the part up
            ' to StdDate is added, IsSuspend keeps that segment's state and the walk stops.
            ' Example: with dates 10:00, 10:10, 10:20 and StdDate 10:15, the first segment adds 10
            ' minutes to both spans, the second adds 5 to the total only, and IsSuspend comes back
            ' True.
            If (StdDate <= ToDate) Then
                '時間を求める
                SpanTime = StdDate - FromDate

                '総時間を足す
                TotalSpan += SpanTime

                '一時停止区間なら
                If (IsSuspend) Then

                    'なにもしない
                    '一時停止中なら実行実間は計算している区間での値が
                    'そのまま利用できる
                    Exit Sub

                Else

                    'スケジュールを実行している区間なら、実行時間を足す
                    ExecSpan += SpanTime

                    'これ以降の計算は不要である。
                    Exit Sub

                End If

            End If

            '時間を求める
            SpanTime = ToDate - FromDate

            '総時間を足す
            TotalSpan += SpanTime

            '３回目以降のスケジュール区間なら
            If Not (IsSuspend) Then

                '実行時間を足す
                ExecSpan += SpanTime

            End If

            '一時停止スケジュールの間だったら
            FromDate = ToDate

        Next

        '比較日時が、最後に記録されているスケジュールの日付より
        '未来なら、そのまま終わる。
        '記録が全て停止されてから、時間が経過しようが総時間は進まない

        'スケジュールが実行されているラインなら
        IsSuspend = ((DateList.Count And 1) = 0)

        ' Reached only when StdDate is past every entry. An odd count means the last entry started
        ' recording, so the time since then counts as both total and recorded. With dates 10:00,
        ' 10:10, 10:20 and StdDate 10:25 the result is a total of 25 minutes, 15 recorded, not
        ' suspended.
        If Not (IsSuspend) Then

            'スケジュール実行される日付、
            '時間を求める
            SpanTime = StdDate - FromDate

            '総時間を足す
            TotalSpan += SpanTime

            'スケジュールが実行されているラインなら、実行時間を足す
            ExecSpan += SpanTime

            'スケジュール実行中なら完了がどうかは無関係に必ず足す
        Else
            ' An even count means the last entry paused or stopped recording. The time since then
            ' is added to the total only while the recording is not completed, so a completed
            ' recording's total stops growing.
            If Completed = False Then
                TotalSpan += StdDate - FromDate
            End If

        End If

    End Sub

End Class

'------------------------------------------------------------------------------
' ファイル名:ClassRecComment.vb
' 機能説明　:旧形式END_CommentをHRPファイルに書き込みするための定義クラス
' ： 新規作成（．hrpファイルに補足情報を書き込む仕組みが必要に
' ID        :2002-001-S024
' 作成日    :2006/08/22
'------------------------------------------------------------------------------
<Serializable()> _
Public Class ClassRecComment
    Public CommentDate As DateTime              'コメントを開始した時間
    Public Comments As List(Of String)          'コメント

    Public Sub New()
        ' New instances start with an empty list; ReadEndComment still checks for Nothing after
        ' deserializing.
        Comments = New List(Of String)
    End Sub
End Class

'------------------------------------------------------------------------------
' ファイル名:ClassRecSchedule
' 機能説明　:レコーディングスケジュールの定義クラス
' ： 新規作成（スケジュール情報をHRPファイルに書き込みするための定義クラス
' ID        :2002-026-S012
' 作成日    :2006/11/07
'------------------------------------------------------------------------------
<Serializable()> _
Public Class ClassRecSchedule

    Public Completed As Boolean 'レコーディングは完了している
    ''' <summary>
    ''' Action dates in the order CalcSpanAndIsSuspend expects: index 0 starts recording, then the
    ''' entries alternate between pause and recording.
    ''' </summary>
    Public ActionDateList As List(Of DateTime)


    Public Sub New()
        '開始、停止などのアクションの日付
        ActionDateList = New List(Of DateTime)
    End Sub
End Class
