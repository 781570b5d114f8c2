Namespace My.Resources

    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Res_DialogAutoReLoad

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_DialogAutoReLoad", GetType(Res_DialogAutoReLoad).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property Res_AutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_AutoSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DataRenew() As String
            Get
                Return ResourceManager.GetString("Res_DataRenew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NotChange() As String
            Get
                Return ResourceManager.GetString("Res_NotChange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RegularDataRenew() As String
            Get
                Return ResourceManager.GetString("Res_RegularDataRenew", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RenewCycle() As String
            Get
                Return ResourceManager.GetString("Res_RenewCycle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RenewGraphScale() As String
            Get
                Return ResourceManager.GetString("Res_RenewGraphScale", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TimeAxisAutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_TimeAxisAutoSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_WaitRenewTime() As String
            Get
                Return ResourceManager.GetString("Res_WaitRenewTime", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
