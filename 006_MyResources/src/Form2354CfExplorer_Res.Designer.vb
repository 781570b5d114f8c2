Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
    Public Class Form2354CfExplorer_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Form2354CfExplorer_Res", GetType(Form2354CfExplorer_Res).Assembly)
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

        Public Shared ReadOnly Property Res_ButtClose() As String
            Get
                Return ResourceManager.GetString("Res_ButtClose", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ButtGetInfo() As String
            Get
                Return ResourceManager.GetString("Res_ButtGetInfo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CfExplorer() As String
            Get
                Return ResourceManager.GetString("Res_CfExplorer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DelMsg1() As String
            Get
                Return ResourceManager.GetString("Res_DelMsg1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DelMsg2() As String
            Get
                Return ResourceManager.GetString("Res_DelMsg2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DelMsg3() As String
            Get
                Return ResourceManager.GetString("Res_DelMsg3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrMsg1() As String
            Get
                Return ResourceManager.GetString("Res_ErrMsg1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrMsg2() As String
            Get
                Return ResourceManager.GetString("Res_ErrMsg2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrMsg3() As String
            Get
                Return ResourceManager.GetString("Res_ErrMsg3", resourceCulture)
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

        Public Shared ReadOnly Property Res_InfoMsg1() As String
            Get
                Return ResourceManager.GetString("Res_InfoMsg1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InfoMsg2() As String
            Get
                Return ResourceManager.GetString("Res_InfoMsg2", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
