Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogManageMode_Res

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogManageMode_Res", GetType(DialogManageMode_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property Res_ChangeSetting() As String
            Get
                Return ResourceManager.GetString("Res_ChangeSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Entry() As String
            Get
                Return ResourceManager.GetString("Res_Entry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LoginMode() As String
            Get
                Return ResourceManager.GetString("Res_LoginMode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NotUse() As String
            Get
                Return ResourceManager.GetString("Res_NotUse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Password1() As String
            Get
                Return ResourceManager.GetString("Res_Password1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Password2() As String
            Get
                Return ResourceManager.GetString("Res_Password2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PasswordInputError() As String
            Get
                Return ResourceManager.GetString("Res_PasswordInputError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PasswordNothingError() As String
            Get
                Return ResourceManager.GetString("Res_PasswordNothingError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_UseNote() As String
            Get
                Return ResourceManager.GetString("Res_UseNote", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
