Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_FormMain
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_FormMain", GetType(Res_FormMain).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  標準の CurrentUICulture プロパティをオーバーライドし、すべてのリソース検索に対してこの
        '''  厳密に型指定されたリソース クラスを使用するオブジェクトです。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property Res_2354Read1() As String
            Get
                Return ResourceManager.GetString("Res_2354Read1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_2354Read2() As String
            Get
                Return ResourceManager.GetString("Res_2354Read2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_2354Read3() As String
            Get
                Return ResourceManager.GetString("Res_2354Read3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AllData() As String
            Get
                Return ResourceManager.GetString("Res_AllData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AlreadyOpened() As String
            Get
                Return ResourceManager.GetString("Res_AlreadyOpened", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AskView0() As String
            Get
                Return ResourceManager.GetString("Res_AskView0", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AskViewLR5000_1() As String
            Get
                Return ResourceManager.GetString("Res_AskViewLR5000_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AskViewLR5000_2() As String
            Get
                Return ResourceManager.GetString("Res_AskViewLR5000_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AskViewLR5000_3() As String
            Get
                Return ResourceManager.GetString("Res_AskViewLR5000_3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Calc() As String
            Get
                Return ResourceManager.GetString("Res_Calc", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CannotOpen() As String
            Get
                Return ResourceManager.GetString("Res_CannotOpen", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeaders1() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeaders2() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DataIsNothing() As String
            Get
                Return ResourceManager.GetString("Res_DataIsNothing", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DateHeader() As String
            Get
                Return ResourceManager.GetString("Res_DateHeader", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DateSpecified() As String
            Get
                Return ResourceManager.GetString("Res_DateSpecified", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DayBefore() As String
            Get
                Return ResourceManager.GetString("Res_DayBefore", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DemoNote() As String
            Get
                Return ResourceManager.GetString("Res_DemoNote", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Diff1() As String
            Get
                Return ResourceManager.GetString("Res_Diff1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Diff2() As String
            Get
                Return ResourceManager.GetString("Res_Diff2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Diff3() As String
            Get
                Return ResourceManager.GetString("Res_Diff3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DiffMessage1() As String
            Get
                Return ResourceManager.GetString("Res_DiffMessage1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DiffMessage2() As String
            Get
                Return ResourceManager.GetString("Res_DiffMessage2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ExcelOut_Errro() As String
            Get
                Return ResourceManager.GetString("Res_ExcelOut_Errro", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_File2354() As String
            Get
                Return ResourceManager.GetString("Res_File2354", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FilelOpen_Filter() As String
            Get
                Return ResourceManager.GetString("Res_FilelOpen_Filter", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FilelOpen_Filter2() As String
            Get
                Return ResourceManager.GetString("Res_FilelOpen_Filter2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileMenu() As String
            Get
                Return ResourceManager.GetString("Res_FileMenu", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOpen_Title() As String
            Get
                Return ResourceManager.GetString("Res_FileOpen_Title", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOpen1() As String
            Get
                Return ResourceManager.GetString("Res_FileOpen1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOpen2() As String
            Get
                Return ResourceManager.GetString("Res_FileOpen2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOpen3() As String
            Get
                Return ResourceManager.GetString("Res_FileOpen3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOutAB() As String
            Get
                Return ResourceManager.GetString("Res_FileOutAB", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileOutAll() As String
            Get
                Return ResourceManager.GetString("Res_FileOutAll", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_GraphSetting() As String
            Get
                Return ResourceManager.GetString("Res_GraphSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Help() As String
            Get
                Return ResourceManager.GetString("Res_Help", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Help2() As String
            Get
                Return ResourceManager.GetString("Res_Help2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HelpOpenError1() As String
            Get
                Return ResourceManager.GetString("Res_HelpOpenError1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HelpOpenError2() As String
            Get
                Return ResourceManager.GetString("Res_HelpOpenError2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HrpFile_NotExist1() As String
            Get
                Return ResourceManager.GetString("Res_HrpFile_NotExist1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_HrpFile_NotExist2() As String
            Get
                Return ResourceManager.GetString("Res_HrpFile_NotExist2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_LastWeek() As String
            Get
                Return ResourceManager.GetString("Res_LastWeek", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_CSV() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_CSV", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_Exit() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_Exit", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_PasteInExcel() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_PasteInExcel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_PrintGraph() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_PrintGraph", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_RecentFile() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_RecentFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_RecordFile() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_RecordFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuFile_UpdateFile() As String
            Get
                Return ResourceManager.GetString("Res_MenuFile_UpdateFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuHelp_Help() As String
            Get
                Return ResourceManager.GetString("Res_MenuHelp_Help", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuHelp_VersionInfo() As String
            Get
                Return ResourceManager.GetString("Res_MenuHelp_VersionInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuReport_Format() As String
            Get
                Return ResourceManager.GetString("Res_MenuReport_Format", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuReport_MakeManualReport() As String
            Get
                Return ResourceManager.GetString("Res_MenuReport_MakeManualReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuReport_MakeReport() As String
            Get
                Return ResourceManager.GetString("Res_MenuReport_MakeReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuReport_NewkyReport() As String
            Get
                Return ResourceManager.GetString("Res_MenuReport_NewkyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuReport_RegularReport() As String
            Get
                Return ResourceManager.GetString("Res_MenuReport_RegularReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MenuToolOption() As String
            Get
                Return ResourceManager.GetString("Res_MenuToolOption", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MonthAgo() As String
            Get
                Return ResourceManager.GetString("Res_MonthAgo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NewFileOpen1() As String
            Get
                Return ResourceManager.GetString("Res_NewFileOpen1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NewFileOpen2() As String
            Get
                Return ResourceManager.GetString("Res_NewFileOpen2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PasteInExcel_1() As String
            Get
                Return ResourceManager.GetString("Res_PasteInExcel_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PasteInExcel_2() As String
            Get
                Return ResourceManager.GetString("Res_PasteInExcel_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Print_PaperSizeError() As String
            Get
                Return ResourceManager.GetString("Res_Print_PaperSizeError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReadMaxError() As String
            Get
                Return ResourceManager.GetString("Res_ReadMaxError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Report() As String
            Get
                Return ResourceManager.GetString("Res_Report", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReportCreate() As String
            Get
                Return ResourceManager.GetString("Res_ReportCreate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveAs() As String
            Get
                Return ResourceManager.GetString("Res_SaveAs", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveCsv_Error() As String
            Get
                Return ResourceManager.GetString("Res_SaveCsv_Error", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveCSV_FileDialog_Filter() As String
            Get
                Return ResourceManager.GetString("Res_SaveCSV_FileDialog_Filter", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveCSV_FileDialog_Title() As String
            Get
                Return ResourceManager.GetString("Res_SaveCSV_FileDialog_Title", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveCSV_Success2() As String
            Get
                Return ResourceManager.GetString("Res_SaveCSV_Success2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SelectViewItem() As String
            Get
                Return ResourceManager.GetString("Res_SelectViewItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_StatInfo() As String
            Get
                Return ResourceManager.GetString("Res_StatInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ThisMonth() As String
            Get
                Return ResourceManager.GetString("Res_ThisMonth", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Tool() As String
            Get
                Return ResourceManager.GetString("Res_Tool", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ToolInteg() As String
            Get
                Return ResourceManager.GetString("Res_ToolInteg", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_UpdateData() As String
            Get
                Return ResourceManager.GetString("Res_UpdateData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_YearAgo() As String
            Get
                Return ResourceManager.GetString("Res_YearAgo", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
