Namespace My.Resources
'''<summary>
'''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Res_DialogMultiTestStart
    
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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_DialogMultiTestStart", GetType(Res_DialogMultiTestStart).Assembly)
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
    
    Public Overloads Shared ReadOnly Property Res_DataInterval() As String
        Get
            Return ResourceManager.GetString("Res_DataInterval", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Interval() As String
        Get
            Return ResourceManager.GetString("Res_Interval", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Manual() As String
        Get
            Return ResourceManager.GetString("Res_Manual", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Note() As String
        Get
            Return ResourceManager.GetString("Res_Note", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Start() As String
        Get
            Return ResourceManager.GetString("Res_Start", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartNow() As String
        Get
            Return ResourceManager.GetString("Res_StartNow", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartSetting() As String
        Get
            Return ResourceManager.GetString("Res_StartSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartTimeSetting() As String
        Get
            Return ResourceManager.GetString("Res_StartTimeSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopSetting() As String
        Get
            Return ResourceManager.GetString("Res_StopSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopTimeSetting() As String
        Get
            Return ResourceManager.GetString("Res_StopTimeSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestFileName() As String
        Get
            Return ResourceManager.GetString("Res_TestFileName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestTimeSetting() As String
        Get
            Return ResourceManager.GetString("Res_TestTimeSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Title() As String
        Get
            Return ResourceManager.GetString("Res_Title", resourceCulture)
        End Get
    End Property
End Class
End Namespace
