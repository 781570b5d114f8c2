Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.CommonResource.My.Resources

''' <summary>
''' 出力項目確認: レポートのフォーマットファイルが使用する測定CHの一覧
''' </summary>
Partial Friend Class DialogUsedMember

    Public Sub New(ByVal MemberList As List(Of ClassRecMember))
        ' Sizing and font helpers run around the designer's InitializeComponent.
        [Lib].ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        [Lib].ModuleFormTool.DefaultFontSetting(Me)

        ' Four column captions come from the shared resources.
        Me.Text = Res_ControlReport.Res_ConfirmationItem
        ColumnModuleComment.Text = Res_AllCommon.ResC_ModuleComment
        ColumnComment.Text = Res_AllCommon.ResC_CHComment
        ColumnAttribute.Text = Res_AllCommon.ResC_Attribute
        ColumnUnit.Text = Res_AllCommon.ResC_Unit
        ButtonClose.Text = Res_DialogReport.Res_Close

        For Each m As ClassRecMember In MemberList
            ' Each member gives one row of five cells; the first string, the member ID, is the
            ' item's text and the rest are its subitems.
            ListMember.Items.Add(New ListViewItem(New String() {m.MemberID, m.ModelComment, m.Comment, m.AttributeString, m.Unit}))
        Next
    End Sub

End Class
