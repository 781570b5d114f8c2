Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_AwGraphBuilder
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_AwGraphBuilder", GetType(Res_AwGraphBuilder).Assembly)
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
        
        Public Shared ReadOnly Property Res_CHSetting() As String
            Get
                Return ResourceManager.GetString("Res_CHSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_day() As String
            Get
                Return ResourceManager.GetString("Res_day", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_days() As String
            Get
                Return ResourceManager.GetString("Res_days", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_days1() As String
            Get
                Return ResourceManager.GetString("Res_days1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DispCH() As String
            Get
                Return ResourceManager.GetString("Res_DispCH", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DispItem() As String
            Get
                Return ResourceManager.GetString("Res_DispItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_hour() As String
            Get
                Return ResourceManager.GetString("Res_hour", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_hours() As String
            Get
                Return ResourceManager.GetString("Res_hours", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ItemSetting() As String
            Get
                Return ResourceManager.GetString("Res_ItemSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_minute() As String
            Get
                Return ResourceManager.GetString("Res_minute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_minutes() As String
            Get
                Return ResourceManager.GetString("Res_minutes", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveScale() As String
            Get
                Return ResourceManager.GetString("Res_SaveScale", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_second() As String
            Get
                Return ResourceManager.GetString("Res_second", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_seconds() As String
            Get
                Return ResourceManager.GetString("Res_seconds", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
