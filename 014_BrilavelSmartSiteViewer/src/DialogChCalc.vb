' Builds a new calculated measurement member from two existing members over a chosen date span,
' using a ClassDataReaderHrp2 reader. The constructor keeps the supplied reader only when it is
' that type; otherwise it shows a warning and disables Execute. On Execute, the date span and both
' members are read from ControlDateAndMember1, and the user names the result through an input box.
' Execute then passes everything, together with the operator chosen in ComboExpression, to the
' reader. A successful result goes to the optional reload callback so the caller can show it.
Imports Brilavel.SmartSite.CommonResource
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib


Public Class DialogChCalc

    ''' <summary>
    ''' Stays Nothing when the supplied reader is another type, in which case ButtonExecute is
    ''' disabled.
    ''' </summary>
    Private Reader As ClassDataReaderHrp2 = Nothing
    Private DispMember As List(Of ClassRecMember)
    ''' <summary>
    ''' Optional callback from the caller, invoked with the new member only when creation succeeds.
    ''' </summary>
    Private ReLoadFunc As ModuleResource.DelegateReLoad

    Public Sub New(ByVal dr As Brilavel.SmartSite.Data.IDataReader, ByVal g As ClassGraphData, _
                   ByVal aDispMember As List(Of ClassRecMember), Optional ByVal aReLoadFunc As ModuleResource.DelegateReLoad = Nothing)
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        ReLoadFunc = aReLoadFunc

        ' TryCast yields Nothing instead of throwing for other reader types, which leads to the
        ' warning branch below.
        Reader = TryCast(dr, ClassDataReaderHrp2)
        If Reader Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            ButtonExecute.Enabled = False
        Else
            ' DispMember is assigned only here, so it stays Nothing on the warning branch, where
            ' ButtonExecute is disabled.
            DispMember = aDispMember
            'データと測定項目の初期設定
            ControlDateAndMember1.LoadSetting(Reader, g, DispMember)
        End If
    End Sub


    ''' <summary>
    ''' Drops the reader and callback references when the dialog closes.
    ''' </summary>
    Private Sub Dialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reader = Nothing
        ReLoadFunc = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        ' A display list of exactly 16 members stops execution with a message before any input is
        ' requested.
        If DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If CheckSetting() = False Then Exit Sub
        Dim date1, date2 As DateTime
        Dim member1 As ClassRecMember
        Dim member2 As ClassRecMember
        With ControlDateAndMember1
            .GetSelectedDateSpan(date1, date2)
            member1 = .Member1
            member2 = .Member2
        End With

        Dim newSetting As New ClassCalcMemberSetting
        ' The input box is prefilled with the first member's comment followed by the suffix from
        ' GetCommentSub, and it uses the dialog caption as its title.
        newSetting.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Text, member1.Comment & GetCommentSub())
        ' InputBox returns an empty string on cancel, and a text box the user has emptied is
        ' treated the same way.
        If newSetting.Comment = String.Empty Then Exit Sub 'CANCEL

        ' The wait cursor covers both the creation and the reload callback.
        Cursor.Current = Cursors.WaitCursor
        Dim ret As ClassRecMember = Execute(member1, member2, date1, date2, newSetting)
        If ret IsNot Nothing AndAlso ReLoadFunc IsNot Nothing Then
            ReLoadFunc.Invoke(ret)
        End If
        Cursor.Current = Cursors.Default
        If ret IsNot Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub DialogChCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'OSとユーザーの言語に合わせたリソース読み込み
        InitResources()
        With ComboExpression
            .Items.Clear()
            ' Item order matters because Execute casts SelectedIndex directly to EnumChCalc, so
            ' position 0 here maps to enum value 0, and so on.
            .Items.AddRange(New String() {My.Resources.Res_CommonLR5000.Res_Plus, _
                                          My.Resources.Res_CommonLR5000.Res_Minus, _
                                          My.Resources.Res_CommonLR5000.Res_Kakeru, _
                                          My.Resources.Res_CommonLR5000.Res_Waru})
            ' Preselecting index 0 means Execute never casts -1 when the user leaves the choice
            ' untouched.
            .SelectedIndex = 0
        End With
    End Sub


    'OSとユーザーの言語に合わせたリソース読み込み
    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcCHCalc
        LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_CHCalcLabelTitle1
        LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_CHCalcLabelTitle2
        Me.GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_Item1
        ControlDateAndMember1.Member2Text = My.Resources.Res_CommonLR5000.Res_Item2
        ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_Calc2Span
        Me.GroupCalc.Text = My.Resources.Res_CommonLR5000.Res_CHCalcSetting
        LabelMember1.Text = My.Resources.Res_CommonLR5000.Res_Item1
        LabelMember2.Text = My.Resources.Res_CommonLR5000.Res_Item2
        ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    Private Function CheckSetting() As Boolean
        Return True
    End Function

    Private Function GetCommentSub() As String
        Return Global.Brilavel.SmartSiteViewer.My.Resources.Res_AllCommon.Res_ChCalcData
    End Function

    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, ByVal Span1 As DateTime, ByVal Span2 As DateTime, ByVal s As ClassCalcMemberSetting) As ClassRecMember
        ' UnitWithoutExp is cleared on the setting before it reaches the reader.
        s.UnitWithoutExp = String.Empty
        Return Reader.CreateChCalcMember(Member1, Member2, Span1, Span2, s, CType(ComboExpression.SelectedIndex, ClassDataReaderHrp2.EnumChCalc))
    End Function

End Class
