' Lets the user pick a date and time with year, month, day, hour and minute combo boxes, and turns
' that choice into a DateTime. Setting SelectedDate writes the value into the combo texts, while
' Check_SelectedDate validates the current texts through CheckDate and only then stores the parsed
' result. A caller must run Check_SelectedDate before reading SelectedDate to pick up the user's
' edits; otherwise the getter returns the last value that was set or confirmed.
Imports Brilavel.SmartSite.Lib

Public Class ControlSelectDate
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModuleFormTool.DefaultFontSetting(Me)
        Call InitResources()
        Call Set_ComboBox()
    End Sub
    Private Sub InitResources()
        Me.Lab_year.Text = My.Resources.Res_Common.Res_Year
        Me.Lab_month.Text = My.Resources.Res_Common.Res_Month
        Me.Lab_day.Text = My.Resources.Res_Common.Res_Day
        Me.Lab_hour.Text = My.Resources.Res_Common.Res_hour
        Me.Lab_minute.Text = My.Resources.Res_Common.Res_Minute
    End Sub
    'OLSセンサデータの日付(保存時)
    Dim _selectedDate As DateTime
    Public Property SelectedDate As DateTime
        Get
            Return _selectedDate
        End Get
        Set(ByVal value As DateTime)
            If Not IsDate(value) Then Exit Property
            _selectedDate = value
            ' Assigning Text rather than an item shows any value, such as a year before the
            ' current one, which is not in the year list.
            Me.Comb_year.Text = value.Year.ToString
            Me.Comb_month.Text = value.Month.ToString
            Me.Comb_day.Text = value.Day.ToString
            Me.Comb_hour.Text = value.Hour.ToString
            Me.Comb_minute.Text = value.Minute.ToString
        End Set

    End Property

    ''' <summary>
    ''' コンボボックスへの値の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Set_ComboBox()
        Dim myDateTime As DateTime = DateTime.Now
        Dim dtmCurYear As Integer
        Dim dtmCurMonth As Integer
        Dim dtmCurDay As Integer
        Dim dtmCurHour As Integer
        Dim dtmCurMinute As Integer

        '現在時刻から5年先までのカレンダーを用意
        For dtmCurYear = myDateTime.Year To myDateTime.Year + 5
            If dtmCurYear > 2098 Then Exit For 'ver2.0.1.0　Ｈードが2099年問題にぶち当たる＞＜
            Comb_year.Items.Add(dtmCurYear.ToString)
        Next
        For dtmCurMonth = 1 To 12
            Comb_month.Items.Add(dtmCurMonth.ToString)
        Next
        For dtmCurDay = 1 To 31
            Comb_day.Items.Add(dtmCurDay.ToString)
        Next
        For dtmCurHour = 0 To 23
            Comb_hour.Items.Add(dtmCurHour.ToString)
        Next
        For dtmCurMinute = 0 To 59
            Comb_minute.Items.Add(dtmCurMinute.ToString)
        Next
    End Sub

    ''' <summary>
    ''' 日付の確定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Check_SelectedDate() As Boolean
        ' The function's own name serves as its result, so when validation fails the method
        ' returns False and _selectedDate keeps its previous value.
        Check_SelectedDate = CheckDate()

        If Not Check_SelectedDate Then Exit Function

        Dim fstrSelectData As String
        ' Builds text such as "2024/3/5 9:7:0"; DateTime.Parse reads it with the current culture's
        ' rules.
        fstrSelectData = Comb_year.Text & "/" & Comb_month.Text & "/" & _
                            Comb_day.Text & " " & Comb_hour.Text & ":" & _
                            Comb_minute.Text & ":0"
        'OLSセンサデータの日付(保存時)
        _selectedDate = DateTime.Parse(fstrSelectData)
    End Function

    Private Function CheckDate() As Boolean
        Dim fobjSelectData As Object
        Dim fstrSelectDate As String

        ' 選択した日付の取得
        fstrSelectDate = Comb_year.Text & "/" & Comb_month.Text & "/" & Comb_day.Text & " " & Comb_hour.Text & ":" & Comb_minute.Text & ":0"
        fobjSelectData = fstrSelectDate

        ' IsDate rejects impossible combinations typed into the boxes, such as month 2 with day
        ' 30.
        If Not IsDate(fobjSelectData) Then
            MsgBox(My.Resources.Res_ControlSelectDate.Res_DateError, MsgBoxStyle.Exclamation)
            Return False
        End If

        '桁数チェック
        If Len(Comb_year.Text) <> 4 Then
            MsgBox(My.Resources.Res_ControlSelectDate.Res_YearFigureError, MsgBoxStyle.Exclamation)
            Return False
        End If
        '日付の範囲チェック
        If ((Val(Comb_year.Text) < 1999) Or (Val(Comb_year.Text) > 2098)) Then
            MsgBox(My.Resources.Res_ControlSelectDate.Res_YearScopeError, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function
End Class
