' Builds a dew-point member from a temperature member and a humidity member over a chosen date
' span. The constructor keeps the reader only when it is a ClassDataReaderHrp2; otherwise it
' disables Execute. With that reader, it fills ControlDateAndMember1 from the reader, the graph
' data and the displayed members. Execute checks the member limit, asks for a comment, has the
' reader create the member and passes it to the optional reload callback. Closing the form drops
' the reader and the callback.
Imports Brilavel.SmartSite.Data

Public Class DialogDewPoint
    Private Reader As ClassDataReaderHrp2
    Private DispMember As List(Of ClassRecMember)
    ''' <summary>
    ''' This callback is optional; when it is Nothing, a new member is created but nothing is
    ''' notified.
    ''' </summary>
    Private ReLoadFunc As ModuleResource.DelegateReLoad

    Public Sub New(ByVal dr As IDataReader, g As ClassGraphData, ByVal aDispMember As List(Of ClassRecMember), Optional aReLoadFunc As ModuleResource.DelegateReLoad = Nothing)

        Brilavel.SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)
        ' This call is required by the designer.
        InitializeComponent()
        Brilavel.SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        ' Add any initialization after the InitializeComponent() call.

        Me.ReLoadFunc = aReLoadFunc


        ' TryCast gives Nothing for other reader types instead of throwing; in that case
        ' DispMember and the member control are never loaded, so Execute has to stay disabled.
        Me.Reader = TryCast(dr, ClassDataReaderHrp2)
        If Me.Reader Is Nothing Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_EnabledOnlyHrp2, MsgBoxStyle.Exclamation)
            Me.ButtonExecute.Enabled = False

        Else
            Me.DispMember = aDispMember
            Me.ControlDateAndMember1.LoadSetting(Me.Reader, g, Me.DispMember)

        End If
    End Sub

    Private Sub Dialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Clearing these on close releases the dialog's references to the reader and the caller's
        ' callback.
        Me.Reader = Nothing
        Me.ReLoadFunc = Nothing

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click

        ' A displayed list that already holds 16 members is treated as full, so no further member
        ' is added.
        If Me.DispMember.Count = 16 Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_GraphMaxError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Me.CheckSetting = False Then Exit Sub

        Dim v As ControlDateAndMember = Me.ControlDateAndMember1

        ' Nothing here is DateTime.MinValue; both values are passed to GetSelectedDateSpan to
        ' receive the selected span.
        Dim Span1 As DateTime = Nothing
        Dim Span2 As DateTime = Nothing
        v.GetSelectedDateSpan(Span1, Span2)

        Dim Member1 As ClassRecMember = v.Member1
        Dim Member2 As ClassRecMember = v.Member2
        v = Nothing

        Dim setting As New ClassCalcMemberSetting
        ' The default text is the temperature member's comment followed by the dew-point suffix.
        ' InputBox returns an empty string on Cancel as well as on blank input, so both stop here.
        setting.Comment = InputBox(My.Resources.Res_CommonLR5000.Res_InputNewComment, Me.Text, Member1.Comment & Me.GetCommentSub)
        If setting.Comment = String.Empty Then Exit Sub

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim NewMember = Me.Execute(Member1, Member2, Span1, Span2, setting)
        ' Reload only runs when a member was created and a callback was supplied.
        If NewMember Is Nothing = False AndAlso Me.ReLoadFunc Is Nothing = False Then
            Me.ReLoadFunc.Invoke(NewMember)
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        If NewMember Is Nothing = False Then
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgOKMakeNewMember, MsgBoxStyle.OkOnly)
        Else
            MsgBox(My.Resources.Res_CommonLR5000.Res_MsgNGMakeNewMember, MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub DialogDewPoint_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.InitResources()
    End Sub

    Private Sub InitResources()
        Me.Text = My.Resources.Res_Common.Res_CalcDewPoint
        Me.LabelTitle1.Text = My.Resources.Res_CommonLR5000.Res_DewPointLabelTitle1
        Me.LabelTitle2.Text = My.Resources.Res_CommonLR5000.Res_DewPointLabelTitle2
        Me.GroupMember.Text = My.Resources.Res_CommonLR5000.Res_MemberAndSpan
        Me.ControlDateAndMember1.Member1Text = My.Resources.Res_CommonLR5000.Res_Temp
        Me.ControlDateAndMember1.Member2Text = My.Resources.Res_CommonLR5000.Res_Hum
        Me.ControlDateAndMember1.SpanText = My.Resources.Res_CommonLR5000.Res_CalcSpan
        Me.ButtonExecute.Text = My.Resources.Res_Common.Res_Execute
        Me.ButtonClose.Text = My.Resources.Res_Common.Res_Finish
    End Sub

    ''' <summary>
    ''' This always returns True, so the member count is the only check made before running.
    ''' </summary>
    Private Function CheckSetting() As Boolean

        Return True

    End Function

    Private Function GetCommentSub() As String

        Return My.Resources.Res_AllCommon.Res_DewPointData

    End Function

    Private Function Execute(ByVal Member1 As ClassRecMember, ByVal Member2 As ClassRecMember, ByVal Span1 As DateTime, ByVal Span2 As DateTime, s As ClassCalcMemberSetting) As ClassRecMember

        ' Dew point is a temperature, so the new member takes the temperature unit and copies the
        ' temperature member's digit count.
        s.UnitWithoutExp = My.Resources.Res_CommonLR5000.Res_UnitTemp
        s.DgtNum = Member1.DgtNum

        Dim NewMember = Me.Reader.CreateDewPointMember(Member1, Member2, Span1, Span2, s)

        Return NewMember

    End Function

End Class
