Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    ' The viewer's own reach of 005's Res_AllCommon: the same resources, in Brilavel.SmartSite.CommonResource.

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_AllCommon

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_AllCommon", GetType(Global.Brilavel.SmartSite.CommonResource.My.Resources.Res_AllCommon).Assembly)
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

        Public Shared ReadOnly Property Res_ScalingData() As String
            Get
                Return ResourceManager.GetString("Res_ScalingData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResC_MeasureItem() As String
            Get
                Return ResourceManager.GetString("ResC_MeasureItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResC_Unit() As String
            Get
                Return ResourceManager.GetString("ResC_Unit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
