Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_ClassExcelReport
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_ClassExcelReport", GetType(Res_ClassExcelReport).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        Public Shared ReadOnly Property Res_Attention1() As String
            Get
                Return ResourceManager.GetString("Res_Attention1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Attention2() As String
            Get
                Return ResourceManager.GetString("Res_Attention2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DailyReport() As String
            Get
                Return ResourceManager.GetString("Res_DailyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Date() As String
            Get
                Return ResourceManager.GetString("Res_Date", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Day() As String
            Get
                Return ResourceManager.GetString("Res_Day", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Hour() As String
            Get
                Return ResourceManager.GetString("Res_Hour", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReport() As String
            Get
                Return ResourceManager.GetString("Res_MakeReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Maximum() As String
            Get
                Return ResourceManager.GetString("Res_Maximum", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message2() As String
            Get
                Return ResourceManager.GetString("Res_Message2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message3() As String
            Get
                Return ResourceManager.GetString("Res_Message3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message4() As String
            Get
                Return ResourceManager.GetString("Res_Message4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Month() As String
            Get
                Return ResourceManager.GetString("Res_Month", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MonthlyReport() As String
            Get
                Return ResourceManager.GetString("Res_MonthlyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MonthlyReport2() As String
            Get
                Return ResourceManager.GetString("Res_MonthlyReport2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Not2007() As String
            Get
                Return ResourceManager.GetString("Res_Not2007", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Note1() As String
            Get
                Return ResourceManager.GetString("Res_Note1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NothingUsedMember1() As String
            Get
                Return ResourceManager.GetString("Res_NothingUsedMember1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_NothingUsedMember2() As String
            Get
                Return ResourceManager.GetString("Res_NothingUsedMember2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OccurrenceTime() As String
            Get
                Return ResourceManager.GetString("Res_OccurrenceTime", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Second() As String
            Get
                Return ResourceManager.GetString("Res_Second", resourceCulture)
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

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Public Class Res_ControlReport
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_ControlReport", GetType(Res_ControlReport).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        Public Shared ReadOnly Property Res_CellWidthAdjustment() As String
            Get
                Return ResourceManager.GetString("Res_CellWidthAdjustment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ConfirmationItem() As String
            Get
                Return ResourceManager.GetString("Res_ConfirmationItem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DailyReportFormat() As String
            Get
                Return ResourceManager.GetString("Res_DailyReportFormat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReport() As String
            Get
                Return ResourceManager.GetString("Res_MakeReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message2() As String
            Get
                Return ResourceManager.GetString("Res_Message2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message3() As String
            Get
                Return ResourceManager.GetString("Res_Message3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message4() As String
            Get
                Return ResourceManager.GetString("Res_Message4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message5() As String
            Get
                Return ResourceManager.GetString("Res_Message5", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message6() As String
            Get
                Return ResourceManager.GetString("Res_Message6", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MonthlyReportFormat() As String
            Get
                Return ResourceManager.GetString("Res_MonthlyReportFormat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PracticeFormatFile() As String
            Get
                Return ResourceManager.GetString("Res_PracticeFormatFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Reference() As String
            Get
                Return ResourceManager.GetString("Res_Reference", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReportFormatFileSelect() As String
            Get
                Return ResourceManager.GetString("Res_ReportFormatFileSelect", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SameExt() As String
            Get
                Return ResourceManager.GetString("Res_SameExt", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveFileName() As String
            Get
                Return ResourceManager.GetString("Res_SaveFileName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveFolder() As String
            Get
                Return ResourceManager.GetString("Res_SaveFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Template() As String
            Get
                Return ResourceManager.GetString("Res_Template", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_UseSheetCount() As String
            Get
                Return ResourceManager.GetString("Res_UseSheetCount", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_DialogReport
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_DialogReport", GetType(Res_DialogReport).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        Public Shared ReadOnly Property Res_AssignmentTime() As String
            Get
                Return ResourceManager.GetString("Res_AssignmentTime", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Attention1() As String
            Get
                Return ResourceManager.GetString("Res_Attention1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Close() As String
            Get
                Return ResourceManager.GetString("Res_Close", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Completion() As String
            Get
                Return ResourceManager.GetString("Res_Completion", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Contain() As String
            Get
                Return ResourceManager.GetString("Res_Contain", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_CSV() As String
            Get
                Return ResourceManager.GetString("Res_CSV", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DataStartDate() As String
            Get
                Return ResourceManager.GetString("Res_DataStartDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DataStopDate() As String
            Get
                Return ResourceManager.GetString("Res_DataStopDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Extend() As String
            Get
                Return ResourceManager.GetString("Res_Extend", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_General() As String
            Get
                Return ResourceManager.GetString("Res_General", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Hour() As String
            Get
                Return ResourceManager.GetString("Res_Hour", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_LabelContain() As String
            Get
                Return ResourceManager.GetString("Res_LabelContain", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_LabelCSV1() As String
            Get
                Return ResourceManager.GetString("Res_LabelCSV1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_LabelCSV2() As String
            Get
                Return ResourceManager.GetString("Res_LabelCSV2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MailEx() As String
            Get
                Return ResourceManager.GetString("Res_MailEx", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MailRef() As String
            Get
                Return ResourceManager.GetString("Res_MailRef", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MailSend() As String
            Get
                Return ResourceManager.GetString("Res_MailSend", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Make() As String
            Get
                Return ResourceManager.GetString("Res_Make", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReportFile() As String
            Get
                Return ResourceManager.GetString("Res_MakeReportFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReportMessage() As String
            Get
                Return ResourceManager.GetString("Res_MakeReportMessage", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReportTiming() As String
            Get
                Return ResourceManager.GetString("Res_MakeReportTiming", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeStartDate() As String
            Get
                Return ResourceManager.GetString("Res_MakeStartDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeStopDate() As String
            Get
                Return ResourceManager.GetString("Res_MakeStopDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message() As String
            Get
                Return ResourceManager.GetString("Res_Message", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message2() As String
            Get
                Return ResourceManager.GetString("Res_Message2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message3() As String
            Get
                Return ResourceManager.GetString("Res_Message3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message4() As String
            Get
                Return ResourceManager.GetString("Res_Message4", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message5() As String
            Get
                Return ResourceManager.GetString("Res_Message5", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Message6() As String
            Get
                Return ResourceManager.GetString("Res_Message6", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_message7() As String
            Get
                Return ResourceManager.GetString("Res_message7", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Minute() As String
            Get
                Return ResourceManager.GetString("Res_Minute", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Practice() As String
            Get
                Return ResourceManager.GetString("Res_Practice", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RecordFile() As String
            Get
                Return ResourceManager.GetString("Res_RecordFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RecordFileSelect() As String
            Get
                Return ResourceManager.GetString("Res_RecordFileSelect", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Reference() As String
            Get
                Return ResourceManager.GetString("Res_Reference", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_RegularInterval() As String
            Get
                Return ResourceManager.GetString("Res_RegularInterval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Report() As String
            Get
                Return ResourceManager.GetString("Res_Report", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReportEx() As String
            Get
                Return ResourceManager.GetString("Res_ReportEx", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SameName() As String
            Get
                Return ResourceManager.GetString("Res_SameName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
