Option Strict On
Option Explicit On

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_ControlCursorView
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlCursorView", GetType(Res_ControlCursorView).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_CursorA() As String
            Get
                Return ResourceManager.GetString("Res_CursorA", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CursorB() As String
            Get
                Return ResourceManager.GetString("Res_CursorB", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HABA_Comment() As String
            Get
                Return ResourceManager.GetString("Res_HABA_Comment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HABA_ModuleKind() As String
            Get
                Return ResourceManager.GetString("Res_HABA_ModuleKind", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OperationCursorAB() As String
            Get
                Return ResourceManager.GetString("Res_OperationCursorAB", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Print_FontName() As String
            Get
                Return ResourceManager.GetString("Res_Print_FontName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Print_Header1() As String
            Get
                Return ResourceManager.GetString("Res_Print_Header1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Print_HeaderString1() As String
            Get
                Return ResourceManager.GetString("Res_Print_HeaderString1", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
