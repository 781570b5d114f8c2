' Supplies the channel-related labels for the graph builder, choosing an item-based resource, or
' an empty header, when Module9768Option.IsAppForLR5000 returns true, and channel resources
' otherwise.
Imports Brilavel.SmartSite.Lib

Public Module ModuleAwGraphBuilder

    Public Const GRAPH_CH_MAX As Integer = 16
    Public Const CURSOR_COUNT As Integer = 2

    ''' <summary>
    ''' Unlike CHNumString, this hides the header completely in that mode rather than substituting
    ''' the item label.
    ''' </summary>
    Public Function CHNumHeader() As String
        If Module9768Option.IsAppForLR5000() Then
            Return "" 'LRの場合は表示しない
        End If
        Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AllCommon.ResC_CH
    End Function

    Public Function CHNumString() As String
        If Module9768Option.IsAppForLR5000() Then
            Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AllCommon.ResC_Item
        End If
        Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AllCommon.ResC_CH
    End Function
    ''' <summary>
    ''' These two labels come from the graph-builder resource set rather than the common one, so
    ''' both variants of each must exist there.
    ''' </summary>
    Public Function CHSettingString() As String
        If Module9768Option.IsAppForLR5000() Then
            Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AwGraphBuilder.Res_ItemSetting
        End If
        Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AwGraphBuilder.Res_CHSetting
    End Function
    Public Function CHDispString() As String
        If Module9768Option.IsAppForLR5000() Then
            Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AwGraphBuilder.Res_DispItem
        End If
        Return Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AwGraphBuilder.Res_DispCH
    End Function

End Module
