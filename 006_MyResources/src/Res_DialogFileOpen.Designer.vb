Namespace My.Resources
'''<summary>
'''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Res_DialogFileOpen
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_DialogFileOpen", GetType(Res_DialogFileOpen).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
    '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Public Overloads Shared ReadOnly Property Res_GroupName() As String
        Get
            Return ResourceManager.GetString("Res_GroupName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Note() As String
        Get
            Return ResourceManager.GetString("Res_Note", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartDate() As String
        Get
            Return ResourceManager.GetString("Res_StartDate", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestName() As String
        Get
            Return ResourceManager.GetString("Res_TestName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Title() As String
        Get
            Return ResourceManager.GetString("Res_Title", resourceCulture)
        End Get
    End Property
End Class
End Namespace
