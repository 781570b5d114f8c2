Option Strict Off
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_ControlGraphDisplay
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlGraphDisplay", GetType(Res_ControlGraphDisplay).Assembly)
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
        Public Shared ReadOnly Property Res_ABCursor() As String
            Get
                Return ResourceManager.GetString("Res_ABCursor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Note2() As String
            Get
                Return ResourceManager.GetString("Res_Note2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Note3() As String
            Get
                Return ResourceManager.GetString("Res_Note3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Note4() As String
            Get
                Return ResourceManager.GetString("Res_Note4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ScrollBar() As String
            Get
                Return ResourceManager.GetString("Res_ScrollBar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Statistics() As String
            Get
                Return ResourceManager.GetString("Res_Statistics", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_TimeAxis() As String
            Get
                Return ResourceManager.GetString("Res_TimeAxis", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_YAxis() As String
            Get
                Return ResourceManager.GetString("Res_YAxis", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
