Namespace My.Resources
'''<summary>
'''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Res_DialogMultiSelect
    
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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_DialogMultiSelect", GetType(Res_DialogMultiSelect).Assembly)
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
    
    Public Overloads Shared ReadOnly Property Res_BaseFolder() As String
        Get
            Return ResourceManager.GetString("Res_BaseFolder", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_BaseFolderSetting() As String
        Get
            Return ResourceManager.GetString("Res_BaseFolderSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Clipboard() As String
        Get
            Return ResourceManager.GetString("Res_Clipboard", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Close() As String
        Get
            Return ResourceManager.GetString("Res_Close", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Column1() As String
        Get
            Return ResourceManager.GetString("Res_Column1", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Column2() As String
        Get
            Return ResourceManager.GetString("Res_Column2", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Column3() As String
        Get
            Return ResourceManager.GetString("Res_Column3", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Column4() As String
        Get
            Return ResourceManager.GetString("Res_Column4", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Column5() As String
        Get
            Return ResourceManager.GetString("Res_Column5", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_CopyClipBoard() As String
        Get
            Return ResourceManager.GetString("Res_CopyClipBoard", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_CustomerNo() As String
        Get
            Return ResourceManager.GetString("Res_CustomerNo", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Date() As String
        Get
            Return ResourceManager.GetString("Res_Date", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_DateSetting() As String
        Get
            Return ResourceManager.GetString("Res_DateSetting", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_DateSetting2() As String
        Get
            Return ResourceManager.GetString("Res_DateSetting2", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Disp() As String
        Get
            Return ResourceManager.GetString("Res_Disp", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_InputDate() As String
        Get
            Return ResourceManager.GetString("Res_InputDate", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_IntermittentTime() As String
        Get
            Return ResourceManager.GetString("Res_IntermittentTime", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MaintenanceNo() As String
        Get
            Return ResourceManager.GetString("Res_MaintenanceNo", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_MaintenanceSectionNo() As String
        Get
            Return ResourceManager.GetString("Res_MaintenanceSectionNo", resourceCulture)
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
    
    Public Overloads Shared ReadOnly Property Res_Note() As String
        Get
            Return ResourceManager.GetString("Res_Note", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Note2() As String
        Get
            Return ResourceManager.GetString("Res_Note2", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_Number() As String
        Get
            Return ResourceManager.GetString("Res_Number", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_RecordFileName() As String
        Get
            Return ResourceManager.GetString("Res_RecordFileName", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_SaveFolder() As String
        Get
            Return ResourceManager.GetString("Res_SaveFolder", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_SettingTurn() As String
        Get
            Return ResourceManager.GetString("Res_SettingTurn", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_StartDate() As String
        Get
            Return ResourceManager.GetString("Res_StartDate", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_SystemNo() As String
        Get
            Return ResourceManager.GetString("Res_SystemNo", resourceCulture)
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
    
    Public Overloads Shared ReadOnly Property Res_Title() As String
        Get
            Return ResourceManager.GetString("Res_Title", resourceCulture)
        End Get
    End Property
    
    Public Overloads Shared ReadOnly Property Res_TypeNo() As String
        Get
            Return ResourceManager.GetString("Res_TypeNo", resourceCulture)
        End Get
    End Property
End Class
End Namespace
