' Reads a recorder's data folder of binary day files and alarm files and turns them into members,
' plot data and alarm lists for the ClassDataReader interface. CreateMember must run first: it
' builds ModuleList from SET\master.ini, adds an optional demand module from SET\demand.bin, and
' gives each module one ClassRecMember per recorded item. Before each module is read,
' ReadMemberInfo reloads that module's ini settings. Through the module's SET .bin and .set files
' it also ties each recorded item to a monitor index, which later joins alarm records to member
' settings. ReadData walks the requested days module by module, parses each day file's 96-byte
' header with Class2354BinFile, hands the records to one of three readers chosen by block class
' ID, and merges that day's alarm file into the module's sorted AlarmList. ModuleList and each
' module's ReadDateList carry state between calls, and ClearData empties both the read dates and
' the loaded values.
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSite.Lib.ModuleSystem.ClassLog
Imports Brilavel.SmartSite.Lib.ModuleValue
Imports Brilavel.SmartSite.Lib.ModuleString
Imports System
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Linq
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Holds two pieces of state: DataFolder, fixed at construction, and ModuleList, rebuilt by
''' CreateMember. Every date, read and alarm member works through ModuleList, so those members see
''' no modules until CreateMember has run.
''' </summary>
Public Class ClassDataReader2354Bin
    Inherits ClassDataReader
    Implements IMovingAverage

#Region "バイナリファイルの拡張子,現場せっトファイル"

    ''' <summary>
    ''' Root of the recording folder. It stays empty when the constructor gets Nothing or an empty
    ''' string, and IO.Path.Combine then leaves every SET, Alarm and Wave path relative to the
    ''' current directory.
    ''' </summary>
    Private DataFolder As String = String.Empty
    ''' <summary>
    ''' Modules of the folder in sorted order, each owning its MemberList, ReadDateList and
    ''' AlarmList. The initial empty list makes the date properties, ClearData and GetAllMember work
    ''' on nothing before CreateMember.
    ''' </summary>
    Private ModuleList As New List(Of ClassRecModule)

    ''' <summary>
    ''' バイナリータイプのレコーダーデータファイルの拡張子です.
    ''' </summary>
    Private Const BIN_EXTENSION As String = ".bin"

#End Region

#Region "読み込み用パラメータ値"
    ''' <summary>
    ''' 読み取り用計測パラメータ 1P2W結線
    ''' </summary>
    ''' <remarks></remarks>
    Private Const WIRING_1P2W As Integer = 0

    ''' <summary>電圧群インデックス</summary>
    Public Const GROUP_U As Integer = 0
    ''' <summary>電流群インデックス</summary>
    Public Const GROUP_I As Integer = 1
    ''' <summary>有効電力群インデックス</summary>
    Public Const GROUP_P As Integer = 2
    ''' <summary>無効電力群インデックス</summary>
    Public Const GROUP_Q As Integer = 3
    ''' <summary>力率群インデックス</summary>
    Public Const GROUP_PF As Integer = 4
    ''' <summary>周波数群インデックス</summary>
    Public Const GROUP_FREQ As Integer = 5
    ''' <summary>有効電力量群インデックス</summary>
    Public Const GROUP_Wh As Integer = 6

#End Region

    ''' <summary>バイナリーファイルのヘッダーのバイト数</summary>
    Friend Const BIN_HEADER_BYTE As Long = 96

#Region "ブロック クラス ID名の定義"

    ''' <summary>
    ''' モジュール識別 ブロックのクラスID(固定)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MODULE_IDENTITY As Byte = 100

    ''' <summary>
    ''' 日付＋時刻 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_TIME As Byte = 101

    ''' <summary>
    ''' ＋レコード番号,記録項目記録 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_RECORD As Byte = 102

    ''' <summary>
    ''' ＋低電力電力量設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_LOWPOWER_PARAMETER As Byte = 141

    ''' <summary>
    ''' ＋電力量設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_POWER_PARAMETER As Byte = 142

    ''' <summary>
    ''' ＋通信条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_COM_PARAMETER As Byte = 143

    ''' <summary>
    ''' ＋RS-LINK条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_RSLINK_PARAMETER As Byte = 144

    ''' <summary>
    ''' ＋RS-LINK2条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_RSLINK2_PARAMETER As Byte = 153

    ''' <summary>
    ''' ＋電力・回転トルク設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_POWER_XCH_PARAMETER As Byte = 145

    ''' <summary>
    ''' ＋LAN条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_LAN_PARAMETER As Byte = 146

    ''' <summary>
    ''' ＋入出力制御条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_IO_PARAMETER As Byte = 147

    ''' <summary>
    ''' ＋入力条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_IN_PARAMETER As Byte = 148

    ''' <summary>
    ''' ＋出力条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_OUT_PARAMETER As Byte = 149

    ''' <summary>
    ''' ＋メールアドレス ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MAIL_ADDRESS As Byte = 150

    ''' <summary>
    ''' ＋接続先について ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_CONNECTION_MAIL As Byte = 151

    ''' <summary>
    ''' ＋メール条件 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MAIL_INFO As Byte = 152

    ''' <summary>
    ''' ＋モデム条件 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MODEM_PARAMETER As Byte = 154

    ''' <summary>
    ''' ＋LANアラーム条件 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_LAN_ALARM As Byte = 155

    ''' <summary>
    ''' ＋波形条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_WAVE_PARAMETER As Byte = 156

    ''' <summary>
    ''' ＋波形条件設定（チャネル部） ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_WAVE_CH_PARAMETER As Byte = 157

    ''' <summary>
    ''' ＋波形条件設定（エリア部） ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_WAVE_AREA_PARAMETER As Byte = 164

    ''' <summary>
    ''' ＋一般条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MULTI_PARAMETER As Byte = 158

    ''' <summary>
    ''' ＋一般条件設定（チャネル部） ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MULTI_CH_PARAMETER As Byte = 159


    ''' <summary>
    ''' ＋FTP条件設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_FTP_PARAMETER As Byte = 160


    ''' <summary>
    ''' ＋メモリチェックモジュールの状況 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MEMORY_MODULE_STATUS As Byte = 161

    ''' <summary>
    ''' ＋計測値集合 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MEAS_ASSEMBLY As Byte = 171

    ''' <summary>
    ''' ＋共通計測値集合 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_COMMEAS_ASSEMBLY As Byte = 172

    ''' <summary>
    ''' ＋アラーム集合 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_ALARM_ASSEMBLY As Byte = 173

    ''' <summary>
    ''' ＋共通アラーム集合 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_COMALARM_ASSEMBLY As Byte = 174

    ''' <summary>
    ''' ＋メモリ情報 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_MEMORY As Byte = 175

    ''' <summary>
    ''' ＋共通アラームデータ集合(真値) ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_COMALARMDATA_ASSEMBLY As Byte = 176

    ''' <summary>
    ''' ＋RSLINK設定 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_RSLINK As Byte = 197

    ''' <summary>
    ''' ＋バージョンアップデータ ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_VERSIONUP As Byte = 198


    ''' <summary>
    ''' ＋外部指令 ブロックのクラスID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_RS_COMMAND As Byte = 199


#Region "計測記録ブロック ... 2300"

    ''' <summary>
    ''' Class IDs 103 to 114 each have a fixed record layout. ReadData hands all of them to
    ''' ReadBinData23xx, and GetMonitorMemberIndexArray has a monitor-index table for each one.
    ''' </summary>
    Public Const CLASSID_MEAS_2CH_INST As Byte = 103
    Public Const CLASSID_MEAS_2CH_AVE As Byte = 104
    Public Const CLASSID_MEAS_2CH_INSTAVE As Byte = 105

    Public Const CLASSID_MEAS_2W_INST As Byte = 106
    Public Const CLASSID_MEAS_2W_AVE As Byte = 107
    Public Const CLASSID_MEAS_2W_INSTAVE As Byte = 108

    Public Const CLASSID_MEAS_3W_INST As Byte = 109
    Public Const CLASSID_MEAS_3W_AVE As Byte = 110
    Public Const CLASSID_MEAS_3W_INSTAVE As Byte = 111

    Public Const CLASSID_MEAS_4W_INST As Byte = 112
    Public Const CLASSID_MEAS_4W_AVE As Byte = 113
    Public Const CLASSID_MEAS_4W_INSTAVE As Byte = 114

    ''' <summary>
    ''' 2300 : 現在の変数データ　CH数が可変なブロック
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLASSID_VARIABLE_DATA As Byte = 115

    ''' <summary>
    ''' Class 118 (POW_VARIABLE) is the only ID whose monitor indexes are built from the module's
    ''' .set file. Classes 116 and 117 have no table, so their settings keep MonitorIndex at -1.
    ''' </summary>
    Public Const CLASSID_MEAS_POW6CH_INST As Byte = 116
    Public Const CLASSID_MEAS_POW3CH_INST As Byte = 117
    Public Const CLASSID_MEAS_POW_VARIABLE As Byte = 118

    ''' <summary>
    ''' Class 119 records are read by ReadBinDataIO as one 32-bit word of channel states. Class 120
    ''' has no reader of its own and falls to ReadBinData23xx.
    ''' </summary>
    Public Const CLASSID_MEAS_IO8CH_INST As Byte = 119
    Public Const CLASSID_MEAS_DUMMY As Byte = 120

    ''' <summary>
    ''' Wave classes 121 to 123 go to ReadBinData2321, whose records start with two 32-bit
    ''' input/output words before the measured values. None of them has a monitor-index table.
    ''' </summary>
    Public Const CLASSID_MEAS_WAVE_INST As Byte = 121
    Public Const CLASSID_MEAS_WAVE_AVE As Byte = 122
    Public Const CLASSID_MEAS_WAVE_INSTAVE As Byte = 123

    ''' <summary>
    ''' Of the 8CH classes, 124 (MONI) has no monitor-index table and 125 to 127 do. All four are
    ''' read by ReadBinData23xx.
    ''' </summary>
    Public Const CLASSID_MEAS_8CH_MONI As Byte = 124
    Public Const CLASSID_MEAS_8CH_INST As Byte = 125
    Public Const CLASSID_MEAS_8CH_AVE As Byte = 126
    Public Const CLASSID_MEAS_8CH_INSTAVE As Byte = 127

#Region "クラスサイズ"


#Region "2345 : 計測記録:　CH数固定"

    ''' <summary>
    ''' Byte size of one record per class, four bytes per stored value. Dividing by 4 gives the
    ''' length of the matching table in GetMonitorMemberIndexArray, e.g. 2CH_AVE 24 / 4 = 6 entries
    ''' {0,1,0,1,0,1}.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_2CH_INST As Integer = 8
    Public Const CLASSSIZE_MEAS_2CH_AVE As Integer = 24
    Public Const CLASSSIZE_MEAS_2CH_INSTAVE As Integer = 32

    ''' <summary>
    ''' 2W sizes against their tables: 24 / 4 = 6, 64 / 4 = 16 (5 + 5 + 6) and 84 / 4 = 21 (5 + 5 +
    ''' 5 + 6).
    ''' </summary>
    Public Const CLASSSIZE_MEAS_2W_INST As Integer = 24
    Public Const CLASSSIZE_MEAS_2W_AVE As Integer = 64
    Public Const CLASSSIZE_MEAS_2W_INSTAVE As Integer = 84

    ''' <summary>
    ''' 3W sizes against their tables: 32 / 4 = 8, 88 / 4 = 22 (7 + 7 + 8) and 116 / 4 = 29 (7 + 7 +
    ''' 7 + 8).
    ''' </summary>
    Public Const CLASSSIZE_MEAS_3W_INST As Integer = 32
    Public Const CLASSSIZE_MEAS_3W_AVE As Integer = 88
    Public Const CLASSSIZE_MEAS_3W_INSTAVE As Integer = 116

    ''' <summary>
    ''' 4W sizes against their tables: 40 / 4 = 10, 112 / 4 = 28 (9 + 9 + 10) and 148 / 4 = 37 (9 +
    ''' 9 + 9 + 10).
    ''' </summary>
    Public Const CLASSSIZE_MEAS_4W_INST As Integer = 40
    Public Const CLASSSIZE_MEAS_4W_AVE As Integer = 112
    Public Const CLASSSIZE_MEAS_4W_INSTAVE As Integer = 148

#End Region

#Region "2300"

    ''' <summary>
    ''' Zero because variable-data records carry their own length. SearchStopTime2343 reads a 16-bit
    ''' size before each record instead of dividing the file by a fixed size.
    ''' </summary>
    Public Const CLASSSIZE_VARIABLE_DATA As Integer = 0

    Public Const CLASSSIZE_MEAS_POW6CH_INST As Integer = 128
    Public Const CLASSSIZE_MEAS_POW3CH_INST As Integer = 84
    ''' <summary>
    ''' ReadBinData23xx skips the first 4 bytes of each POW_VARIABLE record, so 504 bytes leave (504
    ''' - 4) / 4 = 125 value slots.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_POW_VARIABLE As Integer = 504

    ''' <summary>
    ''' One 32-bit word per record; ReadBinDataIO reads exactly one value each time.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_IO8CH_INST As Integer = 4
    Public Const CLASSSIZE_MEAS_DUMMY As Integer = 4

    Public Const CLASSSIZE_MEAS_WAVE_INST As Integer = 72
    ''' <summary>
    ''' Two 32-bit input/output words plus values. Here that is 72 + 128 = 200 bytes, so
    ''' ReadBinData2321 sees 200 / 4 - 2 = 48 value slots; INST gives 72 / 4 - 2 = 16.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_WAVE_AVE As Integer = CLASSSIZE_MEAS_WAVE_INST + 32 * 4
    ''' <summary>
    ''' 72 + 192 = 264 bytes, i.e. 264 / 4 - 2 = 64 value slots in ReadBinData2321.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_WAVE_INSTAVE As Integer = CLASSSIZE_MEAS_WAVE_INST + 48 * 4

    Public Const CLASSSIZE_MEAS_8CH_MONI As Integer = 36
    Public Const CLASSSIZE_MEAS_8CH_INST As Integer = 32
    ''' <summary>
    ''' 3 x 32 = 96 bytes, matching the 24-entry table for 8CH_AVE.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_8CH_AVE As Integer = CLASSSIZE_MEAS_8CH_INST * 3
    ''' <summary>
    ''' 96 + 32 = 128 bytes, matching the 32-entry table for 8CH_INSTAVE.
    ''' </summary>
    Public Const CLASSSIZE_MEAS_8CH_INSTAVE As Integer = CLASSSIZE_MEAS_8CH_AVE + CLASSSIZE_MEAS_8CH_INST

#End Region

#End Region

#End Region

#End Region

    ''' <summary>計測項目群ごとのメンバーインデックス取得関数</summary>
    Private Shared GetMemberIndexFunc() As DelegateGetMemberIndex = New DelegateGetMemberIndex() { _
        AddressOf GetMemberIndex_U, _
        AddressOf GetMemberIndex_I, _
        AddressOf GetMemberIndex_P, _
        AddressOf GetMemberIndex_Q, _
        AddressOf GetMemberIndex_PF, _
        AddressOf GetMemberIndex_FREQ, _
        AddressOf GetMemberIndex_Wh}

    ''' <summary>
    ''' Each function maps a wiring code to the monitor indexes of one measurement group. The
    ''' GetMemberIndexFunc array above must stay in GROUP_U..GROUP_Wh order because GetMemberIndex
    ''' indexes it by group value.
    ''' </summary>
    Private Delegate Function DelegateGetMemberIndex(ByVal Wiring As Integer) As Integer()

    ''' <summary>
    ''' A null or empty name leaves DataFolder empty. ReadMode becomes The0HourIsPrevDay, which
    ''' makes ReadData load one day past the range and lets IsGetData treat a 00:00 record as
    ''' belonging to the previous day.
    ''' </summary>
    Public Sub New(ByVal aFileName As String)

        If aFileName IsNot Nothing AndAlso aFileName <> String.Empty Then
            DataFolder = aFileName
        End If
        ReadMode = IDataReader.idrReadMode.The0HourIsPrevDay

    End Sub

#Region "メンバー作成"

    ''' <summary>
    ''' 記録フォルダーのモジュール情報から記録メンバーを作成します.
    ''' </summary>
    ''' <returns>作成したメンバー数</returns>
    ''' <remarks></remarks>
    Public Overrides Function CreateMember() As Integer

        Dim Count As Integer = 0
        Dim ErrMsg As String = String.Empty

        ' ModuleList takes the returned list before the error check, so after an error it can hold
        ' modules whose MemberList was never built.
        ModuleList = CreateModule(DataFolder, ErrMsg)
        ' A non-empty message stops member creation and is shown to the user, and the count
        ' returned is 0.
        If ErrMsg IsNot String.Empty Then
            MsgBox(ErrMsg, MsgBoxStyle.Information)
            Return 0
        End If

        ' Sorts by ClassRecModule's own comparison; the demand module, appended last by
        ' CreateModule, is placed by the same rule.
        ModuleList.Sort()
        ' Records which dates have a day file for each module. GetRecFileName is passed so the
        ' shared helper looks for .bin names.
        ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)

        ' Count is the sum of RecMemberCount over all modules; e.g. modules with 8 and 2 items
        ' give 10 members.
        For Each m As ClassRecModule In ModuleList
            Count += m.RecMemberCount
            m.MemberList = New List(Of ClassRecMember)
            ' Member numbers run from 1 to RecMemberCount. Each call replaces MemberList, dropping
            ' earlier member objects.
            For i As Integer = 1 To m.RecMemberCount
                m.MemberList.Add(New ClassRecMember(Me, m, m.ComID, m.ModuleID, i))
            Next
        Next

        Return Count

    End Function

    ''' <summary>
    ''' Fixes the extension to .bin for the shared name builder. ReadData calls it directly, and it
    ''' is the delegate passed to SetExistFileDate.
    ''' </summary>
    Private Function GetRecFileName(ByVal RecFolder As String, ByVal RecModule As ClassRecModule, ByVal FileDate As Date) As String
        Return ModuleDataReader2300.GetRecFileName(RecFolder, RecModule, FileDate, BIN_EXTENSION)
    End Function

    ''' <summary>
    ''' master.iniから記録モジュールの一覧を作成します.
    ''' </summary>
    Private Shared Function CreateModule(ByVal RecFolder As String, ByRef Errmsg As String) As List(Of ClassRecModule)

        ' The returned list is never Nothing: missing or unreadable files give an empty list.
        ' Errmsg is set only for a missing master.ini or a parse failure.
        Dim Lst As New List(Of ClassRecModule)
        Dim IniFile As String = IO.Path.Combine(RecFolder, "SET\master.ini")

        ' Both early returns in this function skip Create2354DemandModule, so no demand module
        ' exists without master.ini.
        If Not IO.File.Exists(IniFile) Then
            Errmsg = CommonResource.My.Resources.Res_ClassDataReader2300.Res_Message1
            Return Lst
        End If

        Dim sr As IO.StreamReader
        Try
            ' master.ini is decoded as Shift_JIS. If it cannot be opened, the list comes back
            ' empty and without a message, so CreateMember goes on with no modules.
            sr = New IO.StreamReader(IniFile, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            Return Lst
        End Try

        Try
            ' The first line is a header. Unless it has at least five comma-separated fields no
            ' module line is read, though demand.bin is still tried.
            Dim line As String = sr.ReadLine()
            Dim items() As String = Split(line, ",")
            If items.Length >= 5 Then
                While Not sr.EndOfStream
                    line = sr.ReadLine()
                    items = Split(line, ",")
                    ' Data lines need at least seven fields, yet only the first five are used:
                    ' ComID, ModuleID, ModuleType, item count and comment. E.g. 1,2,5,8,Main,x,y
                    ' gives module 01_02 with 8 items.
                    If items.Length >= 7 Then
                        Dim NewModule As New ClassRecModuleFor2354Bin
                        With NewModule
                            ' CInt throws on non-numeric text. The Catch below then keeps the
                            ' modules parsed so far and sets Errmsg, which makes CreateMember
                            ' stop.
                            .ComID = CInt(items(0))
                            .ModuleID = CInt(items(1))
                            .ModuleType = CInt(items(2))
                            .RecMemberCount = CInt(items(3))
                            .Comment = items(4)
                        End With
                        ' Modules with zero or negative item counts are left out, so every listed
                        ' module has at least one member.
                        If NewModule.RecMemberCount > 0 Then
                            Lst.Add(NewModule)
                        End If
                    End If
                End While
            End If
        Catch ex As Exception
            Errmsg = CommonResource.My.Resources.Res_ClassDataReader2300.Res_Message2 & vbCrLf & ex.Message
        Finally
            sr.Close()
            sr.Dispose()
        End Try

        ' Runs after parsing even if Errmsg was set. The demand module takes its ComID from the
        ' first module in file order, because sorting happens later in CreateMember.
        Create2354DemandModule(RecFolder, Lst)
        Return Lst

    End Function

    ''' <summary>
    ''' Concatenates every module's MemberList in ModuleList order. It needs CreateMember to have
    ''' built each MemberList, because AddRange rejects Nothing.
    ''' </summary>
    Public Overrides Function GetAllMember() As List(Of ClassRecMember)

        Dim Lst As New List(Of ClassRecMember)
        For Each m As ClassRecModule In ModuleList
            Lst.AddRange(m.MemberList)
        Next
        Return Lst

    End Function

    ''' <summary>
    ''' Groups members by parent module so each module's settings load once. The loop ends only
    ''' because every member is in its parent's MemberList and is removed with its siblings. Each
    ''' parent must be a ClassRecModuleFor2354Bin or CType throws.
    ''' </summary>
    Protected Overrides Sub ReadMemberInfo_(ByVal MemberList As List(Of ClassRecMember))

        Dim Lst As New List(Of ClassRecMember)(MemberList)
        While Lst.Count > 0
            Dim RecModule As ClassRecModuleFor2354Bin = CType(Lst(0).Parent, ClassRecModuleFor2354Bin)
            ReadMemberInfo(DataFolder, RecModule)
            For i As Integer = 0 To RecModule.MemberList.Count - 1
                Lst.Remove(RecModule.MemberList(i))
            Next
        End While

    End Sub

    ''' <summary>
    ''' Refreshes every member's display info from the module's settings. A module with ModuleID 0,
    ''' as the demand module has, keeps its existing settings; other modules get a fresh setting
    ''' list from their ini file.
    ''' </summary>
    Private Sub ReadMemberInfo(ByVal Folder As String, ByVal RecModule As ClassRecModuleFor2354Bin)

        If RecModule.ModuleID <> 0 Then
            RecModule.RecMemberSetting = New List(Of stMMSetting)
            ' When the ini is missing or unreadable the fresh list stays empty, and members keep
            ' their previous info.
            If Not ReadModuleConfigFromIniFile(DataFolder, RecModule) Then
                Return
            End If
        End If

        Try
            ' Setting i - 1 goes to member i - 1, so settings and members must share one order.
            ' With fewer settings than members the index error is swallowed, and the remaining
            ' members stay as they were.
            For i As Integer = 1 To RecModule.RecMemberCount
                With RecModule.RecMemberSetting(i - 1)
                    RecModule.MemberList(i - 1).SetMemberInfo(RecModule.IntervalSec, RecModule.Comment, .Comment, .UnitWithoutExp, .DgtNum, .ExpReal, .Attribute, -1, 0, Date.MinValue)
                End With
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' モジュールの設定ファイル(ini)から記録周期と各メンバーの設定を読み込みます.
    ''' </summary>
    Private Function ReadModuleConfigFromIniFile(ByVal RecFolder As String, ByVal RecModule As ClassRecModuleFor2354Bin) As Boolean

        ' Per-module ini named by ComID and ModuleID; e.g. ComID 1 and ModuleID 2 give
        ' SET\01_02.ini.
        Dim IniFile As String = IO.Path.Combine(RecFolder, "SET\" & Get2354BaseNameInSET(RecModule.ComID, RecModule.ModuleID)) & ".ini"
        Dim Result As Boolean = False

        If Not IO.File.Exists(IniFile) Then
            Return False
        End If

        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(IniFile, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            Return Result
        End Try

        Try
            sr.ReadLine()
            Dim items() As String = Nothing
            With RecModule
                items = Split(sr.ReadLine(), ",")
                .IntervalSec = CInt(items(1))
                items = Split(sr.ReadLine(), ",")
                items = Split(sr.ReadLine(), ",")
                .Comment = items(1)
                sr.ReadLine()
                For i As Integer = 0 To .RecMemberCount - 1
                    ' Item line fields are attribute, unit without exponent, comment, an unused
                    ' field, exponent and digit count. RecMemberCount lines are expected; a short
                    ' file makes the field indexing or CInt fail and leaves the list partly
                    ' filled.
                    items = Split(sr.ReadLine(), ",")
                    Dim Setting As New stMMSetting
                    With Setting
                        .Attribute = items(0)
                        .UnitWithoutExp = items(1)
                        .Comment = items(2)
                        .ExpReal = CInt(items(4))
                        .DgtNum = CInt(items(5))
                    End With
                    .RecMemberSetting.Add(Setting)
                Next
                ' True only after every item line parsed; an exception leaves Result False with
                ' the settings read so far kept.
                Result = True
            End With
        Catch ex As Exception
        Finally
            sr.Close()
            sr.Dispose()
        End Try

        ' Called whenever the ini could be opened, even after a parse failure, so monitor indexes
        ' go to whatever settings were read.
        SetMonitorMemberIndex(RecFolder, RecModule)
        Return Result

    End Function

    ''' <summary>
    ''' Two-digit zero-padded IDs joined by an underscore; e.g. 3 and 12 give 03_12, and values of
    ''' 100 or more simply widen.
    ''' </summary>
    Private Shared Function Get2354BaseNameInSET(ByVal cid As Integer, ByVal mid As Integer) As String
        Return cid.ToString("00") & "_" & mid.ToString("00")
    End Function

    ''' <summary>
    ''' 各メンバーに対応するモニター項目のインデックスを設定します.
    ''' </summary>
    Private Sub SetMonitorMemberIndex(ByVal RecFolder As String, ByVal RecModule As ClassRecModuleFor2354Bin)

        ' Links each recorded item to its monitor item. Enabled bits in the module's SET .bin
        ' pick, in order, which entries of the class's index table belong to the stored settings.
        Dim br As BinaryReaderBE
        Dim Data() As Byte
        Dim Enabled() As Byte
        Dim BinFile As String = IO.Path.Combine(RecFolder, "SET\" & Get2354BaseNameInSET(RecModule.ComID, RecModule.ModuleID)) & BIN_EXTENSION

        If Not IO.File.Exists(BinFile) Then
            Return
        End If

        Data = Nothing
        Dim IndexArray() As Integer
        Dim n As Integer
        Dim RecClassID As Integer
        Try
            Data = My.Computer.FileSystem.ReadAllBytes(BinFile)
        Catch ex As Exception
            Return
        End Try

        ' 74 bytes = 6 skipped + 2 class ID + 2 skipped + 64 enabled-bit bytes, the most the reads
        ' below consume.
        If Data.Length < 74 Then
            Return
        End If

        br = New BinaryReaderBE(New IO.MemoryStream(Data))
        br.BaseStream.Position = 6
        RecClassID = br.ReadInt16()
        br.ReadInt16()
        Enabled = br.ReadBytes(64)

        IndexArray = Nothing
        ' POW_VARIABLE builds its table from the power settings in the .set file, and other
        ' classes use the fixed tables. For classes without a table every MonitorIndex stays -1.
        If RecClassID = CLASSID_MEAS_POW_VARIABLE Then
            IndexArray = GetMonitorMemberIndexArrayOf2332(RecFolder, RecModule)
        Else
            IndexArray = GetMonitorMemberIndexArray(RecClassID)
        End If

        If IndexArray Is Nothing Then
            Return
        End If

        ' Position i is enabled when bit i Mod 8 of byte i \ 8 is set; e.g. i = 10 tests byte 1
        ' with mask 4. The n-th enabled position gives its table entry to setting n. So with
        ' 2CH_AVE {0,1,0,1,0,1} and Enabled(0) = &H15 (bits 0, 2, 4), settings 0, 1 and 2 all get
        ' monitor index 0.
        n = 0
        For i As Integer = 0 To IndexArray.GetUpperBound(0)
            If (Enabled(i \ 8) And (1 << (i Mod 8))) <> 0 Then
                Try
                    ' More enabled bits than settings raises an index error here; the assert fires
                    ' and the loop keeps going.
                    RecModule.RecMemberSetting(n).MonitorIndex = IndexArray(i)
                Catch ex As Exception
                    Trace.Assert(False)
                End Try
                n += 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' 計測記録ブロックのクラスIDから,記録項目ごとのモニター項目インデックスを取得します.
    ''' </summary>
    Private Shared Function GetMonitorMemberIndexArray(ByVal RecClassID As Integer) As Integer()

        ' Each table has one entry per 4-byte value in a record, in record order, naming the
        ' monitor item that value belongs to. Averaged kinds repeat the item indexes once per
        ' stored statistic, and each length equals the class size divided by 4.
        Select Case RecClassID
            Case CLASSID_MEAS_2CH_INST
                Return New Integer() {0, 1}
            Case CLASSID_MEAS_2CH_AVE
                Return New Integer() {0, 1, 0, 1, 0, 1}
            Case CLASSID_MEAS_2CH_INSTAVE
                Return New Integer() {0, 1, 0, 1, 0, 1, 0, 1}
            Case CLASSID_MEAS_IO8CH_INST, CLASSID_MEAS_8CH_INST
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_8CH_AVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7, _
                                      0, 1, 2, 3, 4, 5, 6, 7, _
                                      0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_8CH_INSTAVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7, _
                                      0, 1, 2, 3, 4, 5, 6, 7, _
                                      0, 1, 2, 3, 4, 5, 6, 7, _
                                      0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_2W_INST
                Return New Integer() {0, 1, 2, 3, 4, 5}
            Case CLASSID_MEAS_2W_AVE
                ' The last group has one entry more (5) than the repeated groups, so that item
                ' appears once, at the end; the 3W and 4W tables follow the same pattern with 7
                ' and 9.
                Return New Integer() {0, 1, 2, 3, 4, _
                                      0, 1, 2, 3, 4, _
                                      0, 1, 2, 3, 4, 5}
            Case CLASSID_MEAS_2W_INSTAVE
                Return New Integer() {0, 1, 2, 3, 4, _
                                      0, 1, 2, 3, 4, _
                                      0, 1, 2, 3, 4, _
                                      0, 1, 2, 3, 4, 5}
            Case CLASSID_MEAS_3W_INST
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_3W_AVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, _
                                      0, 1, 2, 3, 4, 5, 6, _
                                      0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_3W_INSTAVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, _
                                      0, 1, 2, 3, 4, 5, 6, _
                                      0, 1, 2, 3, 4, 5, 6, _
                                      0, 1, 2, 3, 4, 5, 6, 7}
            Case CLASSID_MEAS_4W_INST
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            Case CLASSID_MEAS_4W_AVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, _
                                      0, 1, 2, 3, 4, 5, 6, 7, 8, _
                                      0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            Case CLASSID_MEAS_4W_INSTAVE
                Return New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, _
                                      0, 1, 2, 3, 4, 5, 6, 7, 8, _
                                      0, 1, 2, 3, 4, 5, 6, 7, 8, _
                                      0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            ' Unknown classes return Nothing, and SetMonitorMemberIndex then assigns no index.
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Out-of-range group values trigger an assert and fall back to group 0 (voltage), so the call
    ''' still returns an array.
    ''' </summary>
    Public Shared Function GetMemberIndex(ByVal Group As Integer, ByVal Wiring As Integer) As Integer()

        If Group < 0 Or Group > GetMemberIndexFunc.GetUpperBound(0) Then
            Trace.Assert(False)
            Group = 0
        End If
        Return GetMemberIndexFunc(Group).Invoke(Wiring)

    End Function

    ''' <summary>
    ''' Monitor index layout for 1P2W (wiring 0): U 0, I 1-6, P 7-12, Q 13-18, PF 19-24, FREQ 25, Wh
    ''' 26-31. For any other wiring it is U 0-1, I 2-7, P 8-10, Q 11-13, PF 14-16, FREQ 17, Wh
    ''' 18-20.
    ''' </summary>
    Public Shared Function GetMemberIndex_U(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {0}
        End If
        Return New Integer() {0, 1}
    End Function

    ''' <summary>
    ''' AddList takes only the first RecMemberCount_I entries. Other wirings use Circuit x 2 of
    ''' these six, so Circuit above 3 overruns the array there.
    ''' </summary>
    Public Shared Function GetMemberIndex_I(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {1, 2, 3, 4, 5, 6}
        End If
        Return New Integer() {2, 3, 4, 5, 6, 7}
    End Function

    ''' <summary>
    ''' Six entries for 1P2W versus three otherwise. Circuit can go up to 6 with 1P2W but only to 3
    ''' with other wirings before AddList overruns.
    ''' </summary>
    Public Shared Function GetMemberIndex_P(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {7, 8, 9, 10, 11, 12}
        End If
        Return New Integer() {8, 9, 10}
    End Function

    Public Shared Function GetMemberIndex_Q(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {13, 14, 15, 16, 17, 18}
        End If
        Return New Integer() {11, 12, 13}
    End Function

    Public Shared Function GetMemberIndex_PF(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {19, 20, 21, 22, 23, 24}
        End If
        Return New Integer() {14, 15, 16}
    End Function

    Public Shared Function GetMemberIndex_FREQ(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {25}
        End If
        Return New Integer() {17}
    End Function

    Public Shared Function GetMemberIndex_Wh(ByVal Wiring As Integer) As Integer()
        If Wiring = WIRING_1P2W Then
            Return New Integer() {26, 27, 28, 29, 30, 31}
        End If
        Return New Integer() {18, 19, 20}
    End Function

    ''' <summary>
    ''' Per-group counts mirror the index tables: 1 voltage for 1P2W, 2 otherwise, and 0 when the
    ''' group is not saved.
    ''' </summary>
    Private Shared Function RecMemberCount_U(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.U Then
            Return 0
        End If
        Return CInt(IIf(PowerXch.Wiring = WIRING_1P2W, 1, 2))
    End Function

    ''' <summary>
    ''' Current stores one value per circuit for 1P2W and two per circuit otherwise; e.g. Circuit 3
    ''' with another wiring gives 6.
    ''' </summary>
    Private Shared Function RecMemberCount_I(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.I Then
            Return 0
        End If
        Return CInt(IIf(PowerXch.Wiring = WIRING_1P2W, PowerXch.Circuit, PowerXch.Circuit * 2))
    End Function

    ''' <summary>
    ''' P, Q, PF and Wh each store one value per circuit when saved.
    ''' </summary>
    Private Shared Function RecMemberCount_P(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.P Then
            Return 0
        End If
        Return PowerXch.Circuit
    End Function

    Private Shared Function RecMemberCount_Q(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.Q Then
            Return 0
        End If
        Return PowerXch.Circuit
    End Function

    Private Shared Function RecMemberCount_PF(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.PF Then
            Return 0
        End If
        Return PowerXch.Circuit
    End Function

    ''' <summary>
    ''' Frequency is a single value whenever it is saved.
    ''' </summary>
    Private Shared Function RecMemberCount_FREQ(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.Freq Then
            Return 0
        End If
        Return 1
    End Function

    Private Shared Function RecMemberCount_Wh(ByVal PowerXch As ClassPowerXch) As Integer
        If Not PowerXch.Save.Wh Then
            Return 0
        End If
        Return PowerXch.Circuit
    End Function

    ''' <summary>
    ''' 電力・回転トルク設定から,記録項目ごとのモニター項目インデックスを取得します.
    ''' </summary>
    Private Shared Function GetMonitorMemberIndexArrayOf2332(ByVal RecFolder As String, ByVal RecModule As ClassRecModuleFor2354Bin) As Integer()

        ' Builds the table for POW_VARIABLE records. For each saved statistic, in the order Ave,
        ' Max, Min, Inst, it appends the U, I, P, Q, PF and FREQ indexes, then appends Wh once.
        ' E.g. 1P2W, Circuit 2, with only Inst, U, I, P and Wh saved, gives {0, 1, 2, 7, 8, 26,
        ' 27}.
        Dim IndexList As List(Of Integer)
        Dim SaveKind() As Boolean
        Dim PowerXch As ClassPowerXch = MakeClassPowerXch(RecFolder, RecModule)

        ' No .set file or no power block gives Nothing, and then no monitor index is set.
        If PowerXch Is Nothing Then
            Return Nothing
        End If

        Dim Wiring As Integer
        With PowerXch
            SaveKind = New Boolean() {.Save.Ave, .Save.Max, .Save.Min, .Save.Inst}
        End With

        IndexList = New List(Of Integer)
        Wiring = PowerXch.Wiring
        For i As Integer = 0 To SaveKind.GetUpperBound(0)
            If Not SaveKind(i) Then
                Continue For
            End If
            AddList(IndexList, GROUP_U, Wiring, RecMemberCount_U(PowerXch))
            AddList(IndexList, GROUP_I, Wiring, RecMemberCount_I(PowerXch))
            AddList(IndexList, GROUP_P, Wiring, RecMemberCount_P(PowerXch))
            AddList(IndexList, GROUP_Q, Wiring, RecMemberCount_Q(PowerXch))
            AddList(IndexList, GROUP_PF, Wiring, RecMemberCount_PF(PowerXch))
            AddList(IndexList, GROUP_FREQ, Wiring, RecMemberCount_FREQ(PowerXch))
        Next
        ' Energy sits outside the statistic loop, so it appears once however many statistics are
        ' saved, and even when none are.
        AddList(IndexList, GROUP_Wh, Wiring, RecMemberCount_Wh(PowerXch))

        Return IndexList.ToArray()

    End Function

    ''' <summary>
    ''' Appends the first MemberCount indexes of a group. A count of 0 adds nothing, and a count
    ''' above the table length throws.
    ''' </summary>
    Private Shared Sub AddList(ByVal IndexList As List(Of Integer), ByVal Group As Integer, ByVal Wiring As Integer, ByVal MemberCount As Integer)

        Dim Index() As Integer = GetMemberIndex(Group, Wiring)
        For i As Integer = 0 To MemberCount - 1
            IndexList.Add(Index(i))
        Next

    End Sub

    ''' <summary>
    ''' モジュールの設定ファイル(set)から電力・回転トルク設定を読み込みます.
    ''' </summary>
    Private Shared Function MakeClassPowerXch(ByVal RecFolder As String, ByVal RecModule As ClassRecModuleFor2354Bin) As ClassPowerXch

        ' Reads the power settings block from the module's SET .set file and reduces it to wiring,
        ' circuit count and save flags.
        Dim br As BinaryReaderBE
        Dim Data() As Byte
        Dim SetFile As String = IO.Path.Combine(RecFolder, "SET\" & Get2354BaseNameInSET(RecModule.ComID, RecModule.ModuleID)) & ".set"

        If Not IO.File.Exists(SetFile) Then
            Return Nothing
        End If

        Data = Nothing
        Try
            Data = My.Computer.FileSystem.ReadAllBytes(SetFile)
        Catch ex As Exception
            Return Nothing
        End Try

        br = New BinaryReaderBE(New IO.MemoryStream(Data))

        Dim BlockClassID As Integer, BlockSize As Integer
        ' Each block has a 16-bit marker that must be 1 and a 16-bit size of at least 5. Two
        ' skipped bytes, the class ID byte and one more skipped byte follow, then size - 4 body
        ' bytes, so size 20 gives a 16-byte body. Any other marker, a smaller size, or reaching
        ' the end without class 145 returns Nothing.
        Do
            If br.ReadInt16() <> 1 Then
                Return Nothing
            End If
            BlockSize = br.ReadInt16()
            If BlockSize < 5 Then
                Return Nothing
            End If
            br.ReadByte()
            br.ReadByte()
            BlockClassID = br.ReadByte()
            br.ReadByte()
            ' Data now holds only the block body; when the loop exits, it is the body of the power
            ' block.
            Data = br.ReadBytes(BlockSize - 4)
            If BlockClassID = CLASSID_POWER_XCH_PARAMETER Then
                Exit Do
            End If
            If br.BaseStream.Position >= br.BaseStream.Length Then
                Return Nothing
            End If
        Loop

        Dim PowerXch2300 As New Class2300PowerXch
        ' The body is copied into unmanaged memory and marshalled into Class2300PowerXch by its
        ' sequential layout. It must be at least that layout's size, or Marshal.Copy throws.
        Dim ptr As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(PowerXch2300))
        Marshal.Copy(Data, 0, ptr, Marshal.SizeOf(PowerXch2300))
        ' The instance serves only for its size and type; PtrToStructure builds a new object,
        ' which replaces it. Multi-byte fields arrive in native byte order, but only byte fields
        ' are read below.
        Dim obj As Object = PowerXch2300
        obj = Marshal.PtrToStructure(ptr, obj.GetType())
        Marshal.FreeHGlobal(ptr)
        PowerXch2300 = CType(obj, Class2300PowerXch)

        Dim PowerXch As New ClassPowerXch
        With PowerXch2300
            PowerXch.Wiring = .Wiring
            PowerXch.Circuit = .Circuit
        End With
        With PowerXch2300
            ' Any nonzero byte counts as set. Wh follows save_wh_p; save_pow, save_integ and
            ' save_wh_m are not used.
            PowerXch.Save.Inst = ToVbBool(.save_item.save_inst)
            PowerXch.Save.Max = ToVbBool(.save_item.save_max)
            PowerXch.Save.Min = ToVbBool(.save_item.save_min)
            PowerXch.Save.Ave = ToVbBool(.save_item.save_ave)
            PowerXch.Save.U = Not (.save_item.save_u = 0)
            PowerXch.Save.I = Not (.save_item.save_i = 0)
            PowerXch.Save.P = ToVbBool(.save_item.save_p)
            PowerXch.Save.Q = ToVbBool(.save_item.save_q)
            PowerXch.Save.PF = ToVbBool(.save_item.save_pf)
            PowerXch.Save.Freq = ToVbBool(.save_item.save_freq)
            PowerXch.Save.Wh = ToVbBool(.save_item.save_wh_p)
        End With

        Return PowerXch

    End Function

    ''' <summary>
    ''' Nonzero means True for the flag bytes of the marshalled block.
    ''' </summary>
    Private Shared Function ToVbBool(ByVal b As Byte) As Boolean
        Return Not (b = 0)
    End Function

    ''' <summary>
    ''' Finds the first setting whose MonitorIndex matches the alarm's member index and returns its
    ''' digit count, its unit and its comment without the instantaneous, average, maximum and
    ''' minimum tags. Demand alarms get the exponent prefix with W instead of the stored unit. With
    ''' no match the ByRef outputs keep their incoming values.
    ''' </summary>
    Private Sub GetAlarmMemberProperty(ByVal RecModule As ClassRecModuleFor2354Bin, _
                                       ByVal AlarmType As Module2300Alarm.Enum2300Alarm, _
                                       ByVal AlarmMemberIndex As Integer, _
                                       ByRef ChComment As String, _
                                       ByRef Unit As String, _
                                       ByRef DgtNum As Integer)

        For Each Setting As stMMSetting In RecModule.RecMemberSetting
            If Setting.MonitorIndex = AlarmMemberIndex Then
                ChComment = Setting.Comment.Replace("(瞬時)", "")
                ChComment = ChComment.Replace("(平均)", "")
                ChComment = ChComment.Replace("(最大)", "")
                ChComment = ChComment.Replace("(最小)", "")
                If Module2300Alarm.IsAlarmType2354Demand(AlarmType) Then
                    Unit = ModuleValue.ToExpString(Setting.ExpReal) & "W"
                Else
                    Unit = ModuleValue.ToExpString(Setting.ExpReal) & Setting.UnitWithoutExp
                End If
                DgtNum = Setting.DgtNum
                Return
            End If
        Next

    End Sub

    ''' <summary>
    ''' Passes the value through ModuleDataReader2300.FormatMeasValue with the exponent and digits
    ''' of the first setting sharing the alarm's member index. Without a match the value comes back
    ''' unchanged.
    ''' </summary>
    Private Function FormatMeasValue(ByVal Value As Single, ByVal RecModule As ClassRecModuleFor2354Bin, ByVal AlarmMemberIndex As Integer) As Single

        For Each Setting As stMMSetting In RecModule.RecMemberSetting
            If Setting.MonitorIndex = AlarmMemberIndex Then
                Return ModuleDataReader2300.FormatMeasValue(Value, Setting.ExpReal, Setting.DgtNum)
            End If
        Next
        Return Value

    End Function

    ''' <summary>
    ''' デマンドファイルの設定からデマンド用のモジュールを作成します.
    ''' </summary>
    Private Shared Sub Create2354DemandModule(ByVal RecFolder As String, ByVal Lst As List(Of ClassRecModule))

        ' Adds a module for up to four demand items described in SET\demand.bin. Nothing is added
        ' when the file is missing or unreadable, when the list is still empty, or when no item is
        ' enabled.
        Dim br As BinaryReaderBE
        Dim Count As Integer
        Dim DemandFile As String = IO.Path.Combine(RecFolder, "SET\demand.bin")

        If IO.File.Exists(DemandFile) Then

            ' The demand module borrows the first module's ComID, so at least one module must
            ' exist.
            If Lst.Count = 0 Then
                Return
            End If

            Dim DemandModule As ClassRecModuleFor2354Bin
            Dim ms As IO.MemoryStream = Nothing
            Try
                ms = New IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(DemandFile))
            Catch ex As Exception
                Return
            End Try

            br = New BinaryReaderBE(ms)
            DemandModule = New ClassRecModuleFor2354Bin
            DemandModule.RecMemberSetting = New List(Of stMMSetting)
            Count = 0
            ' After a 4-byte header come four records of 248 bytes each
            ' (8+1+39+1+1+6+44+44+16+80+7+1), 996 bytes in all.
            br.ReadInt32()

            Dim Enabled As Boolean
            For i As Integer = 0 To 3
                Dim Setting As New stMMSetting
                br.ReadBytes(8)
                Dim Kind As Integer = br.ReadByte()
                ' Kinds 1, 2 and 100 count as enabled. Other records are not kept, but their bytes
                ' are still consumed so the next record stays aligned.
                Enabled = (Kind = 1 Or Kind = 2 Or Kind = 100)
                If Enabled Then
                    Count += 1
                End If
                br.ReadBytes(39)
                With Setting
                    .ExpReal = br.ReadByte()
                    .DgtNum = br.ReadByte()
                    br.ReadBytes(6)
                    If Enabled Then
                        ' Each enabled record overwrites the module comment, so the last enabled
                        ' record supplies it. Text is decoded with the application's encoding, and
                        ' trailing NUL characters are trimmed.
                        DemandModule.Comment = ModuleString.GetEncodingThisApp().GetString(br.ReadBytes(44))
                        DemandModule.Comment = DemandModule.Comment.TrimEnd(ChrW(0))
                    Else
                        br.ReadBytes(44)
                    End If
                    .Comment = ModuleString.GetEncodingThisApp().GetString(br.ReadBytes(44))
                    .Comment = .Comment.TrimEnd(ChrW(0))
                    br.ReadBytes(16)
                    br.ReadBytes(80)
                    br.ReadBytes(7)
                    br.ReadBytes(1)
                    ' Every demand item gets the same attribute and a Wh unit;
                    ' GetAlarmMemberProperty swaps the unit to W for demand alarm types.
                    .Attribute = ModuleLib.ToRecMemberAttributeString(4)
                    .UnitWithoutExp = "Wh"
                    ' MonitorIndex is the record position 0-3, not the enabled count; kinds
                    ' {1,0,2,0} give two settings with indexes 0 and 2.
                    .MonitorIndex = i
                End With
                If Enabled Then
                    DemandModule.RecMemberSetting.Add(Setting)
                End If
            Next

            DemandModule.ComID = Lst(0).ComID
            ' With ModuleID 0, ReadMemberInfo keeps these settings instead of reading an ini file;
            ' the interval is fixed at 1800 seconds.
            DemandModule.ModuleID = 0
            DemandModule.ModuleType = 16
            DemandModule.IntervalSec = 1800
            DemandModule.RecMemberCount = Count
            If DemandModule.RecMemberCount > 0 Then
                Lst.Add(DemandModule)
            End If

            ms.Close()
            ms.Dispose()

        End If

    End Sub

#End Region

#Region "計測項目・チャネル単位の情報を含むクラス"

    ''' <summary>
    ''' Parses a day file's 96-byte header and derives how many records the file holds and when the
    ''' last one was taken. The record readers use its class size, enabled bits, start time and
    ''' interval to walk the records.
    ''' </summary>
    Public Class Class2354BinFile

        ''' <summary>
        ''' 2 version + 4 start + 7 x 2 for count, interval, ComID, ModuleID, type, class ID and
        ''' class size + 64 enabled bytes + 12 reserved = 96.
        ''' </summary>
        Friend Const BIN_HEADER_BYTE As Long = 96

        ''' <summary>一つの計測記録ブロックの情報を表します.</summary>
        Private Structure stBinInfo

            ''' <summary>
            ''' Fields follow the header's read order; MeasEndTime2300 and RecordCount are derived
            ''' afterwards.
            ''' </summary>
            Public Version As Short
            Public MeasStartTime2300 As Integer
            Public MemberCount As Short
            Public MeasIntervalSec As Short
            Public ComID As Short
            Public ModuleID As Short
            Public ModuleType As Short
            Public ClassID As Short
            Public ClassSize As Short
            Public EnabledInfo() As Byte
            Public dummy() As Byte
            Public MeasEndTime2300 As Integer  '当ブロックの計測終了時刻
            Public RecordCount As Integer '当ブロックのレコード数
            ''' <summary>
            ''' -1 for end time and record count marks them as not yet derived; the arrays are sized
            ''' for the enabled bytes and reserved bytes.
            ''' </summary>
            Public Sub Init()
                Version = 0
                MeasStartTime2300 = 0
                MeasEndTime2300 = -1
                MemberCount = 0
                MeasIntervalSec = 0
                ComID = 0
                ModuleID = 0
                RecordCount = -1
                ReDim EnabledInfo(BIN_ENABLED_INFO_NUM - 1)
                ReDim dummy(BIN_DUMMY_BYTE - 1)
            End Sub
        End Structure

        ''' <summary>
        ''' Copied entry by entry from the caller. stMMSetting is a class, so the entries are the
        ''' same objects as the module's settings.
        ''' </summary>
        Public MMSetting() As stMMSetting
        Private BinInfo As stBinInfo ' 現在オープンしているバイナリーの情報

        ''' <summary>
        ''' Outcome of ReadBINFileInfo; only SUCCESS lets the constructor report success.
        ''' </summary>
        Private Enum READ_INFO_ERROR As Integer
            SUCCESS = 0
            ERR_FILE_FORMAT = 1
            ERR_DATA_NONE = 2
            ERR_ANY = 3
        End Enum

        ''' <summary>4バイトのデータを実数または整数として扱います.</summary>
        <StructLayout(LayoutKind.Explicit)> Public Structure stMeasUnion
            <FieldOffset(0)> Public fData As Single
            <FieldOffset(0)> Public iData As UInteger
        End Structure

#Region "バイナリ情報"

        ''' <summary>バイナリーに有効な計測記録項目記録数(その項目が有効かを表す配列数)</summary>
        Private Const BIN_ENABLED_INFO_NUM As Integer = 64
        ''' <summary>バイナリーヘッダー内のダミーバイト数</summary>
        Private Const BIN_DUMMY_BYTE As Integer = 12

#End Region

        ''' <summary>
        ''' fSuccess is False when the file is missing or its header cannot be read, and MMSetting
        ''' is then left unset.
        ''' </summary>
        Public Sub New(ByVal a_BinFile As String, ByVal ms() As stMMSetting, ByRef fSuccess As Boolean)

            If IO.File.Exists(a_BinFile) = False Then
                fSuccess = False
                Exit Sub
            End If

            ' 現在のバイナリファイルの情報を取得する
            If ReadBINFileInfo(a_BinFile) <> READ_INFO_ERROR.SUCCESS Then
                fSuccess = False
                Exit Sub
            End If
            ReDim MMSetting(ms.Length - 1)
            For i As Integer = 0 To ms.Length - 1
                MMSetting(i) = ms(i)
            Next

            fSuccess = True

        End Sub

        ''' <summary>
        ''' Leaves MMSetting as an empty array; the class holds no other resource to release.
        ''' </summary>
        Public Sub Dispose()
            ReDim MMSetting(-1)
        End Sub

        ''' <summary>
        ''' Reads the whole file and fills BinInfo from the header. It then derives record count and
        ''' end time, by counting records for variable-data blocks and by division for all others.
        ''' </summary>
        Private Function ReadBINFileInfo(ByVal FileName As String) As READ_INFO_ERROR

            Dim err As READ_INFO_ERROR = READ_INFO_ERROR.ERR_ANY
            Dim abHead() As Byte = Nothing

            Try
                abHead = IO.File.ReadAllBytes(FileName)
            Catch ex As Exception

                Return READ_INFO_ERROR.ERR_ANY

            End Try

            ' A file shorter than one header is a format error; a file of exactly 96 bytes passes
            ' and yields zero records.
            If abHead.Length < BIN_HEADER_BYTE Then
                Return READ_INFO_ERROR.ERR_FILE_FORMAT
            End If

            Try

                Using ms As New System.IO.MemoryStream(abHead)

                    Using br As New BinaryReaderBE(ms)

                        Try

                            With BinInfo

                                .Init()
                                .Version = br.ReadInt16
                                .MeasStartTime2300 = br.ReadInt32
                                .MemberCount = br.ReadInt16
                                .MeasIntervalSec = br.ReadInt16

                                .ComID = br.ReadInt16
                                .ModuleID = br.ReadInt16
                                .ModuleType = br.ReadInt16

                                .ClassID = br.ReadInt16
                                .ClassSize = br.ReadInt16

                                For i As Integer = 0 To 63
                                    .EnabledInfo(i) = br.ReadByte
                                Next

                                .dummy = br.ReadBytes(BIN_DUMMY_BYTE)
                                ' Success is set before the variable-data scan, so an exception
                                ' while reading the fixed header leaves ERR_ANY.
                                err = READ_INFO_ERROR.SUCCESS

                                ' 日付毎パラメータ記録ブロックについては,計測終了時刻を記録していないので,
                                ' ブロック内にある停止記録のレコード数を数えて計測終了時刻を求める.
                                If (.ClassID = CLASSID_VARIABLE_DATA) Then
                                    If SearchStopTime2343(br, .MeasEndTime2300, .RecordCount) = False Then
                                        err = READ_INFO_ERROR.ERR_ANY
                                    End If
                                End If

                            End With

                        Catch ex As Exception

                            br.Close()
                            ms.Close()

                        End Try

                    End Using

                End Using

            Catch ex As Exception

            End Try

            If err <> READ_INFO_ERROR.SUCCESS Then
                Return err
            End If

            ' バイナリーの情報を取得する
            If (BinInfo.ClassID <> CLASSID_VARIABLE_DATA) Then

                Try
                    ' Counts whole records after the header and drops a trailing partial record;
                    ' e.g. 896 bytes with ClassSize 8 give (896 - 96) \ 8 = 100 records. A
                    ' ClassSize of 0 makes the integer division throw, and the Catch turns that
                    ' into -1 and ERR_ANY.
                    BinInfo.RecordCount = CInt((abHead.Length - BIN_HEADER_BYTE) \ BinInfo.ClassSize)

                    If (BinInfo.RecordCount <= 0) Then
                        BinInfo.MeasEndTime2300 = -1
                        BinInfo.RecordCount = 0
                    Else
                        ' Last record time = start + (count - 1) x interval; e.g. 100 records at
                        ' 60 s end 5940 s after the start.
                        BinInfo.MeasEndTime2300 = BinInfo.MeasStartTime2300 + ((BinInfo.RecordCount - 1) * BinInfo.MeasIntervalSec)
                    End If

                Catch ex As Exception

                    BinInfo.MeasEndTime2300 = -1
                    BinInfo.RecordCount = -1
                    err = READ_INFO_ERROR.ERR_ANY

                End Try

            End If

            Return err

        End Function


        ''' <summary>
        ''' 当バイナリファイルの計測範囲の開始計測記録時刻を取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MeasDate() As DateTime
            Get
                ' A start of -1 becomes the default Date through ToDate.
                Return ToDate(BinInfo.MeasStartTime2300)
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリファイルのコミュニケーションIDを取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ComID() As Integer
            Get
                Return BinInfo.ComID
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリファイルのモジュールIDを取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ModuleID() As Integer
            Get
                Return BinInfo.ModuleID
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリファイルの計測記録項目数を取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MemberCount() As Integer
            Get
                Return BinInfo.MemberCount
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリファイルの記録周期を秒単位で取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MeasInterval() As Integer
            Get
                Return BinInfo.MeasIntervalSec
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリのフォーマットバージョンを取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Version() As Integer
            Get
                Return BinInfo.Version
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリデータ部のサイズを取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ClsSize() As Integer
            Get
                Return BinInfo.ClassSize
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリのクラスタイプを番号で取得します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ClsID() As Integer
            Get
                Return BinInfo.ClassID
            End Get
        End Property

        ''' <summary>
        ''' 当バイナリの計測項目の有効情報(8項目ごとのビット)を取得します.
        ''' </summary>
        ''' <param name="n">有効情報のバイトインデックス</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsMeasMemberEnabled(ByVal n As Integer) As Byte
            Get
                ' Bit i Mod 8 of byte i \ 8 is the enabled flag of value i in a record, so n must
                ' be below 64.
                Return BinInfo.EnabledInfo(n)
            End Get
        End Property

        ''' <summary>
        ''' 記録されているレコード数を数えて終了時刻を求める関数です.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function SearchStopTime2343(ByVal br As BinaryReaderBE, _
                                            ByRef StopTime As Integer, _
                                            ByRef RecordCount As Integer) As Boolean

            ' Walks the variable-length records after the header: each is a 16-bit size and then
            ' that many bytes, none when the size is below 1. Time advances one interval per
            ' record, so StopTime = start + (count - 1) x interval. E.g. three records at 60 s end
            ' 120 s after the start, and zero records give start - interval.
            Dim err As Boolean = True
            Dim tms As Integer = BinInfo.MeasStartTime2300
            RecordCount = 0

            Try

                br.BaseStream.Seek(BIN_HEADER_BYTE, IO.SeekOrigin.Begin)

                While br.BaseStream.Position <= (br.BaseStream.Length - 1)

                    Dim ClassSize As Short = br.ReadInt16()
                    Dim dummy() As Byte

                    If ClassSize >= 1 Then dummy = br.ReadBytes(ClassSize)
                    ' 次の記録時刻へ

                    tms += BinInfo.MeasIntervalSec
                    RecordCount += 1

                End While

                StopTime = tms - BinInfo.MeasIntervalSec

            Catch ex As Exception

                ' A read error returns False with StopTime unchanged and RecordCount holding the
                ' records counted so far.
                err = False

            End Try

            Return err

        End Function

    End Class

#End Region

    ''' <summary>
    ''' 記録間隔と現場設定情報を持つレコードモジュールのクラス.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class ClassRecModuleFor2354Bin : Inherits ClassRecModule

        ''' <summary>記録間隔(秒)</summary>
        Public IntervalSec As Integer
        ''' <summary>このレコードモジュールの現場設定情報</summary>
        Public RecMemberSetting As List(Of stMMSetting)

    End Class


#Region "レコーダーの現場設定情報"

    '計測記録項目設定情報
    Public Class stMMSetting
        ''' <summary>
        ''' Per-item settings. Being a class, an instance is shared by reference between
        ''' RecMemberSetting and Class2354BinFile.MMSetting.
        ''' </summary>
        Public Attribute As String
        Public UnitWithoutExp As String
        Public Comment As String
        Public ExpReal As Integer
        Public DgtNum As Integer
        Public MonitorIndex As Integer

        Public Sub New()

            ' -1 marks digits and monitor index as unset. A setting SetMonitorMemberIndex never
            ' reaches keeps MonitorIndex -1 and so matches no alarm member index of 0 or above.
            DgtNum = -1
            MonitorIndex = -1

        End Sub
    End Class

#Region "2300:計測部"
    ''' <summary>
    ''' Byte image of the power settings block, filled by Marshal.PtrToStructure in
    ''' MakeClassPowerXch. Field order, array lengths and SizeConst values fix every offset, so
    ''' reordering or resizing a field shifts all later fields.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Class Class2300PowerXch

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=44)> Public Comment As String
        ''' <summary>
        ''' VB array bounds are upper bounds: Alarm(7) holds 8 elements, matching SizeConst 8, and
        ''' the same holds for the other arrays here.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public Alarm(7) As z2332Alarm
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public FilterWidth(7) As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public Dummy(7) As Byte

        Public alarm_mode As Byte
        Public alarm_para As Byte
        Public alarm_out As Byte

        Public LeakModel As Byte

        Public Volt As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public Clamp(2) As Byte
        Public ZeroSuppressOff As Byte

        Public moni_mode As Byte
        Public I_mode As Byte
        Public CtDecimal As Byte

        ''' <summary>
        ''' MakeClassPowerXch uses only Wiring, Circuit and save_item from this block.
        ''' </summary>
        Public Wiring As Byte
        Public Circuit As Byte

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public Ct(2) As Short
        Public Vt As Short

        Public AlarmEx As Byte
        Public UseFilter As Byte
        ''' <summary>
        ''' Laid out in place as 14 bytes, since a structure field is embedded rather than
        ''' referenced.
        ''' </summary>
        Public save_item As PowerSaveItemType
        Public d1 As Byte, d2 As Byte

        Public FixedU As Single
        Public FixedPf As Single

        Public d3 As Byte, d4 As Byte, d5 As Byte, d6 As Byte

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)> Public ChComment(5) As z2332ChComment

        <StructLayout(LayoutKind.Sequential)> Public Structure z2332Alarm
            Public LoValue As Single
            Public HiValue As Single
        End Structure

        <StructLayout(LayoutKind.Sequential)> Public Structure z2332ChComment
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=44)> Public Text As String
        End Structure

        ''' <summary>
        ''' Gives each of the six channel comments an empty string; the arrays themselves come from
        ''' their declarations.
        ''' </summary>
        Public Sub New()
            For i As Integer = 0 To ChComment.GetUpperBound(0)
                ChComment(i).Text = ""
            Next
        End Sub

    End Class
#End Region

    ''' <summary>
    ''' Fourteen save flags in block order. A VB structure defaults to sequential layout, so the
    ''' order of names is the byte order.
    ''' </summary>
    Public Structure PowerSaveItemType
        Public save_ave As Byte,
        save_max As Byte,
        save_min As Byte,
        save_inst As Byte,
        save_u As Byte,
        save_i As Byte,
        save_pow As Byte,
        save_p As Byte,
        save_q As Byte,
        save_pf As Byte,
        save_freq As Byte,
        save_integ As Byte,
        save_wh_p As Byte,
        save_wh_m As Byte
    End Structure

#End Region

#Region "電力・回転トルク設定の記録項目情報クラス"

    ''' <summary>
    ''' Reduced power settings used to size the POW_VARIABLE index table. MakeClassPowerXch
    ''' overwrites every field of the defaults set here.
    ''' </summary>
    Private Class ClassPowerXch
        Public Wiring As Integer
        Public Circuit As Integer
        Public Save As StructSave

        Public Sub New()

            Wiring = WIRING_1P2W
            ' Six circuits match the six-entry 1P2W index tables.
            Circuit = 6

            Save.Inst = True
            Save.U = True
            Save.I = True
            Save.P = True
            Save.Q = False
            Save.PF = True
            Save.Freq = True
            Save.Wh = True

        End Sub

        <Serializable()> Public Structure StructSave
            Public Inst As Boolean
            Public Max As Boolean
            Public Min As Boolean
            Public Ave As Boolean
            Public U As Boolean
            Public I As Boolean
            Public P As Boolean
            Public Q As Boolean
            Public PF As Boolean
            Public Freq As Boolean
            Public Wh As Boolean
        End Structure
    End Class

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' ReadDataメソッドで読み込み可能な最も古い日付
    ''' </summary>
    Public Overrides ReadOnly Property OldestDate() As Date
        Get
            ' Delegates to the shared helper over all modules; the range comes from the file dates
            ' recorded by SetExistFileDate.
            Return ModuleDataReader2300.OldestDate(ModuleList)
        End Get
    End Property

    ''' <summary>
    ''' ReadDataメソッドで読み込み可能な最も新しい日付
    ''' </summary>
    Public Overrides ReadOnly Property NewestDate() As Date
        Get
            Return ModuleDataReader2300.NewestDate(ModuleList)
        End Get
    End Property

#End Region

#Region "日付情報"

    ''' <summary>
    '''  メンバーの中で最も日付の古いファイルの日付を返します.
    ''' </summary>
    ''' <param name="Member"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSmallestOldDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetSmallestOldDate(Member)
    End Function

    ''' <summary>
    ''' メンバーの中で最も新しい日付を返します.
    ''' </summary>
    ''' <param name="Member"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetBiggestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetNewDate(Member, True)
    End Function

    ''' <summary>
    '''  メンバーの中で最も古い最新日付を返します.
    ''' </summary>
    ''' <param name="Member"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSmallestNewDate(ByVal Member As List(Of ClassRecMember)) As Date
        Return ModuleDataReader2300.GetNewDate(Member, False)
    End Function

#End Region

    ''' <summary>
    ''' 現在読み込まれているデータを破棄し,メモリを解放します.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub ClearData()

        ' 読み込み済日付を破棄する
        ' 計測値を破棄する
        For Each m As ClassRecModule In ModuleList
            ' Clearing ReadDateList makes the next ReadData reload these days. AlarmList is set to
            ' Nothing rather than emptied, and ReadData creates it again.
            m.ReadDateList.Clear()
            For Each mb As ClassRecMember In m.MemberList
                mb.ClearMeasData()
            Next
            m.AlarmList = Nothing
        Next

    End Sub

#Region "データ読み込み"

    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date)

        ' Drops the time of day, because ReadData inserts only midnights into ReadDateList.
        ReadDate = New Date(ReadDate.Year, ReadDate.Month, ReadDate.Day)
        ' Skips the read when the parent module already read this day; BinarySearch relies on
        ' ReadData keeping the list sorted.
        If CType(Member.Parent, ClassRecModule).ReadDateList.BinarySearch(ReadDate) >= 0 Then
            Return
        End If

        Dim Lst As New List(Of ClassRecMember)
        Lst.Add(Member)
        ReadData(Lst, ReadDate, ReadDate)

    End Sub

    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date)

        Dim Lst As New List(Of ClassRecMember)
        Lst.Add(Member)
        ReadData(Lst, StartDate, StopDate)

    End Sub

    ''' <summary>
    ''' 指定期間の計測データとアラームデータを読み込みます.
    ''' </summary>
    Public Overrides Sub ReadData(ByVal MemberList As List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)

        Dim fSuccess As Boolean

        ' A record reader sets this True when a member exceeds MaxReadCount.
        LastReadError = False
        If MemberList Is Nothing Then
            Return
        End If

        Dim DayCount As Integer
        Dim ErrMsg As String
        Dim Lst As List(Of ClassRecMember)
        Dim SpeedTest As ClassSpeedTest
        Dim Total As Integer

        ' Readers append only to non-null MeasData, so members get a container first.
        For Each Member As ClassRecMember In MemberList
            If Member.MeasData Is Nothing Then
                Member.CreateMeasData()
            End If
        Next

        If StartDate > StopDate Then
            Dim Tmp As Date = StartDate
            StartDate = StopDate
            StopDate = Tmp
        End If

        ' The range is swapped if reversed and truncated to midnights, so day 5 to day 3 becomes
        ' day 3 to day 5.
        StartDate = New Date(StartDate.Year, StartDate.Month, StartDate.Day)
        StopDate = New Date(StopDate.Year, StopDate.Month, StopDate.Day)
        ' Under The0HourIsPrevDay the 00:00 record that closes the last day lives in the next
        ' day's file, so one extra day is read; e.g. days 1 to 3 become 1 to 4.
        If ReadMode = IDataReader.idrReadMode.The0HourIsPrevDay Then
            StopDate = StopDate.AddDays(1)
        End If

        ' Inclusive day count, e.g. days 1 to 4 give 4. Total = members x days is the scale for
        ' the progress event.
        DayCount = CInt((StopDate - StartDate).Ticks \ TimeSpan.TicksPerDay) + 1
        Total = MemberList.Count * DayCount
        ErrMsg = String.Empty

        SpeedTest = New ClassSpeedTest("Read File. ")
        Lst = New List(Of ClassRecMember)(MemberList)

        ' Works module by module. The first remaining member picks a module, all its days are
        ' read, and then all its members leave the working list.
        While Lst.Count > 0

            Dim RecModule As ClassRecModuleFor2354Bin = CType(Lst(0).Parent, ClassRecModuleFor2354Bin)
            ' Settings and monitor indexes are reloaded before every module read, so edits to the
            ' SET files take effect.
            ReadMemberInfo(DataFolder, RecModule)

            Dim d As Date = StartDate
            While d <= StopDate

                Dim fReadMax As Boolean = False
                ' A day already in ReadDateList is skipped entirely, data and alarms alike.
                Dim Index As Integer = RecModule.ReadDateList.BinarySearch(d)

                If Index < 0 Then

                    ' BinarySearch returns the bitwise complement of the insertion point when
                    ' the date is absent, and Not Index restores it. This keeps ReadDateList
                    ' sorted for later searches. The day is marked as read before its file is
                    ' tried, so a missing or unreadable file is not tried again until
                    ' ClearData. The extra day read only for its 00:00 record is not marked.
                    If Not (ReadMode = IDataReader.idrReadMode.The0HourIsPrevDay AndAlso d = StopDate) Then
                        RecModule.ReadDateList.Insert(Not Index, d)
                    End If
                    ' Remaining work in member-days. E.g. with two members left, 4 days and the
                    ' first day current, Rest = 1 x 4 + 3 + 1 = 8, so progress reports 1 of 8.
                    Dim Rest As Integer = (Lst.Count - 1) * DayCount + CInt((StopDate - d).Ticks \ TimeSpan.TicksPerDay) + 1
                    RaiseEvent_EventReading(Total - Rest + 1, Total)

                    ' A missing day file skips the data, but the day's alarms are still read.
                    Dim RecFile As String = GetRecFileName(DataFolder, RecModule, d)
                    If IO.File.Exists(RecFile) Then

                        Dim ms As IO.MemoryStream = Nothing
                        Dim br As BinaryReaderBE = Nothing

                        Try
                            ' The whole file is loaded into memory; a failure is logged with its
                            ' message.
                            ms = New IO.MemoryStream(IO.File.ReadAllBytes(RecFile))
                        Catch ex As Exception
                            ErrMsg = ex.Message
                            OutLog("2354MemoryStreamError:" & ErrMsg, 900)
                        End Try

                        Try
                            br = New BinaryReaderBE(ms)
                        Catch ex As Exception
                            ErrMsg = ex.Message
                            If ms IsNot Nothing Then
                                ms.Close()
                                ms.Dispose()
                            End If
                            OutLog("2354BinaryReaderBEError:" & ErrMsg, 900)
                        End Try

                        ' Parses the same file's header on its own to supply class ID, class size,
                        ' enabled bits, start time and interval to the reader.
                        Dim BinFile As New Class2354BinFile(RecFile, RecModule.RecMemberSetting.ToArray(), fSuccess)

                        ' Variable-data blocks are not loaded. IO blocks, wave blocks and every
                        ' other class each go to their own reader.
                        Select Case BinFile.ClsID
                            Case CLASSID_VARIABLE_DATA
                            Case CLASSID_MEAS_IO8CH_INST
                                ReadBinDataIO(br, BinFile, RecModule, fReadMax, StartDate, StopDate)
                            Case CLASSID_MEAS_WAVE_INST, CLASSID_MEAS_WAVE_AVE, CLASSID_MEAS_WAVE_INSTAVE
                                ReadBinData2321(br, BinFile, RecModule, fReadMax, StartDate, StopDate)
                            Case Else
                                ReadBinData23xx(br, BinFile, RecModule, fReadMax, StartDate, StopDate)
                        End Select

                    End If

                    ' AlarmList is created even when no alarm file exists, so every read day
                    ' leaves a non-null list.
                    ReadAlarmData(RecModule, d)
                    With RecModule
                        If .AlarmList Is Nothing Then
                            .AlarmList = New List(Of ClassAlarmData)
                        End If
                    End With

                End If

                d = d.AddDays(1)
                ' Once a member exceeds MaxReadCount the rest of this module's days are skipped;
                ' other modules are still read.
                If fReadMax Then
                    Exit While
                End If

            End While

            ' Removes the module's members by RecMemberCount, which equals the MemberList length
            ' built by CreateMember.
            For i As Integer = 0 To RecModule.RecMemberCount - 1
                Lst.Remove(RecModule.MemberList(i))
            Next

        End While

        SpeedTest.Close(False, False)

    End Sub

    ''' <summary>
    ''' ReadDataメソッドにより,指定時刻のデータを取り込むかを判定するためのプロパティです.
    ''' </summary>
    ''' <param name="d"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property IsGetData(ByVal d As Date, _
                                         ByVal StartDate As Date, _
                                         ByVal StopDate As Date) As Boolean
        Get

            ' Under The0HourIsPrevDay a record at exactly StartDate 00:00 belongs to the day
            ' before and is dropped. On the extra StopDate only the 00:00 record is kept. E.g. for
            ' days 1 to 3 (StopDate day 4), day 1 00:00 is dropped and day 1 00:01 kept, while day
            ' 4 00:00 is kept and day 4 00:10 dropped. Other modes keep every record.
            Dim dLocal As Date = New Date(d.Year, d.Month, d.Day)

            Select Case ReadMode

                Case IDataReader.idrReadMode.The0HourIsPrevDay

                    If (d.Ticks = StartDate.Ticks) OrElse _
                       ((dLocal.Ticks = StopDate.Ticks) AndAlso (d.Ticks <> StopDate.Ticks)) _
                        Then
                        Return False
                    End If

            End Select

            Return True

        End Get
    End Property

    ''' <summary>
    ''' 実数値の計測記録ブロックを読み込みます.
    ''' </summary>
    Private Function ReadBinData23xx(ByVal br As BinaryReaderBE, _
                                     ByVal BinInfo As Class2354BinFile, _
                                     ByVal RecModule As ClassRecModule, _
                                     ByRef fReadMax As Boolean, _
                                     ByVal StartDate As Date, _
                                     ByVal StopDate As Date) As Boolean

        ' Reads records of 4-byte Single slots. Only enabled slots are stored, packed in order
        ' into Values, and value k goes to member k.
        Dim Size As Integer
        Dim Count As Integer = 0
        Size = BinInfo.ClsSize
        Dim d As Date
        Dim fAllNaN As Boolean
        Dim EnabledCount As Integer
        Dim Skip As Long = 0

        ' POW_VARIABLE records start with 4 bytes that are skipped; e.g. 504 bytes leave 125
        ' slots.
        If BinInfo.ClsID = CLASSID_MEAS_POW_VARIABLE Then
            Skip = 4
        End If
        Size -= CInt(Skip)
        Count = Size \ 4
        fAllNaN = True
        d = BinInfo.MeasDate
        EnabledCount = 0

        Try
            br.BaseStream.Position = BIN_HEADER_BYTE

            ' Counts enabled slots to size Values; zero enabled slots give an empty array.
            For i As Integer = 0 To Count - 1
                Dim n As Integer = i \ 8
                If (BinInfo.IsMeasMemberEnabled(n) And CByte(1 << (i Mod 8))) <> 0 Then
                    EnabledCount += 1
                End If
            Next

            Dim Values(EnabledCount - 1) As Single

            ' Loops while a full record remains, so a trailing partial record is ignored.
            While br.BaseStream.Position <= br.BaseStream.Length - BinInfo.ClsSize

                Dim m As Integer = 0
                fAllNaN = True
                If Skip <> 0 Then
                    br.BaseStream.Position += Skip
                End If

                For i As Integer = 0 To Count - 1
                    Dim n As Integer = i \ 8
                    If (BinInfo.IsMeasMemberEnabled(n) And CByte(1 << (i Mod 8))) <> 0 Then
                        Dim Value As Single = br.ReadSingle()
                        If Not Single.IsNaN(Value) Then
                            fAllNaN = False
                        End If
                        Values(m) = Value
                        m += 1
                    Else
                        br.BaseStream.Position += 4
                    End If
                Next

                ' A record whose enabled values are all NaN, or that has no enabled value, is
                ' dropped but still advances the time.
                If Not fAllNaN AndAlso IsGetData(d, StartDate, StopDate) Then
                    ' Member i takes Values(i), so enabled-slot order must match member order.
                    ' More members than enabled slots throws, which ends this file and keeps the
                    ' records added so far.
                    For i As Integer = 0 To RecModule.RecMemberCount - 1
                        If RecModule.MemberList(i).MeasData IsNot Nothing Then
                            RecModule.MemberList(i).MeasData.Add(New ClassPlotData(Values(i), d))
                            ' Passing MaxReadCount stops this file and signals the caller through
                            ' fReadMax.
                            If RecModule.MemberList(i).MeasData.DataCount > MaxReadCount Then
                                fReadMax = True
                                LastReadError = True
                                Exit While
                            End If
                        End If
                    Next
                End If

                ' The k-th record is stamped start + k x interval, whether or not earlier records
                ' were dropped.
                d = d.AddSeconds(BinInfo.MeasInterval)

            End While

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' 波形計測の記録ブロック(実数値＋入出力状態)を読み込みます.
    ''' </summary>
    Private Function ReadBinData2321(ByVal br As BinaryReaderBE, _
                                     ByVal BinInfo As Class2354BinFile, _
                                     ByVal RecModule As ClassRecModule, _
                                     ByRef fReadMax As Boolean, _
                                     ByVal StartDate As Date, _
                                     ByVal StopDate As Date) As Boolean

        ' Wave records hold two 32-bit input/output words and then Count Single slots. The enabled
        ' bits cover Count + 8 positions: the value slots first, then eight digital channels.
        Dim Size As Integer
        Dim Count As Integer = 0
        Size = BinInfo.ClsSize
        ' Two of the 4-byte words are the I/O words; e.g. 200 bytes give 48 value slots.
        Count = Size \ 4 - 2

        If Count < 1 Then
            Return False
        End If

        ' With no members there is nothing to fill, and this still counts as success.
        If BinInfo.MemberCount < 1 Then
            Return True
        End If

        Dim d As Date = BinInfo.MeasDate
        Dim fAllNaN As Boolean
        Dim Bit As Integer, n As Integer
        Dim Result As Boolean

        Try
            Dim EnabledCount As Integer = 0
            For i As Integer = 0 To Count + 8 - 1
                n = i \ 8
                If (BinInfo.IsMeasMemberEnabled(n) And CByte(1 << (i Mod 8))) <> 0 Then
                    EnabledCount += 1
                End If
            Next

            Dim Values(EnabledCount - 1) As Single
            br.BaseStream.Position = BIN_HEADER_BYTE

            While br.BaseStream.Position <= br.BaseStream.Length - BinInfo.ClsSize

                Dim m As Integer = 0
                Dim DIO(1) As Class2354BinFile.stMeasUnion
                For j As Integer = 0 To 1
                    DIO(j).iData = br.ReadUInt32()
                Next

                fAllNaN = True
                For i As Integer = 0 To Count - 1
                    n = i \ 8
                    If (BinInfo.IsMeasMemberEnabled(n) And CByte(1 << (i Mod 8))) <> 0 Then
                        Dim Value As Single = br.ReadSingle()
                        If Not Single.IsNaN(Value) Then
                            fAllNaN = False
                        End If
                        Values(m) = Value
                        m += 1
                    Else
                        br.BaseStream.Position += 4
                    End If
                Next

                ' Digital positions 0-3 come from bits 0-3 of the first word, and positions 4-7
                ' from bits 0-3 of the second. E.g. with Count 16, position 21 is Bit 5, tested as
                ' bit 1 of the second word. A set bit becomes 1, a clear one 0.
                For i As Integer = Count To Count + 8 - 1
                    n = i \ 8
                    If (BinInfo.IsMeasMemberEnabled(n) And CByte(1 << (i Mod 8))) <> 0 Then
                        Bit = i - Count
                        If Bit < 4 Then
                            If (DIO(0).iData And (1UI << Bit)) <> 0UI Then
                                Values(m) = 1
                            Else
                                Values(m) = 0
                            End If
                            m += 1
                        Else
                            If (DIO(1).iData And (1UI << (Bit - 4))) <> 0UI Then
                                Values(m) = 1
                            Else
                                Values(m) = 0
                            End If
                            m += 1
                        End If
                    End If
                Next

                ' Only the Single slots decide fAllNaN, so a record whose values are all NaN is
                ' dropped even when its digital states are set.
                If Not fAllNaN AndAlso IsGetData(d, StartDate, StopDate) Then
                    For i As Integer = 0 To RecModule.RecMemberCount - 1
                        If RecModule.MemberList(i).MeasData IsNot Nothing Then
                            RecModule.MemberList(i).MeasData.Add(New ClassPlotData(Values(i), d))
                            m += 1
                            If RecModule.MemberList(i).MeasData.DataCount > MaxReadCount Then
                                fReadMax = True
                                LastReadError = True
                                Exit While
                            End If
                        End If
                    Next
                End If

                d = d.AddSeconds(BinInfo.MeasInterval)

            End While

            Result = True

        Catch ex As Exception
            Result = False
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' 入出力8CHの記録ブロックを読み込みます.
    ''' </summary>
    Private Function ReadBinDataIO(ByVal br As BinaryReaderBE, _
                                   ByVal BinInfo As Class2354BinFile, _
                                   ByVal RecModule As ClassRecModule, _
                                   ByRef fReadMax As Boolean, _
                                   ByVal StartDate As Date, _
                                   ByVal StopDate As Date) As Boolean

        ' IO records hold one 32-bit word, and only byte 0 of the enabled info (channels 0-7) is
        ' consulted.
        Dim DIO As Class2354BinFile.stMeasUnion
        Dim EnabledCount As Integer = 0
        Dim d As Date
        Dim fAllNaN As Boolean
        Dim Count As Integer, Mask As Integer
        Dim Result As Boolean

        For i As Integer = 0 To 7
            If (BinInfo.IsMeasMemberEnabled(0) And CByte(1 << i)) <> 0 Then
                EnabledCount += 1
            End If
        Next

        ' No enabled channel returns False before any read.
        If EnabledCount < 1 Then
            Return False
        End If

        If BinInfo.MemberCount < 1 Then
            Return True
        End If

        d = BinInfo.MeasDate
        Count = EnabledCount
        fAllNaN = True

        Try
            Dim Values(Count - 1) As Single
            br.BaseStream.Position = BIN_HEADER_BYTE

            While br.BaseStream.Position <= br.BaseStream.Length - BinInfo.ClsSize

                Dim m As Integer = 0
                fAllNaN = True
                DIO.fData = br.ReadSingle()

                ' An all-ones word marks a record with no data, which is dropped. Otherwise
                ' channel i's state is bit i x 4 + 1; e.g. channel 2 uses mask 1 << 9 = 512.
                If DIO.iData <> UInteger.MaxValue Then
                    fAllNaN = False
                    For i As Integer = 0 To 7
                        If (BinInfo.IsMeasMemberEnabled(0) And CByte(1 << i)) <> 0 Then
                            Mask = 1 << (i * 4 + 1)
                            If (DIO.iData And Mask) <> 0 Then
                                Values(m) = 1
                                m += 1
                            Else
                                Values(m) = 0
                                m += 1
                            End If
                        End If
                    Next
                End If

                If Not fAllNaN AndAlso IsGetData(d, StartDate, StopDate) Then
                    For i As Integer = 0 To RecModule.RecMemberCount - 1
                        If RecModule.MemberList(i).MeasData IsNot Nothing Then
                            RecModule.MemberList(i).MeasData.Add(New ClassPlotData(Values(i), d))
                            If RecModule.MemberList(i).MeasData.DataCount > MaxReadCount Then
                                fReadMax = True
                                LastReadError = True
                                Exit While
                            End If
                        End If
                    Next
                End If

                d = d.AddSeconds(BinInfo.MeasInterval)

            End While

            Result = True

        Catch ex As Exception
            Result = False
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' 指定日のアラームファイルを読み込み,モジュールのアラーム一覧に追加します.
    ''' </summary>
    Private Sub ReadAlarmData(ByVal RecModule As ClassRecModuleFor2354Bin, ByVal d As Date)

        ' Loads the day's alarm file into the module's sorted AlarmList. The file is a 16-byte
        ' header followed by 20-byte records, each decoded by
        ' Class2300Alarm.GetAlarmDataVer3Format.
        Dim br As BinaryReaderBE
        Dim AlarmCount As Integer
        Dim AlarmFile As String = GetAlarmFileName(DataFolder, RecModule, d, BIN_EXTENSION)
        Dim WaveFolder As String = GetWaveFolder(DataFolder, d)

        If Not IO.File.Exists(AlarmFile) Then
            Return
        End If

        br = Nothing
        Try
            br = New BinaryReaderBE(New IO.MemoryStream(IO.File.ReadAllBytes(AlarmFile)))
        Catch ex As Exception
            OutLog(ex.Message & ex.StackTrace, 900)
            Return
        End Try

        ' At least one record is needed: 16 + 20 = 36 bytes.
        If br.BaseStream.Length < 36 Then
            Return
        End If

        ' The size after the header must be whole records; e.g. 76 bytes give (76 - 16) \ 20 = 3
        ' alarms, while 80 bytes are rejected.
        If (br.BaseStream.Length - 16) Mod 20 <> 0 Then
            Return
        End If

        AlarmCount = CInt(br.BaseStream.Length - 16) \ 20
        br.ReadBytes(16)

        If RecModule.AlarmList Is Nothing Then
            RecModule.AlarmList = New List(Of ClassAlarmData)
        End If

        For i As Integer = 0 To AlarmCount - 1

            Dim Buf() As Byte = br.ReadBytes(20)
            Dim Alarm As Class2300Alarm = Class2300Alarm.GetAlarmDataVer3Format(Buf)
            ' Records that do not decode are skipped.
            If Alarm Is Nothing Then
                Continue For
            End If

            Dim Item As New ClassAlarmDataItem
            With Item
                .AlarmDate = Alarm.AlarmDate
                ' ChNo is the 0-based member index plus 1.
                .ChNo = Alarm.AlarmMemberIndex + 1
                .Comment = RecModule.Comment

                ' Trigger alarms have no member index to look up, so comment, unit and digits come
                ' from the settings only for other alarm types.
                If Alarm.AlarmType <> Module2300Alarm.Enum2300Alarm.ExternalTrigger AndAlso _
                   Alarm.AlarmType <> Module2300Alarm.Enum2300Alarm.WaveTrigger Then
                    GetAlarmMemberProperty(RecModule, Alarm.AlarmType, Alarm.AlarmMemberIndex, .ChComment, .Unit, .DgtNum)
                End If

                If Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.WaveTrigger Then
                    ' A wave trigger carries the path of the matching wave file, or an empty
                    ' string when none is found.
                    Alarm.WaveFile = GetWaveFile(WaveFolder, Alarm.AlarmDate)
                    .AnyData = Alarm.WaveFile
                End If

                ' Power and trigger alarms carry no measured value. All others get theirs
                ' formatted with the matching setting's exponent and digits.
                Select Case Alarm.AlarmType
                    Case Module2300Alarm.Enum2300Alarm.PowerOff, _
                         Module2300Alarm.Enum2300Alarm.PowerOn, _
                         Module2300Alarm.Enum2300Alarm.WaveTrigger, _
                         Module2300Alarm.Enum2300Alarm.ExternalTrigger
                    Case Else
                        .MeasData = FormatMeasValue(Alarm.Value, RecModule, Alarm.AlarmMemberIndex)
                End Select

                ' Upper-limit alarms, their recoveries and demand alarms carry the level as
                ' UpperData; a level whose magnitude reaches 3.4E+38 is left out.
                If Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitInst OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimit OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitInstRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitAve OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitAveRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitMax OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitMaxRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitMin OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitMinRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitLeak OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitLeakRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitHarmonic OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.UpperLimitHarmonicRecover OrElse _
                   Module2300Alarm.IsAlarmType2354Demand(Alarm.AlarmType) Then
                    If Math.Abs(Alarm.AlarmLevel) < 3.4E+38F Then
                        .UpperData = FormatMeasValue(Alarm.AlarmLevel, RecModule, Alarm.AlarmMemberIndex)
                    End If
                End If

                ' Lower-limit alarms and their recoveries carry the level as LowerData, under the
                ' same magnitude test.
                If Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimitInst OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimit OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimitInstRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimitRecover OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimitAve OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.LowerLimitAveRecover Then
                    If Math.Abs(Alarm.AlarmLevel) < 3.4E+38F Then
                        .LowerData = FormatMeasValue(Alarm.AlarmLevel, RecModule, Alarm.AlarmMemberIndex)
                    End If
                End If

                .AlarmInfo = ""
                .AlarmKind = CInt(Alarm.AlarmType)
                .MemberID = New List(Of String)

                ' Trigger alarms name every member of the module. Other alarms name each member
                ' whose setting has the alarm's MonitorIndex, which can be several in averaged
                ' classes. IDs take the form CC-MM-NN; e.g. ComID 1, ModuleID 2 and member 1 give
                ' 01-02-01.
                If Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.ExternalTrigger OrElse _
                   Alarm.AlarmType = Module2300Alarm.Enum2300Alarm.WaveTrigger Then
                    For j As Integer = 0 To RecModule.RecMemberCount - 1
                        .MemberID.Add(String.Format("{0}-{1}-{2}", RecModule.ComID.ToString("00"), RecModule.ModuleID.ToString("00"), (j + 1).ToString("00")))
                    Next
                Else
                    For j As Integer = 0 To RecModule.RecMemberSetting.Count - 1
                        If RecModule.RecMemberSetting(j).MonitorIndex = Alarm.AlarmMemberIndex Then
                            .MemberID.Add(String.Format("{0}-{1}-{2}", RecModule.ComID.ToString("00"), RecModule.ModuleID.ToString("00"), (j + 1).ToString("00")))
                        End If
                    Next
                End If
            End With

            Dim AlarmData As New ClassAlarmData(Item, -1)
            ' Inserted at the BinarySearch position to keep AlarmList sorted. An item that
            ' compares equal under ClassAlarmData's comparison is not added again, so rereading a
            ' day adds no duplicates.
            Dim Index As Integer = RecModule.AlarmList.BinarySearch(AlarmData)
            If Index < 0 Then
                RecModule.AlarmList.Insert(Not Index, AlarmData)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds Alarm\Yyyyy_MM\Add_CC_MM plus the extension from the date's year, month and day and
    ''' the module's two IDs, adding a missing leading dot.
    ''' </summary>
    Private Shared Function GetAlarmFileName(ByVal Folder As String, ByVal m As ClassRecModule, ByVal d As Date, ByVal Extension As String) As String

        If Extension(0) <> "."c Then
            Extension = "." & Extension
        End If

        Return IO.Path.Combine(Folder, String.Format("Alarm\Y{0}_{1}\A{2}_{3}_{4}" & Extension, _
                                                     d.Year.ToString("0000"), _
                                                     d.Month.ToString("00"), _
                                                     d.Day.ToString("00"), _
                                                     m.ComID.ToString("00"), _
                                                     m.ModuleID.ToString("00")))

    End Function

    ''' <summary>
    ''' Month folder of wave files, Wave\Yyyyy_MM.
    ''' </summary>
    Private Shared Function GetWaveFolder(ByVal Folder As String, ByVal d As Date) As String
        Return IO.Path.Combine(Folder, String.Format("Wave\Y{0}_{1}", d.Year.ToString("0000"), d.Month.ToString("00")))
    End Function

    ''' <summary>
    ''' The wave file of a trigger: the first file, by name, in the month's wave folder whose name
    ''' holds the trigger time as yyyyMMddHHmmss (the milliseconds end the name). Empty if none.
    ''' </summary>
    Private Shared Function GetWaveFile(ByVal WaveFolder As String, ByVal d As Date) As String
        If Not IO.Directory.Exists(WaveFolder) Then Return String.Empty
        ' The wildcard pattern matches the 14-digit stamp anywhere in a name, so matching is to
        ' the second. Sorting makes the pick repeatable when several files share that second.
        Dim Files() As String = IO.Directory.GetFiles(WaveFolder, "*" & d.ToString("yyyyMMddHHmmss") & "*")
        If Files.Length = 0 Then Return String.Empty
        Array.Sort(Files)
        Return Files(0)
    End Function

#End Region

    ''' <summary>
    ''' Delegates to the shared helper, which works from the members given.
    ''' </summary>
    Public Overrides Function GetAlarmList(ByVal MemberList As List(Of ClassRecMember)) As List(Of ClassAlarmData)
        Return ModuleDataReader2300.GetAlarmList(MemberList)
    End Function

    Public Overrides Sub RefreshDateInfo()
        ' Rescans which day files exist, using the same .bin name builder as CreateMember.
        ModuleDataReader2300.SetExistFileDate(DataFolder, ModuleList, AddressOf GetRecFileName)
    End Sub

    ''' <summary>
    ''' 記録フォルダーのパスを返すプロパティです.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ReadFileFullName() As String
        Get
            ' Returns the folder itself, not a file.
            Return DataFolder
        End Get
    End Property

    ''' <summary>
    ''' 移動平均を行うためのメンバを作成する.
    ''' </summary>
    ''' <param name="Source"></param>
    ''' <param name="AveMinute"></param>
    ''' <param name="TSchedule"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateMovingAverageMember(ByVal Source As ClassRecMember, _
                                              ByVal AveMinute As Integer, _
                                              ByVal TSchedule As List(Of Date)) _
                                              As ClassRecMember _
                                              Implements IMovingAverage.CreateMovingAverageMember
        ' The shared helper builds the averaged member from this reader and ModuleList.
        Return ModuleDataReader2300.CreateMobingAverageMemberCommon( _
                    Me, ModuleList, Source, AveMinute, TSchedule)

    End Function

    ''' <summary>
    ''' ブロック内に書き込まれている開始計測時刻情報は,2000年からの経過秒数である.
    ''' 開始計測時刻をDate型の日付時刻に直します.
    ''' </summary>
    ''' <param name="Time2300"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ToDate(ByVal Time2300 As Integer) As Date

        ' &HFFFFFFFF is an Integer literal equal to -1, the no-time marker, and Nothing gives the
        ' default Date. Other values are seconds after the base moment on the next line; e.g.
        ' 90061 becomes base plus 1 day, 1 hour, 1 minute and 1 second, and negative values fall
        ' before it.
        If Time2300 = &HFFFFFFFF Then Return Nothing
        Dim ths As New Date(2000, 1, 1, 0, 0, 0)
        Return ths.AddSeconds(Time2300)

    End Function

End Class
