Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogVersionUp_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogVersionUp_Res", GetType(DialogVersionUp_Res).Assembly)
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

        Public Shared ReadOnly Property Res_1Module() As String
            Get
                Return ResourceManager.GetString("Res_1Module", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AllComModule() As String
            Get
                Return ResourceManager.GetString("Res_AllComModule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AllModule() As String
            Get
                Return ResourceManager.GetString("Res_AllModule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ComModule() As String
            Get
                Return ResourceManager.GetString("Res_ComModule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ComModule2() As String
            Get
                Return ResourceManager.GetString("Res_ComModule2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MeasModule() As String
            Get
                Return ResourceManager.GetString("Res_MeasModule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Start() As String
            Get
                Return ResourceManager.GetString("Res_Start", resourceCulture)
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

        Public Shared ReadOnly Property Res_VerUp() As String
            Get
                Return ResourceManager.GetString("Res_VerUp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpCaution1() As String
            Get
                Return ResourceManager.GetString("Res_VerUpCaution1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpCaution2() As String
            Get
                Return ResourceManager.GetString("Res_VerUpCaution2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpCaution3() As String
            Get
                Return ResourceManager.GetString("Res_VerUpCaution3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpCaution4() As String
            Get
                Return ResourceManager.GetString("Res_VerUpCaution4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpCaution5() As String
            Get
                Return ResourceManager.GetString("Res_VerUpCaution5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerupFailNum() As String
            Get
                Return ResourceManager.GetString("Res_VerupFailNum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpModuleNum() As String
            Get
                Return ResourceManager.GetString("Res_VerUpModuleNum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_VerUpStop() As String
            Get
                Return ResourceManager.GetString("Res_VerUpStop", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
