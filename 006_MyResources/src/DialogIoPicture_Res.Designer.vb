Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogIoPicture_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogIoPicture_Res", GetType(DialogIoPicture_Res).Assembly)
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

        Public Shared ReadOnly Property Res_BorderStyle3D() As String
            Get
                Return ResourceManager.GetString("Res_BorderStyle3D", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_BorderStyleLine() As String
            Get
                Return ResourceManager.GetString("Res_BorderStyleLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_BorderStyleNothing() As String
            Get
                Return ResourceManager.GetString("Res_BorderStyleNothing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Color() As String
            Get
                Return ResourceManager.GetString("Res_Color", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ColorOFF() As String
            Get
                Return ResourceManager.GetString("Res_ColorOFF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ColorOFFChange() As String
            Get
                Return ResourceManager.GetString("Res_ColorOFFChange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ColorON() As String
            Get
                Return ResourceManager.GetString("Res_ColorON", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ColorONChange() As String
            Get
                Return ResourceManager.GetString("Res_ColorONChange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GroupOpe() As String
            Get
                Return ResourceManager.GetString("Res_GroupOpe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Image() As String
            Get
                Return ResourceManager.GetString("Res_Image", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ImageChange() As String
            Get
                Return ResourceManager.GetString("Res_ImageChange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ImageError() As String
            Get
                Return ResourceManager.GetString("Res_ImageError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ImageOFF() As String
            Get
                Return ResourceManager.GetString("Res_ImageOFF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ImageON() As String
            Get
                Return ResourceManager.GetString("Res_ImageON", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ImageSettingError() As String
            Get
                Return ResourceManager.GetString("Res_ImageSettingError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ItemClear() As String
            Get
                Return ResourceManager.GetString("Res_ItemClear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelOpeJudge() As String
            Get
                Return ResourceManager.GetString("Res_LabelOpeJudge", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LabelOpeRecognize() As String
            Get
                Return ResourceManager.GetString("Res_LabelOpeRecognize", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MemberNothing() As String
            Get
                Return ResourceManager.GetString("Res_MemberNothing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RadioOpeJudge() As String
            Get
                Return ResourceManager.GetString("Res_RadioOpeJudge", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RadioOpeRecognize() As String
            Get
                Return ResourceManager.GetString("Res_RadioOpeRecognize", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Setting() As String
            Get
                Return ResourceManager.GetString("Res_Setting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Style() As String
            Get
                Return ResourceManager.GetString("Res_Style", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TextClear() As String
            Get
                Return ResourceManager.GetString("Res_TextClear", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
