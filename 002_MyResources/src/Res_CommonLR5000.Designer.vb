Namespace My.Resources

    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Res_CommonLR5000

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_CommonLR5000", GetType(Res_CommonLR5000).Assembly)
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

        Public Shared ReadOnly Property Res_1P2W() As String
            Get
                Return ResourceManager.GetString("Res_1P2W", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_1P2WCalc() As String
            Get
                Return ResourceManager.GetString("Res_1P2WCalc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_1P3W() As String
            Get
                Return ResourceManager.GetString("Res_1P3W", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_1P3WCalc() As String
            Get
                Return ResourceManager.GetString("Res_1P3WCalc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_3P3W() As String
            Get
                Return ResourceManager.GetString("Res_3P3W", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_3P3WCalc() As String
            Get
                Return ResourceManager.GetString("Res_3P3WCalc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AllItem() As String
            Get
                Return ResourceManager.GetString("Res_AllItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AllSpan() As String
            Get
                Return ResourceManager.GetString("Res_AllSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AppNameLR5000() As String
            Get
                Return ResourceManager.GetString("Res_AppNameLR5000", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Calc2Span() As String
            Get
                Return ResourceManager.GetString("Res_Calc2Span", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcAB() As String
            Get
                Return ResourceManager.GetString("Res_CalcAB", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcItem() As String
            Get
                Return ResourceManager.GetString("Res_CalcItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcResult() As String
            Get
                Return ResourceManager.GetString("Res_CalcResult", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CalcSpan() As String
            Get
                Return ResourceManager.GetString("Res_CalcSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Calculate() As String
            Get
                Return ResourceManager.GetString("Res_Calculate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CHCalcLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_CHCalcLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CHCalcLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_CHCalcLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CHCalcSetting() As String
            Get
                Return ResourceManager.GetString("Res_CHCalcSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ConvOverLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_ConvOverLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ConvOverLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_ConvOverLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ConvSetting() As String
            Get
                Return ResourceManager.GetString("Res_ConvSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ConvValue() As String
            Get
                Return ResourceManager.GetString("Res_ConvValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_CostLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_CostLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Current() As String
            Get
                Return ResourceManager.GetString("Res_Current", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DecimalDigit() As String
            Get
                Return ResourceManager.GetString("Res_DecimalDigit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DewPointLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_DewPointLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DewPointLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_DewPointLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Digit() As String
            Get
                Return ResourceManager.GetString("Res_Digit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DisplayDigit() As String
            Get
                Return ResourceManager.GetString("Res_DisplayDigit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DisplayedItem() As String
            Get
                Return ResourceManager.GetString("Res_DisplayedItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_DisplayedSpan() As String
            Get
                Return ResourceManager.GetString("Res_DisplayedSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_EnabledOnlyHrp2() As String
            Get
                Return ResourceManager.GetString("Res_EnabledOnlyHrp2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_EnergyCost() As String
            Get
                Return ResourceManager.GetString("Res_EnergyCost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrExtention() As String
            Get
                Return ResourceManager.GetString("Res_ErrExtention", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrorDetail() As String
            Get
                Return ResourceManager.GetString("Res_ErrorDetail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ErrorInput() As String
            Get
                Return ResourceManager.GetString("Res_ErrorInput", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Exist() As String
            Get
                Return ResourceManager.GetString("Res_Exist", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FileSpan() As String
            Get
                Return ResourceManager.GetString("Res_FileSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Filter() As String
            Get
                Return ResourceManager.GetString("Res_Filter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FixedDecimal() As String
            Get
                Return ResourceManager.GetString("Res_FixedDecimal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GraphMaxError() As String
            Get
                Return ResourceManager.GetString("Res_GraphMaxError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_GraphSetting() As String
            Get
                Return ResourceManager.GetString("Res_GraphSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Hum() As String
            Get
                Return ResourceManager.GetString("Res_Hum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InputAnything() As String
            Get
                Return ResourceManager.GetString("Res_InputAnything", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InputConv() As String
            Get
                Return ResourceManager.GetString("Res_InputConv", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InputName() As String
            Get
                Return ResourceManager.GetString("Res_InputName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InputNewComment() As String
            Get
                Return ResourceManager.GetString("Res_InputNewComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_InputOrg() As String
            Get
                Return ResourceManager.GetString("Res_InputOrg", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_IntegLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_IntegLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Item1() As String
            Get
                Return ResourceManager.GetString("Res_Item1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Item2() As String
            Get
                Return ResourceManager.GetString("Res_Item2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Kakeru() As String
            Get
                Return ResourceManager.GetString("Res_Kakeru", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_LoHiInvalid() As String
            Get
                Return ResourceManager.GetString("Res_LoHiInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Lower() As String
            Get
                Return ResourceManager.GetString("Res_Lower", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MemberAndSpan() As String
            Get
                Return ResourceManager.GetString("Res_MemberAndSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MigiYa() As String
            Get
                Return ResourceManager.GetString("Res_MigiYa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Minus() As String
            Get
                Return ResourceManager.GetString("Res_Minus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MsgExist() As String
            Get
                Return ResourceManager.GetString("Res_MsgExist", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MsgFolder() As String
            Get
                Return ResourceManager.GetString("Res_MsgFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MsgNGMakeNewMember() As String
            Get
                Return ResourceManager.GetString("Res_MsgNGMakeNewMember", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MsgOKMakeNewMember() As String
            Get
                Return ResourceManager.GetString("Res_MsgOKMakeNewMember", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MsgQuestionExecute() As String
            Get
                Return ResourceManager.GetString("Res_MsgQuestionExecute", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Mul() As String
            Get
                Return ResourceManager.GetString("Res_Mul", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NG() As String
            Get
                Return ResourceManager.GetString("Res_NG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_NotMakeDir() As String
            Get
                Return ResourceManager.GetString("Res_NotMakeDir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OK() As String
            Get
                Return ResourceManager.GetString("Res_OK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OpeRate() As String
            Get
                Return ResourceManager.GetString("Res_OpeRate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OpeTime() As String
            Get
                Return ResourceManager.GetString("Res_OpeTime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PF() As String
            Get
                Return ResourceManager.GetString("Res_PF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Plus() As String
            Get
                Return ResourceManager.GetString("Res_Plus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PowerFormula() As String
            Get
                Return ResourceManager.GetString("Res_PowerFormula", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PowerLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_PowerLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PowerLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_PowerLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PowerSetting() As String
            Get
                Return ResourceManager.GetString("Res_PowerSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PowerType() As String
            Get
                Return ResourceManager.GetString("Res_PowerType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_QuestionDelete() As String
            Get
                Return ResourceManager.GetString("Res_QuestionDelete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RateLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_RateLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RateLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_RateLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RawData() As String
            Get
                Return ResourceManager.GetString("Res_RawData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RegisteredSetting() As String
            Get
                Return ResourceManager.GetString("Res_RegisteredSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveAs() As String
            Get
                Return ResourceManager.GetString("Res_SaveAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveItem() As String
            Get
                Return ResourceManager.GetString("Res_SaveItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveSpan() As String
            Get
                Return ResourceManager.GetString("Res_SaveSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ScaledUnit() As String
            Get
                Return ResourceManager.GetString("Res_ScaledUnit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ScalingLabelTitle1() As String
            Get
                Return ResourceManager.GetString("Res_ScalingLabelTitle1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ScalingLabelTitle2() As String
            Get
                Return ResourceManager.GetString("Res_ScalingLabelTitle2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ScalingLabelTitle3() As String
            Get
                Return ResourceManager.GetString("Res_ScalingLabelTitle3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ScalingResult() As String
            Get
                Return ResourceManager.GetString("Res_ScalingResult", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SearchCHComment() As String
            Get
                Return ResourceManager.GetString("Res_SearchCHComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SelectItemM() As String
            Get
                Return ResourceManager.GetString("Res_SelectItemM", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SelectItemT() As String
            Get
                Return ResourceManager.GetString("Res_SelectItemT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Setting() As String
            Get
                Return ResourceManager.GetString("Res_Setting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SettingAB() As String
            Get
                Return ResourceManager.GetString("Res_SettingAB", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SettingCheck() As String
            Get
                Return ResourceManager.GetString("Res_SettingCheck", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SettingError() As String
            Get
                Return ResourceManager.GetString("Res_SettingError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SI() As String
            Get
                Return ResourceManager.GetString("Res_SI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Sort() As String
            Get
                Return ResourceManager.GetString("Res_Sort", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SortModelComment() As String
            Get
                Return ResourceManager.GetString("Res_SortModelComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SpecifiedSpan() As String
            Get
                Return ResourceManager.GetString("Res_SpecifiedSpan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SpecifyAB() As String
            Get
                Return ResourceManager.GetString("Res_SpecifyAB", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SpecifyEx() As String
            Get
                Return ResourceManager.GetString("Res_SpecifyEx", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_StatAndItem() As String
            Get
                Return ResourceManager.GetString("Res_StatAndItem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Temp() As String
            Get
                Return ResourceManager.GetString("Res_Temp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Title() As String
            Get
                Return ResourceManager.GetString("Res_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_UnitString() As String
            Get
                Return ResourceManager.GetString("Res_UnitString", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_UnitTemp() As String
            Get
                Return ResourceManager.GetString("Res_UnitTemp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Upper() As String
            Get
                Return ResourceManager.GetString("Res_Upper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Voltage() As String
            Get
                Return ResourceManager.GetString("Res_Voltage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Waru() As String
            Get
                Return ResourceManager.GetString("Res_Waru", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Wh() As String
            Get
                Return ResourceManager.GetString("Res_Wh", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Yen() As String
            Get
                Return ResourceManager.GetString("Res_Yen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_YenPerkWh() As String
            Get
                Return ResourceManager.GetString("Res_YenPerkWh", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
