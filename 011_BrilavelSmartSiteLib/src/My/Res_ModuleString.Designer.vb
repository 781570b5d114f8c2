Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_ModuleString

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.Lib.Res_ModuleString", GetType(Res_ModuleString).Assembly)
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

        Public Shared ReadOnly Property Res_Attention1() As String
            Get
                Return ResourceManager.GetString("Res_Attention1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Attention2() As String
            Get
                Return ResourceManager.GetString("Res_Attention2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CommentStringError() As String
            Get
                Return ResourceManager.GetString("Res_CommentStringError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Day() As String
            Get
                Return ResourceManager.GetString("Res_Day", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FolderStringError1() As String
            Get
                Return ResourceManager.GetString("Res_FolderStringError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FolderStringError2() As String
            Get
                Return ResourceManager.GetString("Res_FolderStringError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FolderStringError3() As String
            Get
                Return ResourceManager.GetString("Res_FolderStringError3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FolderStringError4() As String
            Get
                Return ResourceManager.GetString("Res_FolderStringError4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_IsValidError1() As String
            Get
                Return ResourceManager.GetString("Res_IsValidError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_IsValidError2() As String
            Get
                Return ResourceManager.GetString("Res_IsValidError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Month() As String
            Get
                Return ResourceManager.GetString("Res_Month", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Year() As String
            Get
                Return ResourceManager.GetString("Res_Year", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
