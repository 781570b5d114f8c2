Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_DialogViewSetting
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_DialogViewSetting", GetType(Res_DialogViewSetting).Assembly)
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
        
        Public Shared ReadOnly Property Res_DeletedView() As String
            Get
                Return ResourceManager.GetString("Res_DeletedView", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DeleteView() As String
            Get
                Return ResourceManager.GetString("Res_DeleteView", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MsgDelete() As String
            Get
                Return ResourceManager.GetString("Res_MsgDelete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MsgOverwrite() As String
            Get
                Return ResourceManager.GetString("Res_MsgOverwrite", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MsgSameFileExist() As String
            Get
                Return ResourceManager.GetString("Res_MsgSameFileExist", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_OverWrite() As String
            Get
                Return ResourceManager.GetString("Res_OverWrite", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Save() As String
            Get
                Return ResourceManager.GetString("Res_Save", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveToNewView() As String
            Get
                Return ResourceManager.GetString("Res_SaveToNewView", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_SaveView() As String
            Get
                Return ResourceManager.GetString("Res_SaveView", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewManagement() As String
            Get
                Return ResourceManager.GetString("Res_ViewManagement", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewName() As String
            Get
                Return ResourceManager.GetString("Res_ViewName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewStringError1() As String
            Get
                Return ResourceManager.GetString("Res_ViewStringError1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewStringError2() As String
            Get
                Return ResourceManager.GetString("Res_ViewStringError2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewStringError3() As String
            Get
                Return ResourceManager.GetString("Res_ViewStringError3", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewStringError4() As String
            Get
                Return ResourceManager.GetString("Res_ViewStringError4", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
