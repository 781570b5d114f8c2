Option Strict Off
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_ControlGraph
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlGraph", GetType(Res_ControlGraph).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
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
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ABExpansion() As String
            Get
                Return ResourceManager.GetString("Res_ABExpansion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Assignment() As String
            Get
                Return ResourceManager.GetString("Res_Assignment", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AutoShaftSetting() As String
            Get
                Return ResourceManager.GetString("Res_AutoShaftSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CHSetting() As String
            Get
                Return ResourceManager.GetString("Res_CHSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CHSettings() As String
            Get
                Return ResourceManager.GetString("Res_CHSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ClipBoard() As String
            Get
                Return ResourceManager.GetString("Res_ClipBoard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CursorA() As String
            Get
                Return ResourceManager.GetString("Res_CursorA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CursorB() As String
            Get
                Return ResourceManager.GetString("Res_CursorB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Day() As String
            Get
                Return ResourceManager.GetString("Res_Day", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_GridLine() As String
            Get
                Return ResourceManager.GetString("Res_GridLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Hour() As String
            Get
                Return ResourceManager.GetString("Res_Hour", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MenuGraph() As String
            Get
                Return ResourceManager.GetString("Res_MenuGraph", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveCursor() As String
            Get
                Return ResourceManager.GetString("Res_MoveCursor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveWave() As String
            Get
                Return ResourceManager.GetString("Res_MoveWave", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_PrePicture() As String
            Get
                Return ResourceManager.GetString("Res_PrePicture", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ScopeExpand() As String
            Get
                Return ResourceManager.GetString("Res_ScopeExpand", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Second() As String
            Get
                Return ResourceManager.GetString("Res_Second", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_StatisticsInformation() As String
            Get
                Return ResourceManager.GetString("Res_StatisticsInformation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_TimeShaft() As String
            Get
                Return ResourceManager.GetString("Res_TimeShaft", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_YGridLine() As String
            Get
                Return ResourceManager.GetString("Res_YGridLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_YShaft() As String
            Get
                Return ResourceManager.GetString("Res_YShaft", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
