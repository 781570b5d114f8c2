Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Lib

Public Class LibTests

    <Fact>
    Public Sub ExponentPrefixesComeFromTheTableAndItsResource()
        ' Exponent 3 maps to "k", −6 to the text "Res_Micro", and an exponent without a table
        ' entry such as 7 gives "?".
        Assert.Equal("k", ModuleValue.ToExpString(3))
        Assert.Equal("Res_Micro", ModuleValue.ToExpString(-6))
        Assert.Equal("?", ModuleValue.ToExpString(7))
    End Sub

    <Fact>
    Public Sub FormatValueScalesByTheExponentAndRoundsAwayFromZero()
        ' 12345 at exponent 3 is 12.345; two digits round it away from zero to 12.35, and −12.345
        ' at one digit gives −12.3.
        Assert.Equal(12.35F, ModuleValue.FormatValue(12345, 3, 2))
        Assert.Equal(-12.3F, ModuleValue.FormatValue(-12345, 3, 1))
        Assert.Equal("3.14", ModuleValue.StringDgtNumFormat(3.14159F, 2))
    End Sub

    <Fact>
    Public Sub IniFileKeepsValuesPerSectionAndFallsBackToTheDefault()
        ' A new file name per run keeps earlier runs' values from leaking in.
        Dim ini As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".ini")
        ModuleSystem.WriteIniFile(ini, "View", "Span", "7")
        ModuleSystem.WriteIniFile(ini, "View", "Name", "first")
        ModuleSystem.WriteIniFile(ini, "Other", "Span", "1")
        ' Rewriting Name must replace "first", while Span in "View" and in "Other" stay separate.
        ModuleSystem.WriteIniFile(ini, "View", "Name", "second")
        Assert.Equal("7", ModuleSystem.ReadIniFile(ini, "View", "Span", "x"))
        Assert.Equal("second", ModuleSystem.ReadIniFile(ini, "View", "Name", "x"))
        Assert.Equal("1", ModuleSystem.ReadIniFile(ini, "Other", "Span", "x"))
        Assert.Equal("x", ModuleSystem.ReadIniFile(ini, "View", "Missing", "x"))
        ' Deleted only when every assert passes; a failing run leaves the file in the temp folder.
        IO.File.Delete(ini)
    End Sub

    <Fact>
    Public Sub FormatValueRoundsToAtMostFiveDigits()
        ' Sixteen requested digits still yield five decimals, with 1.234567 rounding up to
        ' 1.23457.
        Assert.Equal(1.23457F, ModuleValue.FormatValue(1.234567F, 0, 16))
    End Sub

    <Fact>
    Public Sub FileNameCheckRefusesWhatAFileNameCannotHold()
        ' A slash is refused in a file name while a plain word is accepted, both with the second
        ' argument False.
        Assert.False(ModuleString.CheckFileNameString("a/b", False))
        Assert.True(ModuleString.CheckFileNameString("report", False))
    End Sub

End Class

<Collection("WinForms")>
Public Class DialogTests

    ''' <summary>A saved display list whose first member is gone from the record puts the others first, in the list's order.</summary>
    <Fact>
    Public Sub MemberListPlacesTheSavedMembersInOrderPastOneThatIsGone()
        ' All holds the members of a freshly written record in their record order.
        Dim all As List(Of ClassRecMember) = Hrp2Record.Members(Hrp2Record.Write(Hrp2Record.NewFolder()))
        ' A member built from Nothing and nines that is not in the record stands first in the
        ' saved list.
        Dim gone As New ClassRecMember(Nothing, Nothing, 9, 9, 9)
        Using f As New Brilavel.SmartSite.Dialog.FormBaseList(all, New List(Of ClassRecMember) From {gone, all(1), all(0)}, "")
            ' The grid is read through Value; each row's Tag holds the member it shows, compared
            ' by reference.
            Dim grid As DataGridView = CType(Value(f, "DataGridView1"), DataGridView)
            Assert.Same(all(1), grid.Rows(0).Tag)
            Assert.Same(all(0), grid.Rows(1).Tag)
        End Using
    End Sub

End Class
