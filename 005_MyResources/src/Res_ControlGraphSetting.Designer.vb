Option Strict Off
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_ControlGraphSetting
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlGraphSetting", GetType(Res_ControlGraphSetting).Assembly)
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
        Public Shared ReadOnly Property Res_AllAxis() As String
            Get
                Return ResourceManager.GetString("Res_AllAxis", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AllYAxisAutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_AllYAxisAutoSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_AutoSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Axis() As String
            Get
                Return ResourceManager.GetString("Res_Axis", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_AxisCount() As String
            Get
                Return ResourceManager.GetString("Res_AxisCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_BackgroundColor() As String
            Get
                Return ResourceManager.GetString("Res_BackgroundColor", resourceCulture)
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
        Public Shared ReadOnly Property Res_Common() As String
            Get
                Return ResourceManager.GetString("Res_Common", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Comparison() As String
            Get
                Return ResourceManager.GetString("Res_Comparison", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ComparisonData() As String
            Get
                Return ResourceManager.GetString("Res_ComparisonData", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_CursorABSetting() As String
            Get
                Return ResourceManager.GetString("Res_CursorABSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_DataComparison() As String
            Get
                Return ResourceManager.GetString("Res_DataComparison", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_DateSpecified() As String
            Get
                Return ResourceManager.GetString("Res_DateSpecified", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_DayBefore() As String
            Get
                Return ResourceManager.GetString("Res_DayBefore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Diff1() As String
            Get
                Return ResourceManager.GetString("Res_Diff1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Diff2() As String
            Get
                Return ResourceManager.GetString("Res_Diff2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Diff3() As String
            Get
                Return ResourceManager.GetString("Res_Diff3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_DiffMessage1() As String
            Get
                Return ResourceManager.GetString("Res_DiffMessage1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_DiffMessage2() As String
            Get
                Return ResourceManager.GetString("Res_DiffMessage2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_ExpansionAB() As String
            Get
                Return ResourceManager.GetString("Res_ExpansionAB", resourceCulture)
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
        Public Shared ReadOnly Property Res_kara() As String
            Get
                Return ResourceManager.GetString("Res_kara", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_LastWeek() As String
            Get
                Return ResourceManager.GetString("Res_LastWeek", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MonthAgo() As String
            Get
                Return ResourceManager.GetString("Res_MonthAgo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveAssignmentTime() As String
            Get
                Return ResourceManager.GetString("Res_MoveAssignmentTime", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveCursorA() As String
            Get
                Return ResourceManager.GetString("Res_MoveCursorA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveCursorB() As String
            Get
                Return ResourceManager.GetString("Res_MoveCursorB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_MoveGraph() As String
            Get
                Return ResourceManager.GetString("Res_MoveGraph", resourceCulture)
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
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_Special() As String
            Get
                Return ResourceManager.GetString("Res_Special", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_TimeAutoSetting() As String
            Get
                Return ResourceManager.GetString("Res_TimeAutoSetting", resourceCulture)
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
        Public Shared ReadOnly Property Res_TimeAxisScale() As String
            Get
                Return ResourceManager.GetString("Res_TimeAxisScale", resourceCulture)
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
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。 
        '''</summary>
        Public Shared ReadOnly Property Res_YearAgo() As String
            Get
                Return ResourceManager.GetString("Res_YearAgo", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
