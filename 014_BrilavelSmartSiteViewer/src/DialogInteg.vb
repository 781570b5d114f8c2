' A dialog in which the user picks a member and a date span, then asks the reader to build a new
' member from them through CreateIntegMember. The constructor only works with a
' ClassDataReaderHrp2 reader and fills ControlDateAndMember1 with the graph data and the displayed
' members. The Execute button checks the member count, asks for a comment, creates the member and
' hands it to the optional reload callback.
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

Public Class DialogInteg
    ''' <summary>
    ''' Stays Nothing when the supplied reader is not a ClassDataReaderHrp2.
    ''' </summary>
    Private Reader As ClassDataReaderHrp2
    Private DispMember As List(Of ClassRecMember)
    ''' <summary>
    ''' Optional callback that receives each newly created member.
    ''' </summary>
    Private ReLoadFunc As ModuleResource.DelegateReLoad

    Public Sub New(ByVal dr As Brilavel.SmartSite.Data.IDataReader, ByVal g As ClassGraphData, _
                   ByVal aDispMember As List(Of ClassRecMember), _
                   Optional ByVal aReLoadFunc As ModuleResource.DelegateReLoad = Nothing)

        ModuleFormTool.AutoScaleModeSetting(Me)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ModuleFormTool.DefaultFontSetting(Me)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ReLoadFunc = aReLoadFunc
        ' TryCast gives Nothing for any other reader type instead of throwing. The constructor
        ' then disables ButtonExecute and returns before DispMember is assigned, so the click
        ' handler that reads DispMember cannot run.
        Reader = TryCast(dr, ClassDataReaderHrp2)
        If Reader Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation)
            ButtonExecute.Enabled = False
            Return
        End If
        DispMember = aDispMember

        ControlDateAndMember1.LoadSetting(Reader, g, DispMember)
    End Sub

    ''' <summary>
    ''' Drops the reader and callback references once the form is closed.
    ''' </summary>
    Private Sub Dialog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reader = Nothing
        ReLoadFunc = Nothing
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        ' When the displayed list holds exactly 16 members, no new member is made.
        If DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation)
            Return
        End If
        ' CheckSetting returns True in every case, so this never stops execution.
        If CheckSetting() = False Then Return
        Dim span1 As DateTime
        Dim span2 As DateTime
        Dim m1 As ClassRecMember
        Dim m2 As ClassRecMember
        With Me.ControlDateAndMember1
            .GetSelectedDateSpan(span1, span2)
            m1 = .Member1
            m2 = .Member2
        End With

        Dim s As New ClassCalcMemberSetting
        ' The default text is Member1's comment followed by the GetCommentSub resource text.
        ' InputBox returns an empty string on Cancel, so cancelling or clearing the text aborts.
        s.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Me.Text, m1.Comment & GetCommentSub)
        If s.Comment = String.Empty Then Return

        Cursor.Current = Cursors.WaitCursor
        Dim m As ClassRecMember = Execute(m1, m2, span1, span2, s)
        ' A result of Nothing means creation failed, and the callback is skipped.
        If m Is Nothing = False AndAlso ReLoadFunc IsNot Nothing Then ReLoadFunc(m)
        Cursor.Current = Cursors.Default

        If m Is Nothing = False Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub DialogInteg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitResources()
    End Sub

    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcInteg
        Me.LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_IntegLabelTitle1
        GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        Me.ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_CalcItem
        Me.ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_CalcSpan
        Me.ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        Me.ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    Private Function CheckSetting() As Boolean
        Return True
    End Function

    Private Function GetCommentSub() As String
        Return My.Resources.Res_AllCommon.Res_IntegData
    End Function

    ''' <summary>
    ''' Copies Member1's unit, exponent and digit settings into s. Only Member1, the two span dates
    ''' and s reach CreateIntegMember.
    ''' </summary>
    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, _
                             ByVal Span1 As DateTime, ByVal Span2 As DateTime, _
                             ByVal s As ClassCalcMemberSetting) As ClassRecMember

        With Member1
            s.UnitWithoutExp = .UnitWithoutExp
            s.DgtExpValue = .DgtExpValue
            s.DgtNum = .DgtNum
        End With

        Return Reader.CreateIntegMember(Member1, Span1, Span2, s)

    End Function

End Class
