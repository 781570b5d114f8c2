Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_ControlCHSettingTab
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_ControlCHSettingTab", GetType(Res_ControlCHSettingTab).Assembly)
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
        
        Public Shared ReadOnly Property Res_ColumnHeader_diff() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader_diff", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader1() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader2() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader3() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader4() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader5() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader5", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeader6() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeader6", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ComparisionData() As String
            Get
                Return ResourceManager.GetString("Res_ComparisionData", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
