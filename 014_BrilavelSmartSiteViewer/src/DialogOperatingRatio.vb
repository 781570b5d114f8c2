' Computes the operating ratio of one measured member: the share of its samples in a chosen period
' whose value is above an upper threshold. The constructor hands the data reader and graph
' settings to the date-and-member control. Load fills in the localized captions and keeps the unit
' label in step with the selected member. The Calculate button checks the threshold, sets the
' exact time span and passes everything to CalcOperation, then formats the on time and the ratio.
Imports Brilavel.SmartSite.Lib

Public Class DialogOperatingRatio
    Inherits Form

    Private Reader As Brilavel.SmartSite.Data.IDataReader

    Public Sub New(ByVal dr As Brilavel.SmartSite.Data.IDataReader, _
                   ByVal g As Brilavel.SmartSite.Data.ClassGraphData, _
                   ByVal DispMember As List(Of Brilavel.SmartSite.Data.ClassRecMember))
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        Reader = dr
        ' With no reader, the date-and-member control is left without settings.
        If Reader Is Nothing Then Exit Sub
        ControlDateAndMember1.LoadSetting(Reader, g, DispMember)
    End Sub

    Private Sub Dialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reader = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub DialogOperatingRatio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitResources()

        ' Attached after the control is loaded, so each later member change updates the unit
        ' label; the next line shows the unit for the first member.
        AddHandler ControlDateAndMember1.SelectedMemberChanged, AddressOf MemberChanged
        DispMemberUnit(ControlDateAndMember1.Member1)
    End Sub

    Private Sub MemberChanged(ByVal sender As ControlDateAndMember, ByVal m As Brilavel.SmartSite.Data.ClassRecMember)
        DispMemberUnit(m)
    End Sub

    Private Sub DispMemberUnit(ByVal m As Brilavel.SmartSite.Data.ClassRecMember)
        LabelUnit.Text = m.Unit
    End Sub

    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcOperatingRate

        LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_RateLabelTitle1
        LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_RateLabelTitle2
        GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan

        ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        ControlDateAndMember1.SpanABText = My.Resources.Res_CommonLR5000.Res_CalcSpan
        GroupSetting.Text = My.Resources.Res_CommonLR5000.Res_Setting
        LabelHi.Text = My.Resources.Res_CommonLR5000.Res_Upper

        GroupResult.Text = My.Resources.Res_CommonLR5000.Res_CalcResult
        LabelTime1.Text = My.Resources.Res_CommonLR5000.Res_OpeTime
        LabelRatio.Text = My.Resources.Res_CommonLR5000.Res_OpeRate
        ButtonCalc.Text = My.Resources.Res_CommonLR5000.Res_Calculate

        ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    Private Sub ButtonCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalc.Click
        Dim msg As String = Nothing
        ' The threshold text must pass the check against the bounds 0 and 1.0E+14; otherwise a
        ' warning is shown, focus returns to the box and nothing is calculated.
        If ModuleString.IsValid(TextHi.Text, 0, 1.0E+14, msg) = False Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_ErrorInput, MsgBoxStyle.Exclamation)
            ModuleString.FocusTextBox(TextHi)
            Exit Sub
        End If

        Dim Hi As Single = CSng(Trim(TextHi.Text))

        Dim d1, d2 As DateTime
        With ControlDateAndMember1
            .GetSelectedDateSpan(d1, d2)

            ' A day-based selection is widened to whole days: d1 moves to midnight and d2 to the
            ' last tick of its own day, so an end time of 15:30 becomes 23:59:59.9999999.
            If .IsSpanAB = False Then
                d1 = d1.Date
                Dim tmp As DateTime = d2.Date
                d2 = tmp.AddDays(1)
                d2 = d2.AddTicks(-1)
            End If

            Dim Member As Brilavel.SmartSite.Data.ClassRecMember = .Member1
            Dim TotalTime As Integer, OnTime As Integer
            CalcOperation(TotalTime, OnTime, Reader, Member, Hi, d1, d2)
            If ModuleString.IsLanguageEnglish Then
                ' Seconds are shown as decimal hours, so 5400 becomes "1.5h"; other languages get
                ' whole hours and minutes, such as 1 hour 30 minutes.
                TextTime.Text = (OnTime / 3600).ToString("0.0") & "h"
            Else
                TextTime.Text = _
                    (OnTime \ 3600).ToString & My.Resources.Res_Common.Res_hour & " " _
                    & ((OnTime Mod 3600) \ 60).ToString & My.Resources.Res_Common.Res_Minute
            End If

            ' With no samples in the span, the ratio is set to 0.0 so there is no division by
            ' zero.
            If TotalTime = 0 Then
                TextRatio.Text = "0.0"
            Else
                ' For example, 5400 on-seconds out of 21600 gives 25.0.
                TextRatio.Text = (100.0 * OnTime / TotalTime).ToString("0.0")
            End If
        End With
    End Sub

    Private Shared Sub CalcOperation(ByRef TotalTime As Integer, _
                                     ByRef OnTime As Integer, _
                                     ByVal Reader As Brilavel.SmartSite.Data.IDataReader, _
                                     ByVal Member As Brilavel.SmartSite.Data.ClassRecMember, _
                                     ByVal Hi As Single, _
                                     ByVal d1 As DateTime, _
                                     ByVal d2 As DateTime)
        Reader.ClearData()
        Member.CreateMeasData()
        ' The read covers whole calendar days, so the loop below drops samples outside the exact
        ' d1..d2 range.
        Reader.ReadData(Member, d1.Date, d2.Date)

        Dim Interval As Integer = Member.Interval
        OnTime = 0
        TotalTime = 0
        For Each data As Brilavel.SmartSite.Data.ClassPlotData In Member.MeasData.CHMeasData
            If (d1 <= data.MeasDate AndAlso data.MeasDate <= d2) = False Then Continue For
            ' Each sample in range counts one interval toward the total, and toward on time only
            ' when its value is strictly above Hi; a value equal to Hi does not count.
            TotalTime += Interval
            If Hi < data.Value Then OnTime += Interval
        Next
    End Sub

End Class
