Namespace My.Resources
'''<summary>
'''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Res_DialogMultiTestMain
    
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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_DialogMultiTestMain", GetType(Res_DialogMultiTestMain).Assembly)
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
    
    Public Overloads Shared ReadOnly Property Res_FolderInfo() As String
        Get
            Return ResourceManager.GetString("Res_FolderInfo", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_GroupName() As String
        Get
            Return ResourceManager.GetString("Res_GroupName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MenuNewGroup() As String
        Get
            Return ResourceManager.GetString("Res_MenuNewGroup", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MenuSaveData() As String
        Get
            Return ResourceManager.GetString("Res_MenuSaveData", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MenuSelectGroupDelete() As String
        Get
            Return ResourceManager.GetString("Res_MenuSelectGroupDelete", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MenuSelectGroupEdit() As String
        Get
            Return ResourceManager.GetString("Res_MenuSelectGroupEdit", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message1() As String
        Get
            Return ResourceManager.GetString("Res_Message1", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message2() As String
        Get
            Return ResourceManager.GetString("Res_Message2", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message3() As String
        Get
            Return ResourceManager.GetString("Res_Message3", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message4() As String
        Get
            Return ResourceManager.GetString("Res_Message4", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message5() As String
        Get
            Return ResourceManager.GetString("Res_Message5", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message6() As String
        Get
            Return ResourceManager.GetString("Res_Message6", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message7() As String
        Get
            Return ResourceManager.GetString("Res_Message7", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_SaveFolder() As String
        Get
            Return ResourceManager.GetString("Res_SaveFolder", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Setting() As String
        Get
            Return ResourceManager.GetString("Res_Setting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartTime() As String
        Get
            Return ResourceManager.GetString("Res_StartTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Status() As String
        Get
            Return ResourceManager.GetString("Res_Status", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopTest() As String
        Get
            Return ResourceManager.GetString("Res_StopTest", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopTime() As String
        Get
            Return ResourceManager.GetString("Res_StopTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Suspend() As String
        Get
            Return ResourceManager.GetString("Res_Suspend", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestFile() As String
        Get
            Return ResourceManager.GetString("Res_TestFile", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestName() As String
        Get
            Return ResourceManager.GetString("Res_TestName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestStart() As String
        Get
            Return ResourceManager.GetString("Res_TestStart", resourceCulture)
        End Get
    End Property
End Class
End Namespace
