Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_DialogViewSelect
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_DialogViewSelect", GetType(Res_DialogViewSelect).Assembly)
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
        
        Public Shared ReadOnly Property Res_1Day() As String
            Get
                Return ResourceManager.GetString("Res_1Day", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_1Month() As String
            Get
                Return ResourceManager.GetString("Res_1Month", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_1Week() As String
            Get
                Return ResourceManager.GetString("Res_1Week", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AllData() As String
            Get
                Return ResourceManager.GetString("Res_AllData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Cancel() As String
            Get
                Return ResourceManager.GetString("Res_Cancel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Comment() As String
            Get
                Return ResourceManager.GetString("Res_Comment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DisplayRange() As String
            Get
                Return ResourceManager.GetString("Res_DisplayRange", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Open() As String
            Get
                Return ResourceManager.GetString("Res_Open", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ToItemListScreen() As String
            Get
                Return ResourceManager.GetString("Res_ToItemListScreen", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_View() As String
            Get
                Return ResourceManager.GetString("Res_View", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_ViewScreen() As String
            Get
                Return ResourceManager.GetString("Res_ViewScreen", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
