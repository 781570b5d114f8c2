''' <summary>
'''閲覧アプリのルートセッティング
''' </summary>
<Serializable()> _
Public Class SaveViewSetting
    ''' <summary>
    ''' グラフ設定
    ''' </summary>
    Public GraphSetting As New Brilavel.SmartSite.Graph.SaveGraphSetting

    ''' <summary>
    ''' 期間設定
    ''' </summary>
    Public DateSetting As New SaveDateSetting

    ''' <summary>
    ''' グラフに使ったデバイスの統合ID
    ''' </summary>
    Public ItemList As New List(Of SaveMemberID)

    ''' <summary>
    ''' IDとチャンネル数を記録したプロパティ
    ''' </summary>
    Public PropertyList As New List(Of SaveModuleProperty)

End Class

''' <summary>
''' Holds the display-period part of the view settings and is stored in SaveViewSetting.DateSetting.
''' </summary>
<Serializable()> _
Public Class SaveDateSetting
    ''' <summary>
    ''' 表示期間設定
    ''' </summary>
    Public DispSpan As Integer
    ''' <summary>
    ''' 開始日時をデフォルトにするか？
    ''' </summary>
    Public DispFrom As Boolean
End Class

''' <summary>
''' チャンネルのipアドレス位置のxmlシリアライズ専用クラス
''' </summary>
<Serializable()> _
Public Class SaveMemberID
    ''' <summary>
    ''' Upper, Middle and Lower together make up one device's ID, and each SaveMemberID is kept in
    ''' SaveViewSetting.ItemList.
    ''' </summary>
    Public ID_Upper As Integer
    Public ID_Middle As Integer
    Public ID_Lower As Integer
End Class

''' <summary>
''' IDとチャンネル数を記録したプロパティ
''' </summary>
<Serializable()> _
Public Class SaveModuleProperty
    Implements IComparable(Of SaveModuleProperty)
    ''' <summary>
    ''' Stores a channel count per Upper/Middle pair, with no Lower part.
    ''' </summary>
    Public ID_Upper As Integer
    Public ID_Middle As Integer
    Public Count As Integer

    ''' <summary>
    ''' Orders by ID_Upper, then ID_Middle, and ignores Count. For example, (2,5) against (2,3)
    ''' gives 0, then 5-3=2, so the first sorts after. other must not be Nothing.
    ''' </summary>
    Function CompareTo(ByVal other As SaveModuleProperty) As Integer _
        Implements System.IComparable(Of SaveModuleProperty).CompareTo
        Dim ret As Integer
        ret = ID_Upper - other.ID_Upper
        If ret <> 0 Then
            Return ret
        End If
        Return ID_Middle - other.ID_Middle
    End Function
End Class
