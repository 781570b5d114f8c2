Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class DialogIntAlarmSetting_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogIntAlarmSetting_Res", GetType(DialogIntAlarmSetting_Res).Assembly)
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

        Public Shared ReadOnly Property Res_AlarmJudge() As String
            Get
                Return ResourceManager.GetString("Res_AlarmJudge", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AlarmWatch() As String
            Get
                Return ResourceManager.GetString("Res_AlarmWatch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AlarmWatch2() As String
            Get
                Return ResourceManager.GetString("Res_AlarmWatch2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AlarmWatch3() As String
            Get
                Return ResourceManager.GetString("Res_AlarmWatch3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AlarmWatchCycle() As String
            Get
                Return ResourceManager.GetString("Res_AlarmWatchCycle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AutoStart() As String
            Get
                Return ResourceManager.GetString("Res_AutoStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DeMerit() As String
            Get
                Return ResourceManager.GetString("Res_DeMerit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Explanation1() As String
            Get
                Return ResourceManager.GetString("Res_Explanation1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Explanation2() As String
            Get
                Return ResourceManager.GetString("Res_Explanation2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Explanation3() As String
            Get
                Return ResourceManager.GetString("Res_Explanation3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Explanation4() As String
            Get
                Return ResourceManager.GetString("Res_Explanation4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GeneralAlarmFunc() As String
            Get
                Return ResourceManager.GetString("Res_GeneralAlarmFunc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_JudgeMain() As String
            Get
                Return ResourceManager.GetString("Res_JudgeMain", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_JudgeMonitoring() As String
            Get
                Return ResourceManager.GetString("Res_JudgeMonitoring", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_JudgePC() As String
            Get
                Return ResourceManager.GetString("Res_JudgePC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MainAlarmFunc() As String
            Get
                Return ResourceManager.GetString("Res_MainAlarmFunc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Merit() As String
            Get
                Return ResourceManager.GetString("Res_Merit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NoLackAlarm() As String
            Get
                Return ResourceManager.GetString("Res_NoLackAlarm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NotGetMonitorVal1() As String
            Get
                Return ResourceManager.GetString("Res_NotGetMonitorVal1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NotGetMonitorVal2() As String
            Get
                Return ResourceManager.GetString("Res_NotGetMonitorVal2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RoundRange() As String
            Get
                Return ResourceManager.GetString("Res_RoundRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SlowUpdateCycle() As String
            Get
                Return ResourceManager.GetString("Res_SlowUpdateCycle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TimeRange() As String
            Get
                Return ResourceManager.GetString("Res_TimeRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Sec() As String
            Get
                Return ResourceManager.GetString("Res_Sec", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
