' Wraps one button as a user control, exposes its caption through Text and re-raises its click as
' the argument-less ClickButton event.
Imports Brilavel.SmartSite.Lib

Public Class ControlButton

    Public Sub New()
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        InitResources()
    End Sub

    Private Sub InitResources()
        ' This runs after InitializeComponent, so it replaces the designer's caption.
        Button1.Text = My.Resources.Res_Common.Res_MaintenanceView
    End Sub

    Public Overrides Property Text() As String
        Get
            Return Me.Button1.Text
        End Get
        Set(ByVal value As String)
            Me.Button1.Text = value
        End Set
    End Property

    Public Event ClickButton()

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        RaiseEvent ClickButton()
    End Sub
End Class
