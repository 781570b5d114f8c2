''' <summary>
''' Variant of the measurement item list that reuses the base form's data handling and changes only
''' its presentation: which grid columns and sort menu items show, fixed column widths, captions
''' from resources, and removal of the control and setting attributes from the attribute combo and
''' select menu. A click on the selection count label prints the current column widths so that the
''' width table can be tuned.
''' </summary>
Public Class FormMeasItemList2
    Inherits FormMeasItemList

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Hands every argument to the base constructor first, so the base form is set up before the
    ''' columns and menus are adjusted here.
    ''' </summary>
    Public Sub New(ByVal MemberList As List(Of SmartSite.Data.ClassRecMember), ByVal DispList As List(Of SmartSite.Data.ClassRecMember), _
                      ByVal FileName As String, ByVal StartDate As Date, ByVal StopDate As Date, _
                      ByVal DispSpan As ModuleSpan.EnumSpan, ByVal DispFrom As Boolean, ByVal StandardDate As Date, _
                      ByVal DispViewButton As Boolean, ByVal DispPeriod As Boolean)


        MyBase.New(MemberList, DispList, FileName, StartDate, StopDate, DispSpan, DispFrom, StandardDate, DispViewButton, DispPeriod)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        SmartSite.Lib.ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()

        SmartSite.Lib.ModuleFormTool.DefaultFontSetting(Me)

        ColumnDispCH.Visible = True
        ColumnModel.Visible = True
        ColumnSerialNo.Visible = True
        ColumnMemberID.Visible = False
        ColumnHardwareCH.Visible = True
        ColumnUnit.Visible = True
        ColumnStartDate.Visible = True
        ColumnComment.HeaderText = SmartSite.CommonResource.My.Resources.Res_AllCommon.ResC_CHComment

        ColumnDispCH.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnSerialNo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColumnHardwareCH.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        '多言語対応において、グリッドの幅を調整
        Dim vWidths() As Integer = {21, 35, 54, 78, 80, 91, 27, 127, 36, 73, 118}

        ' Widths are looked up by column Index, so the grid must have at most eleven columns, one
        ' per array entry; a twelfth column would index past the end of the array.
        For Each c As DataGridViewColumn In DataGridView1.Columns
            c.Width = vWidths(c.Index)
        Next


        Me.Text = My.Resources.Res_CommonLR5000.Res_SelectItemT
        Me.GroupItem.Text = My.Resources.Res_CommonLR5000.Res_SearchCHComment

        ' Items with the control and setting attributes are removed from the attribute filter and
        ' their select menu entries are hidden, so only the other attributes stay selectable.
        DeleteComboAttributeItem(SmartSite.Data.RecMemberAttribute.制御)
        DeleteComboAttributeItem(SmartSite.Data.RecMemberAttribute.設定)

        Me.MenuItemSelect.Text = My.Resources.Res_CommonLR5000.Res_SelectItemM
        MenuItemSelectVisible(SmartSite.Data.RecMemberAttribute.制御, False)
        MenuItemSelectVisible(SmartSite.Data.RecMemberAttribute.設定, False)

        Me.MenuItemAlign.Text = My.Resources.Res_CommonLR5000.Res_Sort
        Me.MenuItemAlignModuleComment.Text = My.Resources.Res_CommonLR5000.Res_SortModelComment

        Me.MenuItemAlignModel.Visible = True
        Me.MenuItemAlignSerial.Visible = True
        Me.MenuItemAlignMemberID.Visible = False
        Me.MenuItemAlignModuleComment.Visible = True
        Me.MenuItemAlignItem.Visible = False
        Me.MenuItemAlignAttribute.Visible = False
        Me.MenuItemAlignBarInit.Visible = True
        Me.MenuItemAlignInit.Visible = True


    End Sub

    '幅の調整用
    Private Sub LabelSelctCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelSelctCount.Click

        Dim w As Integer
        With Me.DataGridView1

            ' Writes each width followed by a comma, for example 21,35,54,..., which is the same
            ' shape as the width array literal, and then ends the line.
            For w = 0 To .Columns.Count - 1
                Debug.Write(.Columns(w).Width.ToString & ",")
            Next
            Debug.WriteLine("")
        End With

    End Sub


End Class
