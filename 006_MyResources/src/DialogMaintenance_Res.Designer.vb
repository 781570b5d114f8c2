Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogMaintenance_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogMaintenance_Res", GetType(DialogMaintenance_Res).Assembly)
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

        Public Shared ReadOnly Property Res_All() As String
            Get
                Return ResourceManager.GetString("Res_All", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_BigEndian() As String
            Get
                Return ResourceManager.GetString("Res_BigEndian", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_BroadWin() As String
            Get
                Return ResourceManager.GetString("Res_BroadWin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel1() As String
            Get
                Return ResourceManager.GetString("Res_Cancel1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CANCom() As String
            Get
                Return ResourceManager.GetString("Res_CANCom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Command() As String
            Get
                Return ResourceManager.GetString("Res_Command", resourceCulture)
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

        Public Shared ReadOnly Property Res_Continue() As String
            Get
                Return ResourceManager.GetString("Res_Continue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DeviceXplorer() As String
            Get
                Return ResourceManager.GetString("Res_DeviceXplorer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GetSettingError() As String
            Get
                Return ResourceManager.GetString("Res_GetSettingError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LittleEndian() As String
            Get
                Return ResourceManager.GetString("Res_LittleEndian", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ModbusRegister() As String
            Get
                Return ResourceManager.GetString("Res_ModbusRegister", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MoniCycle() As String
            Get
                Return ResourceManager.GetString("Res_MoniCycle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANBpsConfirm1() As String
            Get
                Return ResourceManager.GetString("Res_SendCANBpsConfirm1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANBpsConfirm2() As String
            Get
                Return ResourceManager.GetString("Res_SendCANBpsConfirm2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANBpsConfirm3() As String
            Get
                Return ResourceManager.GetString("Res_SendCANBpsConfirm3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANBpsConfirm4() As String
            Get
                Return ResourceManager.GetString("Res_SendCANBpsConfirm4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANError1() As String
            Get
                Return ResourceManager.GetString("Res_SendCANError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANError2() As String
            Get
                Return ResourceManager.GetString("Res_SendCANError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendCANOK() As String
            Get
                Return ResourceManager.GetString("Res_SendCANOK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendConfirm() As String
            Get
                Return ResourceManager.GetString("Res_SendConfirm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendModbusEndianOK() As String
            Get
                Return ResourceManager.GetString("Res_SendModbusEndianOK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ShowInfo() As String
            Get
                Return ResourceManager.GetString("Res_ShowInfo", resourceCulture)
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

        Public Shared ReadOnly Property Res_VerComment() As String
            Get
                Return ResourceManager.GetString("Res_VerComment", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
