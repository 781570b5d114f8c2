Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Res_FormAlarm
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSiteViewer.Res_FormAlarm", GetType(Res_FormAlarm).Assembly)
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
        
        Public Shared ReadOnly Property Res_AddedInfo() As String
            Get
                Return ResourceManager.GetString("Res_AddedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AlarmClear() As String
            Get
                Return ResourceManager.GetString("Res_AlarmClear", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AlarmCode() As String
            Get
                Return ResourceManager.GetString("Res_AlarmCode", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_AlarmGeneration() As String
            Get
                Return ResourceManager.GetString("Res_AlarmGeneration", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Date() As String
            Get
                Return ResourceManager.GetString("Res_Date", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DispAlarmMark() As String
            Get
                Return ResourceManager.GetString("Res_DispAlarmMark", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_DispWaveData() As String
            Get
                Return ResourceManager.GetString("Res_DispWaveData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_FileName() As String
            Get
                Return ResourceManager.GetString("Res_FileName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_Kind() As String
            Get
                Return ResourceManager.GetString("Res_Kind", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MeasValue() As String
            Get
                Return ResourceManager.GetString("Res_MeasValue", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_MemberID() As String
            Get
                Return ResourceManager.GetString("Res_MemberID", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_PowerFailure() As String
            Get
                Return ResourceManager.GetString("Res_PowerFailure", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Res_WaveTrigger() As String
            Get
                Return ResourceManager.GetString("Res_WaveTrigger", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
