''' <summary>数値処理関数群</summary>
Public Module ModuleValue

    ''' <summary>日付から時刻を取り出す。</summary>
    ''' <param name="d">取り出したい日付</param>
    ''' <returns>取り出して、年月日情報を捨てた時刻</returns>
    Public Function ToHMS(ByVal d As DateTime) As DateTime
        ' Keeps only hour, minute and second on the first day of year one, so milliseconds are
        ' dropped and results compare purely as times of day. For example, 13:45:30.250 on any day
        ' becomes 13:45:30.
        Return New DateTime(1, 1, 1, d.Hour, d.Minute, d.Second)
    End Function

    ''' <summary>日付から年月日を取り出す。</summary>
    ''' <param name="d">取り出したい日付</param>
    ''' <returns>取り出した年月日で時刻を0:00:00.000としたもの</returns>
    ''' <remarks>
    ''' <listheader>
    ''' <description>
    '''  <para>Dateは結局Longで実装されているため、</para>
    '''  <list type="bullet">
    '''   <item>時刻部分をカットするには100nsエポックの1日分(Long値 864000000000)で割る。</item>
    '''   <item>時刻部分は消えるため、年月日部分は残る。</item>
    '''   <item>最後に同じ1日分864000000000を掛ける。</item>
    '''  </list>
    '''  <para>といった処理をすればよい。</para>
    ''' </description>
    ''' </listheader>
    ''' </remarks>
    Public Function ToYMD(ByVal d As DateTime) As DateTime
        ' 864000000000 ticks equals 24 × 60 × 60 × 10,000,000. Ticks are never negative, so
        ' integer division truncates to midnight of the same day. The result is built from ticks
        ' alone, so its Kind is Unspecified.
        Return New DateTime((d.Ticks \ 864000000000) * 864000000000)
    End Function

    Public Function ToYM(ByVal d As DateTime) As DateTime
        ' Midnight on the first day of the month; the time of day and Kind of the input are
        ' discarded.
        Return New DateTime(d.Year, d.Month, 1)
    End Function


    ''' <summary>日付の時刻の秒未満を0クリアする</summary>
    ''' <param name="d">変換する日付</param>
    ''' <returns>0クリアした日付</returns>
    Public Function ToYMDHMS(ByVal d As DateTime) As DateTime
        ' 10,000,000 ticks is one second, so any fraction is cut rather than rounded. For example,
        ' 12:00:05.999 becomes 12:00:05.
        Return New DateTime((d.Ticks \ 10000000&) * 10000000&)
    End Function

    ''' <summary>4バイト配列からSingleを取り出す関数</summary>
    ''' <param name="Bytes">4バイト以上の配列</param>
    ''' <param name="StartIndex">配列の開始インデックス</param>
    ''' <param name="fBigEndian">ビッグエンディアンか？デフォルト=True</param>
    ''' <returns>Bytes(StartIndex)からの4バイトをSingleとして切り出した値</returns>
    ''' <remarks>Byteでは1バイトだけなので、読み出し方(ビッグエンディアンかリトルエンディアンか)を指定できない。
    ''' そのため、RAMメモリでデータのやりとりはかなり煩雑になっている。</remarks>
    Public Function ToSingle(ByVal Bytes() As Byte, ByVal StartIndex As Integer, Optional ByVal fBigEndian As Boolean = True) As Single
        ' BitConverter reads the bytes in the host's order. The big-endian branch reverses the
        ' four bytes, turning b0 b1 b2 b3 into b3 b2 b1 b0, which gives the right value on a
        ' little-endian host. Fewer than four bytes from StartIndex makes the array access throw.
        Dim ab(3) As Byte
        If fBigEndian Then
            For i As Integer = 0 To 3
                ab(i) = Bytes(StartIndex + 3 - i)
            Next
        Else
            For i As Integer = 0 To 3
                ab(i) = Bytes(StartIndex + i)
            Next
        End If
        Return BitConverter.ToSingle(ab, 0)
    End Function

#Region "日本語ユニット接頭語の倍率(MHz、kW、m/s など)。"

    ''' <summary>通分するときに使用する最大公約数関数</summary>
    ''' <param name="m">分子</param>
    ''' <param name="n">分母</param>
    ''' <returns>最大公約数</returns>
    ''' <remarks>-1を与えると正しくない値を返す危険あり。</remarks>
    Public Function GreatestCommonDivisor(ByVal m As Integer, ByVal n As Integer) As Integer
        ' A zero argument returns 0 instead of looping forever in the subtraction loop below.
        If m = 0 OrElse n = 0 Then
            Return 0
        End If
        ' Repeated subtraction of the smaller value from the larger. For example, 12 and 18 become
        ' 12 and 6, then 6 and 6, giving 6.
        Do Until m = n
            If m > n Then
                m = m - n
            Else
                n = n - m
            End If
        Loop
        Return m
    End Function

    ''' <summary>通分するときに使用する最小公倍数関数</summary>
    ''' <param name="m">分子</param>
    ''' <param name="n">分母</param>
    ''' <returns>最小公倍数</returns>
    Public Function LeastCommonMultiple(ByVal m As Integer, ByVal n As Integer) As Integer
        If m = 0 OrElse n = 0 Then
            Return 0
        End If
        ' Dividing by the divisor before multiplying keeps the intermediate value small. For
        ' example, 4 and 6 give (4 \ 2) * 6 = 12.
        Return CInt((m \ GreatestCommonDivisor(m, n)) * n)
    End Function

    ''' <summary>指数部を秘める倍率の実数表現テーブル</summary>
    Private ExpReal() As Integer = {-12, -9, -6, -3, 0, 3, 6, 9, 12}

    ''' <summary>指数部を秘める倍率の実数表現テーブルから値を取り出す関数</summary>
    ''' <param name="Index">ToExpIndex関数が返す正の整数値</param>
    ''' <returns>指数部の値</returns>
    Public Function ToExpReal(ByVal Index As Integer) As Integer
        ' Trace.Assert only reports the failure and lets execution continue, so an out-of-range
        ' index still makes the array access below throw.
        If Index < 0 Or Index > ExpReal.GetUpperBound(0) Then
            Trace.Assert(False)
        End If
        Return ExpReal(Index)
    End Function

    Public Function ToExpRealB(ByVal Index As Integer) As Byte
        ' Unlike ToExpReal, there is no range check, so a bad index throws at once.
        Dim i As Integer = ExpReal(Index)
        ' Masking keeps the low byte of the two's-complement value. For example, -3 becomes &HFD
        ' (253) and -12 becomes &HF4 (244).
        Return CByte(i And &HFFI)
    End Function

    ''' <summary>
    ''' Linear search of ExpReal. If no entry matches, it asserts and then returns 0, which is the
    ''' pico index.
    ''' </summary>
    Public Function ToExpIndex(ByVal Real As Integer) As Integer
        Dim Index As Integer
        For Ix As Integer = 0 To ExpReal.GetUpperBound(0)
            If ExpReal(Ix) = Real Then
                Index = Ix
                Return Index
            End If
        Next
        Trace.Assert(False) ' Not Found
        Return Index
    End Function

    ''' <summary>指数部を秘める倍率の実数表現テーブルに相当する指数表現の変換関数</summary>
    ''' <param name="Real">符号付き8ビット整数をバイトにキャストした値</param>
    ''' <returns>実数表現テーブルのインデックス</returns>
    Public Function ToExpIndex(ByVal Real As Byte) As Integer
        Dim ShortReal As Integer
        ' Sign-extends the byte back to a negative Integer. For example, &HFD (253) Or &HFFFFFF00
        ' gives -3, which maps to index 3, the milli entry.
        If (Real And &H80) <> 0 Then
            ShortReal = Real Or &HFFFFFF00
        Else
            ShortReal = Real
        End If
        Return ToExpIndex(ShortReal)
    End Function

    ''' <summary>指数部を秘める倍率の指数表現テーブル用配列</summary>
    ''' <remarks>p、n、μ、m、" "、k、M、G、T</remarks>
    Private _ExpString() As String = {"p", "n", CommonResource.My.Resources.Res_ModuleValue.Res_Micro, "m", " ", "k", "M", "G", "T"}

    ''' <summary>表示桁数のフォーマット文字列</summary>
    Private OptionStr() As String = {"0", "0.0", "0.00", "0.000", "0.0000", "0.00000"}

    ''' <summary>指数部を秘める倍率の指数表現テーブル配列</summary>
    Public ReadOnly Property ExpStringArray() As String()
        Get
            ' Returns the array itself, so a caller that changes an element changes it for every
            ' later lookup.
            Return _ExpString
        End Get
    End Property

    ''' <summary>指数部を秘める倍率の指数表現テーブルプロパティ</summary>
    ''' <param name="Index">Index への指数を返す関数の返り値</param>
    ''' <remarks>p、n、μ、m、なし、k、M、G、T</remarks>
    Public ReadOnly Property ExpString(ByVal Index As Integer) As String
        Get
            If Index < 0 Or Index > _ExpString.GetUpperBound(0) Then
                Trace.Assert(False)
            End If
            Return _ExpString(Index)
        End Get
    End Property

    ''' <summary>指数部を秘める倍率の実数表現に該当する指数表現を取得</summary>
    ''' <param name="ExpRealValue">指数部を秘める倍率の実数表現の値</param>
    ''' <returns>ExpRealValue に一致する指数表現</returns>
    Public Function ToExpString(ByVal ExpRealValue As Integer) As String
        ' An unknown exponent returns "?" without asserting, unlike ToExpIndex.
        For ExpRealIndex As Integer = 0 To ExpReal.GetUpperBound(0)
            If ExpReal(ExpRealIndex) = ExpRealValue Then
                Return _ExpString(ExpRealIndex)
            End If
        Next
        Return "?" ' Not Found
    End Function

#End Region

    ''' <summary>オプション表示パラメータからの値変換</summary>
    ''' <param name="Value">変換する値</param>
    ''' <param name="dgtExp">指数表記ディスプレイパラメータ</param>
    ''' <param name="dgtNum">表示桁パラメータ</param>
    ''' <returns>表示用値</returns>
    ''' <remarks>pure函数</remarks>
    Public Function FormatValue(ByVal Value As Single, ByVal dgtExp As Integer, ByVal dgtNum As Integer) As Single
        Dim res As Single = Value
        ' Scales the value by 10^-dgtExp. For example, 1225 with dgtExp 2 gives 12.25, and dgtNum
        ' 1 then rounds this away from zero to 12.3.
        res = Value / CSng(Math.Pow(10, dgtExp))
        Dim optionNumber As Integer = dgtNum
        ' A negative dgtNum skips rounding entirely. Values above 5 are capped so the precision
        ' matches what StringDgtNumFormat can display.
        If Not dgtNum < 0 Then
            If optionNumber > OptionStr.GetUpperBound(0) Then optionNumber = OptionStr.GetUpperBound(0)
            res = Math.Round(res, optionNumber, MidpointRounding.AwayFromZero)
        End If
        Return res
    End Function

    ''' <summary>表示桁数によるフォーマット後の文字列</summary>
    ''' <param name="Value">変換する値</param>
    ''' <param name="dgtNum">表示桁数。</param>
    ''' <returns>表示用文字列</returns>
    ''' <remarks>pure函数</remarks>
    Public Function StringDgtNumFormat(ByVal Value As Single, ByVal dgtNum As Integer) As String
        ' The default ToString uses the current culture and shortest form. This result is kept
        ' when dgtNum is negative.
        Dim res As String = Value.ToString
        Dim optionNumber As Integer = dgtNum
        If Not dgtNum < 0 Then
            If optionNumber > OptionStr.GetUpperBound(0) Then optionNumber = OptionStr.GetUpperBound(0)
            ' The format pads with trailing zeros. For example, 3.1 with dgtNum 2 gives "3.10",
            ' and dgtNum 8 is capped to the "0.00000" pattern.
            res = Value.ToString(OptionStr(optionNumber))
        End If
        Return res
    End Function

End Module
