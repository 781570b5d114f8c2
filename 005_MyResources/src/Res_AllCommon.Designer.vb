Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_AllCommon
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_AllCommon", GetType(Res_AllCommon).Assembly)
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
        
        Public Shared ReadOnly Property Res_ChCalcData() As String
            Get
                Return ResourceManager.GetString("Res_ChCalcData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CorrectData() As String
            Get
                Return ResourceManager.GetString("Res_CorrectData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DewPointData() As String
            Get
                Return ResourceManager.GetString("Res_DewPointData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_IntegData() As String
            Get
                Return ResourceManager.GetString("Res_IntegData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PowerData() As String
            Get
                Return ResourceManager.GetString("Res_PowerData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ScalingData() As String
            Get
                Return ResourceManager.GetString("Res_ScalingData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Attribute() As String
            Get
                Return ResourceManager.GetString("ResC_Attribute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Ave() As String
            Get
                Return ResourceManager.GetString("ResC_Ave", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_CH() As String
            Get
                Return ResourceManager.GetString("ResC_CH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_CHComment() As String
            Get
                Return ResourceManager.GetString("ResC_CHComment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Integ() As String
            Get
                Return ResourceManager.GetString("ResC_Integ", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Item() As String
            Get
                Return ResourceManager.GetString("ResC_Item", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Max() As String
            Get
                Return ResourceManager.GetString("ResC_Max", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_MeasureItem() As String
            Get
                Return ResourceManager.GetString("ResC_MeasureItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Min() As String
            Get
                Return ResourceManager.GetString("ResC_Min", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_ModuleComment() As String
            Get
                Return ResourceManager.GetString("ResC_ModuleComment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_SerialNo() As String
            Get
                Return ResourceManager.GetString("ResC_SerialNo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ResC_Unit() As String
            Get
                Return ResourceManager.GetString("ResC_Unit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
