Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogLayoutSave_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogLayoutSave_Res", GetType(DialogLayoutSave_Res).Assembly)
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

        Public Shared ReadOnly Property Res_AlreadyExist() As String
            Get
                Return ResourceManager.GetString("Res_AlreadyExist", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NameError() As String
            Get
                Return ResourceManager.GetString("Res_NameError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NameList() As String
            Get
                Return ResourceManager.GetString("Res_NameList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Nothing() As String
            Get
                Return ResourceManager.GetString("Res_Nothing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OK() As String
            Get
                Return ResourceManager.GetString("Res_OK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReservedNameError() As String
            Get
                Return ResourceManager.GetString("Res_ReservedNameError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveAs() As String
            Get
                Return ResourceManager.GetString("Res_SaveAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveName() As String
            Get
                Return ResourceManager.GetString("Res_SaveName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ShortCut() As String
            Get
                Return ResourceManager.GetString("Res_ShortCut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ShortCutKeyReplace() As String
            Get
                Return ResourceManager.GetString("Res_ShortCutKeyReplace", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
