Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Form2354ReadCF_Res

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SmartSiteUtility.Form2354ReadCF_Res", GetType(Form2354ReadCF_Res).Assembly)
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

        Public Shared ReadOnly Property Res_2343Info1() As String
            Get
                Return ResourceManager.GetString("Res_2343Info1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_2343Info2() As String
            Get
                Return ResourceManager.GetString("Res_2343Info2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_2343Info3() As String
            Get
                Return ResourceManager.GetString("Res_2343Info3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_2343Info4() As String
            Get
                Return ResourceManager.GetString("Res_2343Info4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AutoView() As String
            Get
                Return ResourceManager.GetString("Res_AutoView", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Conv() As String
            Get
                Return ResourceManager.GetString("Res_Conv", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_End() As String
            Get
                Return ResourceManager.GetString("Res_End", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FileExist1() As String
            Get
                Return ResourceManager.GetString("Res_FileExist1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FileExistError() As String
            Get
                Return ResourceManager.GetString("Res_FileExistError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Filter() As String
            Get
                Return ResourceManager.GetString("Res_Filter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Folder() As String
            Get
                Return ResourceManager.GetString("Res_Folder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Head1() As String
            Get
                Return ResourceManager.GetString("Res_Head1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Info1() As String
            Get
                Return ResourceManager.GetString("Res_Info1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_JobCompleted() As String
            Get
                Return ResourceManager.GetString("Res_JobCompleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_JobCompletedError() As String
            Get
                Return ResourceManager.GetString("Res_JobCompletedError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ModuleList1() As String
            Get
                Return ResourceManager.GetString("Res_ModuleList1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ModuleList2() As String
            Get
                Return ResourceManager.GetString("Res_ModuleList2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ModuleList3() As String
            Get
                Return ResourceManager.GetString("Res_ModuleList3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OpenHrpFileError1() As String
            Get
                Return ResourceManager.GetString("Res_OpenHrpFileError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_OpenHrpFileError2() As String
            Get
                Return ResourceManager.GetString("Res_OpenHrpFileError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Option() As String
            Get
                Return ResourceManager.GetString("Res_Option", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Parenthesis2() As String
            Get
                Return ResourceManager.GetString("Res_Parenthesis2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Range() As String
            Get
                Return ResourceManager.GetString("Res_Range", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Read() As String
            Get
                Return ResourceManager.GetString("Res_Read", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Read1() As String
            Get
                Return ResourceManager.GetString("Res_Read1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Read2() As String
            Get
                Return ResourceManager.GetString("Res_Read2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Read3() As String
            Get
                Return ResourceManager.GetString("Res_Read3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadDataRange() As String
            Get
                Return ResourceManager.GetString("Res_ReadDataRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadDataRangeError1() As String
            Get
                Return ResourceManager.GetString("Res_ReadDataRangeError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadDataRangeError2() As String
            Get
                Return ResourceManager.GetString("Res_ReadDataRangeError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadFolderNotice1() As String
            Get
                Return ResourceManager.GetString("Res_ReadFolderNotice1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadFolderNotice2() As String
            Get
                Return ResourceManager.GetString("Res_ReadFolderNotice2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadRange() As String
            Get
                Return ResourceManager.GetString("Res_ReadRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_ReadSet() As String
            Get
                Return ResourceManager.GetString("Res_ReadSet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RefRead() As String
            Get
                Return ResourceManager.GetString("Res_RefRead", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RefSaveError() As String
            Get
                Return ResourceManager.GetString("Res_RefSaveError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_RefSaveTitle() As String
            Get
                Return ResourceManager.GetString("Res_RefSaveTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Save() As String
            Get
                Return ResourceManager.GetString("Res_Save", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SaveSet() As String
            Get
                Return ResourceManager.GetString("Res_SaveSet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Start() As String
            Get
                Return ResourceManager.GetString("Res_Start", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_StartError1() As String
            Get
                Return ResourceManager.GetString("Res_StartError1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_StartError2() As String
            Get
                Return ResourceManager.GetString("Res_StartError2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_StartError3() As String
            Get
                Return ResourceManager.GetString("Res_StartError3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Tilde() As String
            Get
                Return ResourceManager.GetString("Res_Tilde", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Viewer() As String
            Get
                Return ResourceManager.GetString("Res_Viewer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_WaitMsg() As String
            Get
                Return ResourceManager.GetString("Res_WaitMsg", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
