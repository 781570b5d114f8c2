Option Strict On
Option Explicit On


Namespace My.Resources
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormSendSetting_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormSendSetting_Res", GetType(FormSendSetting_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_Check() As String
            Get
                Return ResourceManager.GetString("Res_Check", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Com() As String
            Get
                Return ResourceManager.GetString("Res_Com", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ComPort() As String
            Get
                Return ResourceManager.GetString("Res_ComPort", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RS232CPort() As String
            Get
                Return ResourceManager.GetString("Res_RS232CPort", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SendSettingMsg1() As String
            Get
                Return ResourceManager.GetString("Res_SendSettingMsg1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SendSettingMsg2() As String
            Get
                Return ResourceManager.GetString("Res_SendSettingMsg2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelp2353_1() As String
            Get
                Return ResourceManager.GetString("Res_SetHelp2353_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelp2353_2() As String
            Get
                Return ResourceManager.GetString("Res_SetHelp2353_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelp2353_3() As String
            Get
                Return ResourceManager.GetString("Res_SetHelp2353_3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelp2353_4() As String
            Get
                Return ResourceManager.GetString("Res_SetHelp2353_4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelpRS1() As String
            Get
                Return ResourceManager.GetString("Res_SetHelpRS1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SetHelpRS2() As String
            Get
                Return ResourceManager.GetString("Res_SetHelpRS2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_To() As String
            Get
                Return ResourceManager.GetString("Res_To", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_To2() As String
            Get
                Return ResourceManager.GetString("Res_To2", resourceCulture)
            End Get
        End Property
    End Class
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormChengeMeas_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormChengeMeas_Res", GetType(FormChengeMeas_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_AMMX_msg() As String
            Get
                Return ResourceManager.GetString("Res_AMMX_msg", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_InitString() As String
            Get
                Return ResourceManager.GetString("Res_InitString", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasMsg() As String
            Get
                Return ResourceManager.GetString("Res_MeasMsg", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NUM_1_66() As String
            Get
                Return ResourceManager.GetString("Res_NUM_1_66", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NUM_2_67() As String
            Get
                Return ResourceManager.GetString("Res_NUM_2_67", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_TITLE() As String
            Get
                Return ResourceManager.GetString("Res_TITLE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res60_Mes_1() As String
            Get
                Return ResourceManager.GetString("Res60_Mes_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property REs60_Msg_2() As String
            Get
                Return ResourceManager.GetString("REs60_Msg_2", resourceCulture)
            End Get
        End Property
    End Class
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormOut2342Setting_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormOut2342Setting_Res", GetType(FormOut2342Setting_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_2342() As String
            Get
                Return ResourceManager.GetString("Res_2342", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AddRow() As String
            Get
                Return ResourceManager.GetString("Res_AddRow", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AlarmItem() As String
            Get
                Return ResourceManager.GetString("Res_AlarmItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Cell2342Error() As String
            Get
                Return ResourceManager.GetString("Res_Cell2342Error", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CellMemberError() As String
            Get
                Return ResourceManager.GetString("Res_CellMemberError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Comment() As String
            Get
                Return ResourceManager.GetString("Res_Comment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DeleteRow() As String
            Get
                Return ResourceManager.GetString("Res_DeleteRow", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Explain1() As String
            Get
                Return ResourceManager.GetString("Res_Explain1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Explain2() As String
            Get
                Return ResourceManager.GetString("Res_Explain2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Explain3() As String
            Get
                Return ResourceManager.GetString("Res_Explain3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Explain4() As String
            Get
                Return ResourceManager.GetString("Res_Explain4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RowNoToolTip() As String
            Get
                Return ResourceManager.GetString("Res_RowNoToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SelectRowDelete() As String
            Get
                Return ResourceManager.GetString("Res_SelectRowDelete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormRoundCollect_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormRoundCollect_Res", GetType(FormRoundCollect_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_AutoInterval() As String
            Get
                Return ResourceManager.GetString("Res_AutoInterval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AutoTime() As String
            Get
                Return ResourceManager.GetString("Res_AutoTime", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Block() As String
            Get
                Return ResourceManager.GetString("Res_Block", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CheckBlock1() As String
            Get
                Return ResourceManager.GetString("Res_CheckBlock1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CheckBlock2() As String
            Get
                Return ResourceManager.GetString("Res_CheckBlock2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Collect() As String
            Get
                Return ResourceManager.GetString("Res_Collect", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Dates0() As String
            Get
                Return ResourceManager.GetString("Res_Dates0", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Do() As String
            Get
                Return ResourceManager.GetString("Res_Do", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DoNot() As String
            Get
                Return ResourceManager.GetString("Res_DoNot", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_End() As String
            Get
                Return ResourceManager.GetString("Res_End", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Header1() As String
            Get
                Return ResourceManager.GetString("Res_Header1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Header2() As String
            Get
                Return ResourceManager.GetString("Res_Header2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Hour() As String
            Get
                Return ResourceManager.GetString("Res_Hour", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Interval0() As String
            Get
                Return ResourceManager.GetString("Res_Interval0", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Manual() As String
            Get
                Return ResourceManager.GetString("Res_Manual", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NextDate() As String
            Get
                Return ResourceManager.GetString("Res_NextDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Nothing() As String
            Get
                Return ResourceManager.GetString("Res_Nothing", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Time() As String
            Get
                Return ResourceManager.GetString("Res_Time", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormMonitorList_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormMonitorList_Res", GetType(FormMonitorList_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_AllAlarm() As String
            Get
                Return ResourceManager.GetString("Res_AllAlarm", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AllModule() As String
            Get
                Return ResourceManager.GetString("Res_AllModule", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AllMonitor() As String
            Get
                Return ResourceManager.GetString("Res_AllMonitor", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Copy() As String
            Get
                Return ResourceManager.GetString("Res_Copy", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FontSize() As String
            Get
                Return ResourceManager.GetString("Res_FontSize", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_List() As String
            Get
                Return ResourceManager.GetString("Res_List", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MaxValue() As String
            Get
                Return ResourceManager.GetString("Res_MaxValue", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MinValue() As String
            Get
                Return ResourceManager.GetString("Res_MinValue", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ModuleComment() As String
            Get
                Return ResourceManager.GetString("Res_ModuleComment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ModuleSetting() As String
            Get
                Return ResourceManager.GetString("Res_ModuleSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Monitor() As String
            Get
                Return ResourceManager.GetString("Res_Monitor", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
    
    '<summary>
    '  A strongly-typed resource class, for looking up localized strings, etc.
    '</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FormMonitor2332_2_Res
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.FormMonitor2332_2_Res", GetType(FormMonitor2332_2_Res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_CHWarning() As String
            Get
                Return ResourceManager.GetString("Res_CHWarning", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit() As String
            Get
                Return ResourceManager.GetString("Res_Circuit", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit1() As String
            Get
                Return ResourceManager.GetString("Res_Circuit1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit2() As String
            Get
                Return ResourceManager.GetString("Res_Circuit2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit3() As String
            Get
                Return ResourceManager.GetString("Res_Circuit3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit4() As String
            Get
                Return ResourceManager.GetString("Res_Circuit4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit5() As String
            Get
                Return ResourceManager.GetString("Res_Circuit5", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Circuit6() As String
            Get
                Return ResourceManager.GetString("Res_Circuit6", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
