Imports System.IO
Imports Brilavel.SmartSite.Data
Imports Brilavel.SmartSite.Report
Imports Brilavel.SmartSite.LibMail
Imports System.Windows.Forms
Imports NPOI.SS.UserModel

''' <summary>A hand-written .hrp2 record: one module "ModA" of two members, hourly rows 00:00 to 23:00 on 2024-01-01 (member 1 = 100 + hour, member 2 = hour / 2).</summary>
Friend Module Hrp2Record

    Friend Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "libs_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Friend Function Write(ByVal dir As String) As String
        Dim rec As String = Path.Combine(dir, "rec.hrp2")
        File.WriteAllText(rec, "BRILAVEL Record Project File2,1,1" & vbCrLf & "000000001,1,0,2,ModA,1,2024-01-01 00:00:00" & vbCrLf)
        Dim day As String = Path.Combine(dir, "rec", "Y2024_01")
        Directory.CreateDirectory(day)
        Dim start As Integer = CInt((#1/1/2024# - #1/1/2000#).TotalSeconds)
        Using bw As New BinaryWriter(File.Create(Path.Combine(day, "D01_000000001_001.bin")))
            bw.Write(100S) : bw.Write(24S)
            bw.Write(start) : bw.Write(start + 23 * 3600) : bw.Write(3600) : bw.Write(24)
            bw.Write(4S) : bw.Write(1S)
            For h As Integer = 0 To 23
                bw.Write(CSng(100 + h)) : bw.Write(CSng(h / 2))
            Next
        End Using
        Return rec
    End Function

    ''' <summary>Home and setting folders as the viewer sets them (HomePath\ViewerSettings), in a new folder.</summary>
    Friend Sub UseSettingFolder()
        Dim home As String = NewFolder() & "\"
        Brilavel.SmartSite.Lib.ModuleSystem.SetHomePath(home)
        Brilavel.SmartSite.Lib.ModuleSystem.SetSettingPath(home & "ViewerSettings")
    End Sub

    Friend Function Members(ByVal rec As String) As List(Of ClassRecMember)
        Dim reader As IDataReader = ModuleDataReader.CreateDataReader(rec)
        reader.CreateMember()
        Return reader.GetAllMember
    End Function

End Module

<Collection("WinForms")>
Public Class ReportTests

    ''' <summary>The record's daily format file, as the template dialog makes it at an hour's interval.</summary>
    Private Shared Function WriteDailyTemplate(ByVal dir As String, ByVal rec As String) As String
        Dim xlt As String = Path.Combine(dir, "daily.xlt")
        ClassMakeReport.MakeTemplete(Hrp2Record.Members(rec), xlt, 3600, Nothing)
        Return xlt
    End Function

    ''' <summary>A report entry that writes daily books, named R…, from the given template into dir.</summary>
    Private Shared Function DailySetting(ByVal dir As String, ByVal template As String) As ClassOneReportSetting
        Dim s As New ClassOneReportSetting With {.Enabled = True, .SaveFolder = dir, .FileNameHeader = "R"}
        s.Daily.Enabled = True
        s.Daily.FileName = template
        Return s
    End Function

    ''' <summary>Report format file, then a daily report from it: the book, and with CSV output the .csv, hold the record's values.</summary>
    <Fact>
    Public Sub DailyReportFromTheFormatFileHoldsTheRecordValues()
        Dim dir As String = Hrp2Record.NewFolder()
        Dim rec As String = Hrp2Record.Write(dir)
        Dim xlt As String = WriteDailyTemplate(dir, rec)

        Dim s As ClassOneReportSetting = DailySetting(dir, xlt)
        Dim rep As New ClassMakeReport(rec)
        rep.MakeReport(s, #1/1/2024#, #1/1/2024#, False, False, False)

        Assert.Equal(New String() {Path.Combine(dir, "RY2024M01.xls")}, rep.ReportFileList.ToArray())
        Dim sheet As ISheet = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(rep.ReportFileList(0)))).GetSheetAt(0)
        ' Row 5 is the template's <<T00:00-01:00>> row: the values at 01:00; row 9 those at 05:00.
        Assert.Equal("01:00:00", sheet.GetRow(5).GetCell(0).StringCellValue)
        Assert.Equal(101.0, sheet.GetRow(5).GetCell(1).NumericCellValue)
        Assert.Equal(2.5, sheet.GetRow(9).GetCell(2).NumericCellValue)

        s.CSVOut = True
        rep.MakeReport(s, #1/1/2024#, #1/1/2024#, False, False, False)
        Assert.Equal(New String() {Path.Combine(dir, "R20240101.csv")}, rep.ReportFileList.ToArray())
        Dim lines As String() = File.ReadAllLines(rep.ReportFileList(0))
        Assert.Equal("01:00:00,101,0.5", lines(5))
        Assert.Equal("05:00:00,105,2.5", lines(9))
        Assert.Equal(29, lines.Length)
    End Sub

    ''' <summary>Auto report: settings made in its dialog start it; the report is made at once and mailed to the local SMTP server, and the settings load again.</summary>
    <Fact>
    Public Sub AutoReportFromTheDialogIsMailedAndItsSettingsLoadAgain()
        Dim dir As String = Hrp2Record.NewFolder()
        Dim rec As String = Hrp2Record.Write(dir)
        Dim xlt As String = WriteDailyTemplate(dir, rec)
        Hrp2Record.UseSettingFolder()

        Using smtp As New SmtpTestServer(), owner As New Form
            Assert.NotEqual(IntPtr.Zero, owner.Handle)
            Dim report As New ClassReport(owner, rec)
            ' The mail settings as FormMailSendSetting gives them.
            Dim individual As New ClassMailSettingIndividual With {.MailSend = True, .MailSubject = "auto report"}
            individual.MailMsgToList.Add("site@example.com")
            Dim common As New ClassMailSettingCommon With {.SmtpServer = "127.0.0.1", .SmtpPortNo = smtp.Port, .MailMsgFrom = "logger@example.com"}
            Assert.True(New ClassMailManager().SaveSetting(report, common, individual))

            Dim Fill As EventHandler = Nothing
            Fill = Sub(sender, e)
                       Dim dlg As Form = Application.OpenForms.OfType(Of DialogReport)().FirstOrDefault()
                       If dlg Is Nothing Then Exit Sub
                       RemoveHandler Application.Idle, Fill
                       Dim Find = Function(name As String) dlg.Controls.Find(name, True)(0)
                       CType(Find("CheckExec"), CheckBox).Checked = True
                       Find("TextFolder").Text = dir
                       Find("TextHeader").Text = "A"
                       CType(Find("CheckD"), CheckBox).Checked = True
                       Find("TextD").Text = xlt
                       CType(Find("CheckCSV"), CheckBox).Checked = True
                       CType(Find("CheckMailSend"), CheckBox).Checked = True
                       CType(Find("ButtonOK"), Button).PerformClick()
                   End Sub
            AddHandler Application.Idle, Fill
            Dim done As Boolean = False
            AddHandler report.Completed, Sub(r) done = True
            report.ShowDialogAuto()
            Assert.True(report.IsRunning)
            Dim limit As Date = Now.AddSeconds(60)
            Do Until done OrElse Now > limit
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            report.Dispose()

            Dim mails As String() = smtp.Mails()
            Assert.Equal(1, mails.Length)
            Assert.Contains("auto report", mails(0))
            Assert.Contains("A20240101.csv", mails(0))

            Dim again As New ClassReport(owner, rec)
            Dim s As ClassReportSetting = again.SetRecFile(rec)
            again.Dispose()
            Assert.True(s.IsRunning)
            Assert.True(s.MailSend AndAlso s.CSVOut)
            Assert.Equal(xlt, s.ReportList(0).Daily.FileName)
            Assert.False(s.ReportList(1).Enabled)
            Assert.Equal(#1/1/2024#, s.ReportList(0).WriteDate)
        End Using
    End Sub

    ''' <summary>A template of the 2007 format (.xltx) passes the Excel check.</summary>
    <Fact>
    Public Sub TemplateOfThe2007FormatIsAccepted()
        Assert.True(ClassExcelCheck.IsTempleteFileEnabled("daily.xltx", False))
    End Sub

    ''' <summary>A run that stops on a template tag it cannot read leaves the next run, on another thread, free to make its report.</summary>
    <Fact>
    Public Sub RunStoppedByATemplateTagLeavesTheNextRunFree()
        Dim dir As String = Hrp2Record.NewFolder()
        Dim rec As String = Hrp2Record.Write(dir)
        Dim xlt As String = WriteDailyTemplate(dir, rec)
        ' A day offset beyond the Short range.
        Dim bad As String = Path.Combine(dir, "bad.xlt")
        Dim book As IWorkbook = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(xlt)))
        book.GetSheetAt(0).GetRow(0).CreateCell(0).SetCellValue("<<Date,I40000>>")
        Using fs As FileStream = File.Create(bad)
            book.Write(fs)
        End Using

        Dim s As ClassOneReportSetting = DailySetting(dir, bad)
        Dim rep As New ClassMakeReport(rec)
        rep.MakeReport(s, #1/1/2024#, #1/1/2024#, False, False, False)
        Assert.Empty(rep.ReportFileList)

        s.Daily.FileName = xlt
        Dim other As New Threading.Thread(Sub() rep.MakeReport(s, #1/1/2024#, #1/1/2024#, False, False, False))
        other.Start()
        other.Join()
        Assert.Equal(New String() {Path.Combine(dir, "RY2024M01.xls")}, rep.ReportFileList.ToArray())
    End Sub

    ''' <summary>An entry with report output switched off keeps the folder, name parts and templates it holds.</summary>
    <Fact>
    Public Sub EntryWithOutputOffKeepsWhatItHolds()
        Dim before As New ClassOneReportSetting With {.Enabled = False, .SaveFolder = "/tmp/reports", .FileNameHeader = "A", .FileNameFooter = "Z"}
        before.Daily.Enabled = True
        before.Daily.FileName = "/tmp/reports/daily.xlt"
        Dim entry As Control = CType(Activator.CreateInstance(GetType(ClassReport).Assembly.GetType("Brilavel.SmartSite.Report.ControlReport"), True), Control)
        Reflect.Run(entry, "LoadSetting", Nothing, before)
        Dim after As ClassOneReportSetting = CType(Reflect.Run(entry, "SaveSetting", New Object() {Nothing}), ClassOneReportSetting)
        entry.Dispose()
        Assert.False(after.Enabled)
        Assert.Equal("/tmp/reports", after.SaveFolder)
        Assert.Equal("A", after.FileNameHeader)
        Assert.Equal("Z", after.FileNameFooter)
        Assert.True(after.Daily.Enabled)
        Assert.Equal("/tmp/reports/daily.xlt", after.Daily.FileName)
    End Sub

End Class
