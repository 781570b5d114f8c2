' A dialog that builds a new, corrected member from a chosen recorded member over a chosen date
' span, for recorders read through ClassDataReaderHrp2. Lower and upper thresholds, each paired
' with a conversion value, are checked first, then scaled by the member's digit exponent into a
' ClassOverCorrectSetting. The user is asked for a comment, and the reader creates the member. The
' optional reload delegate then receives the new member so the caller can show it. The digit and
' unit attributes of the source member are copied onto the new member's settings.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib.ModuleString
Imports Brilavel.SmartSite.Lib.ModuleFormTool

Public Class DialogOverCorrect
    Public Sub New(ByVal dr As IDataReader, ByVal g As ClassGraphData, ByVal aDispMember As List(Of ClassRecMember), Optional ByVal aReLoadFunc As ModuleResource.DelegateReLoad = Nothing)
        AutoScaleModeSetting(Me)
        InitializeComponent()
        DefaultFontSetting(Me)
        ReLoadFunc = aReLoadFunc
        ' TryCast yields Nothing for any other reader type. The dialog then stays open with
        ' Execute disabled, DispMember unset and the date/member control not loaded, so later code
        ' must check Reader before using it.
        Me.Reader = TryCast(dr, ClassDataReaderHrp2)
        If Me.Reader Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation)
            Me.ButtonExecute.Enabled = False
            Return
        End If
        Me.DispMember = aDispMember

        Me.ControlDateAndMember1.LoadSetting(Me.Reader, g, Me.DispMember)
    End Sub

    ''' <summary>
    ''' Drops the reader and the callback so the closed form holds no reference to them.
    ''' </summary>
    Private Sub Dialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reader = Nothing
        ReLoadFunc = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        ' The new member would be added to the displayed list, so creation stops when that list
        ' already holds exactly 16 members.
        If Me.DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation)
            Return
        End If

        If Me.CheckSetting = False Then
            Return
        End If

        Dim Span1 As Date
        Dim Span2 As Date
        Dim Member1 As ClassRecMember
        Dim Member2 As ClassRecMember
        With Me.ControlDateAndMember1
            .GetSelectedDateSpan(Span1, Span2)
            Member1 = .Member1
            Member2 = .Member2
        End With

        'コメント入力。
        Dim s As ClassCalcMemberSetting = New ClassCalcMemberSetting()
        ' The default comment is the source member's comment followed by the correction suffix.
        ' Cancelling the input box, or clearing the text, gives an empty string and ends the
        ' action without creating anything.
        s.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Me.Text, Member1.Comment & Me.GetCommentSub)
        If s.Comment = String.Empty Then
            Return
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Execute returns Nothing when creation fails. The caller is then not reloaded, and the
        ' failure message is shown instead.
        Dim newm As ClassRecMember = Execute(Member1, Member2, Span1, Span2, s)
        If newm Is Nothing = False AndAlso ReLoadFunc Is Nothing = False Then
            ReLoadFunc.Invoke(newm)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If Not newm Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub DialogOverCorrect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitResources()
        ' The handler is attached here rather than in the constructor, so the unit labels follow
        ' later selections of Member1.
        AddHandler Me.ControlDateAndMember1.SelectedMemberChanged, AddressOf MemberChanged
        ' Guarded because the constructor returns before loading the control when the reader type
        ' is wrong.
        If Me.Reader IsNot Nothing Then Me.DispMemberUnit(Me.ControlDateAndMember1.Member1)
    End Sub

    Private Sub MemberChanged(ByVal sender As ControlDateAndMember, ByVal m As ClassRecMember)
        Call DispMemberUnit(m)
    End Sub

    Private Sub DispMemberUnit(ByVal m As ClassRecMember)
        Me.LabelUnit1.Text = m.Unit
        Me.LabelUnit2.Text = m.Unit
    End Sub

    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcOverData
        Me.LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_ConvOverLabelTitle1
        Me.LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_ConvOverLabelTitle2
        Me.GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        Me.ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        Me.ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_CalcSpan
        Me.GroupBox3.Text = My.Resources.Res_CommonLR5000.Res_ConvSetting
        Me.LabelHi.Text = My.Resources.Res_CommonLR5000.Res_Upper
        Me.LabelLo.Text = My.Resources.Res_CommonLR5000.Res_Lower
        Me.LabelMigi1.Text = My.Resources.Res_CommonLR5000.Res_MigiYa
        Me.LabelMigi2.Text = My.Resources.Res_CommonLR5000.Res_MigiYa
        Me.LabelHiConv.Text = My.Resources.Res_CommonLR5000.Res_ConvValue
        Me.LabelLoConv.Text = My.Resources.Res_CommonLR5000.Res_ConvValue
        Me.ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        Me.ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    ''' <summary>
    ''' Validation order matters. CheckInput first makes sure that each threshold and its conversion
    ''' value are entered together. CheckTextBoxValue then makes sure every filled box holds a value
    ''' in range. Only then can MakeSetting parse the text safely.
    ''' </summary>
    Private Function CheckSetting() As Boolean
        If Me.CheckInput(Me.TextLo, Me.TextLoConv) = False Then
            Return False
        End If
        If Me.CheckInput(Me.TextHi, Me.TextHiConv) = False Then
            Return False
        End If
        If Me.CheckTextBoxValue(Me.TextLo) = False Then
            Return False
        End If
        If Me.CheckTextBoxValue(Me.TextLoConv) = False Then
            Return False
        End If
        If Me.CheckTextBoxValue(Me.TextHi) = False Then
            Return False
        End If
        If Me.CheckTextBoxValue(Me.TextHiConv) = False Then
            Return False
        End If

        Dim s As ClassOverCorrectSetting = Me.MakeSetting(Me.ControlDateAndMember1.Member1)
        ' An empty form passes the earlier checks, because blank boxes are allowed, so at least
        ' one threshold pair is required here.
        If s.fLoConv = False AndAlso s.fHiConv = False Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_InputAnything, MsgBoxStyle.Exclamation)
            FocusTextBox(Me.TextLo)
            Return False
        End If
        If s.fLoConv = True AndAlso s.fHiConv = True Then
            ' The comparison uses the scaled values. Because the scale factor is positive, the
            ' order is the same as for the typed values.
            If s.Hi < s.Lo Then
                MsgBox(My.Resources.Res_CommonLR5000.Res_LoHiInvalid, MsgBoxStyle.Exclamation)
                FocusTextBox(Me.TextLo)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Accepts a pair only when both boxes are blank or both are filled. Whitespace counts as blank
    ''' because the text is trimmed.
    ''' </summary>
    Private Function CheckInput(ByVal Org As TextBox, ByVal Conv As TextBox) As Boolean
        If IsNullOrEmpty(Trim(Org.Text)) = False AndAlso IsNullOrEmpty(Trim(Conv.Text)) Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_InputConv, MsgBoxStyle.Exclamation)
            FocusTextBox(Conv)
            Return False
        End If
        If IsNullOrEmpty(Trim(Conv.Text)) = False AndAlso IsNullOrEmpty(Trim(Org.Text)) Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_InputOrg, MsgBoxStyle.Exclamation)
            FocusTextBox(Org)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Blank is accepted, since the pairing rule is enforced elsewhere. Otherwise the value must
    ''' lie between 0 and 10^14, and buf receives the message shown on failure.
    ''' </summary>
    Private Function CheckTextBoxValue(ByVal t As TextBox) As Boolean
        Dim buf As String = Nothing
        If IsNullOrEmpty(Trim(t.Text)) Then
            Return True
        End If
        If IsValid(t.Text, 0, 10 ^ 14, buf) = True Then
            Return True
        End If
        MsgBox(buf, MsgBoxStyle.Exclamation)
        FocusTextBox(t)
        Return False
    End Function

    ''' <summary>
    ''' Each threshold and its conversion value are multiplied by 10 raised to the member's
    ''' DgtExpValue. For example, with DgtExpValue 2 an entry of 1.5 becomes 150. The flags mark
    ''' which pairs were entered, and the values of an unflagged pair are left unset.
    ''' </summary>
    Private Function MakeSetting(ByVal Member As ClassRecMember) As ClassOverCorrectSetting
        Dim s As New ClassOverCorrectSetting
        Dim Exp As Double = 10 ^ Member.DgtExpValue
        With s
            If IsNullOrEmpty(Trim(Me.TextLo.Text)) = False Then
                .fLoConv = True
                .Lo = CType(Trim(Me.TextLo.Text), Double) * Exp
                .LoConv = CType(Trim(Me.TextLoConv.Text), Double) * Exp
            End If
            If IsNullOrEmpty(Trim(Me.TextHi.Text)) = False Then
                .fHiConv = True
                .Hi = CType(Trim(Me.TextHi.Text), Double) * Exp
                .HiConv = CType(Trim(Me.TextHiConv.Text), Double) * Exp
            End If
        End With
        Return s
    End Function

    Private Function GetCommentSub() As String
        Return Global.Brilavel.SmartSiteViewer.My.Resources.Res_AllCommon.Res_CorrectData
    End Function

    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, ByVal Span1 As Date, ByVal Span2 As Date, ByVal s As ClassCalcMemberSetting) As ClassRecMember
        With s
            .Attribute = Member1.Attribute
            .DgtExpValue = Member1.DgtExpValue
            .DgtNum = Member1.DgtNum
            .UnitWithoutExp = Member1.UnitWithoutExp
        End With
        ' The threshold setting is rebuilt from the current text boxes with the same Member1
        ' scaling that CheckSetting validated.
        Return Me.Reader.CreateOverCorrectMember(Member1, Span1, Span2, s, MakeSetting(Member1))
    End Function

    ''' <summary>
    ''' Set only when the constructor receives the expected reader type. Cleared on close.
    ''' </summary>
    Private Reader As ClassDataReaderHrp2
    ''' <summary>
    ''' List of members currently displayed. Its count limits how many new members can be created.
    ''' </summary>
    Private DispMember As List(Of ClassRecMember)
    ''' <summary>
    ''' Optional callback given the newly created member. It may be Nothing.
    ''' </summary>
    Private ReLoadFunc As ModuleResource.DelegateReLoad
End Class
