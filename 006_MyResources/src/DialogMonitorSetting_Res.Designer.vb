Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogMonitorSetting_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogMonitorSetting_Res", GetType(DialogMonitorSetting_Res).Assembly)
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

        Public Shared ReadOnly Property Res_AutoStart() As String
            Get
                Return ResourceManager.GetString("Res_AutoStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AutoStartToolTip() As String
            Get
                Return ResourceManager.GetString("Res_AutoStartToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ComCycle() As String
            Get
                Return ResourceManager.GetString("Res_ComCycle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_msRange() As String
            Get
                Return ResourceManager.GetString("Res_msRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NumIntervalToolTip() As String
            Get
                Return ResourceManager.GetString("Res_NumIntervalToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
