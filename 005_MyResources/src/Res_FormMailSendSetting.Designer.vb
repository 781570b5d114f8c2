Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_FormMailSendSetting

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.CommonResource.Res_FormMailSendSetting", GetType(Res_FormMailSendSetting).Assembly)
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

        Public Shared ReadOnly Property Res_AddSubject() As String
            Get
                Return ResourceManager.GetString("Res_AddSubject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_AuthSMTP() As String
            Get
                Return ResourceManager.GetString("Res_AuthSMTP", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_FileAttach() As String
            Get
                Return ResourceManager.GetString("Res_FileAttach", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MailBody() As String
            Get
                Return ResourceManager.GetString("Res_MailBody", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MailSendSetting() As String
            Get
                Return ResourceManager.GetString("Res_MailSendSetting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MailSendTest() As String
            Get
                Return ResourceManager.GetString("Res_MailSendTest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MailServer() As String
            Get
                Return ResourceManager.GetString("Res_MailServer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_MailServerName() As String
            Get
                Return ResourceManager.GetString("Res_MailServerName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message10() As String
            Get
                Return ResourceManager.GetString("Res_Message10", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message11() As String
            Get
                Return ResourceManager.GetString("Res_Message11", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message12() As String
            Get
                Return ResourceManager.GetString("Res_Message12", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message13() As String
            Get
                Return ResourceManager.GetString("Res_Message13", resourceCulture)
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

        Public Shared ReadOnly Property Res_Message7() As String
            Get
                Return ResourceManager.GetString("Res_Message7", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message8() As String
            Get
                Return ResourceManager.GetString("Res_Message8", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Message9() As String
            Get
                Return ResourceManager.GetString("Res_Message9", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Note() As String
            Get
                Return ResourceManager.GetString("Res_Note", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Password() As String
            Get
                Return ResourceManager.GetString("Res_Password", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_PortNo() As String
            Get
                Return ResourceManager.GetString("Res_PortNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendAddress() As String
            Get
                Return ResourceManager.GetString("Res_SendAddress", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_SendFile() As String
            Get
                Return ResourceManager.GetString("Res_SendFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Subject() As String
            Get
                Return ResourceManager.GetString("Res_Subject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_TestMail() As String
            Get
                Return ResourceManager.GetString("Res_TestMail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_UserName() As String
            Get
                Return ResourceManager.GetString("Res_UserName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
