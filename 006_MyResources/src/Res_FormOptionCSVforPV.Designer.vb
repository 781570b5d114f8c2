Option Strict Off
Option Explicit On

Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class Res_FormOptionCSVforPV
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_FormOptionCSVforPV", GetType(Res_FormOptionCSVforPV).Assembly)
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
        
        Public Shared ReadOnly Property Res_AutoMake() As String
            Get
                Return ResourceManager.GetString("Res_AutoMake", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MailSendSetting() As String
            Get
                Return ResourceManager.GetString("Res_MailSendSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeFileMail() As String
            Get
                Return ResourceManager.GetString("Res_MakeFileMail", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ManualMake() As String
            Get
                Return ResourceManager.GetString("Res_ManualMake", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Message5() As String
            Get
                Return ResourceManager.GetString("Res_Message5", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Message9() As String
            Get
                Return ResourceManager.GetString("Res_Message9", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OutFile() As String
            Get
                Return ResourceManager.GetString("Res_OutFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SendSetting() As String
            Get
                Return ResourceManager.GetString("Res_SendSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Stop() As String
            Get
                Return ResourceManager.GetString("Res_Stop", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
