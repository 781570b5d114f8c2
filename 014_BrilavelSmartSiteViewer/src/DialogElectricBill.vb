' Estimates the energy used and its cost for one chosen measurement member over a chosen date
' span. The caller's reader and display members go into the date and member control when the
' dialog is built, and on load the resource texts are applied and the last rate, voltage and power
' factor are restored from a settings file. The calculate button validates and saves those three
' values, then reads the member's data and turns the sample average into kWh and a whole-yen bill.
Imports System.IO
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

Public Class DialogElectricBill

    ''' <summary>
    ''' Supplied by the caller and passed into CalcBill on each calculation.
    ''' </summary>
    Private Reader As IDataReader                   'データリーダー

    ''' <summary>
    ''' Combined with ModuleSystem.SettingPath when loading and saving.
    ''' </summary>
    Private Const SETTING_FILE As String = "ElectricBillSetting.xml" '単価等を保存するファイル

    Public Sub New(ByVal dr As IDataReader, ByVal g As ClassGraphData, ByVal DispMember As List(Of ClassRecMember))
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        Reader = dr
        ' With no reader, the date and member control is left unloaded.
        If Reader Is Nothing Then Return
        'コントロールに値を設定
        ControlDateAndMember1.LoadSetting(Reader, g, DispMember)

    End Sub

    'ダイアログ終了時に、リーダ破棄
    Private Sub Dialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only the reference is dropped; the reader itself is not disposed here.
        Reader = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

#Region "開始"

    Private Sub DialogElectricBill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitResources()
        LoadBillSetting()
    End Sub

    Private Sub InitResources()
        'リソースの初期化

        Me.Text = My.Resources.Res_Common.Res_CalcEnergyCost
        LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_CostLabelTitle1
        GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        ControlDateAndMember1.SpanABText = My.Resources.Res_CommonLR5000.Res_CalcSpan

        GroupSetting.Text = My.Resources.Res_CommonLR5000.Res_Setting
        Label3.Text = My.Resources.Res_CommonLR5000.Res_EnergyCost
        Label2.Text = My.Resources.Res_CommonLR5000.Res_YenPerkWh
        Label10.Text = My.Resources.Res_CommonLR5000.Res_Voltage
        Label4.Text = My.Resources.Res_CommonLR5000.Res_PF

        GroupResult.Text = My.Resources.Res_CommonLR5000.Res_CalcResult
        Label8.Text = My.Resources.Res_CommonLR5000.Res_Wh
        Label6.Text = My.Resources.Res_CommonLR5000.Res_EnergyCost
        Label5.Text = My.Resources.Res_CommonLR5000.Res_Yen
        ButtonCalc.Text = My.Resources.Res_CommonLR5000.Res_Calculate

        ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

#End Region

#Region "Save Settings"

    Private Sub LoadBillSetting()
        '料金設定をロード
        Dim work() As String = TryCast(ModuleSystem.ObjectDeserialize(Path.Combine(ModuleSystem.SettingPath, SETTING_FILE), GetType(String())), String())
        ' If deserialization returns nothing or not exactly three strings, the text boxes keep
        ' their current values.
        If work Is Nothing OrElse work.Length <> 3 Then Exit Sub
        TextRate.Text = work(0)
        TextVolt.Text = work(1)
        TextPf.Text = work(2)
    End Sub

    Private Sub SaveBillSetting()
        '料金設定をセーブ
        Dim work(2) As String
        ' The order rate, voltage, power factor must match the indices read back in
        ' LoadBillSetting.
        work(0) = TextRate.Text
        work(1) = TextVolt.Text
        work(2) = TextPf.Text
        ModuleSystem.ObjectSerialize(Path.Combine(ModuleSystem.SettingPath, SETTING_FILE), work, False)
    End Sub

    Private Function CheckSetting() As Boolean
        '設定の値が正しいかのチェック

        If CheckTextBoxValue(TextRate) = False Then Return False
        If CheckTextBoxValue(TextVolt) = False Then Return False
        If CheckTextBoxValue(TextPf) = False Then Return False

        Return True
    End Function

    Private Function CheckTextBoxValue(ByVal t As TextBox) As Boolean
        'テキストボックスに正しい値が入っているか？

        Dim sError As String = Nothing

        ' Accepts values from 0 to 1e14; the first failing box shows the message and takes focus,
        ' and later boxes are not checked.
        If ModuleString.IsValid(t.Text, 0, 1.0E+14F, sError) = False Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_ErrorInput, MsgBoxStyle.Exclamation)
            ModuleString.FocusTextBox(t)
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Calc"

    Private Sub ButtonCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalc.Click
        Dim Bill As Double
        Dim kWh As Single
        Dim d1, d2 As DateTime

        '設定のチェック
        If CheckSetting() = False Then Exit Sub
        ' Saving happens only after every box has passed the check, so invalid entries are never
        ' written.
        SaveBillSetting()

        '入力された値をセット
        Dim Volt As Single
        Dim Pf As Single
        Dim Rate As Double

        Volt = CType(Trim(TextVolt.Text), Single)
        Pf = CType(Trim(TextPf.Text), Single)
        Rate = CType(Trim(TextRate.Text), Double)

        With ControlDateAndMember1
            .GetSelectedDateSpan(d1, d2)
            ' Outside A-B span mode, the span is widened to whole days, e.g. 10:30 on the 5th to
            ' 14:00 on the 6th becomes 00:00 on the 5th through the last tick of the 6th.
            If .IsSpanAB = False Then
                d1 = d1.Date
                d2 = d2.Date.AddDays(1).AddTicks(-1)
            End If

            '電気料金の計算開始
            CalcBill(kWh, Bill, Reader, .Member1, Rate, Volt, Pf, d1, d2)
        End With


        '値をテキストボックスに表示
        TextkWh.Text = kWh.ToString("0.0")
        TextBill.Text = Bill.ToString("0")

    End Sub

    Private Shared Sub CalcBill(ByRef kWh As Single, ByRef Bill As Double, ByVal Reader As IDataReader, ByVal Member As ClassRecMember, ByVal Rate As Double, ByVal Volt As Single, _
        ByVal Pf As Single, ByVal d1 As Date, ByVal d2 As Date)
        '電気料金の計算

        Dim fLastFilter As Boolean = Reader.ReadForDisplay '現在のフィルタを保存
        Reader.ReadForDisplay = False
        Reader.ClearData()
        Member.CreateMeasData()
        ' Whole days are read here; the loop below keeps only samples inside the exact d1 to d2
        ' range.
        Reader.ReadData(Member, d1.Date, d2.Date)


        Dim t1 As Integer = Member.Interval
        Dim Sec As Integer = 0
        Dim n As Integer = 0
        Dim Val As Double = 0

        'データ数をカウント
        For Each p As ClassPlotData In Member.MeasData.CHMeasData
            If p.MeasDate >= d1 AndAlso d2 >= p.MeasDate Then

                ' Each sample in range adds one interval, so Sec ends as n times the interval.
                Sec = Sec + t1
                Val = Val + p.Value
                n = n + 1

            End If
        Next p

        'ワットからキロワットにするために1000を、
        'アワーにするために3600で割る 

        If n > 0 Then
            ' Val / n is the average sample, times Volt, Pf and Sec in seconds; e.g. samples 10
            ' and 20, 100 V, Pf 1, interval 60 gives 30*100*1*120/(3600000*2) = 0.05 kWh.
            kWh = CType(Val * Volt * Pf * Sec / (3600000.0 * n), Single)
        Else
            ' With no samples in range, both kWh and the bill come out as zero.
            kWh = 0
        End If
        ' Rounded to a whole amount, so 0.4 kWh at 23 gives 9.2, shown as 9.
        Bill = Math.Round(kWh * Rate)

        ' Restored so later display reads use the earlier filter setting.
        Reader.ReadForDisplay = fLastFilter


    End Sub



#End Region


End Class
