' A docked panel that shows the test-condition comments read from the first class data's file and
' lets the user switch relative-time mode and change the time axis scale. LoadSettings must be
' called for each data set: it moves the UpdateData subscription to the new graph data, stores the
' builder, then fills the start and end comment boxes. The relative-time radio button pushes its
' state to Graph and raises RelativeModeChanged, and UpdateData copies Graph.IsRelativeMode back
' into the radio button. On disposal the handler is removed so the graph data stops calling this
' panel.
Imports Brilavel.SmartSite.Data
Imports Brilavel.Common.HiMemberControl
Imports Brilavel.SmartSite.UserControls
Imports Brilavel.SmartSite.Resources
Imports Brilavel.SmartSite.Size
Imports Brilavel.SmartSite.Localize
Imports Brilavel.StringResource

Public Class ControlTestCondition

    ''' <summary>
    ''' Raised after Graph.IsRelativeMode has been set, carrying the radio button's new checked
    ''' state.
    ''' </summary>
    Event RelativeModeChanged(ByVal sender As ControlTestCondition, ByVal Isrelative As Boolean)

#Region "メンバー"
    ''' <summary>
    ''' List order matters: comment string i is written to control i.
    ''' </summary>
    Private StartCommentCtrls As List(Of Control)
    Private EndCommentCtrls As List(Of Control)

    Private Builder As AwGraphBuilder
    Private Graph As ClassGraphData
    Private GraphSetting As ControlGraphSetting
#End Region

    Private Sub ControlTestCondition_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        If Graph IsNot Nothing Then
            ' Unhooks the handler so the graph data holds no reference to a disposed panel.
            RemoveHandler Graph.UpdateData, AddressOf UpdateData
        End If

    End Sub

    ''' <summary>
    ''' 設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub LoadSettings(ByVal b As AwGraphBuilder, ByVal g As ClassGraphData, ByVal gs As ControlGraphSetting)
        ' Removes the handler from the previous graph first, so repeated calls do not stack
        ' handlers or leave the old graph calling UpdateData.
        If Graph IsNot Nothing Then
            RemoveHandler Graph.UpdateData, AddressOf UpdateData
        End If
        Builder = b
        GraphSetting = gs
        Graph = g
        GroupData.Enabled = Graph.IsAllowRelative
        AddHandler Graph.UpdateData, AddressOf UpdateData
        '試験条件 終了コメント
        Dim fullName As String = g.AllClassDatas(0).RecMember.ReadFileFullName
        Dim c As ClassRecComment = ClassHrpFileEx.ReadStartComment(fullName)
        ' A missing start comment returns before the end comment is read, so the end boxes keep
        ' their earlier text.
        If c Is Nothing OrElse c.Comments Is Nothing Then
            Return
        Else
            SetComment(StartCommentCtrls, c.Comments)
        End If
        c = ClassHrpFileEx.ReadEndComment(fullName)
        If c Is Nothing OrElse c.Comments Is Nothing Then
            Return
        End If
        SetComment(EndCommentCtrls, c.Comments)
    End Sub

    ''' <summary>
    ''' ControlTestConditionの初期化
    ''' </summary>
    ''' <remarks>メインウインドウにドッキングして、最初にデータごとに
    ''' 呼ぶべき関数</remarks>
    Public Sub New()
        InitializeComponent()
        ' Must run before ClearCtrCaption, because the control lists are created here.
        InitControl()


        ClearCtrCaption(StartCommentCtrls)
        ClearCtrCaption(EndCommentCtrls)

    End Sub

    Private Sub InitControl()

        StartCommentCtrls = New List(Of Control)
        StartCommentCtrls.Add(TextDeviceNoName)
        StartCommentCtrls.Add(TextAdminNoName)
        StartCommentCtrls.Add(TextKindName)
        StartCommentCtrls.Add(TextProductName)
        StartCommentCtrls.Add(TextExamName)
        StartCommentCtrls.Add(TextCustom)
        StartCommentCtrls.Add(TextPost)
        StartCommentCtrls.Add(TextRoundSettingNum)
        StartCommentCtrls.Add(TextExamTimeNum)
        StartCommentCtrls.Add(TextExamTimeMinuteNum)
        StartCommentCtrls.Add(TextExamTypeName)

        EndCommentCtrls = New List(Of Control)
        EndCommentCtrls.Add(TextTestTimeNum)
        EndCommentCtrls.Add(TextTurnOnOffTimeNum)
        EndCommentCtrls.Add(TextEndCommentName)
    End Sub

    Private Sub ClearCtrCaption(ByVal CommentCtrls As List(Of Control))

        For Each Ctr As Control In CommentCtrls
            Ctr.Text = String.Empty
        Next
    End Sub

    ''' <summary>
    ''' Fills as many controls as there are strings. For example, 2 strings for the 3 end controls
    ''' fill the first two and leave the third unchanged. It always returns True.
    ''' </summary>
    Private Function SetComment(ByVal CommentCtrls As List(Of Control), ByVal c As List(Of String)) As Boolean
        Dim cnt As Integer = 0

        If Not c Is Nothing Then

            For cnt = 0 To CommentCtrls.Count - 1
                If cnt > c.Count - 1 Then
                    Exit For
                End If

                CommentCtrls(cnt).Text = c(cnt)
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the texts back in the same list order that SetComment writes them.
    ''' </summary>
    Private Function GetComment(ByVal CommentCtrls As List(Of Control)) As List(Of String)
        Dim comments As New List(Of String)


        For Each Ctr As Control In CommentCtrls
            comments.Add(Ctr.Text)
        Next

        Return comments
    End Function

    Private Sub RadioRelativeTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioRelativeTime.CheckedChanged
        Dim isRelative As Boolean = CType(sender, RadioButton).Checked

        ' Graph is updated before the event is raised, so handlers see the new mode.
        Graph.IsRelativeMode = isRelative
        RaiseEvent RelativeModeChanged(Me, isRelative)
    End Sub


    ''' <summary>
    ''' Standard time axis scale: that of a new graph setting.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Builder Is Nothing Then Exit Sub
        ' The standard interval comes from a fresh SaveGraphSetting. The first axis item equal to
        ' it is applied, and if none matches, nothing changes.
        Dim standard As Long = New Brilavel.SmartSite.Graph.SaveGraphSetting().DivisionIntervalX
        For i As Integer = 0 To Builder.dataTimeString.Length - 1
            If Builder.TimeAxisItem(i).DivisionIntervalX = standard Then
                Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.TimeAxis, Builder.TimeAxisItem(i))
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reduces the graph: the next larger time axis scale.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Builder Is Nothing Then Exit Sub
        For i As Integer = 0 To Builder.dataTimeString.Length - 1
            ' Applies the first item, in index order, whose interval exceeds the current one. For
            ' example, with items of 1, 5 and 10 minutes and a current scale of 5, the 10-minute
            ' item is chosen. If none is larger, the scale stays.
            If Builder.TimeAxisItem(i).DivisionIntervalX > Builder.DivisionIntervalX.Ticks Then
                Builder.GraphOperation(AwGraphBuilder.GraphOperationItem.TimeAxis, Builder.TimeAxisItem(i))
                Exit Sub
            End If
        Next
    End Sub

    'データ更新
    Private Sub UpdateData(ByVal sender As ClassGraphData)
        ' Keeps the radio button in step when the mode changes elsewhere.
        RadioRelativeTime.Checked = Graph.IsRelativeMode
    End Sub
End Class
