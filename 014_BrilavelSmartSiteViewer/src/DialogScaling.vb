' Lets the user define a linear scaling y = A·x + B for one recorded member over a chosen date
' span, then create a new scaled member from it through a ClassDataReaderHrp2 reader. The scaling
' is entered on one of two tabs. Tab 0 takes two raw/converted point pairs, which Scale2PtoAB
' turns into A and B. Tab 1 takes A and B directly. CheckSetting validates the active tab,
' MakeSetting fills the calc-member and scale settings, and Execute passes them to the reader.
' ButtonCalc reuses the same settings to preview one converted value, and the constructor's reload
' callback receives the created member.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSiteViewer.My.Resources

Public Class DialogScaling

    ''' <summary>読み込み修正の対象となるデータリーダ</summary>
    Private Reader As ClassDataReaderHrp2
    ''' <summary>
    ''' Members currently shown in the graph; passed to the member picker and counted by
    ''' ButtonExecute_Click, which refuses to create a member at 16.
    ''' </summary>
    Private DispMember As List(Of ClassRecMember)
    ''' <summary>
    ''' Optional callback invoked with the newly created member after a successful Execute; when
    ''' Nothing, no reload happens.
    ''' </summary>
    Private ReLoadFunc As ModuleResource.DelegateReLoad
    ''' <summary>
    ''' Bounds passed to ModuleString.IsValid for the direct A and B fields.
    ''' </summary>
    Public Const SCALE_AB_ABSMAX As Single = 1.0E+9!
    Public Const SCALE_AB_ABSMIN As Single = 1.0E-9!
    ''' <summary>
    ''' Bounds passed to ModuleString.IsValid for the four two-point fields.
    ''' </summary>
    Public Const SCALE_2P_ABSMAX As Single = 1.0E+7!
    Public Const SCALE_2P_ABSMIN As Single = 1.0E-7!

    Sub New(ByVal dr As Brilavel.SmartSite.Data.IDataReader, ByVal g As ClassGraphData, ByVal aDispMember As List(Of ClassRecMember), Optional ByVal aReLoadFunc As ModuleResource.DelegateReLoad = Nothing)

        Call ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        Call ModuleFormTool.DefaultFontSetting(Me)
        Me.ReLoadFunc = aReLoadFunc

        ' Only a ClassDataReaderHrp2 reader can create scaling members; for any other reader the
        ' dialog stays open with Execute disabled, and neither DispMember nor the member picker is
        ' set up.
        Reader = TryCast(dr, ClassDataReaderHrp2)
        If (Reader Is Nothing) Then
            Call MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation)
            Me.ButtonExecute.Enabled = False
            Exit Sub
        End If

        Me.DispMember = aDispMember

        ControlDateAndMember1.LoadSetting(Reader, g, DispMember)
    End Sub

    ''' <summary>フォーム閉じる</summary>
    ''' <remarks>
    ''' member変数nullクリア
    ''' </remarks>
    Private Sub Dialog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Reader = Nothing
        Me.ReLoadFunc = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click

        Dim SpanA As DateTime
        Dim SpanB As DateTime
        Dim m1 As ClassRecMember
        Dim m2 As ClassRecMember
        Dim m As ClassCalcMemberSetting
        Dim mOLD As ClassRecMember

        ' Stops before any input is read when the displayed member list already holds 16 entries.
        If DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If (Not CheckSetting()) Then
            Exit Sub
        End If

        With (Me.ControlDateAndMember1)

            ' The date span comes back through the ByRef arguments; the members are read from the
            ' same picker control.
            Call .GetSelectedDateSpan(SpanA, SpanB)

            m1 = .Member1
            m2 = .Member2

        End With

        m = New ClassCalcMemberSetting
        ' The default comment is the source member's comment plus the scaling suffix; InputBox
        ' returns an empty string on Cancel, so clearing the text also aborts.
        m.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Me.Text, m1.Comment & GetCommentSub())
        If (m.Comment = String.Empty) Then
            'キャンセル
            Exit Sub
        End If

        ' The wait cursor covers both member creation and the reload callback, and is reset before
        ' either result message appears.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A Nothing result is treated as failure, so there is no reload and the NG message is
        ' shown.
        mOLD = Execute(m1, m2, SpanA, SpanB, m)

        If (mOLD IsNot Nothing) AndAlso (ReLoadFunc IsNot Nothing) Then
            ReLoadFunc.Invoke(mOLD)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If (mOLD IsNot Nothing) Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember, MsgBoxStyle.OkOnly)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub DialogScaling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call InitResources()

        With Me.ComboExp
            .Items.Clear()
            .Items.AddRange(ModuleValue.ExpStringArray)
            ' Setting SelectedIndex raises SelectedIndexChanged, which fills the converted-unit
            ' labels; the starting index is the one ToExpIndex gives for exponent 0.
            .SelectedIndex = ModuleValue.ToExpIndex(0)
        End With


        With Me.ComboPoint
            .Items.Clear()
            .Items.AddRange(New String() {"0", "1", "2", "3"})
            ' Defaults to one decimal digit; MakeSetting uses the index itself as the digit count.
            .SelectedIndex = 1
        End With

        ' The raw-unit labels follow the picker's member selection; the direct call shows the
        ' initial member's unit and does nothing when Member1 is Nothing.
        AddHandler ControlDateAndMember1.SelectedMemberChanged, AddressOf Me.MemberChanged
        Me.DispOrgMemberUnit(ControlDateAndMember1.Member1)
        Me.CheckPointFix.Checked = False

    End Sub

    Private Sub InitResources()

        Me.Text = My.Resources.Res_Common.Res_CalcScaling
        Me.LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_ScalingLabelTitle1
        Me.LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_ScalingLabelTitle2
        Me.LabelTitle3.Text = My.Resources.Res_CommonLR5000.Res_ScalingLabelTitle3


        Me.GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        Me.ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        Me.ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_CalcSpan

        Me.GroupAB.Text = My.Resources.Res_CommonLR5000.Res_SettingAB
        Me.TabPage2P.Text = My.Resources.Res_CommonLR5000.Res_SpecifyEx

        Me.TabPageAB.Text = My.Resources.Res_CommonLR5000.Res_SpecifyAB
        Me.LabelOrg1.Text = My.Resources.Res_CommonLR5000.Res_RawData
        Me.Label2PConv.Text = My.Resources.Res_CommonLR5000.Res_ScalingResult
        Me.LabelMul.Text = My.Resources.Res_CommonLR5000.Res_Mul
        Me.LabelMigi1.Text = My.Resources.Res_CommonLR5000.Res_MigiYa
        Me.LabelMigi2.Text = My.Resources.Res_CommonLR5000.Res_MigiYa


        Me.GroupUnit.Text = My.Resources.Res_CommonLR5000.Res_ScaledUnit
        Me.LabelExp.Text = My.Resources.Res_CommonLR5000.Res_SI
        Me.LabelUnitString.Text = My.Resources.Res_CommonLR5000.Res_UnitString
        Me.GroupPoint.Text = My.Resources.Res_CommonLR5000.Res_DisplayDigit
        Me.CheckPointFix.Text = My.Resources.Res_CommonLR5000.Res_FixedDecimal
        Me.LabelPoint1.Text = My.Resources.Res_CommonLR5000.Res_DecimalDigit
        Me.LabelPoint2.Text = My.Resources.Res_CommonLR5000.Res_Digit


        Me.GroupCalc.Text = My.Resources.Res_CommonLR5000.Res_SettingCheck
        Me.LabelOrg2.Text = My.Resources.Res_CommonLR5000.Res_RawData
        Me.LabelMigi3.Text = My.Resources.Res_CommonLR5000.Res_MigiYa
        Me.LabelMigi4.Text = My.Resources.Res_CommonLR5000.Res_MigiYa
        Me.ButtonCalc.Text = My.Resources.Res_CommonLR5000.Res_Calculate
        Me.LabelResultStr.Text = My.Resources.Res_CommonLR5000.Res_ScalingResult

        Me.ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        Me.ButtonClose.Text = My.Resources.Res_Common.Res_Finish

    End Sub

    ''' <summary>
    ''' Builds the scale setting from the form (on tab 0 this also rewrites TextA/TextB), then lets
    ''' the reader create the scaled member for Member1 over Span1 to Span2, with m supplying
    ''' comment, unit and digit settings.
    ''' </summary>
    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, ByVal Span1 As DateTime, ByVal Span2 As DateTime, ByVal m As ClassCalcMemberSetting) As ClassRecMember

        Dim s As New ClassScaleSetting

        Call MakeSetting(m, s)

        Execute = Reader.CreateScalingMember(Member1, Span1, Span2, m, s)

        Exit Function
    End Function

    ''' <summary>測定項目コメントの後についている文字列</summary>
    Private Function GetCommentSub() As String
        ' This suffix is appended to the source comment to form the default name of the new
        ' member.
        Return Res_AllCommon.Res_ScalingData
    End Function

    ''' <summary>
    ''' Validates only the active tab: index 0 is the two-point entry, and any other index is the
    ''' direct A/B entry; errors are shown with messages.
    ''' </summary>
    Private Function CheckSetting() As Boolean

        'エラーチェック
        If (TabControlAB.SelectedIndex = 0) Then

            Return Me.Check2PSetting(True)

        Else

            Return Me.CheckABSetting

        End If

    End Function

    ''' <summary>
    ''' Must run after CheckSetting has passed, because the text fields are converted to numbers
    ''' implicitly. DgtNum becomes -1 when decimals are not fixed.
    ''' </summary>
    Private Sub MakeSetting(ByVal m As ClassCalcMemberSetting, ByVal s As ClassScaleSetting)

        With m
            .DgtExpValue = ModuleValue.ToExpReal(Me.ComboExp.SelectedIndex)
            .UnitWithoutExp = Me.TextUnit.Text

            If Me.CheckPointFix.Checked Then
                .DgtNum = Me.ComboPoint.SelectedIndex
            Else
                .DgtNum = -1
            End If

        End With

        With s

            If (Me.TabControlAB.SelectedIndex = 0) Then
                'AB指定ではない場合、ABに変換する。
                Call Me.Scale2PtoAB(.A, .B)

            Else
                'AB指定の場合は直接取得
                .A = Trim(Me.TextA.Text)
                .B = Trim(Me.TextB.Text)
            End If


            ' ButtonCalc divides w·A by Exp; on tab 0 this cancels the 10^exponent that
            ' Scale2PtoAB multiplied into A.
            .Exp = 10 ^ ModuleValue.ToExpReal(Me.ComboExp.SelectedIndex)

        End With

    End Sub

    ''' <summary>
    ''' Checks the four fields in order and stops at the first failure; with fMsg False it only
    ''' returns the result, so the tab switch can test silently.
    ''' </summary>
    Private Function Check2PSetting(ByVal fMsg As Boolean) As Boolean
        Dim St As String = Nothing
        If (Not ModuleString.IsValid(Text2PHi.Text, SCALE_2P_ABSMIN, SCALE_2P_ABSMAX, St)) Then
            ErrorFocus(Text2PHi, St, fMsg)
            Return False
        End If
        If (Not ModuleString.IsValid(Text2PLo.Text, SCALE_2P_ABSMIN, SCALE_2P_ABSMAX, St)) Then
            ErrorFocus(Text2PLo, St, fMsg)
            Return False
        End If
        If (Not ModuleString.IsValid(Text2PHiConv.Text, SCALE_2P_ABSMIN, SCALE_2P_ABSMAX, St)) Then
            ErrorFocus(Text2PHiConv, St, fMsg)
            Return False
        End If
        If (Not ModuleString.IsValid(Text2PLoConv.Text, SCALE_2P_ABSMIN, SCALE_2P_ABSMAX, St)) Then
            ErrorFocus(Text2PLoConv, St, fMsg)
            Return False
        End If
        'ゼロ割り回避
        If (CSng(Text2PLo.Text) = CSng(Text2PHi.Text)) Then
            ErrorFocus(Text2PLo, My.Resources.Res_CommonLR5000.Res_SettingError, fMsg)
            Return False
        End If
        Return True
    End Function

    Private Function CheckABSetting() As Boolean
        Dim St As String = Nothing
        If (Not ModuleString.IsValid(TextA.Text, SCALE_AB_ABSMIN, SCALE_AB_ABSMAX, St)) Then
            ErrorFocus(TextA, St, True)
            Return False
        End If
        If (Not ModuleString.IsValid(TextB.Text, SCALE_AB_ABSMIN, SCALE_AB_ABSMAX, St)) Then
            ErrorFocus(TextB, St, True)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Focuses the offending box and shows the message only when fMsg is True; otherwise it does
    ''' nothing.
    ''' </summary>
    Private Sub ErrorFocus(ByVal Text As TextBox, ByVal ErrMsg As String, ByVal fMsg As Boolean)
        If (Not fMsg) Then Return
        If (Not Text Is Nothing) Then ModuleString.FocusTextBox(Text)
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Derives the line through (Lo, LoConv) and (Hi, HiConv) and writes A and B both to the ByRef
    ''' arguments and to TextA/TextB. Example with both exponents 0: Lo=4, Hi=20, LoConv=0,
    ''' HiConv=100 gives A = 100/16 = 6.25 and B = 100 − 6.25·20 = −25, so 4 maps to 0 and 20 maps
    ''' to 100.
    ''' </summary>
    Private Sub Scale2PtoAB(ByRef A As Double, ByRef B As Double)

        Dim PreA As Double
        Dim PreB As Double
        Dim Hi As Double
        Dim HiConv As Double
        Dim Lo As Double
        Dim LoConv As Double

        ' The text is converted to Double implicitly, so Check2PSetting must have accepted these
        ' fields first.
        Lo = Trim(Me.Text2PLo.Text)
        Hi = Trim(Me.Text2PHi.Text)
        LoConv = Trim(Me.Text2PLoConv.Text)
        HiConv = Trim(Me.Text2PHiConv.Text)

        '【ｙ＝Ａｘ＋Ｂ】の式
        ' Ａ ＝ (convHi - convLo) *10^単位設定 /((元のHi - 元のLo) * 10^元の単位)
        ' Ｂ ＝ convHi - (convHi - convLo) / (元のHi - 元のLo) * 元のHi
        '（元のLo==0だった場合は Ｂ ＝ convLo）
        PreA = (HiConv - LoConv) * 10 ^ ModuleValue.ToExpReal(Me.ComboExp.SelectedIndex)
        ' In ButtonCalc the exponent factors cancel: w is raw·10^source, and dividing by Exp =
        ' 10^target leaves raw·slope + B.
        PreB = (Hi - Lo) * 10 ^ Me.ControlDateAndMember1.Member1.DgtExpValue


        A = PreA / PreB

        ' When Lo is 0 the intercept is simply LoConv; the general form agrees, e.g. Lo=0, Hi=10,
        ' LoConv=5, HiConv=25 gives 25 − 2·10 = 5.
        If (Lo = 0) Then
            B = LoConv
        Else
            B = HiConv - (HiConv - LoConv) / (Hi - Lo) * Hi
        End If

        Me.TextA.Text = A.ToString
        Me.TextB.Text = B.ToString

    End Sub

    Private Sub CheckPointFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPointFix.CheckedChanged
        ' The digit selector is usable only while fixed decimals are on, matching MakeSetting,
        ' which reads ComboPoint only in that case.
        Me.PanelPoint.Enabled = Me.CheckPointFix.Checked
    End Sub

    Private Sub MemberChanged(ByVal sender As ControlDateAndMember, ByVal m As ClassRecMember)
        Call DispOrgMemberUnit(m)
    End Sub
    ''' <summary>
    ''' Both raw-data labels show the source member's unit; a Nothing member leaves them unchanged.
    ''' </summary>
    Private Sub DispOrgMemberUnit(ByVal m As ClassRecMember)
        If (m Is Nothing) Then Exit Sub
        Me.LabelUnitOrg1.Text = m.Unit
        Me.LabelUnitOrg2.Text = m.Unit
    End Sub

    Private Sub ComboExp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboExp.SelectedIndexChanged
        Call DispConvMemberUnit()
    End Sub

    Private Sub TextUnit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextUnit.TextChanged
        Call DispConvMemberUnit()
    End Sub
    ''' <summary>
    ''' The converted unit is the exponent prefix string plus the typed unit; B's label uses it too,
    ''' because B is added after scaling.
    ''' </summary>
    Private Sub DispConvMemberUnit()
        Me.LabelUnitConv.Text = ModuleValue.ExpString(Me.ComboExp.SelectedIndex) & Me.TextUnit.Text
        Me.LabelUnitB.Text = Me.LabelUnitConv.Text
    End Sub

    ''' <summary>
    ''' Entering the A/B tab prefills TextA/TextB from valid two-point input; the local A and B are
    ''' discarded, and invalid input leaves the A/B fields as they were.
    ''' </summary>
    Private Sub TabControlAB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAB.SelectedIndexChanged
        Dim A As Double
        Dim B As Double
        '2点指定のタブからAB直接へ
        If (TabControlAB.SelectedIndex = 1) AndAlso (Check2PSetting(False)) Then
            Call Scale2PtoAB(A, B)
        End If
    End Sub

    ''' <summary>
    ''' Previews the converted value of one raw number in TextOrg, using the same settings Execute
    ''' would use, without creating anything.
    ''' </summary>
    Private Sub ButtonCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalc.Click

        Dim St As String = Nothing

        If (Not Me.CheckSetting) Then Exit Sub

        ' The raw value must pass IsValid with bounds 0 and 1E14; on failure the generic input
        ' error is shown instead of IsValid's own text.
        If (Not ModuleString.IsValid(TextOrg.Text, 0, 100000000000000, St)) Then
            ErrorFocus(TextOrg, My.Resources.Res_CommonLR5000.Res_ErrorInput, True)
            Exit Sub
        End If

        Dim w As Double
        Dim r As Double
        Dim m As New ClassCalcMemberSetting
        Dim s As New ClassScaleSetting

        Call MakeSetting(m, s)

        w = Trim(Me.TextOrg.Text) * 10 ^ Me.ControlDateAndMember1.Member1.DgtExpValue

        ' Example on tab 0 with both exponents 0, A=6.25 and B=−25: a raw value of 12 gives
        ' 12·6.25/1 − 25 = 50.
        r = (w * s.A / s.Exp) + s.B

        ' Formatted with MakeSetting's digit count (−1 when not fixed) and suffixed with the
        ' converted unit.
        Me.LabelResult.Text = ModuleValue.StringDgtNumFormat(r, m.DgtNum) & ModuleValue.ExpString(Me.ComboExp.SelectedIndex) & Me.TextUnit.Text

    End Sub

End Class
