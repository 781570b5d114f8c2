Imports System.Configuration.Install
Imports System.Windows.Forms
Imports SetupDriver

<Collection("WinForms")>
Public Class SetupDriverTests

    ' Runs the installer step as its host does, with the parameters in its Context. While Form1
    ' shows modally, a timer notes what it shows and clicks OK; Nothing means no form showed.
    Private Shared Function InstallAndClickOk(ByVal stepNo As String, ByVal os As String) As String
        Dim installer As New InstallDriver()
        installer.Context = New InstallContext()
        installer.Context.Parameters("step") = stepNo
        installer.Context.Parameters("dir") = IO.Path.GetTempPath()
        If os IsNot Nothing Then installer.Context.Parameters("os") = os
        Dim seen As String = Nothing
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                Dim form As Form = Application.OpenForms("Form1")
                If form Is Nothing Then Return
                If seen IsNot Nothing Then
                    ' OK left it open: end the dialog so that the test fails instead of hanging
                    seen = "Form1 still open after OK"
                    form.DialogResult = DialogResult.Cancel
                    Return
                End If
                seen = String.Join("|", form.Text, form.Width, form.Height, form.Controls("PictureBox2").Visible,
                                   form.Controls("Label2").Visible, form.Controls("Label1").Text.Split(ControlChars.Cr)(0))
                CType(form.Controls("Button1"), Button).PerformClick()
            End Sub
        timer.Start()
        Try
            installer.Install(New Hashtable())
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    <Fact>
    Public Sub InstallShowsForm1InTheLaterWindowsLayoutAndOkEndsIt()
        Assert.Equal("LR5000 应用程序安装|857|476|True|False|正在安装设备驱动程序。", InstallAndClickOk("2", "64bit"))
        Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Name = "Form1"))
    End Sub

    <Fact>
    Public Sub InstallWithoutOsFailsBeforeForm1Shows()
        Assert.Throws(Of NullReferenceException)(Sub() InstallAndClickOk("1", Nothing))
        Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Name = "Form1"))
    End Sub

End Class
