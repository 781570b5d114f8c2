Namespace My.Resources
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_FormReportTemplete
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode()")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_FormReportTemplete", GetType(Res_FormReportTemplete).Assembly)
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
        
        Public Shared ReadOnly Property Res_Attemtion1() As String
            Get
                Return ResourceManager.GetString("Res_Attemtion1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileName() As String
            Get
                Return ResourceManager.GetString("Res_FileName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileNameSetting() As String
            Get
                Return ResourceManager.GetString("Res_FileNameSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FormatNameSetting() As String
            Get
                Return ResourceManager.GetString("Res_FormatNameSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Interval() As String
            Get
                Return ResourceManager.GetString("Res_Interval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeDailyReport() As String
            Get
                Return ResourceManager.GetString("Res_MakeDailyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeFormat() As String
            Get
                Return ResourceManager.GetString("Res_MakeFormat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeMonthlyReport() As String
            Get
                Return ResourceManager.GetString("Res_MakeMonthlyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MakeReportFormat() As String
            Get
                Return ResourceManager.GetString("Res_MakeReportFormat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasItemSelect() As String
            Get
                Return ResourceManager.GetString("Res_MeasItemSelect", resourceCulture)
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
        
        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ReportFormatSetting() As String
            Get
                Return ResourceManager.GetString("Res_ReportFormatSetting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Settings() As String
            Get
                Return ResourceManager.GetString("Res_Settings", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Template() As String
            Get
                Return ResourceManager.GetString("Res_Template", resourceCulture)
            End Get
        End Property
    End Class
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_ClassDataTable
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode()")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_ClassDataTable", GetType(Res_ClassDataTable).Assembly)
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
        
        Public Shared ReadOnly Property Res_ColumnHeaders1() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeaders10() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders10", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeaders11() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders11", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ColumnHeaders2() As String
            Get
                Return ResourceManager.GetString("Res_ColumnHeaders2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DateHeader() As String
            Get
                Return ResourceManager.GetString("Res_DateHeader", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Err_CreateExcelObj() As String
            Get
                Return ResourceManager.GetString("Res_Err_CreateExcelObj", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Err_DelTempFile() As String
            Get
                Return ResourceManager.GetString("Res_Err_DelTempFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Err_MakeTempFile() As String
            Get
                Return ResourceManager.GetString("Res_Err_MakeTempFile", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
