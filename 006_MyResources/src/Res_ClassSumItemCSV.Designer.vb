Option Strict Off
Option Explicit On

Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class Res_ClassSumItemCSV
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Res_ClassSumItemCSV", GetType(Res_ClassSumItemCSV).Assembly)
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
        
        Public Shared ReadOnly Property Res_attribute() As String
            Get
                Return ResourceManager.GetString("Res_attribute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileAlreadyExist() As String
            Get
                Return ResourceManager.GetString("Res_FileAlreadyExist", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileCreateError1() As String
            Get
                Return ResourceManager.GetString("Res_FileCreateError1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileCreateError2() As String
            Get
                Return ResourceManager.GetString("Res_FileCreateError2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOutStop() As String
            Get
                Return ResourceManager.GetString("Res_FileOutStop", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FolderDif2354Format() As String
            Get
                Return ResourceManager.GetString("Res_FolderDif2354Format", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FolderNotFound() As String
            Get
                Return ResourceManager.GetString("Res_FolderNotFound", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_hrpFileAddError() As String
            Get
                Return ResourceManager.GetString("Res_hrpFileAddError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HrpFileError() As String
            Get
                Return ResourceManager.GetString("Res_HrpFileError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_IntervalSec() As String
            Get
                Return ResourceManager.GetString("Res_IntervalSec", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Mkind() As String
            Get
                Return ResourceManager.GetString("Res_Mkind", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ModuleComment() As String
            Get
                Return ResourceManager.GetString("Res_ModuleComment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RecDate() As String
            Get
                Return ResourceManager.GetString("Res_RecDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RecFolderError() As String
            Get
                Return ResourceManager.GetString("Res_RecFolderError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SettingFileReadError() As String
            Get
                Return ResourceManager.GetString("Res_SettingFileReadError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Time() As String
            Get
                Return ResourceManager.GetString("Res_Time", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_unit() As String
            Get
                Return ResourceManager.GetString("Res_unit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
