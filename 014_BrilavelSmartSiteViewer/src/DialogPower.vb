' Builds a new computed power member from one or two recorded current members over a chosen span,
' using the wiring type, voltages, power factor and unit typed into the form. The constructor
' keeps the reader only when it is the HRP2 reader; otherwise execution is disabled, and member
' and span choice is handed to the date/member control. Execute validates the inputs, asks for a
' comment, turns the form values into a power-calc setting and passes both to the reader, then
' hands any new member to the optional reload delegate. Named settings live in a list loaded from
' an XML file at load time and rewritten after each register or delete. Selecting a registered
' name copies its values back into the form.
Imports System.Collections.Generic
Imports Brilavel.SmartSite
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

Public Partial Class DialogPower

#Region "変数"
    ''' <summary>
    ''' Stays Nothing when the supplied reader is not the HRP2 type, and is cleared again when the
    ''' form closes.
    ''' </summary>
    Private Reader As ClassDataReaderHrp2               'これは HRP2 の場合のみ使える
    ''' <summary>
    ''' Holds the caller's list reference, so members the caller adds later are counted by the limit
    ''' check in ButtonExecute_Click.
    ''' </summary>
    Private DispMember As List(Of ClassRecMember)       '表示中のメンバー（最大 16）
    Private ReLoadFunc As DelegateReLoad
    ''' <summary>
    ''' Indexed by ComboWiring.SelectedIndex, so its order must match the wiring items added in
    ''' Dialog_Load: 1P2W, 1P3W, 3P3W.
    ''' </summary>
    Private CalcText() As String = {My.Resources.Res_CommonLR5000.Res_1P2WCalc, _
                                    My.Resources.Res_CommonLR5000.Res_1P3WCalc, _
                                    My.Resources.Res_CommonLR5000.Res_3P3WCalc}

    ''' <summary>
    ''' Combined with ModuleSystem.SettingPath for both the load in InitPowerCalc and every save
    ''' after register or delete.
    ''' </summary>
    Private Const SETTING_FILE As String = "PowerCalcSetting.xml"
    ''' <summary>
    ''' ListBox1 shows the Name of each entry in the same order, and lookups from the list box go
    ''' through Search by name.
    ''' </summary>
    Private CalcList As List(Of ClassPowerCalcSetting)
#End Region

    ''' <summary>
    ''' The scale mode is set before InitializeComponent and the default font after it. With a
    ''' non-HRP2 reader a warning is shown, Execute is disabled and DispMember is left unset.
    ''' </summary>
    Public Sub New(ByVal dr As IDataReader, ByVal g As ClassGraphData, ByVal aDispMember As List(Of ClassRecMember), Optional ByVal aReLoadFunc As DelegateReLoad = Nothing)
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        ReLoadFunc = aReLoadFunc
        Reader = TryCast(dr, ClassDataReaderHrp2)
        If Reader Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation)
            ButtonExecute.Enabled = False
        Else
            DispMember = aDispMember
            ControlDateAndMember1.LoadSetting(Reader, g, DispMember)
        End If
    End Sub

    Private Sub Dialog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reader = Nothing
        ReLoadFunc = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        ' At 16 displayed members the graph is full, so no further member may be created.
        If DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If CheckSetting() = False Then Exit Sub

        ' This local copy shadows the control field. The span and both members are read out first,
        ' and the reference is then dropped.
        Dim ControlDateAndMember1 As ControlDateAndMember = Me.ControlDateAndMember1
        Dim Span1 As Date
        Dim Span2 As Date
        ControlDateAndMember1.GetSelectedDateSpan(Span1, Span2)
        Dim member1 As ClassRecMember = ControlDateAndMember1.Member1
        Dim member2 As ClassRecMember = ControlDateAndMember1.Member2
        ControlDateAndMember1 = Nothing

        Dim cs As New ClassCalcMemberSetting
        ' The default text is member 1's comment followed by the power-data suffix. An empty
        ' result, including Cancel on the InputBox, aborts without creating anything.
        cs.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Me.Text, member1.Comment & GetCommentSub())
        If cs.Comment = String.Empty Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        ' The reload delegate runs only when a member was created and a delegate was supplied.
        Dim member_new As ClassRecMember = Execute(member1, member2, Span1, Span2, cs)
        If member_new IsNot Nothing AndAlso ReLoadFunc IsNot Nothing Then ReLoadFunc(member_new)
        Cursor.Current = Cursors.Default

        If member_new Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember)
        End If
    End Sub

    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitResources()
        With ComboWiring
            .Items.Clear()
            ' This order defines the Wiring value stored in settings and the index used for
            ' CalcText.
            .Items.AddRange(New Object() {My.Resources.Res_CommonLR5000.Res_1P2W, My.Resources.Res_CommonLR5000.Res_1P3W, My.Resources.Res_CommonLR5000.Res_3P3W})
            .SelectedIndex = 0
        End With

        With ComboUnit
            .Items.Clear()
            ' Index 0 maps to DgtExpValue 0 and index 1 to 3 in MakeSetting.
            ' ListBox1_SelectedIndexChanged reverses this by integer division by 3.
            .Items.AddRange(New Object() {"W", "kW"})
            .SelectedIndex = 0
        End With

        InitPowerCalc()
    End Sub

    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcPower

        LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_PowerLabelTitle1
        LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_PowerLabelTitle2
        GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_Current & "1"
        ControlDateAndMember1.Member2Text = My.Resources.Res_CommonLR5000.Res_Current & "2"
        ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_Calc2Span
        GroupFormula.Text = My.Resources.Res_CommonLR5000.Res_PowerFormula
        LabelWiring.Text = My.Resources.Res_CommonLR5000.Res_PowerType
        GroupUnit.Text = My.Resources.Res_CommonLR5000.Res_PowerSetting
        LabelVolt1.Text = My.Resources.Res_CommonLR5000.Res_Voltage & "1"
        LabelVolt2.Text = My.Resources.Res_CommonLR5000.Res_Voltage & "2"
        LabelPf.Text = My.Resources.Res_CommonLR5000.Res_PF
        LabelUnit.Text = CommonResource.My.Resources.Res_AllCommon.ResC_Unit
        LabelRegistered.Text = My.Resources.Res_CommonLR5000.Res_RegisteredSetting
        ButtonEntry.Text = My.Resources.Res_Common.Res_Register
        ButtonDelete.Text = My.Resources.Res_Common.Res_Delete

        ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    Private Sub ComboWiring_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboWiring.SelectedIndexChanged
        ' Index 0 uses a single voltage and current. The other wirings enable the second voltage
        ' box and the second member.
        Dim b As Boolean = (ComboWiring.SelectedIndex <> 0)
        LabelVolt2.Enabled = b
        TextVolt2.Enabled = b
        ControlDateAndMember1.EnableMember2 = b
        LabelCalc.Text = CalcText(ComboWiring.SelectedIndex)
    End Sub

    Private Function GetCommentSub() As String
        Return CommonResource.My.Resources.Res_AllCommon.Res_PowerData
    End Function

    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, ByVal Span1 As Date, ByVal Span2 As Date, ByVal cs As ClassCalcMemberSetting) As ClassRecMember
        ' The name is Nothing because this setting is not registered. The unit is always "W", and
        ' the W/kW choice travels only as DgtExpValue.
        Dim ps As ClassPowerCalcSetting = MakeSetting(Nothing)
        cs.UnitWithoutExp = "W"
        cs.DgtExpValue = ps.DgtExpValue
        cs.DgtNum = -1
        Return Reader.CreatePowerMember(Member1, Member2, Span1, Span2, cs, ps)
    End Function

    Private Function CheckSetting() As Boolean
        If CheckTextBoxValue(TextVolt1) = False Then Return False
        ' Voltage 2 is validated only for wirings that enable it.
        If ComboWiring.SelectedIndex <> 0 Then
            If CheckTextBoxValue(TextVolt2) = False Then Return False
        End If
        If CheckTextBoxValue(TextPf) = False Then Return False
        Return True
    End Function

    Private Function CheckTextBoxValue(ByVal t As TextBox) As Boolean
        Dim e As String = Nothing
        ' On failure the message returned through e is shown and the box is focused, so the user
        ' can correct that field first.
        If ModuleString.IsValid(t.Text, 0, 100000000000000, e) = False Then
            MsgBox(e, MsgBoxStyle.Exclamation)
            ModuleString.FocusTextBox(t)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when any box fails validation, which is why callers check CheckSetting
    ''' before using the result.
    ''' </summary>
    Private Function MakeSetting(ByVal Name As String) As ClassPowerCalcSetting
        If CheckSetting() = False Then Return Nothing

        Dim aClassPowerCalcSetting As New ClassPowerCalcSetting
        With aClassPowerCalcSetting
            .Name = Name
            .Wiring = ComboWiring.SelectedIndex
            .Volt1 = CSng(TextVolt1.Text)
            ' Voltage 2 may be empty under index 0 wiring. A failed conversion copies voltage 1,
            ' so an empty box with voltage 1 of 100 stores 100 for both.
            Try
                .Volt2 = CSng(TextVolt2.Text)
            Catch ex As Exception
                .Volt2 = .Volt1
            End Try
            .Pf = CSng(TextPf.Text)
            If ComboUnit.SelectedIndex = 0 Then
                .DgtExpValue = 0
            Else
                .DgtExpValue = 3
            End If
        End With

        Return aClassPowerCalcSetting
    End Function

    Private Sub InitPowerCalc()
        ' A result that is Nothing or not a list of settings starts an empty list, and the list
        ' box then stays empty.
        CalcList = TryCast(ModuleSystem.ObjectDeserialize(IO.Path.Combine(ModuleSystem.SettingPath, SETTING_FILE), GetType(List(Of ClassPowerCalcSetting))), List(Of ClassPowerCalcSetting))
        If CalcList Is Nothing Then
            CalcList = New List(Of ClassPowerCalcSetting)
        Else
            For Each data As ClassPowerCalcSetting In CalcList
                ListBox1.Items.Add(data.Name)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the first entry whose name equals the argument, or Nothing. ButtonEntry_Click relies
    ''' on this to keep names unique.
    ''' </summary>
    Private Function Search(ByVal Name As String) As ClassPowerCalcSetting
        For Each data As ClassPowerCalcSetting In CalcList
            If Name = data.Name Then Return data
        Next
        Return Nothing
    End Function

    Private Sub ButtonEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEntry.Click
        If CheckSetting() = False Then Exit Sub

        Dim Name As String
        ' Repeats until the trimmed name is unused. An empty name or Cancel leaves without
        ' registering.
        Do
            Name = InputBox(My.Resources.Res_CommonLR5000.Res_InputName, "", "")
            Name = Trim(Name)
            If ModuleString.IsNullOrEmpty(Name) Then Exit Sub

            If Search(Name) Is Nothing Then Exit Do
            MsgBox(String.Format(My.Resources.Res_CommonLR5000.Res_Exist, Name), MsgBoxStyle.Exclamation)
        Loop

        ' Validation already passed at the top, so MakeSetting returns a setting here. The whole
        ' list is rewritten to the file.
        Dim ps As ClassPowerCalcSetting = MakeSetting(Name)
        CalcList.Add(ps)
        ModuleSystem.ObjectSerialize(IO.Path.Combine(ModuleSystem.SettingPath, SETTING_FILE), CalcList, True)

        ListBox1.Items.Add(ps.Name)
        ' Selecting the new entry raises SelectedIndexChanged, which writes the same values back
        ' into the boxes.
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If ListBox1.Items.Count = 0 OrElse ListBox1.SelectedItems.Count = 0 Then Exit Sub

        ' ListBox1.Text is the selected name, used both in the question and for the lookup.
        If MsgBox(String.Format(My.Resources.Res_CommonLR5000.Res_QuestionDelete, ListBox1.Text), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub

        Dim ps As ClassPowerCalcSetting = Search(ListBox1.Text)
        If ps IsNot Nothing Then
            CalcList.Remove(ps)
            ' The list and the list box are removed from together, so their orders stay aligned.
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
            ModuleSystem.ObjectSerialize(IO.Path.Combine(ModuleSystem.SettingPath, SETTING_FILE), CalcList, True)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.Items.Count = 0 OrElse ListBox1.SelectedItems.Count = 0 Then Exit Sub

        Dim ps As ClassPowerCalcSetting = Search(ListBox1.Text)
        If ps IsNot Nothing Then
            TextPf.Text = ps.Pf.ToString
            TextVolt1.Text = ps.Volt1.ToString
            TextVolt2.Text = ps.Volt2.ToString
            Try
                ' DgtExpValue 3 gives index 1 (kW) and 0 gives index 0 (W). An index outside the
                ' combo range throws, and the exception is swallowed, leaving the unit unchanged.
                ComboUnit.SelectedIndex = ps.DgtExpValue \ 3
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
