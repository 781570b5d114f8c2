' A user control holding one button, captioned with the localized print text after the designer
' and font setup.
Imports Brilavel.SmartSite.Lib

Public Class ControlPrintButton

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        Me.InitializeComponent()

        ModuleFormTool.DefaultFontSetting(Me)

        '初期化を InitializeComponent() 呼び出しの後で追加します。
        InitResources()

    End Sub

    Private Sub InitResources()

        Me.Button1.Text = My.Resources.Res_Common.Res_Print

    End Sub


End Class
