Namespace My.Resources

    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Res_DialogOption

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_DialogOption", GetType(Res_DialogOption).Assembly)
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

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CheckInteg() As String
            Get
                Return ResourceManager.GetString("Res_CheckInteg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CheckNotUse() As String
            Get
                Return ResourceManager.GetString("Res_CheckNotUse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GroupExp() As String
            Get
                Return ResourceManager.GetString("Res_GroupExp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GroupInteg() As String
            Get
                Return ResourceManager.GetString("Res_GroupInteg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Label1() As String
            Get
                Return ResourceManager.GetString("Res_Label1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelExp1() As String
            Get
                Return ResourceManager.GetString("Res_LabelExp1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelExp2() As String
            Get
                Return ResourceManager.GetString("Res_LabelExp2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelExp3() As String
            Get
                Return ResourceManager.GetString("Res_LabelExp3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelExp4() As String
            Get
                Return ResourceManager.GetString("Res_LabelExp4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelInteg() As String
            Get
                Return ResourceManager.GetString("Res_LabelInteg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OK() As String
            Get
                Return ResourceManager.GetString("Res_OK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
