Option Strict Off
Option Explicit On

Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class DialogALSound_Res
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogALSound_Res", GetType(DialogALSound_Res).Assembly)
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
        
        Public Shared ReadOnly Property Res_AutoRecognized() As String
            Get
                Return ResourceManager.GetString("Res_AutoRecognized", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Com() As String
            Get
                Return ResourceManager.GetString("Res_Com", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ComError() As String
            Get
                Return ResourceManager.GetString("Res_ComError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ComSoundError() As String
            Get
                Return ResourceManager.GetString("Res_ComSoundError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_EvenIf() As String
            Get
                Return ResourceManager.GetString("Res_EvenIf", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Mask() As String
            Get
                Return ResourceManager.GetString("Res_Mask", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasData() As String
            Get
                Return ResourceManager.GetString("Res_MeasData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasSound() As String
            Get
                Return ResourceManager.GetString("Res_MeasSound", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Minute2() As String
            Get
                Return ResourceManager.GetString("Res_Minute2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NoAlarm() As String
            Get
                Return ResourceManager.GetString("Res_NoAlarm", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PopupList() As String
            Get
                Return ResourceManager.GetString("Res_PopupList", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReAlarm() As String
            Get
                Return ResourceManager.GetString("Res_ReAlarm", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReAlarmTime() As String
            Get
                Return ResourceManager.GetString("Res_ReAlarmTime", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SoundEnabled() As String
            Get
                Return ResourceManager.GetString("Res_SoundEnabled", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Time24() As String
            Get
                Return ResourceManager.GetString("Res_Time24", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
