Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
    Public Class DialogCommDetail_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogCommDetail_Res", GetType(DialogCommDetail_Res).Assembly)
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

        Public Shared ReadOnly Property Res_AskCalShow() As String
            Get
                Return ResourceManager.GetString("Res_AskCalShow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalDetail() As String
            Get
                Return ResourceManager.GetString("Res_CalDetail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CurSetting() As String
            Get
                Return ResourceManager.GetString("Res_CurSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DetailNote() As String
            Get
                Return ResourceManager.GetString("Res_DetailNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LAN() As String
            Get
                Return ResourceManager.GetString("Res_LAN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LanWan() As String
            Get
                Return ResourceManager.GetString("Res_LanWan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LanWanChange() As String
            Get
                Return ResourceManager.GetString("Res_LanWanChange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TabCom() As String
            Get
                Return ResourceManager.GetString("Res_TabCom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TabModSetting() As String
            Get
                Return ResourceManager.GetString("Res_TabModSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_WAN() As String
            Get
                Return ResourceManager.GetString("Res_WAN", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
