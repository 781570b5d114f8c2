Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Form2354WriteConfigToCF_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Form2354WriteConfigToCF_Res", GetType(Form2354WriteConfigToCF_Res).Assembly)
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

        Public Shared ReadOnly Property Res_2354ConfigExistError() As String
            Get
                Return ResourceManager.GetString("Res_2354ConfigExistError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_2354ConfigExistWarning1() As String
            Get
                Return ResourceManager.GetString("Res_2354ConfigExistWarning1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_2354ConfigExistWarning2() As String
            Get
                Return ResourceManager.GetString("Res_2354ConfigExistWarning2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CFCapacityError() As String
            Get
                Return ResourceManager.GetString("Res_CFCapacityError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CFCapacityWarning1() As String
            Get
                Return ResourceManager.GetString("Res_CFCapacityWarning1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CFCapacityWarning2() As String
            Get
                Return ResourceManager.GetString("Res_CFCapacityWarning2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Day() As String
            Get
                Return ResourceManager.GetString("Res_Day", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Head1() As String
            Get
                Return ResourceManager.GetString("Res_Head1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Info1() As String
            Get
                Return ResourceManager.GetString("Res_Info1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Info2() As String
            Get
                Return ResourceManager.GetString("Res_Info2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Info3() As String
            Get
                Return ResourceManager.GetString("Res_Info3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MakeDriveListError() As String
            Get
                Return ResourceManager.GetString("Res_MakeDriveListError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Msg1() As String
            Get
                Return ResourceManager.GetString("Res_Msg1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Reflesh() As String
            Get
                Return ResourceManager.GetString("Res_Reflesh", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Save() As String
            Get
                Return ResourceManager.GetString("Res_Save", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Save2354() As String
            Get
                Return ResourceManager.GetString("Res_Save2354", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveDrive() As String
            Get
                Return ResourceManager.GetString("Res_SaveDrive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveError1() As String
            Get
                Return ResourceManager.GetString("Res_SaveError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveError2() As String
            Get
                Return ResourceManager.GetString("Res_SaveError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Write2354ConfigToCFError() As String
            Get
                Return ResourceManager.GetString("Res_Write2354ConfigToCFError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_WriteSuccess() As String
            Get
                Return ResourceManager.GetString("Res_WriteSuccess", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
