Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
    Public Class DialogExtApp_Res

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogExtApp_Res", GetType(DialogExtApp_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property Res_EndCollectExecPrg() As String
            Get
                Return ResourceManager.GetString("Res_EndCollectExecPrg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ExecPrg() As String
            Get
                Return ResourceManager.GetString("Res_ExecPrg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ExtAppNameError() As String
            Get
                Return ResourceManager.GetString("Res_ExtAppNameError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Filter() As String
            Get
                Return ResourceManager.GetString("Res_Filter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FilterTitle() As String
            Get
                Return ResourceManager.GetString("Res_FilterTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Parameter() As String
            Get
                Return ResourceManager.GetString("Res_Parameter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Ref() As String
            Get
                Return ResourceManager.GetString("Res_Ref", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
