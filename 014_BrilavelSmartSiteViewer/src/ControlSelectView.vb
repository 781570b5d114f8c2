' Shows a combo box of view names and reports the user's choice to its owner by name through an
' event. Opening the drop-down raises UpdateViewListEvent so a handler can refill the list through
' UpdateViewList, which keeps the previous selection by name. The fChanging flag stops selections
' made in code from being reported as user choices.
Imports Brilavel.SmartSite.Lib

Public Class ControlSelectView
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModuleFormTool.DefaultFontSetting(Me)
        Call InitResources()

    End Sub


    Private Sub InitResources()
        Me.Label1.Text = My.Resources.Res_ControlSelectView.Res_SelectView
    End Sub
    ''' <summary>
    ''' Set only while DisplayViewName changes the selection, so the handler below ignores that
    ''' change.
    ''' </summary>
    Private fChanging As Boolean = False
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If fChanging Then Exit Sub
        Dim objSender As ComboBox = CType(sender, ComboBox)
        ' The index is -1 after the list is cleared or when a name is not found.
        If objSender.SelectedIndex < 0 Then Exit Sub
        Dim ViewName As String = objSender.SelectedItem.ToString
        RaiseEvent SelectedIndexChangedEvent(ViewName)
    End Sub

    Public Event SelectedIndexChangedEvent(ByVal ViewName As String)
    Public Event UpdateViewListEvent()
    Private Sub ComboBox1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDown
        RaiseEvent UpdateViewListEvent()
    End Sub
    Public Sub UpdateViewList(ByVal l As List(Of String))
        ' The selected name is saved before Clear so it can be selected again once the new list is
        ' loaded.
        Dim CurrentName As String = String.Empty
        If ComboBox1.SelectedItem IsNot Nothing Then
            CurrentName = ComboBox1.SelectedItem.ToString
        End If
        ComboBox1.Items.Clear()
        For i As Integer = 0 To l.Count - 1
            ComboBox1.Items.Add(l(i))
        Next

        Call DisplayViewName(CurrentName)
    End Sub

    Public Sub DisplayViewName(ByVal ViewName As String)
        fChanging = True
        ' When the name is not in the list, IndexOf gives -1 and the selection is cleared.
        Dim idx As Integer = ComboBox1.Items.IndexOf(ViewName)
        ComboBox1.SelectedIndex = idx
        fChanging = False
    End Sub

End Class
