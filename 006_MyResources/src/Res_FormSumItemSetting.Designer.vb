Option Strict Off
Option Explicit On

Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class Res_FormSumItemSetting
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_FormSumItemSetting", GetType(Res_FormSumItemSetting).Assembly)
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
        
        Public Shared ReadOnly Property Res_Attribute() As String
            Get
                Return ResourceManager.GetString("Res_Attribute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CalcNote() As String
            Get
                Return ResourceManager.GetString("Res_CalcNote", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CHComment() As String
            Get
                Return ResourceManager.GetString("Res_CHComment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ItemSelect() As String
            Get
                Return ResourceManager.GetString("Res_ItemSelect", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasItem() As String
            Get
                Return ResourceManager.GetString("Res_MeasItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Meesage5() As String
            Get
                Return ResourceManager.GetString("Res_Meesage5", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Message4() As String
            Get
                Return ResourceManager.GetString("Res_Message4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message6() As String
            Get
                Return ResourceManager.GetString("Res_Message6", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message7() As String
            Get
                Return ResourceManager.GetString("Res_Message7", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message8() As String
            Get
                Return ResourceManager.GetString("Res_Message8", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_OutFile() As String
            Get
                Return ResourceManager.GetString("Res_OutFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutFile1() As String
            Get
                Return ResourceManager.GetString("Res_OutFile1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Start() As String
            Get
                Return ResourceManager.GetString("Res_Start", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Stop() As String
            Get
                Return ResourceManager.GetString("Res_Stop", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Sum() As String
            Get
                Return ResourceManager.GetString("Res_Sum", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SumItem() As String
            Get
                Return ResourceManager.GetString("Res_SumItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SumMeasItem() As String
            Get
                Return ResourceManager.GetString("Res_SumMeasItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
