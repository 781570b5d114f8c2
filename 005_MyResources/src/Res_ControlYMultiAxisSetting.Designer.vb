Option Strict Off
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_ControlYMultiAxisSetting
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlYMultiAxisSetting", GetType(Res_ControlYMultiAxisSetting).Assembly)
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
        Public Shared ReadOnly Property Res_AxisAutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_AxisAutoSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AxisComment() As String
            Get
                Return ResourceManager.GetString("Res_AxisComment", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AxisScale() As String
            Get
                Return ResourceManager.GetString("Res_AxisScale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Boundary() As String
            Get
                Return ResourceManager.GetString("Res_Boundary", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BoundaryDrawLine() As String
            Get
                Return ResourceManager.GetString("Res_BoundaryDrawLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BoundaryFillPaint() As String
            Get
                Return ResourceManager.GetString("Res_BoundaryFillPaint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BoundaryMaxValue() As String
            Get
                Return ResourceManager.GetString("Res_BoundaryMaxValue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BoundaryMinValue() As String
            Get
                Return ResourceManager.GetString("Res_BoundaryMinValue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BoundarySetting() As String
            Get
                Return ResourceManager.GetString("Res_BoundarySetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CH() As String
            Get
                Return ResourceManager.GetString("Res_CH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ExpressionSpan() As String
            Get
                Return ResourceManager.GetString("Res_ExpressionSpan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Grid() As String
            Get
                Return ResourceManager.GetString("Res_Grid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_InputError() As String
            Get
                Return ResourceManager.GetString("Res_InputError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Integrate() As String
            Get
                Return ResourceManager.GetString("Res_Integrate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_kara() As String
            Get
                Return ResourceManager.GetString("Res_kara", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Logic() As String
            Get
                Return ResourceManager.GetString("Res_Logic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Practice() As String
            Get
                Return ResourceManager.GetString("Res_Practice", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
