' Collects string helpers for checking user input, converting text and building date format
' strings. The file-name, folder-name and comment checks can report a failure through
' ModuleSystem.AppMsgBox. The Control overload of CheckCommentString first cleans the control's
' text with RemoveEscapeChar. Language is detected from marker files beside the executable,
' checked once and then cached, and GetEncodingThisApp and IsLanguageJapanese build on that
' answer. The private DateFormat property reads Date.txt on first use and then drives
' getDateFormat and ToDateValue, so the date order chosen on that first read holds for the rest of
' the process.
Option Strict Off
Option Explicit On
Imports System.Net.Mail
Imports Brilavel.SmartSite.Lib.My.Resources


Public Module ModuleString

    ''' <summary>
    ''' Starts as yyyyMMdd and keeps that value unless the DateFormat property replaces it on its
    ''' first read.
    ''' </summary>
    Private _DateFormat As DateString = DateString.yyyyMMdd


    '========================================================================================
    '   エンコーディングの取得
    '   09768オプション無しなら shift_jis
    '   オプションありまたは中国語なら gb2312
    '========================================================================================
    Function GetEncodingThisApp() As Text.Encoding
        ' GB2312 wins when either condition holds; Shift_JIS is the fallback for every other case.
        If Module9768Option.IsOptionBMS OrElse ModuleString.IsLanguageChinese Then
            Return System.Text.Encoding.GetEncoding("GB2312")
        End If
        Return System.Text.Encoding.GetEncoding("shift_jis")
    End Function

    '========================================================================================
    '   文字列がNothing or 空白かどうか
    '========================================================================================
    Function IsNullOrEmpty(ByRef s As String) As Boolean
        ' Returns True for Nothing and for a zero-length string; a string of spaces counts as not
        ' empty.
        Return (Not s Is Nothing AndAlso s <> String.Empty) = False
    End Function

    '========================================================================================
    '   ファイル名チェック
    '   FileName 対象ファイル名
    '   MsgStr 警告文字列
    '   fMsg 警告メッセージ(True:表示) 返り True
    '========================================================================================
    Public Function CheckFileNameString(ByVal FileName As String, Optional ByVal fMsg As Boolean = True, Optional ByRef MsgStr As String = Nothing) As Boolean
        Dim invalidFileNameChars() As Char = System.IO.Path.GetInvalidFileNameChars
        ' The name is trimmed before any check, so surrounding spaces are never reported; on
        ' failure the reason is also handed back through the ByRef MsgStr.
        FileName = Trim(FileName)
        If FileName = "" Then
            MsgStr = Res_ModuleString.Res_Message1 'ファイル名が入力されていません"
        ElseIf FileName.Chars(0) = "." Then
            MsgStr = Res_ModuleString.Res_Attention1 '"ファイル名の先頭に記号（.）は使用できません"
        Else
            Dim i, j, m, n, c As Integer
            For i = 0 To FileName.Length - 1
                Dim flg As Boolean = False
                For j = 0 To invalidFileNameChars.GetUpperBound(0)
                    If FileName.Chars(i) = invalidFileNameChars(j) Then
                        flg = True
                        Exit For
                    End If
                Next

                ' Characters below code 32 fail even when they are missing from the invalid list;
                ' with the usual Windows list, "a:b.txt" fails at the colon.
                c = Asc(FileName.Chars(i))
                If flg = True OrElse (0 <= c AndAlso c < 32) Then
                    Dim str As String = ""
                    For m = 0 To invalidFileNameChars.GetUpperBound(0)
                        ' Control characters are left out of the listed characters so the message
                        ' shows only printable ones.
                        If Asc(invalidFileNameChars(m)) < 32 Then Continue For
                        str = str & invalidFileNameChars(m) & " "
                    Next
                    MsgStr = Res_ModuleString.Res_Attention2 + vbCrLf + str '"ファイル名または拡張子に使用できない文字があります"
                    Exit For
                End If
            Next
            ' i equals the length only when the loop ran to the end without Exit For, that is,
            ' when no bad character was found.
            If i = FileName.Length Then Return True
        End If

        ' The message box appears for an empty name, a leading dot or an invalid character, and
        ' each of those paths returns False.
        If fMsg Then ModuleSystem.AppMsgBox(MsgStr, MsgBoxStyle.Exclamation)
        Return False
    End Function

    '========================================================================================
    '   メールアドレスチェック
    '   AdrStr メールアドレス文字列
    '========================================================================================
    Public Function CheckMailAddressString(ByVal AdrStr As String) As Boolean
        Dim res As Boolean

        ' An empty or Nothing address fails before any character is read.
        If IsNullOrEmpty(AdrStr) Then
            res = False
        Else
            Dim k As Integer = 0
            Dim j, i As Integer
            For i = 0 To AdrStr.Length - 1
                j = Asc(AdrStr.Chars(i))
                ' Only codes 33 to 122 pass, so spaces, the characters { | } ~ and any non-ASCII
                ' letter make the address fail at once.
                If j <= 32 OrElse 122 < j Then
                    res = False
                    Return res
                End If
                If AdrStr.Chars(i) = "@"c Then
                    k += 1
                End If
            Next i
            ' Exactly one @ is required; "a@b@c" counts two and fails before MailAddress is tried.
            If k <> 1 Then
                res = False
            Else
                Try
                    ' The MailAddress constructor does the final syntax check; any exception it
                    ' throws turns into False, and the object itself is not used.
                    Dim addr As MailAddress = New MailAddress(AdrStr)
                Catch ex As Exception
                    res = False
                    Exit Function
                End Try
                res = True
            End If
        End If
        Return res
    End Function

    '========================================================================================
    '   IPアドレスチェック(.Net Framework 以外)
    '   IpAdr IPアドレス文字列
    '========================================================================================
    Public Function CheckIpAddressString(ByVal IpAdr As String) As Boolean
        ' Exactly four dot-separated parts are required, so "1.2.3" and "1.2.3.4.5" fail here.
        Dim values = Split(IpAdr, ".")
        If (values.GetLength(0) <> 4) Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To values.GetUpperBound(0)
            Dim iv As Integer

            ' Integer.TryParse allows surrounding spaces and a sign, so " 1.+2.3.4" passes, while
            ' an empty part such as in "1..3.4" fails.
            If ((Not Integer.TryParse(values(i), iv)) OrElse iv < 0 OrElse 255 < iv) Then
                Return False
            End If

        Next

        Return True
    End Function


    ''' <summary>
    ''' Counts a character as one byte when its Asc value is in 0..255 and as two otherwise, so "ab"
    ''' gives 2. The result depends on the system ANSI code page that Asc uses.
    ''' </summary>
    Function StrLenB(ByVal s As String) As Integer

        If IsNullOrEmpty(s) Then Return 0
        Dim len As Integer = 0
        Dim ch As Integer

        For i As Integer = 0 To s.Length - 1
            ch = Asc(s.Chars(i))
            If (0 <= ch) And (ch <= 255) Then
                len += 1
            Else
                len += 2
            End If
        Next i
        Return len
    End Function

    ''' <summary>
    ''' Text is encoded as Shift_JIS before Base64, so FromBase64 must be used to read the result
    ''' back.
    ''' </summary>
    Function ToBase64(ByVal org As String) As String
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        Dim bs() As Byte = enc.GetBytes(org)
        Dim b64 As String = System.Convert.ToBase64String(bs)
        Return b64
    End Function

    ''' <summary>
    ''' Input that is not valid Base64 makes Convert.FromBase64String throw; nothing here catches
    ''' it.
    ''' </summary>
    Function FromBase64(ByVal org As String) As String
        Dim bb = System.Convert.FromBase64String(org)
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        Dim ret As String = enc.GetString(bb)
        Return ret
    End Function

    Function getMd5Hash(ByVal input As String) As String
        Dim md5Hasher As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()


        ' The hash is taken over the Shift_JIS bytes, so for non-ASCII text it differs from a hash
        ' of the UTF-8 bytes.
        Dim data As Byte() = md5Hasher.ComputeHash(System.Text.Encoding.GetEncoding("shift_jis").GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes 
        ' and create a string.
        Dim sBuilder As New System.Text.StringBuilder()

        ' Loop through each byte of the hashed data  
        ' and format each one as a hexadecimal string. 
        Dim i As Integer
        ' Each byte becomes two lowercase hex digits, giving a 32-character string.
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string. 
        Return sBuilder.ToString()

    End Function

    '========================================================================================
    ' 数値を16進数の文字列に変換
    '   i 対象数値
    '   keta 出力文字数
    '========================================================================================
    Function HexN(ByVal i As Integer, ByVal keta As Integer) As String
        Dim s As String

        ' The width is clamped to 1..8, the most digits an Integer can need.
        If keta < 1 Then
            keta = 1
        ElseIf keta > 8 Then
            keta = 8
        End If

        s = Hex(i)
        If s.Length < keta Then
            ' Padding with seven zeros always leaves enough characters to cut from: HexN(10, 4)
            ' takes "0000000A" and keeps the right four, "000A". A longer result such as HexN(255,
            ' 1) = "FF" is returned uncut.
            Return Microsoft.VisualBasic.Right("0000000" & Hex(i), keta)
        Else
            Return s
        End If

    End Function

    '========================================================================================
    '   TextBoxの文字列をすべて選択(Focusをあてる）
    '========================================================================================
    Sub FocusTextBox(ByVal Text As TextBox)

        ' Selecting all the text before Focus means the user's next keystroke replaces the whole
        ' entry.
        With Text
            .SelectionStart = 0            ' 文字列を全選択
            .SelectionLength = Len(.Text)
            .Focus()                        ' フォーカスを設定
        End With
    End Sub

    '========================================================================================
    '   文字列のエスケープ文字を取り除く
    '========================================================================================
    Function RemoveEscapeChar(ByVal s As String) As String
        Dim tmp As String = ""
        Dim c As String
        For n As Integer = 1 To Len(s)
            c = Mid(s, n, 1)
            ' Drops every character with code 0..31, including tab, CR and LF; code 127 and above
            ' are kept. Nothing gives an empty string because Len(Nothing) is 0.
            If AscW(c) >= 0 And AscW(c) < 32 Then
                'エスケープ文字
            Else
                tmp = tmp + c
            End If
        Next n
        Return tmp
    End Function

    ''' <summary>
    ''' Fails if the text contains a comma, a double quote or a single quote.
    ''' </summary>
    Function CheckCommentString(ByVal s As String, Optional ByVal fMsg As Boolean = True) As Boolean
        Dim msg As String
        Dim e() As String
        ReDim e(2)
        e(0) = ","
        e(1) = """" 'この文字だけコメント中にあっても別の意味にはならない
        e(2) = "'"

        For h As Integer = 0 To UBound(e)
            '禁則字
            If InStr(s, e(h)) <> 0 Then GoTo Error1
        Next h

        Return True

Error1:
        If fMsg Then
            ' The message lists all three forbidden characters, whichever one was found.
            msg = Res_ModuleString.Res_CommentStringError + vbCrLf + vbCrLf
            For h As Integer = 0 To UBound(e)
                msg &= e(h) + "   "
            Next
            AppMsgBox(msg, MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function
    Function CheckCommentString(ByVal c As Control, Optional ByVal fMsg As Boolean = True) As Boolean
        ' The cleaned text is written back to the control before the check, so control characters
        ' are removed even when the check passes.
        c.Text = RemoveEscapeChar(c.Text)

        ' Focus moves to the control only when a message was shown; a TextBox also gets its whole
        ' text selected.
        If Not CheckCommentString(c.Text, fMsg) Then
            If fMsg Then
                If TypeOf c Is TextBox Then
                    FocusTextBox(CType(c, TextBox))
                Else
                    c.Focus()
                End If
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Compares absolute values: with AbsMin 1 and AbsMax 10, "-5" passes, "0" passes as the
    ''' allowed zero, "-0.5" fails, and "11" fails.
    ''' </summary>
    Function IsValid(ByVal str As String, ByVal AbsMin As Single, ByVal AbsMax As Single, ByRef ErrMsg As String) As Boolean
        Dim sngValue As Single

        'エラーメッセージの初期化
        ErrMsg = ""

        '文字列がないときはエラー
        If str = "" Then GoTo ISVALIDERROR

        '数値判定
        If Not IsNumeric(str) Then GoTo ISVALIDERROR

        Try
            sngValue = CSng(str)
        Catch ex As Exception
            GoTo ISVALIDERROR
        End Try

        ' Bounds become absolute before the label, so the message shows absolute limits for range
        ' failures; for empty or non-numeric input it shows the values as passed.
        AbsMin = Math.Abs(AbsMin)
        AbsMax = Math.Abs(AbsMax)
        sngValue = Math.Abs(sngValue)
        '絶対値が上限チェック
        If sngValue > AbsMax Then GoTo ISVALIDERROR

        '絶対値は下記のいずれか
        '   ０,   下限以上
        If sngValue <> 0 AndAlso sngValue < AbsMin Then GoTo ISVALIDERROR
        Return True 'すべてOK

ISVALIDERROR:

        ErrMsg = Res_ModuleString.Res_IsValidError1 + vbCrLf + String.Format(Res_ModuleString.Res_IsValidError2, AbsMin.ToString(), AbsMax.ToString())
        Return False  'エラーの場合にはErrMsgにエラ一文字列を設定する。

    End Function

    '========================================================================================
    'フォルダ名のチェック
    '   文字列長、ルートフォルダ、使用可能文字のチェック
    '========================================================================================
    Public Function CheckFolderString(ByVal FolderName As String, Optional ByVal fMsg As Boolean = True) As Boolean

        Dim invalidPathChars() As Char = System.IO.Path.GetInvalidPathChars
        If FolderName Is Nothing Then Return False
        ' The 30 limit is applied to the untrimmed string, counted in characters by Len.
        If Len(FolderName) > 30 Then
            If fMsg Then ModuleSystem.AppMsgBox(Res_ModuleString.Res_FolderStringError1, MsgBoxStyle.Exclamation) '"フォルダ名が長過ぎます（30バイト以内）"
            Return False
        End If

        FolderName = Trim(FolderName)
        If FolderName = "" Then
            If fMsg Then ModuleSystem.AppMsgBox(Res_ModuleString.Res_FolderStringError2, MsgBoxStyle.Exclamation) '"フォルダ名が入力されていません"
            Return False
        ElseIf FolderName.Chars(0) = "." Then
            If fMsg Then ModuleSystem.AppMsgBox(Res_ModuleString.Res_FolderStringError3, MsgBoxStyle.Exclamation) '"フォルダ名の先頭に記号（.）は使用できません"
            Return False
        Else
            Dim i, j, m, n, c As Integer
            For i = 0 To FolderName.Length - 1
                Dim flg As Boolean = False
                For j = 0 To invalidPathChars.GetUpperBound(0)
                    If FolderName.Chars(i) = invalidPathChars(j) Then
                        flg = True
                        Exit For
                    End If
                Next

                c = Asc(FolderName.Chars(i))
                ' Unlike CheckFileNameString, this uses the invalid path characters, and the list
                ' shown in the message includes control characters.
                If flg = True OrElse (0 <= c AndAlso c < 32) Then
                    If fMsg Then
                        Dim s As String = ""
                        For m = 0 To invalidPathChars.GetUpperBound(0)
                            s = s & invalidPathChars(m) & " "
                        Next
                        ModuleSystem.AppMsgBox(Res_ModuleString.Res_FolderStringError4 + vbCrLf + s, MsgBoxStyle.Exclamation)
                    End If
                    Return False
                End If
            Next
        End If
        Return True


    End Function

    '========================================================================================
    'HEX値としての判定
    '   HEX値として有効な文字列ならTrue
    '========================================================================================
    Public Function CheckHex(ByVal str As String) As Boolean

        ' Both an empty string and Nothing return False before the loop.
        If str = "" Or str Is Nothing Then Return False

        For Each c As Char In str
            ' Uri.IsHexDigit accepts 0-9, a-f and A-F, so "1aF" passes and "0x1A" fails on the x.
            If System.Uri.IsHexDigit(c) = False Then Return False
        Next c

        Return True

    End Function

    '========================================================================================
    'Numeric判定
    '   Numeric判定
    '========================================================================================
    Public Function CheckNumeric(ByVal str As String) As Boolean
        Try
            ' The result is IsNumeric and no ".". The CInt call only turns values outside the
            ' Integer range into False through its exception.
            CheckNumeric = IsNumeric(str) And str.IndexOf(".") < 0
            Dim i As Integer = CInt(str)
        Catch ex As Exception
            CheckNumeric = False
        End Try
    End Function

    '========================================================================================
    '  ファイル名等の比較（大文字小文字を区別せず）
    '   A  Bとの比較文字列
    '========================================================================================
    Function CompFileName(ByVal a As String, ByVal b As String) As Boolean

        ' Case is ignored by comparing upper-case copies. A Nothing argument throws.
        Return a.ToUpper = b.ToUpper

    End Function


    '＜Public＞ =============================================================================
    '   IPアドレス要素チェック
    '   IpAdr         IN  Ipアドレス(.で区切られた文字列
    '   AllowAllSpace IN  全て空白を許可する場合True
    '　 戻り値                       : True=問題ない、False=問題あり
    '========================================================================================
    Function CheckIpAddress(ByVal IpAdr As String, ByVal AllowAllSpace As Boolean) As Boolean
        Dim v() As String                   'Ipアドレス要素(配列)
        Dim s As String                     '要素一つ
        Dim i As Integer
        Dim iv As Integer
        '.区切りに分解
        v = Split(IpAdr, ".")
        If (v.GetLength(0) <> 4) Then
            CheckIpAddress = False
            Exit Function
        End If
        '全て空白を許可する場合、既に空白エントリがあるかチェック
        If AllowAllSpace Then
            ' With AllowAllSpace, "..." splits into four empty parts, all of which are empty, so
            ' it is accepted.
            For i = 0 To v.GetUpperBound(0)
                If v(i) <> "" Then Exit For
            Next
            '全て空白なら終了
            If i = v.GetUpperBound(0) + 1 Then
                CheckIpAddress = True
                Exit Function
            End If
        End If
        '各エントリチェック
        For i = 0 To v.GetUpperBound(0)
            s = v(i)
            ' Only ASCII digits pass, so signs and spaces fail. A digit string beyond the Integer
            ' range fails.
            If (Not IsDigit(s)) OrElse (Not Integer.TryParse(s, iv)) OrElse (iv > 255) Then
                CheckIpAddress = False
                Exit Function
            End If
        Next i
        '問題なし
        CheckIpAddress = True
    End Function
    '--------------------------------------------------------------------------------
    '   数字判定
    '   c               : check char
    '　 戻り値                       : True=数字、False=数字以外
    '--------------------------------------------------------------------------------
    Public Function IsDigit(ByVal c As Char) As Boolean
        Dim i As Integer
        i = Asc(c)
        ' Codes 48 to 57 are the ASCII digits 0 to 9; full-width digits fail.
        Return i >= 48 And i <= 57
    End Function
    '＜Public＞ =============================================================================
    '   数字判定
    ' s             IN  check string
    '　 戻り値                       : True=数字のみ、False=数字以外
    '========================================================================================
    Public Function IsDigit(ByVal s As String) As Boolean
        '空文字ならfalse
        If (s = "") Then Return False
        '全ての文字が数字ならtrue
        Dim i As Integer
        ' Every character must pass the Char overload; an empty string was already rejected above.
        For i = 0 To s.Length - 1
            If (Not IsDigit(s.Chars(i))) Then Return False
        Next i
        Return True
    End Function


    'LanguageIsEnglishファイルが存在すれば英語、LanguageIsChineseファイルが存在すれば中国語
    'どちらも存在しないなら日本語
    '確認は一度だけで内部にキャッシュ
    Public Function IsLanguageEnglish() As Boolean
        ' The Static flag makes the file check run once per process; a marker file added or
        ' removed later is not noticed.
        Static cache As Boolean
        Static cacheValue As Boolean
        If cache Then Return cacheValue

        cache = True
        cacheValue = System.IO.File.Exists(System.IO.Path.Combine(Application.StartupPath, "LanguageIsEnglish"))

        Return cacheValue

    End Function
    Public Function IsLanguageChinese() As Boolean
        Static cache As Boolean
        Static cacheValue As Boolean
        If cache Then Return cacheValue

        cache = True
        cacheValue = System.IO.File.Exists(System.IO.Path.Combine(Application.StartupPath, "LanguageIsChinese"))

        Return cacheValue

    End Function
    Public Function IsLanguageJapanese() As Boolean
        ' Japanese is the default only when neither marker file exists; if both exist, English and
        ' Chinese both report True.
        Return Not IsLanguageEnglish() AndAlso Not IsLanguageChinese()
    End Function

    ''' <summary>
    ''' 日付の表示フォーマット。0:yyyy/MM/dd 1:MM/dd/yyyy 2:dd/MM/yyyy
    ''' </summary>
    Private Enum DateString
        ''' <summary>
        ''' The explicit 0 matters because the DateFormat property converts a number read from
        ''' Date.txt straight into this enum.
        ''' </summary>
        yyyyMMdd = 0
        MMddyyyy
        ddMMyyyy
    End Enum
    Private ReadOnly Property DateFormat() As DateString
        Get
            ' The Static read flag ensures Date.txt is consulted once; later calls return the
            ' stored value.
            Static read As Boolean
            If read Then Return _DateFormat
            read = True
            'タイの時に使える用
            Dim DateDefine As String = System.IO.Path.Combine(Application.StartupPath, "Date.txt")
            ' Without Date.txt, English switches to MMddyyyy and every other language keeps
            ' yyyyMMdd.
            If Not System.IO.File.Exists(DateDefine) Then
                If IsLanguageEnglish() Then
                    _DateFormat = DateString.MMddyyyy
                End If
            Else
                Dim sr As System.IO.StreamReader = Nothing
                Try
                    sr = New System.IO.StreamReader(DateDefine)
                    ' Only the first line of Date.txt is read. If it is missing or not a number,
                    ' the exception is swallowed and _DateFormat keeps its earlier value.
                    _DateFormat = CInt(sr.ReadLine)
                Catch ex As Exception
                Finally
                    If Not sr Is Nothing Then
                        sr.Close()
                        sr.Dispose()
                    End If
                End Try
            End If
            Return _DateFormat
        End Get
    End Property


    '生のDateTimeでも表示に使えるけど
    'CorctDate(ModuleString.GetDateValue(str))とかしないで済むから!

    '日付の文字列表現を取り出す
    ''' <summary>
    '''日付の文字列表現を取り出す
    ''' </summary>
    ''' <param name="y">表示するか否か</param>
    ''' <param name="m">〃</param>
    ''' <param name="d">〃</param>
    ''' <param name="y_figure2">年を2桁で表示するかどうか</param>
    ''' <param name="indString">y,m,dの区切り文字列（年等のみ指定などは空文字列）</param>
    ''' <returns>2011/01/02等</returns>
    Public Function getCEDateString(ByVal target_d As Date, ByVal y As Boolean, ByVal m As Boolean, ByVal d As Boolean, Optional ByVal y_figure2 As Boolean = False, Optional ByVal indString As String = "") As String
        ' Builds a date string in fixed year-month-day order, whatever DateFormat holds.
        Dim retVal As String = ""
        If y Then
            If Not y_figure2 Then
                retVal = target_d.Year.ToString("0000")
            Else
                retVal = (target_d.Year Mod 100).ToString("00")
            End If
        End If
        If m Then
            ' A separator goes before the month only if the year is shown, and before the day only
            ' if the month is shown. For 2011-01-02 with all parts and "/", the result is
            ' "2011/01/02"; with y_figure2 it is "11/01/02"; with only year and day it is
            ' "201102".
            If y Then retVal &= indString
            retVal &= target_d.Month.ToString("00")
        End If
        If d Then
            If m Then retVal &= indString
            retVal &= target_d.Day.ToString("00")
        End If
        Return retVal
    End Function
    ''' <summary>
    ''' 文字列書式
    ''' </summary>
    Public Function getDateFormat(ByVal y As Boolean, ByVal m As Boolean, ByVal d As Boolean, Optional ByVal y_figure2 As Boolean = False, Optional ByVal indString As String = "", Optional ByVal japaneseDate As Boolean = False) As String
        ' Returns a .NET custom format pattern such as "yyyy/MM/dd", not a formatted date.
        Dim retVal As String = ""
        ' An empty separator becomes "/" when japaneseDate is set, and the other two orders then
        ' use that "/" even though they ignore japaneseDate.
        If japaneseDate And indString = "" Then indString = "/"
        ' Any stored value other than yyyyMMdd and MMddyyyy falls into the ddMMyyyy branch.
        If DateFormat = DateString.yyyyMMdd Then
            ' The Japanese year, month and day suffixes are used only when the language is
            ' Japanese.
            If Not IsLanguageJapanese() Then japaneseDate = False
            retVal = getDateString_yyyyMMdd(y, m, d, y_figure2, indString, japaneseDate)
        ElseIf DateFormat = DateString.MMddyyyy Then
            retVal = getDateString_MMddyyyy(y, m, d, y_figure2, indString)
        Else
            retVal = getDateString_ddMMyyyy(y, m, d, y_figure2, indString)
        End If
        Return retVal
    End Function
    Private Function getDateString_yyyyMMdd(ByVal y As Boolean, ByVal m As Boolean, ByVal d As Boolean, ByVal y_figure2 As Boolean, ByVal indString As String, ByVal japaneseDate As Boolean) As String
        Dim retVal As String = ""
        If y Then
            If Not y_figure2 Then
                retVal = "yyyy"
            Else
                retVal = "yy"
            End If
            If japaneseDate Then retVal &= Res_ModuleString.Res_Year
        End If
        If m Then
            ' In Japanese style the resource suffixes take the place of separators, so indString
            ' is skipped.
            If Not japaneseDate And y Then
                retVal &= indString
            End If
            retVal &= "MM"
            If japaneseDate Then retVal &= Res_ModuleString.Res_Month
        End If
        If d Then
            If Not japaneseDate And m Then
                retVal &= indString
            End If
            retVal &= "dd"
            If japaneseDate Then retVal &= Res_ModuleString.Res_Day
        End If

        Return retVal
    End Function
    Private Function getDateString_MMddyyyy(ByVal y As Boolean, ByVal m As Boolean, ByVal d As Boolean, ByVal y_figure2 As Boolean, ByVal indString As String) As String
        Dim retVal As String = ""
        If m Then retVal = "MM"
        If d Then
            If m Then retVal &= indString
            retVal &= "dd"
        End If
        If y Then
            ' The year takes a separator when a month or a day comes before it: all parts with "/"
            ' give "MM/dd/yyyy", and only the year gives "yyyy".
            If m OrElse d Then retVal &= indString

            If Not y_figure2 Then
                retVal &= "yyyy"
            Else
                retVal &= "yy"
            End If
        End If

        Return retVal
    End Function
    ''' <summary>
    ''' Follows the same rules as the MMddyyyy builder with day and month swapped; all parts with
    ''' "." give "dd.MM.yyyy".
    ''' </summary>
    Private Function getDateString_ddMMyyyy(ByVal y As Boolean, ByVal m As Boolean, ByVal d As Boolean, ByVal y_figure2 As Boolean, ByVal indString As String) As String
        Dim retVal As String = ""
        If d Then retVal = "dd"
        If m Then
            If d Then retVal &= indString
            retVal &= "MM"
        End If
        If y Then
            If m OrElse d Then retVal &= indString

            If Not y_figure2 Then
                retVal &= "yyyy"
            Else
                retVal &= "yy"
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' System.DateTime型に置き換える
    ''' </summary>
    ''' <param name="CultureDateString">現行カレンダーから作ったDateTime文字列。
    ''' ex.8月1日　=> DateFormat.MMddyyyyの場合"08/01/2010"　(.Net的には月日を反対に解釈してしまう)
    ''' "2010年8月1日"という文字列だとまた別の意味になってしまうので、例外として返すこと。</param>
    Public Function ToDateValue(ByVal CultureDateString As String) As DateTime
        Try
            ' The culture follows DateFormat so that text built from getDateFormat is read back in
            ' the same order. th-TH uses the Thai Buddhist calendar by default, so years are read
            ' in that era.
            Dim MSCalendar As System.Globalization.CultureInfo
            Select Case DateFormat
                Case DateString.MMddyyyy
                    MSCalendar = New System.Globalization.CultureInfo("en-US")
                Case DateString.ddMMyyyy
                    MSCalendar = New System.Globalization.CultureInfo("th-TH")
                Case Else
                    MSCalendar = New System.Globalization.CultureInfo("ja-JP")
            End Select
            Return DateTime.Parse(CultureDateString, MSCalendar)
        Catch ex As Exception
            ' A failed parse returns the default DateTime, 0001-01-01 at midnight, and callers
            ' cannot tell it apart from a real value.
            Return Nothing 'Funcから当てはめてしまっているから何かしら返さないといけないんだ
        End Try
    End Function

    ''' <summary>
    ''' CSVの1フィールド分の文字列を返す（区切り文字・引用符・改行を含む場合は引用符で囲む）
    ''' </summary>
    Public Function CsvField(ByVal Value As Object) As String
        ' Nothing, or an object whose ToString returns Nothing, becomes an empty field.
        If Value Is Nothing Then Return ""
        Dim S As String = Value.ToString
        If S Is Nothing Then Return ""
        ' Quoting is applied only when needed: a"b becomes "a""b", and a plain 12 stays 12.
        If S.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & S.Replace("""", """""") & """"
        End If
        Return S
    End Function

End Module
