' Builds the list of time spans a user can pick in a combo box. A fixed array pairs each EnumSpan
' value with its display text. GetSpanTable copies that array into a two-column DataTable and
' leaves out one entry depending on Module9768Option.IsAppForLR5000. SetSpanComboBoxItem binds the
' table to a ComboBox. Row order follows the array, not the enum values, so ThisMonth (9) is
' listed before All (8).
Option Explicit On
Option Strict On

Public Module ModuleSpan
    Public Enum EnumSpan
        Day1  = 0
        Day2  = 1
        Day3  = 2
        Day4  = 3
        Day5  = 4
        Day6  = 5
        OneWeek  = 6
        OneMonth  = 7
        All  = 8
        ThisMonth  = 9
    End Enum

    ''' <summary>
    ''' Holds one span value together with the text shown for it in the combo box.
    ''' </summary>
    Private Class ClassEntryData
        Public Span As EnumSpan
        Public Str As String

        Public Sub New( _
          ByVal aSpan As EnumSpan, _
          ByVal aStr As String _
        )
            Me.Span = aSpan
            Me.Str = aStr
        End Sub

    End Class

    ''' <summary>
    ''' Day, week and month texts are a count digit followed by a localized unit; for example, Day3
    ''' shows "3" followed by Res_Days2. ThisMonth and All use a whole resource string instead. Each
    ''' EnumSpan member appears exactly once.
    ''' </summary>
    Private EntryData() As ClassEntryData = _
    { _
      New ClassEntryData(EnumSpan.Day1 , "1" & My.Resources.Res_Common.Res_Day1) , _
      New ClassEntryData(EnumSpan.Day2 , "2" & My.Resources.Res_Common.Res_Days2) , _
      New ClassEntryData(EnumSpan.Day3 , "3" & My.Resources.Res_Common.Res_Days2) , _
      New ClassEntryData(EnumSpan.Day4 , "4" & My.Resources.Res_Common.Res_Days2) , _
      New ClassEntryData(EnumSpan.Day5 , "5" & My.Resources.Res_Common.Res_Days2) , _
      New ClassEntryData(EnumSpan.Day6 , "6" & My.Resources.Res_Common.Res_Days2) , _
      New ClassEntryData(EnumSpan.OneWeek , "1" & My.Resources.Res_Common.Res_Week) , _
      New ClassEntryData(EnumSpan.OneMonth , "1" & My.Resources.Res_Common.Res_Month1) , _
      New ClassEntryData(EnumSpan.ThisMonth, My.Resources.Res_FormMain.Res_ThisMonth), _
      New ClassEntryData(EnumSpan.All, My.Resources.Res_FormMain.Res_AllData) _
    }

    Friend Function GetSpanTable() As DataTable
        Dim table As DataTable = New DataTable
        table.Columns.Add("DisplayString", GetType(String))
        table.Columns.Add("Value", GetType(ModuleSpan.EnumSpan))

        Dim l As Integer = 0
        Dim u As Integer = EntryData.GetUpperBound(0)
        For i As Integer = l To u
            ' Only one of ThisMonth and All is kept. When IsAppForLR5000 returns true, All stays
            ' and ThisMonth is dropped; otherwise ThisMonth stays and All is dropped. In both
            ' cases the table gets nine of the ten entries.
            If EntryData(i).Span = EnumSpan.ThisMonth AndAlso Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000() Then
            ElseIf EntryData(i).Span = EnumSpan.All AndAlso Not Brilavel.SmartSite.Lib.Module9768Option.IsAppForLR5000() Then
            Else
                table.Rows.Add(EntryData(i).Str, EntryData(i).Span)
            End If

        Next

        Return table
    End Function

    Friend Sub SetSpanComboBoxItem(c As ComboBox)
        Dim table As DataTable = GetSpanTable()
        ' Because ValueMember names the "Value" column, the combo box's SelectedValue returns the
        ' EnumSpan stored there, while the "DisplayString" column supplies the visible text.
        c.DisplayMember = table.Columns(0).ColumnName
        c.ValueMember = table.Columns(1).ColumnName
        c.DataSource = table
    End Sub

End Module
