' A user control for picking a date range with two date pickers, limited to a range that the
' caller supplies. SetDateSpan should be called first: it sets each picker's limits and starting
' values and shows the available range in a label. The button selects the whole allowed range.
' GetSelectedDateSpan returns the chosen days without their time part, put in order if they were
' picked backwards.
Imports Brilavel.SmartSite.Lib.ModuleString

Public Class ControlSelectDateSpan

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitResources()
    End Sub

    Private Sub InitResources()
        'テキスト
        Me.LabelSpan.Text = My.Resources.Res_CommonLR5000.Res_CalcSpan
        Me.LabelFile.Text = My.Resources.Res_CommonLR5000.Res_FileSpan
        Me.Button1.Text = My.Resources.Res_CommonLR5000.Res_AllSpan

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Moves the pickers to the limits most recently set by SetDateSpan.
        Me.Date1.Value = Me.Date1.MinDate
        Me.Date2.Value = Me.Date2.MaxDate
    End Sub

    Public Sub SetDateSpan(ByVal MinDate As Date, ByVal MaxDate As Date)

        SetDateSpan(Me.Date1, MinDate, MaxDate)
        SetDateSpan(Me.Date2, MinDate, MaxDate)

        ' Values are set after the limits, because a picker rejects a value outside its range.
        Me.Date1.Value = MinDate
        Me.Date2.Value = MaxDate

        Me.Date1.CustomFormat = "yyyy-MM-dd"
        Me.Date2.CustomFormat = "yyyy-MM-dd"

        ' For other languages the pickers keep their existing format, so the custom pattern above
        ' only takes effect in English.
        If IsLanguageEnglish() Then
            Me.Date1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            Me.Date2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        End If

        Me.LabelFileSpan.Text = MinDate.ToString("yyyy-MM-dd") & " " & My.Resources.Res_Common.Res_kara & " " & MaxDate.ToString("yyyy-MM-dd")
    End Sub

    Private Sub SetDateSpan(ByVal obj As System.Windows.Forms.DateTimePicker, ByVal MinDate As Date, ByVal MaxDate As Date)

        With obj
            ' MaxDate is widened first so that assigning a new MinDate later than the old MaxDate
            ' does not throw.
            .MaxDate = System.Windows.Forms.DateTimePicker.MaximumDateTime
            .MinDate = MinDate
            .MaxDate = MaxDate
        End With

    End Sub

    Public Sub GetSelectedDateSpan(ByRef FromDate As Date, ByRef ToDate As Date)

        ' For example, Date1 on 2020-05-10 and Date2 on 2020-05-01 returns 2020-05-01 to
        ' 2020-05-10.
        If Me.FromDate > Me.ToDate Then
            FromDate = Me.ToDate
            ToDate = Me.FromDate
            Exit Sub
        End If
        FromDate = Me.FromDate
        ToDate = Me.ToDate
    End Sub

    ''' <summary>
    ''' The time part is dropped, so comparisons and results work with whole days only.
    ''' </summary>
    Private Property FromDate() As Date
        Get
            Return Me.Date1.Value.Date
        End Get
        Set(ByVal value As Date)
            Me.Date1.Value = value.Date
        End Set
    End Property

    Private Property ToDate() As Date
        Get
            Return Me.Date2.Value.Date
        End Get
        Set(ByVal value As Date)
            Me.Date2.Value = value.Date
        End Set
    End Property

    Public Property SpanText() As String
        Get
            Return Me.LabelSpan.Text
        End Get
        Set(ByVal value As String)
            Me.LabelSpan.Text = value
        End Set
    End Property
End Class
