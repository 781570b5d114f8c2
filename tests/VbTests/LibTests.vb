Imports Brilavel.SmartSite.Lib

Public Class LibTests

    <Fact>
    Public Sub ExponentPrefixesComeFromTheTableAndItsResource()
        Assert.Equal("k", ModuleValue.ToExpString(3))
        Assert.Equal("Res_Micro", ModuleValue.ToExpString(-6))
        Assert.Equal("?", ModuleValue.ToExpString(7))
    End Sub

    <Fact>
    Public Sub FormatValueScalesByTheExponentAndRoundsAwayFromZero()
        Assert.Equal(12.35F, ModuleValue.FormatValue(12345, 3, 2))
        Assert.Equal(-12.3F, ModuleValue.FormatValue(-12345, 3, 1))
        Assert.Equal("3.14", ModuleValue.StringDgtNumFormat(3.14159F, 2))
    End Sub

    <Fact>
    Public Sub IniFileKeepsValuesPerSectionAndFallsBackToTheDefault()
        Dim ini As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".ini")
        ModuleSystem.WriteIniFile(ini, "View", "Span", "7")
        ModuleSystem.WriteIniFile(ini, "View", "Name", "first")
        ModuleSystem.WriteIniFile(ini, "Other", "Span", "1")
        ModuleSystem.WriteIniFile(ini, "View", "Name", "second")
        Assert.Equal("7", ModuleSystem.ReadIniFile(ini, "View", "Span", "x"))
        Assert.Equal("second", ModuleSystem.ReadIniFile(ini, "View", "Name", "x"))
        Assert.Equal("1", ModuleSystem.ReadIniFile(ini, "Other", "Span", "x"))
        Assert.Equal("x", ModuleSystem.ReadIniFile(ini, "View", "Missing", "x"))
        IO.File.Delete(ini)
    End Sub

End Class
