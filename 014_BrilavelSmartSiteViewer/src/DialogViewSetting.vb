' A dialog that saves the current graph layout and display options as a named view, overwrites an
' existing view, or deletes one. The constructor takes the view store, data reader, graph builder
' and display options and keeps them. Saving passes them to View.SaveView, and deleting calls
' View.DeleteView. After either change the dialog raises events for its subscribers and refills
' its own two combo boxes from View.ViewList. The Save and Delete buttons are re-enabled or
' disabled whenever the radio buttons, text box or combo selections change.
Imports Brilavel.SmartSite.Lib
Imports Brilavel.SmartSiteViewer.ModuleSpan

Public Class DialogViewSetting

    ''' <summary>
    ''' These are held only so SaveViewEvent can hand them to View.SaveView; the dialog does not
    ''' change them.
    ''' </summary>
    Private View As ClassView
    Private Reader As Brilavel.SmartSite.Data.IDataReader
    Private Builder As Brilavel.SmartSite.Graph.AwGraphBuilder
    Private DispMember As List(Of Brilavel.SmartSite.Data.ClassRecMember)
    Private DispSpan As EnumSpan
    Private DispFrom As Boolean

    ''' <summary>
    ''' InitResources must run after InitializeComponent, because it writes captions into controls
    ''' that InitializeComponent creates.
    ''' </summary>
    Sub New(ByVal _View As ClassView, ByVal _Reader As Brilavel.SmartSite.Data.IDataReader, ByVal _Builder As Brilavel.SmartSite.Graph.AwGraphBuilder, ByVal _DispMember As List(Of Brilavel.SmartSite.Data.ClassRecMember), ByVal _DispSpan As EnumSpan, ByVal _DispFrom As Boolean)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        AutoScaleModeSetting(Me)
        InitializeComponent()
        DefaultFontSetting(Me)

        'InitializeComponent() 呼び出しの後で初期化を追加してください。
        InitResources()
        View = _View
        Reader = _Reader
        Builder = _Builder
        DispMember = _DispMember
        DispSpan = _DispSpan
        DispFrom = _DispFrom
    End Sub

    ''' <summary>
    ''' Raised after every save and delete, so subscribers can reload their own list of view names.
    ''' </summary>
    Public Event Event_UpdateViewList()
    ''' <summary>
    ''' Carries the saved view name, or String.Empty after a delete, because the deleted view no
    ''' longer exists.
    ''' </summary>
    Public Event Event_DisplayViewName(ByVal ViewName As String)

    Private Sub SaveViewEvent(ByVal FileName As String)

        '画面で設定したグラフ情報を取得する
        Dim GraphSetting As Brilavel.SmartSite.Graph.SaveGraphSetting = Nothing

        ' Without a builder, GraphSetting stays Nothing and SaveView receives Nothing for the
        ' graph part.
        If Not Builder Is Nothing Then
            GraphSetting = Builder.SaveGraph()
        End If

        'グラフ情報を保存する
        View.SaveView(FileName, GraphSetting, DispMember, DispSpan, DispFrom, Reader.ReadFileFullName)

        'コンボボックスを更新
        RaiseEvent Event_UpdateViewList()
        RaiseEvent Event_DisplayViewName(FileName)
    End Sub

    Private Sub DeleteViewEvent(ByVal FileName As String)
        View.DeleteView(FileName)

        'コンボボックスを更新
        RaiseEvent Event_UpdateViewList()
        RaiseEvent Event_DisplayViewName(String.Empty)
    End Sub

    Private Sub UpdateViewListEvent()
        Me.UpdateViewList(View.ViewList)
    End Sub

    ''' <summary>
    ''' Fills both combo boxes from one list: ComboBox1 picks the view to delete and ComboBox4 picks
    ''' the view to overwrite. Clearing the items drops any selection, so SelectedIndex returns to
    ''' -1 until the user picks again.
    ''' </summary>
    Private Sub UpdateViewList(ByVal l As List(Of String))
        Me.ComboBox1.Items.Clear()
        Me.ComboBox4.Items.Clear()
        For i As Integer = 0 To l.Count - 1
            Me.ComboBox1.Items.Add(l(i))
            Me.ComboBox4.Items.Add(l(i))
        Next
        If l.Count > 0 Then
            DisplayViewList(True)
        Else
            DisplayViewList(False)
        End If
    End Sub

    ''' <summary>
    ''' When there are no views, the overwrite option is disabled and new-view mode is forced, so
    ''' the save path never reads a selection from an empty ComboBox4.
    ''' </summary>
    Private Sub DisplayViewList(ByVal b As Boolean)
        Me.RadioButton2.Enabled = b
        If Me.RadioButton2.Enabled = False Then
            Me.RadioButton1.Checked = True
            Me.RadioButton2.Checked = False
        End If
        Me.Label4.Enabled = b
        Me.gbViewDelete.Enabled = b
    End Sub

    Private Sub DialogViewSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateViewListEvent()

        ' The list refresh above may have just forced new-view mode, so ComboBox4 is enabled only
        ' if overwrite mode is still checked.
        Me.ComboBox4.Enabled = Me.RadioButton2.Checked

        CheckSaveButtonState()
        CheckDeleteButtonState()
    End Sub

    ''' <summary>
    ''' Save needs non-empty text in new-view mode, or a selected view in overwrite mode, and stays
    ''' disabled if neither mode is checked. A name of only spaces still enables it here;
    ''' CheckFileNameString rejects it on save.
    ''' </summary>
    Private Sub CheckSaveButtonState()
        Dim fEnable As Boolean = True

        If Me.RadioButton1.Checked Then
            If Me.TextBox1.Text = String.Empty Then fEnable = False
        ElseIf Me.RadioButton2.Checked Then
            If Me.ComboBox4.SelectedIndex < 0 Then fEnable = False
        Else
            fEnable = False
        End If
        Me.btnSave.Enabled = fEnable
    End Sub

    Private Sub CheckDeleteButtonState()
        Dim fEnable As Boolean = True

        If Me.ComboBox1.SelectedIndex < 0 Then fEnable = False

        Me.btnDelete.Enabled = fEnable
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, showing a message only when fMsg is True. The
    ''' checks run in this order: more than 20 characters, empty after trimming, a leading dot, then
    ''' any listed forbidden character or control character.
    ''' </summary>
    Public Function CheckFileNameString(ByVal FileName As String, Optional ByVal fMsg As Boolean = True) As Boolean
        Dim TmpChr As Char
        Dim TmpChrVal As Integer
        Dim fShariChar As Boolean
        Dim i, w, j As Integer
        Dim strMax As String
        Dim ng_char As String() = {"\", "/", ":", "*", "?", """", "<", ">", "|", ",", "'"}

        If FileName Is Nothing Then Return False
        ' Length is measured before trimming, so surrounding spaces count: 19 letters with two
        ' leading spaces make 21 characters and are rejected.
        If Len(FileName) > 20 Then
            If fMsg = True Then
                MsgBox(My.Resources.Res_DialogViewSetting.Res_ViewStringError1, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            End If
            Return False
        End If

        'Trim
        FileName = Trim(FileName)
        If FileName = "" Then
            If fMsg = True Then
                MsgBox(My.Resources.Res_DialogViewSetting.Res_ViewStringError2, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            End If
            Return False
        End If

        '変換不可文字がある？
        If FileName.Chars(0) = "." Then
            If fMsg = True Then
                MsgBox(My.Resources.Res_DialogViewSetting.Res_ViewStringError3, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            End If
            Return False
        End If
        ' For example, "a:b" passes the earlier checks but fails here at index 1, because ":" is
        ' in ng_char.
        For i = 0 To FileName.Length - 1
            fShariChar = False
            For w = 0 To ng_char.GetUpperBound(0)
                If FileName.Chars(i) = ng_char(w) Then
                    fShariChar = True
                    Exit For
                End If
            Next
            TmpChr = FileName.Chars(i)
            ' Character codes 0 through 31 are control characters such as tab and line feed, and
            ' these are rejected like the listed characters.
            TmpChrVal = Asc(TmpChr)
            If fShariChar = True OrElse (0 <= TmpChrVal AndAlso TmpChrVal < 32) Then
                If fMsg = True Then
                    ' Builds the message tail from every forbidden character, separated by spaces.
                    strMax = ""
                    For j = 0 To ng_char.GetUpperBound(0)
                        strMax = strMax & ng_char(j) & " "
                    Next
                    MsgBox(My.Resources.Res_DialogViewSetting.Res_ViewStringError4 & vbCrLf & strMax, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                End If
                Return False
            End If

        Next

        Return True

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim FileName As String
        Dim Msg As String

        ' New-view path: validate the typed name, then ask before replacing a view file that
        ' already exists under that name.
        If Me.RadioButton1.Checked Then
            FileName = Me.TextBox1.Text
            '名前のチェック
            If Not CheckFileNameString(FileName) Then Return

            '存在チェック
            If System.IO.File.Exists(ClassView.GetViewFileName(FileName)) Then
                Msg = My.Resources.Res_DialogViewSetting.Res_MsgSameFileExist & My.Resources.Res_DialogViewSetting.Res_MsgOverwrite
                If MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return
                End If
            End If
        Else
            ' Overwrite path: Save is enabled only with a ComboBox4 selection, so SelectedItem is
            ' set here; the user must still confirm the overwrite.
            FileName = Me.ComboBox4.SelectedItem.ToString
            Msg = My.Resources.Res_DialogViewSetting.Res_MsgOverwrite
            If MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return
            End If
        End If

        '名前のチェック
        If Not CheckFileNameString(FileName) Then Return
        Call SaveViewEvent(FileName)

        ' Only a new view adds a name, so the list is refreshed only then. Because the refresh
        ' clears the ComboBox1 selection, the Delete button state is recomputed afterwards.
        If Me.RadioButton1.Checked Then Call UpdateViewListEvent()
        Call CheckDeleteButtonState()


    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Msg As String = My.Resources.Res_DialogViewSetting.Res_MsgDelete

        ' DefaultButton2 makes No the default answer, so pressing Enter at this prompt does not
        ' delete.
        If MsgBox(Msg, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return

        ' Delete is enabled only while ComboBox1 has a selection, so SelectedItem is set here.
        Dim FileName As String = Me.ComboBox1.SelectedItem.ToString
        Call DeleteViewEvent(FileName)
        ' The refresh clears both selections and may disable overwrite mode, so both button states
        ' are recomputed afterwards.
        Call UpdateViewListEvent()

        Call CheckDeleteButtonState()
        Call CheckSaveButtonState()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Me.TextBox1.Enabled = Me.RadioButton1.Checked
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.ComboBox4.Enabled = Me.RadioButton2.Checked
        CheckSaveButtonState()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Calls the save handler directly, even while btnSave is disabled, so an empty or
            ' invalid name is caught by the validation inside btnSave_Click.
            Me.btnSave_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        CheckSaveButtonState()
    End Sub


    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        CheckSaveButtonState()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        CheckDeleteButtonState()
    End Sub


    ''' <summary>
    ''' Label3 and Label4 get the same caption; the close and delete captions come from the shared
    ''' resource set.
    ''' </summary>
    Private Sub InitResources()
        Me.Label4.Text = My.Resources.Res_DialogViewSetting.Res_ViewName
        Me.Label3.Text = My.Resources.Res_DialogViewSetting.Res_ViewName
        Me.RadioButton2.Text = My.Resources.Res_DialogViewSetting.Res_OverWrite
        Me.RadioButton1.Text = My.Resources.Res_DialogViewSetting.Res_SaveToNewView
        Me.gbViewSave.Text = My.Resources.Res_DialogViewSetting.Res_SaveView
        Me.btnSave.Text = My.Resources.Res_DialogViewSetting.Res_Save
        Me.gbViewDelete.Text = My.Resources.Res_DialogViewSetting.Res_DeleteView
        Me.lblDelete.Text = My.Resources.Res_DialogViewSetting.Res_DeletedView
        Me.btnDelete.Text = My.Resources.Res_Common.Res_Delete
        Me.btnClose.Text = My.Resources.Res_Common.Res_Close

        Me.Text = My.Resources.Res_DialogViewSetting.Res_ViewManagement

        Me.LabelViewNote.Text = My.Resources.Res_DialogViewSetting.Res_Note

    End Sub

End Class
