Imports Brilavel.SmartSite.Lib

''' <summary>
''' Help > version: the product name, SysMain.VersionNumberString and the copyright of the
''' running mode, beside the main window's icon.
''' </summary>
Friend Class FormAbout

    Public Sub New()
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)

        Me.Text = My.Resources.Res_FormMain.Res_MenuHelp_VersionInfo
        If Module9768Option.IsAppForLR5000() Then
            PictureIcon.Image = My.Resources.ResourceDataMini.LR5000Viewer.ToBitmap()
            LabelCopyright.Text = My.Resources.ResourceDataMini.Res_CopyRightLR5000
        Else
            If Application.OpenForms.Count > 0 Then PictureIcon.Image = Application.OpenForms(0).Icon.ToBitmap()
            LabelCopyright.Text = My.Application.Info.Copyright
        End If
        LabelProduct.Text = Application.ProductName
        LabelVersion.Text = "Version " & SysMain.VersionNumberString
    End Sub

End Class
