Namespace My.Resources
'''<summary>
'''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Res_ClassMultiTestManager
    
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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_ClassMultiTestManager", GetType(Res_ClassMultiTestManager).Assembly)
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
    
    Public Overloads Shared ReadOnly Property Res_AllProcessTime() As String
        Get
            Return ResourceManager.GetString("Res_AllProcessTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_AllProcessTime2() As String
        Get
            Return ResourceManager.GetString("Res_AllProcessTime2", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Break() As String
        Get
            Return ResourceManager.GetString("Res_Break", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Complete() As String
        Get
            Return ResourceManager.GetString("Res_Complete", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Delete() As String
        Get
            Return ResourceManager.GetString("Res_Delete", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Execute() As String
        Get
            Return ResourceManager.GetString("Res_Execute", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Group() As String
        Get
            Return ResourceManager.GetString("Res_Group", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_GroupName() As String
        Get
            Return ResourceManager.GetString("Res_GroupName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_GroupTest() As String
        Get
            Return ResourceManager.GetString("Res_GroupTest", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Manual() As String
        Get
            Return ResourceManager.GetString("Res_Manual", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message1() As String
        Get
            Return ResourceManager.GetString("Res_Message1", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message10() As String
        Get
            Return ResourceManager.GetString("Res_Message10", resourceCulture)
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
    
    Public Overloads Shared ReadOnly Property Res_Message8() As String
        Get
            Return ResourceManager.GetString("Res_Message8", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Message9() As String
        Get
            Return ResourceManager.GetString("Res_Message9", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartDate() As String
        Get
            Return ResourceManager.GetString("Res_StartDate", resourceCulture)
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
    
    Public Overloads Shared ReadOnly Property Res_Stop() As String
        Get
            Return ResourceManager.GetString("Res_Stop", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopDate() As String
        Get
            Return ResourceManager.GetString("Res_StopDate", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StopTime() As String
        Get
            Return ResourceManager.GetString("Res_StopTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestName() As String
        Get
            Return ResourceManager.GetString("Res_TestName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestTime() As String
        Get
            Return ResourceManager.GetString("Res_TestTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TestTime2() As String
        Get
            Return ResourceManager.GetString("Res_TestTime2", resourceCulture)
        End Get
    End Property
End Class
End Namespace
