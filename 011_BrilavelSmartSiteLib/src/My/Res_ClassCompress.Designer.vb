Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class Res_ClassCompress

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Brilavel.SmartSite.Lib.Res_ClassCompress", GetType(Res_ClassCompress).Assembly)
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

        Public Shared ReadOnly Property Res_Message1() As String
            Get
                Return ResourceManager.GetString("Res_Message1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages1() As String
            Get
                Return ResourceManager.GetString("Res_Messages1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages10() As String
            Get
                Return ResourceManager.GetString("Res_Messages10", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages11() As String
            Get
                Return ResourceManager.GetString("Res_Messages11", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages12() As String
            Get
                Return ResourceManager.GetString("Res_Messages12", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages13() As String
            Get
                Return ResourceManager.GetString("Res_Messages13", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages14() As String
            Get
                Return ResourceManager.GetString("Res_Messages14", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages15() As String
            Get
                Return ResourceManager.GetString("Res_Messages15", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages16() As String
            Get
                Return ResourceManager.GetString("Res_Messages16", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages17() As String
            Get
                Return ResourceManager.GetString("Res_Messages17", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages18() As String
            Get
                Return ResourceManager.GetString("Res_Messages18", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages19() As String
            Get
                Return ResourceManager.GetString("Res_Messages19", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages2() As String
            Get
                Return ResourceManager.GetString("Res_Messages2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages20() As String
            Get
                Return ResourceManager.GetString("Res_Messages20", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages21() As String
            Get
                Return ResourceManager.GetString("Res_Messages21", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages22() As String
            Get
                Return ResourceManager.GetString("Res_Messages22", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages23() As String
            Get
                Return ResourceManager.GetString("Res_Messages23", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages24() As String
            Get
                Return ResourceManager.GetString("Res_Messages24", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages25() As String
            Get
                Return ResourceManager.GetString("Res_Messages25", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages26() As String
            Get
                Return ResourceManager.GetString("Res_Messages26", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages27() As String
            Get
                Return ResourceManager.GetString("Res_Messages27", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages28() As String
            Get
                Return ResourceManager.GetString("Res_Messages28", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages29() As String
            Get
                Return ResourceManager.GetString("Res_Messages29", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages3() As String
            Get
                Return ResourceManager.GetString("Res_Messages3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages30() As String
            Get
                Return ResourceManager.GetString("Res_Messages30", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages31() As String
            Get
                Return ResourceManager.GetString("Res_Messages31", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages32() As String
            Get
                Return ResourceManager.GetString("Res_Messages32", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages33() As String
            Get
                Return ResourceManager.GetString("Res_Messages33", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages34() As String
            Get
                Return ResourceManager.GetString("Res_Messages34", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages35() As String
            Get
                Return ResourceManager.GetString("Res_Messages35", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages36() As String
            Get
                Return ResourceManager.GetString("Res_Messages36", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages37() As String
            Get
                Return ResourceManager.GetString("Res_Messages37", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages38() As String
            Get
                Return ResourceManager.GetString("Res_Messages38", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages39() As String
            Get
                Return ResourceManager.GetString("Res_Messages39", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages4() As String
            Get
                Return ResourceManager.GetString("Res_Messages4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages40() As String
            Get
                Return ResourceManager.GetString("Res_Messages40", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages41() As String
            Get
                Return ResourceManager.GetString("Res_Messages41", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages42() As String
            Get
                Return ResourceManager.GetString("Res_Messages42", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages43() As String
            Get
                Return ResourceManager.GetString("Res_Messages43", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages44() As String
            Get
                Return ResourceManager.GetString("Res_Messages44", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages45() As String
            Get
                Return ResourceManager.GetString("Res_Messages45", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages46() As String
            Get
                Return ResourceManager.GetString("Res_Messages46", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages47() As String
            Get
                Return ResourceManager.GetString("Res_Messages47", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages48() As String
            Get
                Return ResourceManager.GetString("Res_Messages48", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages49() As String
            Get
                Return ResourceManager.GetString("Res_Messages49", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages5() As String
            Get
                Return ResourceManager.GetString("Res_Messages5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages50() As String
            Get
                Return ResourceManager.GetString("Res_Messages50", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages51() As String
            Get
                Return ResourceManager.GetString("Res_Messages51", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages52() As String
            Get
                Return ResourceManager.GetString("Res_Messages52", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages53() As String
            Get
                Return ResourceManager.GetString("Res_Messages53", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages54() As String
            Get
                Return ResourceManager.GetString("Res_Messages54", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages55() As String
            Get
                Return ResourceManager.GetString("Res_Messages55", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages56() As String
            Get
                Return ResourceManager.GetString("Res_Messages56", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages57() As String
            Get
                Return ResourceManager.GetString("Res_Messages57", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages58() As String
            Get
                Return ResourceManager.GetString("Res_Messages58", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages59() As String
            Get
                Return ResourceManager.GetString("Res_Messages59", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages6() As String
            Get
                Return ResourceManager.GetString("Res_Messages6", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages60() As String
            Get
                Return ResourceManager.GetString("Res_Messages60", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages61() As String
            Get
                Return ResourceManager.GetString("Res_Messages61", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages62() As String
            Get
                Return ResourceManager.GetString("Res_Messages62", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages63() As String
            Get
                Return ResourceManager.GetString("Res_Messages63", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages64() As String
            Get
                Return ResourceManager.GetString("Res_Messages64", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages65() As String
            Get
                Return ResourceManager.GetString("Res_Messages65", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages66() As String
            Get
                Return ResourceManager.GetString("Res_Messages66", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages67() As String
            Get
                Return ResourceManager.GetString("Res_Messages67", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages68() As String
            Get
                Return ResourceManager.GetString("Res_Messages68", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages69() As String
            Get
                Return ResourceManager.GetString("Res_Messages69", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages7() As String
            Get
                Return ResourceManager.GetString("Res_Messages7", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages70() As String
            Get
                Return ResourceManager.GetString("Res_Messages70", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages71() As String
            Get
                Return ResourceManager.GetString("Res_Messages71", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages72() As String
            Get
                Return ResourceManager.GetString("Res_Messages72", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages73() As String
            Get
                Return ResourceManager.GetString("Res_Messages73", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages74() As String
            Get
                Return ResourceManager.GetString("Res_Messages74", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages75() As String
            Get
                Return ResourceManager.GetString("Res_Messages75", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages76() As String
            Get
                Return ResourceManager.GetString("Res_Messages76", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages77() As String
            Get
                Return ResourceManager.GetString("Res_Messages77", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages78() As String
            Get
                Return ResourceManager.GetString("Res_Messages78", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages79() As String
            Get
                Return ResourceManager.GetString("Res_Messages79", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages8() As String
            Get
                Return ResourceManager.GetString("Res_Messages8", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages80() As String
            Get
                Return ResourceManager.GetString("Res_Messages80", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Messages9() As String
            Get
                Return ResourceManager.GetString("Res_Messages9", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Res_Version() As String
            Get
                Return ResourceManager.GetString("Res_Version", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
