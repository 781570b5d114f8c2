Option Strict Off
Option Explicit On

Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class Res_ControlOptionCSV
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_ControlOptionCSV", GetType(Res_ControlOptionCSV).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_10sAVE() As String
            Get
                Return ResourceManager.GetString("Res_10sAVE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_1day() As String
            Get
                Return ResourceManager.GetString("Res_1day", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_1hour() As String
            Get
                Return ResourceManager.GetString("Res_1hour", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_1s() As String
            Get
                Return ResourceManager.GetString("Res_1s", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Attribute() As String
            Get
                Return ResourceManager.GetString("Res_Attribute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Blank() As String
            Get
                Return ResourceManager.GetString("Res_Blank", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DataInterval() As String
            Get
                Return ResourceManager.GetString("Res_DataInterval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileSetting() As String
            Get
                Return ResourceManager.GetString("Res_FileSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ItemSelect() As String
            Get
                Return ResourceManager.GetString("Res_ItemSelect", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ItemSelect2() As String
            Get
                Return ResourceManager.GetString("Res_ItemSelect2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasItem() As String
            Get
                Return ResourceManager.GetString("Res_MeasItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MemberID() As String
            Get
                Return ResourceManager.GetString("Res_MemberID", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message2() As String
            Get
                Return ResourceManager.GetString("Res_Message2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message3() As String
            Get
                Return ResourceManager.GetString("Res_Message3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ModuleKind() As String
            Get
                Return ResourceManager.GetString("Res_ModuleKind", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutFileName() As String
            Get
                Return ResourceManager.GetString("Res_OutFileName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutFolder() As String
            Get
                Return ResourceManager.GetString("Res_OutFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutInterval() As String
            Get
                Return ResourceManager.GetString("Res_OutInterval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutMeasItem() As String
            Get
                Return ResourceManager.GetString("Res_OutMeasItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Reference() As String
            Get
                Return ResourceManager.GetString("Res_Reference", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveFolder() As String
            Get
                Return ResourceManager.GetString("Res_SaveFolder", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
