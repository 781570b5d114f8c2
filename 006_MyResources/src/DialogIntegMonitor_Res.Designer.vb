Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
    Public Class DialogIntegMonitor_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.DialogIntegMonitor_Res", GetType(DialogIntegMonitor_Res).Assembly)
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

        Public Shared ReadOnly Property Res_1sReset() As String
            Get
                Return ResourceManager.GetString("Res_1sReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CH1MaxIntg() As String
            Get
                Return ResourceManager.GetString("Res_CH1MaxIntg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CH2MaxIntg() As String
            Get
                Return ResourceManager.GetString("Res_CH2MaxIntg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DayReset() As String
            Get
                Return ResourceManager.GetString("Res_DayReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_IntervalReset() As String
            Get
                Return ResourceManager.GetString("Res_IntervalReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LastTimeIntgHold() As String
            Get
                Return ResourceManager.GetString("Res_LastTimeIntgHold", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ManualReset() As String
            Get
                Return ResourceManager.GetString("Res_ManualReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Member() As String
            Get
                Return ResourceManager.GetString("Res_Member", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MonitorDispIntgReset() As String
            Get
                Return ResourceManager.GetString("Res_MonitorDispIntgReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MonthReset() As String
            Get
                Return ResourceManager.GetString("Res_MonthReset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note1() As String
            Get
                Return ResourceManager.GetString("Res_Note1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note2() As String
            Get
                Return ResourceManager.GetString("Res_Note2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note3() As String
            Get
                Return ResourceManager.GetString("Res_Note3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note4() As String
            Get
                Return ResourceManager.GetString("Res_Note4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note5() As String
            Get
                Return ResourceManager.GetString("Res_Note5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Reset() As String
            Get
                Return ResourceManager.GetString("Res_Reset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
