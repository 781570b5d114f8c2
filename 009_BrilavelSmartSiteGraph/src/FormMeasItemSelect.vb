' Provides a member selection list that allows at most 16 checked items, layered on FormBaseList.
' Every path that can check rows first checks the limit: the add menu, a double-click and an edit
' to a check cell. When the limit would be exceeded, it shows a resource message and cancels the
' action. After each selection update, the select-all menu is enabled only when the visible rows
' fit within the limit. The OK button is enabled only when at least one row is checked. While
' fInstancing is True, value-change handling is skipped and over-limit warnings are suppressed.
Option Strict Off

Imports Brilavel.SmartSite.Dialog
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Data.ModuleLib
Imports Brilavel.SmartSite.Lib

Public Class FormMeasItemSelect
    Inherits FormBaseList

#Region "Const"
    ''' <summary>
    ''' データ幅の最高数
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CHMAXNUM As Integer = 16
#End Region

#Region "Field"
    ''' <summary>
    ''' Re-entrancy guard that is True while the cell-value handler is resetting a check box it has
    ''' just rejected.
    ''' </summary>
    Private fChange As Boolean = False
#End Region

#Region "Property"

    ''' <summary>
    ''' データ幅の最高数プロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property ChMaxCount() As Integer
        Get
            Return CHMAXNUM
        End Get
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        Me.InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub


    ''' <summary>
    ''' コンストラクタ
    ''' 表示項目選択
    ''' </summary>
    ''' <param name="MemberList">表示項目画面へ引き渡すメンバーリスト</param>
    ''' <param name="DispList">表示しているメンバーリスト[可変]</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal MemberList As List(Of ClassRecMember), ByVal DispList As List(Of ClassRecMember), Optional ByVal RecMode As Boolean = True)

        ' In record mode, which is the default, the Option, Reference and Calculation attributes
        ' are removed from the combo box and their menu items are hidden.
        MyBase.New(MemberList, DispList, "")

        ' この呼び出しはデザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)
        Me.InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        '初期化項目
        Me.InitResources()

        '------------------------------------------------------------
        ' 記録モード時は【オプション】【補助】コンボボックスはすべて削除
        If RecMode Then
        Me.DeleteComboAttributeItem(RecMemberAttribute.Option)
        Me.DeleteComboAttributeItem(RecMemberAttribute.Reference)
        Me.DeleteComboAttributeItem(RecMemberAttribute.Calculation)
        Me.MenuItemSelectVisible(RecMemberAttribute.Option, False)
        Me.MenuItemSelectVisible(RecMemberAttribute.Reference, False)
        Me.MenuItemSelectVisible(RecMemberAttribute.Calculation, False)
        End If
        '------------------------------------------------------------

    End Sub

#End Region

#Region "Method"

    Protected Overrides Sub UpdateSelectInfo()
        MyBase.UpdateSelectInfo()
        UpdateSelectInfoElse()
    End Sub

    Protected Overrides Function MemberIDString(ByVal item As ClassRecMember) As String
        Dim id As String = ""
        ' Each ID part is padded to two digits, so parts 1, 2 and 3 give "01-02 #03".
        id = String.Format("{0}-{1} #{2}", _
                           item.ID_Upper.ToString("00"), _
                           item.ID_Middle.ToString("00"), _
                           item.ID_Lower.ToString("00"))
        Return id
    End Function

    ''' <summary>
    ''' Counts visible rows whose tagged member has attribute Att. It returns True only for a count
    ''' from 1 to 16. It returns False as soon as the count passes 16, so 17 matches give False and
    ''' zero matches also give False.
    ''' </summary>
    Protected Overrides Function ExistsAttribute(ByVal Att As ModuleLib.RecMemberAttribute) As Boolean

        Dim c As Integer = 0
        For i As Integer = 0 To DataGridView1.Rows.Count - 1

            '非表示は数えない
            If DataGridView1.Rows(i).Visible = False Then
                Continue For
            End If

            Dim attitem As ModuleLib.RecMemberAttribute = CType(DataGridView1.Rows(i).Tag, ClassRecMember).Attribute

            If Att = attitem Then
                c = c + 1

                If c > CHMAXNUM Then
                    Return False
                End If
            End If
        Next

        If c <> 0 AndAlso c <= CHMAXNUM Then
            Return True
        End If

        Return False
    End Function

    Private Sub UpdateSelectInfoElse()

        ' If the checked count is over the limit, the menu and OK button states are left as they
        ' were.
        If CheckChMaxCount() = False Then
            Exit Sub
        End If

        SetMenuItemState()
        SetButtonOpenState()

    End Sub

    Private Sub SetButtonOpenState()

        ' The base class may call this before the designer controls exist, so a missing OK button
        ' is tolerated.
        If ButtonOK Is Nothing Then
            Exit Sub
        End If

        If GetCheckedCount() = 0 Then
            ButtonOK.Enabled = False
        Else
            ButtonOK.Enabled = True
        End If

    End Sub

    Private Function CheckChMaxCount() As Boolean

        Dim ret As Boolean = True

        If ChMaxCount < GetCheckedCount() Then

            ' During instancing, an over-limit count passes silently and returns True, so loading
            ' a saved list shows no message box.
            If fInstancing = True Then
                Return ret
            End If

            MsgBox(CommonResource.My.Resources.Res_FormMeasItemSelect.Res_Text1 & _
                   ChMaxCount.ToString() & _
                   CommonResource.My.Resources.Res_FormMeasItemSelect.Res_Text2)

            ret = False
        End If

        Return ret
    End Function

    Private Sub SetMenuItemState()

        Dim selitem As Integer = 0

        ' Counts visible rows, meaning all rows a select-all would check. For example, 20 visible
        ' rows disable select-all, while 16 visible rows keep it enabled.
        For i As Integer = 0 To DataGridView1.Rows.Count - 1

            If DataGridView1.Rows(i).Visible = True Then
                selitem = selitem + 1
            End If

        Next

        If selitem <= ChMaxCount Then
            Me.Set_MenuItemSelectAllSelectEnabled(True)
        Else
            Me.Set_MenuItemSelectAllSelectEnabled(False)
        End If

    End Sub

    Protected Overrides Sub MenuItemSelectAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If CanAddSelectedRows() = False Then
            Exit Sub
        End If

        MyBase.MenuItemSelectAdd_Click(sender, e)

    End Sub

    Protected Overrides Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If CanAddSelectedRows() = False Then
            Exit Sub
        End If

        MyBase.DataGridView1_CellDoubleClick(sender, e)

    End Sub

    Protected Overrides Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If fInstancing = True Then
            Exit Sub
        End If

        '変更中なら抜け
        If fChange = True Then
            Exit Sub
        End If

        '確認のみ
        If CanAddSelectedRows() = False Then
            '変更中にして、chekedとする
            fChange = True
            'チェックがつかないようにする
            DataGridView1.CurrentCell = DataGridView1.Item(ColumnComment.Index, e.RowIndex)
            DataGridView1.Item(ColumnCheck.Index, e.RowIndex).Value = False
            fChange = False

            Exit Sub
        End If

        MyBase.DataGridView1_CellValueChanged(sender, e)

    End Sub

    Private Function CanAddSelectedRows() As Boolean

        Dim CheckedCount As Integer = 0
        Dim SelectedCount As Integer = 0

        ' A row that is both checked and selected is counted only once, because ElseIf adds only
        ' unchecked selected rows. For example, 14 checked rows plus 3 selected unchecked rows
        ' make 17, which is over 16, so the add is refused.
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If CBool(DataGridView1(0, i).Value) = True Then
                CheckedCount = CheckedCount + 1
            ElseIf DataGridView1.Rows(i).Selected = True Then
                SelectedCount = SelectedCount + 1
            End If
        Next

        If ChMaxCount < CheckedCount + SelectedCount Then
            MsgBox(CommonResource.My.Resources.Res_FormMeasItemSelect.Res_Text1 & _
                   ChMaxCount.ToString() & _
                   CommonResource.My.Resources.Res_FormMeasItemSelect.Res_Text2)

            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Resource
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitResources()
        Me.Text = CommonResource.My.Resources.Res_FormMeasItemSelect.Res_ItemSelect
        Me.ColumnMemberID.HeaderText = CommonResource.My.Resources.Res_FormMeasItemSelect.Res_MemberID
        Me.MenuItemAlignMemberID.Text = CommonResource.My.Resources.Res_FormMeasItemSelect.Res_MenuItemAlignMemberID
        Me.GroupMemberID.Text = CommonResource.My.Resources.Res_FormMeasItemSelect.Res_GroupMemberID
    End Sub

#End Region

End Class
