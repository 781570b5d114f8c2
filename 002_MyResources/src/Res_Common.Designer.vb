Namespace My.Resources

    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Res_Common

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_Common", GetType(Res_Common).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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

        Public Shared ReadOnly Property Res_Alarm() As String
            Get
                Return ResourceManager.GetString("Res_Alarm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AskSaveAs() As String
            Get
                Return ResourceManager.GetString("Res_AskSaveAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Axis() As String
            Get
                Return ResourceManager.GetString("Res_Axis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcCHCalc() As String
            Get
                Return ResourceManager.GetString("Res_CalcCHCalc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcDewPoint() As String
            Get
                Return ResourceManager.GetString("Res_CalcDewPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcEnergyCost() As String
            Get
                Return ResourceManager.GetString("Res_CalcEnergyCost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcInteg() As String
            Get
                Return ResourceManager.GetString("Res_CalcInteg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcOperatingRate() As String
            Get
                Return ResourceManager.GetString("Res_CalcOperatingRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcOverData() As String
            Get
                Return ResourceManager.GetString("Res_CalcOverData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcPower() As String
            Get
                Return ResourceManager.GetString("Res_CalcPower", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcScaling() As String
            Get
                Return ResourceManager.GetString("Res_CalcScaling", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CH() As String
            Get
                Return ResourceManager.GetString("Res_CH", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Close() As String
            Get
                Return ResourceManager.GetString("Res_Close", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Coarse() As String
            Get
                Return ResourceManager.GetString("Res_Coarse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DataSpan() As String
            Get
                Return ResourceManager.GetString("Res_DataSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Day() As String
            Get
                Return ResourceManager.GetString("Res_Day", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Day1() As String
            Get
                Return ResourceManager.GetString("Res_Day1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_days() As String
            Get
                Return ResourceManager.GetString("Res_days", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Days2() As String
            Get
                Return ResourceManager.GetString("Res_Days2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Delete() As String
            Get
                Return ResourceManager.GetString("Res_Delete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Execute() As String
            Get
                Return ResourceManager.GetString("Res_Execute", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_File() As String
            Get
                Return ResourceManager.GetString("Res_File", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Fine() As String
            Get
                Return ResourceManager.GetString("Res_Fine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Finish() As String
            Get
                Return ResourceManager.GetString("Res_Finish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_From() As String
            Get
                Return ResourceManager.GetString("Res_From", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Graph() As String
            Get
                Return ResourceManager.GetString("Res_Graph", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_hour() As String
            Get
                Return ResourceManager.GetString("Res_hour", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Hour1() As String
            Get
                Return ResourceManager.GetString("Res_Hour1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_hours() As String
            Get
                Return ResourceManager.GetString("Res_hours", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_kara() As String
            Get
                Return ResourceManager.GetString("Res_kara", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LR_ItemNo() As String
            Get
                Return ResourceManager.GetString("Res_LR_ItemNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MaintenanceView() As String
            Get
                Return ResourceManager.GetString("Res_MaintenanceView", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MaxValue() As String
            Get
                Return ResourceManager.GetString("Res_MaxValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_minutes() As String
            Get
                Return ResourceManager.GetString("Res_minutes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MinValue() As String
            Get
                Return ResourceManager.GetString("Res_MinValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ModuleItem() As String
            Get
                Return ResourceManager.GetString("Res_ModuleItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Month() As String
            Get
                Return ResourceManager.GetString("Res_Month", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Month1() As String
            Get
                Return ResourceManager.GetString("Res_Month1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Open() As String
            Get
                Return ResourceManager.GetString("Res_Open", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Print() As String
            Get
                Return ResourceManager.GetString("Res_Print", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RecFileName() As String
            Get
                Return ResourceManager.GetString("Res_RecFileName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Ref() As String
            Get
                Return ResourceManager.GetString("Res_Ref", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Register() As String
            Get
                Return ResourceManager.GetString("Res_Register", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_second() As String
            Get
                Return ResourceManager.GetString("Res_second", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_seconds() As String
            Get
                Return ResourceManager.GetString("Res_seconds", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Standard() As String
            Get
                Return ResourceManager.GetString("Res_Standard", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Table() As String
            Get
                Return ResourceManager.GetString("Res_Table", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_To() As String
            Get
                Return ResourceManager.GetString("Res_To", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Until() As String
            Get
                Return ResourceManager.GetString("Res_Until", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Week() As String
            Get
                Return ResourceManager.GetString("Res_Week", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Year() As String
            Get
                Return ResourceManager.GetString("Res_Year", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
