Imports System.IO
Imports System.Windows.Forms
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Table

<Collection("WinForms")>
Public Class TableTests

    ''' <summary>The table of a record (all rows, as the viewer opens it) exported to CSV writes one row per recorded time.</summary>
    <Fact>
    Public Sub CsvExportWritesTheRecordRows()
        Dim dir As String = Hrp2Record.NewFolder()
        Dim rec As String = Hrp2Record.Write(dir)
        Dim reader As IDataReader = ModuleDataReader.CreateDataReader(rec)
        reader.CreateMember()
        Dim members As List(Of ClassRecMember) = reader.GetAllMember
        Dim data As New List(Of ClassMeasCHData)
        For i As Integer = 0 To members.Count - 1
            data.Add(members(i).CreateMeasData(i))
        Next
        reader.ReadData(members, #1/1/2024#, #1/1/2024#)
        Dim graph As New ClassGraphData(data, New List(Of ClassAlarmData), True, reader.OldestDate, reader.NewestDate, _
                                        #1/1/2024#, #1/2/2024#, Nothing, False, ClassGraphData.EnumCompareMethod.day, Nothing, False, Nothing)

        Dim csv As String = Path.Combine(dir, "table.csv")
        Using form As New Form, table As New ClassDataTable2300(graph)
            form.Controls.Add(table)
            table.UpdateData(graph.SourceStartDate, graph.DestinationStartDate)
            table.SaveCsvOrExcel2300(csv, False, False, Date.MinValue, Date.MaxValue)
        End Using

        ' 10 header rows, then date, time and the two values of each recorded time.
        Dim rows As String() = File.ReadAllLines(csv).Skip(10).ToArray()
        Assert.Equal(24, rows.Length)
        Assert.EndsWith(",00:00:00,100,0", rows(0))
        Assert.EndsWith(",05:00:00,105,2.5", rows(5))
    End Sub

    ''' <summary>
    ''' A grid saved to CSV: the row header is its row's first field, a value holding a comma stays one
    ''' field, and a row header with no value makes the save throw instead of leaving a cut-off file.
    ''' </summary>
    <Fact>
    Public Sub GridCsvKeepsEachValueInItsColumn()
        Dim csv As String = Path.Combine(Hrp2Record.NewFolder(), "grid.csv")
        Using grid As New DataGridView With {.AllowUserToAddRows = False}
            grid.Columns.Add("A", "A")
            grid.Columns.Add("B", "B")
            grid.Rows.Add("1,5", "x")
            grid.Rows(0).HeaderCell.Value = "R1"
            ClassDataTable.SaveCsvFile(grid, csv)
            Assert.Equal({",A,B", "R1,""1,5"",x"}, File.ReadAllLines(csv))

            grid.Rows.Add("2", "y")
            Assert.Throws(Of NullReferenceException)(Sub() ClassDataTable.SaveCsvFile(grid, csv))
        End Using
    End Sub

End Class
