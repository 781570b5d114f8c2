' A user control that exposes its inner button's Text and Checked as its own. It re-raises that
' button's CheckedChanged, so callers only deal with the wrapper.
Imports Brilavel.SmartSite.Lib

Public Class ControlPushButton

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        Me.InitializeComponent()

        ModuleFormTool.DefaultFontSetting(Me)

    End Sub

    Public Overrides Property Text() As String
        Get
            Return Button1.Text
        End Get
        Set(ByVal value As String)
            Button1.Text = value
        End Set
    End Property
    Public Property Checked() As Boolean
        Get
            Return Button1.Checked
        End Get
        Set(ByVal value As Boolean)
            Button1.Checked = value
        End Set
    End Property

    Public Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    Private Sub Button1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.CheckedChanged
        ' The sender is replaced with this control, so handlers see the wrapper rather than the
        ' inner button.
        RaiseEvent CheckedChanged(Me, e)
    End Sub
End Class
