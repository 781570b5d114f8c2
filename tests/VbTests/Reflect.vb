Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Reaches the viewer's non-public members, as the viewer tests drive the program's own forms.</summary>
Friend Module Reflect

    Function Member(ByVal Target As Object, ByVal Name As String) As MemberInfo
        Dim t As Type = If(TypeOf Target Is Type, CType(Target, Type), Target.GetType())
        Return t.GetMember(Name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)(0)
    End Function
    Function Run(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return CType(Member(Target, Name), MethodInfo).Invoke(If(TypeOf Target Is Type, Nothing, Target), Args)
    End Function
    Function Value(ByVal Target As Object, ByVal Name As String) As Object
        Dim m As MemberInfo = Member(Target, Name)
        If TypeOf m Is PropertyInfo Then Return CType(m, PropertyInfo).GetValue(Target)
        Return CType(m, FieldInfo).GetValue(Target)
    End Function

    ''' <summary>
    ''' The viewer's MDI main window (SSV mode) as SysMain.Main shows it: home, data and setting
    ''' paths in Folder, the saved settings, then the window.
    ''' </summary>
    Function ShowViewerMain(ByVal Folder As String) As Form
        Brilavel.SmartSite.Lib.ModuleSystem.SetHomePath(Folder)
        Brilavel.SmartSite.Lib.ModuleSystem.SetDataPath(Folder)
        Brilavel.SmartSite.Lib.ModuleSystem.SetSettingPath(Path.Combine(Folder, "ViewerSettings"))
        Run(GetType(Brilavel.SmartSiteViewer.SysMain), "InitSSVSetting")
        Dim Main As Form = CType(Activator.CreateInstance(GetType(Brilavel.SmartSiteViewer.SysMain).Assembly.GetType("Brilavel.SmartSiteViewer.FormMain"), True), Form)
        Main.IsMdiContainer = True
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

End Module
