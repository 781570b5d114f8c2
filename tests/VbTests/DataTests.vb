Imports System.IO
Imports Brilavel.SmartSite.Data

''' <summary>
''' Builds small record files in fresh temporary folders and reads them back through
''' ModuleDataReader.CreateDataReader. The formats covered are .hrp2, .hrp, the 3169 CSV, .hlb and
''' the 2354 folder. Each test checks the members, units, attributes, intervals and plotted points
''' the reader produces, and the alarms where present. OpenAndRead fixes the call order the readers
''' need: create members, fetch them, read their info, give each one measurement storage, then read
''' one day. Further tests cover SaveAsHrp2 round trips, calculated members written into a project,
''' compare-mode graph cursors, schedule span sums and alarm ordering.
''' </summary>
Public Class DataTests

    ''' <summary>
    ''' Every read asks for this single day. Being the first of January 2024 is what makes the files
    ''' below live under Y2024_01 with a D01 or A01 prefix.
    ''' </summary>
    Private Shared ReadOnly Day1 As Date = #1/1/2024#

    ''' <summary>
    ''' A GUID in "N" form gives each test its own empty folder, so tests never see each other's
    ''' files. The folders are left behind after the run.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Creates any missing parent folders first. Lines are joined with LF only, a final LF is
    ''' added, and the text is encoded as shift_jis. Calling it again on the same path replaces the
    ''' whole file, which later tests rely on to rewrite a project.
    ''' </summary>
    Private Shared Sub WriteText(ByVal FileName As String, ByVal ParamArray Lines() As String)
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllText(FileName, String.Join(vbLf, Lines) & vbLf, Text.Encoding.GetEncoding("shift_jis"))
    End Sub

    ''' <summary>
    ''' Whole seconds since midnight on 1 Jan 2000. For example, Day1 at 10:00 is 8766 days (24
    ''' years with six leap days) times 86400, plus 36000, which gives 757,418,400.
    ''' </summary>
    Private Shared Function Seconds2000(ByVal d As Date) As Integer
        Return CInt((d - #1/1/2000#).TotalSeconds)
    End Function

    ''' <summary>
    ''' BitConverter returns bytes in machine order, and reversing them gives big-endian on a
    ''' little-endian machine, so BE(1) is 00 00 00 01. The 2354 day files and the alarm files are
    ''' built with these, while the .hrp2 and .hlb writers use BinaryWriter's little-endian order
    ''' directly.
    ''' </summary>
    Private Shared Function BE(ByVal v As Integer) As Byte()
        Dim b() As Byte = BitConverter.GetBytes(v) : Array.Reverse(b) : Return b
    End Function
    Private Shared Function BE(ByVal v As Short) As Byte()
        Dim b() As Byte = BitConverter.GetBytes(v) : Array.Reverse(b) : Return b
    End Function
    Private Shared Function BE(ByVal v As Single) As Byte()
        Dim b() As Byte = BitConverter.GetBytes(v) : Array.Reverse(b) : Return b
    End Function

    ''' <summary>
    ''' Returns exactly Length bytes: the ASCII text followed by zero fill. A string longer than
    ''' Length makes CopyTo throw.
    ''' </summary>
    Private Shared Function Padded(ByVal s As String, ByVal Length As Integer) As Byte()
        Dim b(Length - 1) As Byte
        Text.Encoding.ASCII.GetBytes(s).CopyTo(b, 0)
        Return b
    End Function

    ''' <summary>
    ''' Renders points as "dd HH:mm=value" joined by spaces. Leaving out month and seconds keeps
    ''' each expected string short enough to compare whole.
    ''' </summary>
    Private Shared Function Points(ByVal m As ClassRecMember) As String
        Return String.Join(" ", m.MeasData.CHMeasData.Select(Function(p) p.MeasDate.ToString("dd HH:mm") & "=" & p.Value))
    End Function

    ''' <summary>A .hrp2 record: module 1-1 with temperature (°C) and humidity (%), one minute apart, one NaN.</summary>
    Private Shared Function WriteHrp2(ByVal Folder As String) As String
        ' The project file names one module line. Its data and settings go in a "rec" folder
        ' beside it, in a month folder and a SET\Module folder.
        Dim Hrp2 As String = Path.Combine(Folder, "rec.hrp2")
        WriteText(Hrp2, "BRILAVEL Record Project File2,1,1", "000000001,1,0,2,ModA,1,2024-01-01 00:00:00")
        Dim Bin As String = Path.Combine(Folder, "rec", "Y2024_01", "D01_000000001_001.bin")
        Directory.CreateDirectory(Path.GetDirectoryName(Bin))
        Using bw As New BinaryWriter(File.Create(Bin))
            bw.Write(100S) : bw.Write(24S)
            ' The record spans 10:00 to 10:02. The first test shows that 60 is read back as the
            ' interval.
            bw.Write(Seconds2000(Day1.AddHours(10))) : bw.Write(Seconds2000(Day1.AddHours(10).AddMinutes(2)))
            bw.Write(60) : bw.Write(3) : bw.Write(4S) : bw.Write(1S)
            ' These are three records of two channels each, temperature then humidity. That gives
            ' 20/50 at 10:00, NaN/60 at 10:01 and 25/70 at 10:02.
            For Each v As Single In New Single() {20, 50, Single.NaN, 60, 25, 70}
                bw.Write(v)
            Next
        End Using
        Dim Ini As String = Path.Combine(Folder, "rec", "SET", "Module", "000000001_001.ini")
        Directory.CreateDirectory(Path.GetDirectoryName(Ini))
        Using bw As New BinaryWriter(File.Create(Ini))
            ' After 76 zero bytes comes the channel count of 2, then one fixed-size block per
            ' channel.
            bw.Write(New Byte(75) {})
            bw.Write(2S)
            ' Only Id, unit, attribute code and comment differ between the two blocks. Humidity's
            ' code 3 is read back as Ave in the first test.
            For Each m In {New With {.Id = 1S, .Unit = "C", .Attr = 0S, .Comment = "Temp"}, New With {.Id = 2S, .Unit = "%", .Attr = 3S, .Comment = "Hum"}}
                bw.Write(m.Id) : bw.Write(4S) : bw.Write(1S) : bw.Write(-1S)
                bw.Write(1S) : bw.Write(0S) : bw.Write(Padded(m.Unit, 22))
                bw.Write(Single.NaN) : bw.Write(Single.NaN) : bw.Write(0S) : bw.Write(m.Attr) : bw.Write(Padded(m.Comment, 42))
            Next
        End Using
        Return Hrp2
    End Function

    ''' <summary>
    ''' Reads only the one day d. The order matters: ReadMemberInfo fills the units and comments,
    ''' and CreateMeasData must run before ReadData has somewhere to put the values.
    ''' </summary>
    Private Shared Function OpenAndRead(ByVal FileName As String, ByVal d As Date) As List(Of ClassRecMember)
        Dim Reader As IDataReader = ModuleDataReader.CreateDataReader(FileName)
        Reader.CreateMember()
        Dim Members As List(Of ClassRecMember) = Reader.GetAllMember()
        Reader.ReadMemberInfo(Members)
        For Each m As ClassRecMember In Members
            m.CreateMeasData()
        Next
        Reader.ReadData(Members, d, d)
        Return Members
    End Function

    ''' <summary>
    ''' Temperature loses its NaN point at 10:01, so it shows two points while humidity shows all
    ''' three.
    ''' </summary>
    <Fact>
    Public Sub Hrp2RecordGivesItsMembersUnitsAndValues()
        Dim Members As List(Of ClassRecMember) = OpenAndRead(WriteHrp2(NewFolder()), Day1)
        Assert.Equal(2, Members.Count)
        Assert.Equal("Temp", Members(0).Comment)
        Assert.Equal("C", Members(0).UnitWithoutExp)
        Assert.Equal(ModuleLib.RecMemberAttribute.Ave, Members(1).Attribute)
        Assert.Equal(60, Members(0).Interval)
        Assert.Equal("01 10:00=20 01 10:02=25", Points(Members(0)))
        Assert.Equal("01 10:00=50 01 10:01=60 01 10:02=70", Points(Members(1)))
    End Sub

    ''' <summary>
    ''' Saves only the humidity member into a second project in the same folder. The reopened copy
    ''' must keep its comment, unit, lower ID of 2 and identical points.
    ''' </summary>
    <Fact>
    Public Sub SaveAsHrp2WritesARecordThatReadsBack()
        Dim Folder As String = NewFolder()
        Dim Source As List(Of ClassRecMember) = OpenAndRead(WriteHrp2(Folder), Day1)
        Dim Saved As String = Path.Combine(Folder, "part.hrp2")
        Assert.True(ClassDataReaderHrp2.SaveAsHrp2(Saved, New List(Of ClassRecMember) From {Source(1)}, Day1, Day1))
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Saved, Day1)
        Assert.Equal(1, Members.Count)
        Assert.Equal("Hum", Members(0).Comment)
        Assert.Equal("%", Members(0).UnitWithoutExp)
        Assert.Equal(2, Members(0).ID_Lower)
        Assert.Equal(Points(Source(1)), Points(Members(0)))
    End Sub

    ''' <summary>
    ''' The module comment is quoted because it contains a comma, and saving must keep it as one
    ''' field.
    ''' </summary>
    <Fact>
    Public Sub SaveAsHrp2KeepsACommaInTheModuleCommentAndLeavesAnUnreadableProjectAlone()
        Dim Folder As String = NewFolder()
        Dim Hrp2 As String = WriteHrp2(Folder)
        WriteText(Hrp2, "BRILAVEL Record Project File2,1,1", "000000001,1,0,2,""Mod,A"",1,2024-01-01 00:00:00")
        Dim Source As List(Of ClassRecMember) = OpenAndRead(Hrp2, Day1)
        Dim Saved As String = Path.Combine(Folder, "part.hrp2")
        Assert.True(ClassDataReaderHrp2.SaveAsHrp2(Saved, New List(Of ClassRecMember) From {Source(1)}, Day1, Day1))
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Saved, Day1)
        Assert.Equal(1, Members.Count)
        Assert.Equal("Mod,A", Members(0).ModelComment)

        ' A project whose module line does not parse is not overwritten with the new module alone.
        Dim Broken As String = Path.Combine(Folder, "broken.hrp2")
        ' Here "x" stands where the module line has a number in the valid project above.
        WriteText(Broken, "BRILAVEL Record Project File2,1,1", "000000002,1,0,x,ModB,1,2024-01-01 00:00:00")
        Dim Before As String = File.ReadAllText(Broken)
        ' SaveAsHrp2 must return False, and the byte-for-byte comparison below shows the file was
        ' not touched.
        Assert.False(ClassDataReaderHrp2.SaveAsHrp2(Broken, New List(Of ClassRecMember) From {Source(0)}, Day1, Day1))
        Assert.Equal(Before, File.ReadAllText(Broken))
    End Sub

    ''' <summary>
    ''' The reader is kept, rather than using OpenAndRead, because the calculated members are
    ''' created through it.
    ''' </summary>
    <Fact>
    Public Sub CalcMembersAreAppendedToTheHrp2AndReadBack()
        Dim Hrp2 As String = WriteHrp2(NewFolder())
        Dim Reader As ClassDataReaderHrp2 = CType(ModuleDataReader.CreateDataReader(Hrp2), ClassDataReaderHrp2)
        Reader.CreateMember()
        Dim Temp As ClassRecMember = Reader.GetAllMember()(0), Hum As ClassRecMember = Reader.GetAllMember()(1)
        Temp.CreateMeasData() : Hum.CreateMeasData()
        Reader.ReadData(Reader.GetAllMember(), Day1, Day1)
        ' With this setting the scaled temperatures 20 and 25 are expected back as 50 and 60, as
        ' asserted below.
        Assert.NotNull(Reader.CreateScalingMember(Temp, Day1, Day1, New ClassCalcMemberSetting, New ClassScaleSetting With {.A = 2, .B = 1, .Exp = 10}))
        Assert.NotNull(Reader.CreateDewPointMember(Temp, Hum, Day1, Day1, New ClassCalcMemberSetting))

        ' A fresh open now sees four members, so both calculated members were written into the
        ' project on disk and appended after the two recorded ones.
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Hrp2, Day1)
        Assert.Equal(4, Members.Count)
        Assert.Equal("01 10:00=50 01 10:02=60", Points(Members(2)))
        Assert.Equal("C", Members(2).UnitWithoutExp)
        Dim DewPoint As List(Of ClassPlotData) = Members(3).MeasData.CHMeasData
        Assert.Equal(2, DewPoint.Count)
        Assert.Equal(9.26, DewPoint(0).Value, 2)     ' 20 °C at 50 %
        Assert.Equal(19.1, DewPoint(1).Value, 1)     ' 25 °C at 70 %
    End Sub

    <Fact>
    Public Sub HrpRecordReadsDayFilesThroughTheNativeCsvReadAndItsAlarms()
        Dim Folder As String = NewFolder()
        Dim Hrp As String = Path.Combine(Folder, "rec.hrp")
        WriteText(Hrp, "BRILAVEL Record Project File,2,1", "1,2,0,2,""Mod"",#2024-01-01 00:00:00#", "")
        Dim Header() As String = {"FORMAT,4", "ID,01-02", "INTERVAL,60", "TYPE,0", "COMMENT,Mod", "-", "ATTR,AVE,INST", "UNIT,V,A", "CH,Volt,Amp"}
        ' The empty last field at 00:01 leaves Amp without a point at that minute. The 00:00 line
        ' of day 1 is excluded, while day 2's 00:00 line is included.
        WriteText(Path.Combine(Folder, "rec", "Y2024_01", "D01_01_02.csv"), Header.Concat(
                  {"2024/01/01 00:00:00,1,10", "2024/01/01 00:01:00,2,", "2024/01/01 00:02:00,3,30"}).ToArray())
        WriteText(Path.Combine(Folder, "rec", "Y2024_01", "D02_01_02.csv"), Header.Concat(
                  {"2024/01/02 00:00:00,4,40", "2024/01/02 00:01:00,5,50"}).ToArray())
        ' One alarm record: low limit (code 23) on member index 1 at 00:01, value 5, level 8.
        Dim Alarm As New List(Of Byte)(New Byte(15) {})
        ' All fields are big-endian after 16 leading zero bytes.
        Alarm.AddRange(BE(1)) : Alarm.AddRange(BE(Seconds2000(Day1.AddMinutes(1))))
        Alarm.AddRange(BE(5.0F)) : Alarm.AddRange(BE(8.0F)) : Alarm.AddRange({23, 1, 0, 0})
        Directory.CreateDirectory(Path.Combine(Folder, "rec", "Y2024_01", "Alarm"))
        File.WriteAllBytes(Path.Combine(Folder, "rec", "Y2024_01", "Alarm", "A01_01_02.bin"), Alarm.ToArray())

        Dim Members As List(Of ClassRecMember) = OpenAndRead(Hrp, Day1)
        Assert.Equal("Volt", Members(0).Comment)
        Assert.Equal("A", Members(1).UnitWithoutExp)
        Assert.Equal(ModuleLib.RecMemberAttribute.Ave, Members(0).Attribute)
        Assert.Equal(60, Members(0).Interval)
        ' The day's 0 hour belongs to the previous day, and the next day's 0 hour closes it.
        Assert.Equal("01 00:01=2 01 00:02=3 02 00:00=4", Points(Members(0)))
        Assert.Equal("01 00:02=30 02 00:00=40", Points(Members(1)))

        ' Only Amp is passed, and the alarm is matched to it because member index 1 is that
        ' channel.
        Dim Alarms As List(Of ClassAlarmData) = Members(0).GetReader().GetAlarmList(New List(Of ClassRecMember) From {Members(1)})
        Assert.Equal(1, Alarms.Count)
        With Alarms(0).AlarmItem
            Assert.Equal(Day1.AddMinutes(1), .AlarmDate)
            Assert.Equal("Amp", .ChComment)
            Assert.Equal(5.0F, .MeasData)
            Assert.Equal(8.0F, .LowerData)
        End With
        Assert.Equal(Module2300Alarm.Enum2300Alarm.LoOccur, Alarms(0).AlarmType)
    End Sub

    ''' <summary>
    ''' The 3169 header gives the serial number, the interval as "1min", and columns named with
    ''' their unit in brackets. The first four columns are date and time pairs.
    ''' </summary>
    <Fact>
    Public Sub Csv3169RecordShowsItsMeasurementColumnsWithUnitsAndValues()
        Dim Csv As String = Path.Combine(NewFolder(), "rec.csv")
        WriteText(Csv, "BRILAVEL 3169,V1.00", "SERIAL,123", "CIRCUIT,1", "-", "-", "-", "-", "INTERVAL,1min", "-", "-", "-", "-", "-",
                  "DATE,TIME,DATE2,TIME2,U1_INST[V],P1_AVE[W],THD_U1[%]",
                  "2024/01/01,00:00:00,x,x,100.5,1500,3.1",
                  "2024/01/01,00:01:00,x,x,101.25,-2000,3.2")
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Csv, Day1)
        Assert.Equal(2, Members.Count)
        Assert.Equal("V", Members(0).UnitWithoutExp)
        ' The unit reads kW, yet the asserted values stay 1500 and -2000 as written.
        Assert.Equal("kW", Members(1).Unit)
        Assert.Equal(ModuleLib.RecMemberAttribute.Ave, Members(1).Attribute)
        Assert.Equal(60, Members(0).Interval)
        Assert.Equal(123, Members(0).ID_Upper)
        Assert.Equal("01 00:00=100.5 01 00:01=101.25", Points(Members(0)))
        Assert.Equal("01 00:00=1500 01 00:01=-2000", Points(Members(1)))
    End Sub

    ''' <summary>
    ''' The two channel blocks come first, then the values, with each channel's three values
    ''' together. Channel 0 gets 1, 2, 3 and channel 1 gets 9.99999E+30, 5, 6.
    ''' </summary>
    <Fact>
    Public Sub HlbRecordGivesItsChannelsAndMarksOverRange()
        Dim Hlb As String = Path.Combine(NewFolder(), "rec.hlb")
        Using bw As New BinaryWriter(File.Create(Hlb))
            bw.Write(Padded("DATAMINI", 20)) : bw.Write(100S) : bw.Write(2S)
            For Each ch In {New With {.Model = "V", .Comment = "Volt", .No = "1-5"}, New With {.Model = "A", .Comment = "Amp", .No = "1-5"}}
                bw.Write(1S) : bw.Write(3S) : bw.Write(New Byte(7) {}) : bw.Write(0S) : bw.Write(1S) : bw.Write(60S) : bw.Write(CByte(0))
                bw.Write(Day1.ToOADate()) : bw.Write(0.0) : bw.Write(0S) : bw.Write(New Byte(9) {})
                bw.Write(Padded(ch.Model.PadRight(20), 20)) : bw.Write(Padded(ch.Comment.PadRight(50), 50)) : bw.Write(New Byte(9) {}) : bw.Write(Padded(ch.No.PadRight(15), 15))
            Next
            For Each v As Single In New Single() {1, 2, 3, 9.99999E+30F, 5, 6}
                bw.Write(v)
            Next
        End Using
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Hlb, Day1)
        Assert.Equal(2, Members.Count)
        Assert.Equal("Amp", Members(1).Comment)
        Assert.Equal("A", Members(1).UnitWithoutExp)
        ' Both numbers come from the "1-5" field, which is expected to give a digit count of 2 and
        ' an upper ID of 5.
        Assert.Equal(2, Members(1).DgtNum)
        Assert.Equal(5, Members(1).ID_Upper)
        Assert.Equal("01 00:00=1 01 00:01=2 01 00:02=3", Points(Members(0)))
        ' The huge value at 00:00 is shown as "OF", while the plain value at 00:02 reads back as
        ' 6.
        Assert.Equal("OF", Members(1).MeasData.ValueToString(Members(1).MeasData(Day1)))
        Assert.Equal(6.0F, Members(1).MeasData(Day1.AddMinutes(2)))
    End Sub

    ''' <summary>
    ''' The master line names module 1-3 with two channels. The module ini lists them as INST V/Volt
    ''' and A/Amp. The day file holds four records of two channels: 1/10, 2/20, NaN/NaN and 4/40,
    ''' one minute apart from 00:00.
    ''' </summary>
    <Fact>
    Public Sub Folder2354GivesItsMembersValuesAndUpperLimitAlarms()
        Dim Folder As String = NewFolder()
        WriteText(Path.Combine(Folder, "SET", "master.ini"), "MASTER,1,2,3,4", "1,3,0,2,Mod,0,0")
        WriteText(Path.Combine(Folder, "SET", "01_03.ini"), "-", "INTERVAL,60", "-", "COMMENT,Board", "-", "INST,V,Volt,0,0,1", "INST,A,Amp,0,0,2")
        Dim Setting(73) As Byte
        Setting(7) = 103 : Setting(10) = 3
        File.WriteAllBytes(Path.Combine(Folder, "SET", "01_03.bin"), Setting)
        Dim Day As New List(Of Byte)
        Day.AddRange(BE(1S)) : Day.AddRange(BE(Seconds2000(Day1))) : Day.AddRange(BE(2S)) : Day.AddRange(BE(60S))
        Day.AddRange(BE(1S)) : Day.AddRange(BE(3S)) : Day.AddRange(BE(0S)) : Day.AddRange(BE(103S)) : Day.AddRange(BE(8S))
        Day.Add(3) : Day.AddRange(New Byte(74) {})
        For Each v As Single In New Single() {1, 10, 2, 20, Single.NaN, Single.NaN, 4, 40}
            Day.AddRange(BE(v))
        Next
        Directory.CreateDirectory(Path.Combine(Folder, "Y2024_01"))
        File.WriteAllBytes(Path.Combine(Folder, "Y2024_01", "D01_01_03.bin"), Day.ToArray())
        ' Code 23 with bit 7 of byte 17 set is a 2354 upper-limit alarm on monitor index 1.
        Dim Alarm As New List(Of Byte)(New Byte(15) {})
        Alarm.AddRange(BE(1)) : Alarm.AddRange(BE(Seconds2000(Day1.AddMinutes(1))))
        Alarm.AddRange(BE(20.0F)) : Alarm.AddRange(BE(15.0F)) : Alarm.AddRange({23, &H81, 0, 0})
        Directory.CreateDirectory(Path.Combine(Folder, "Alarm", "Y2024_01"))
        File.WriteAllBytes(Path.Combine(Folder, "Alarm", "Y2024_01", "A01_01_03.bin"), Alarm.ToArray())

        Dim Members As List(Of ClassRecMember) = OpenAndRead(Folder, Day1)
        Assert.Equal("Amp", Members(1).Comment)
        Assert.Equal("V", Members(0).UnitWithoutExp)
        Assert.Equal(60, Members(0).Interval)
        ' The 00:00 record belongs to the previous day; the all-NaN record is skipped.
        Assert.Equal("01 00:01=2 01 00:03=4", Points(Members(0)))
        Assert.Equal("01 00:01=20 01 00:03=40", Points(Members(1)))
        ' GetAlarmList gets both members here, and the alarm on index 1 is reported against Amp
        ' with 15 as its upper value.
        Dim Alarms As List(Of ClassAlarmData) = Members(0).GetReader().GetAlarmList(Members)
        Assert.Equal(1, Alarms.Count)
        Assert.Equal("Amp", Alarms(0).AlarmItem.ChComment)
        Assert.Equal(15.0F, Alarms(0).AlarmItem.UpperData)
        Assert.Equal(EnumPlotType.Occur, Alarms(0).PlotType)
    End Sub

    ''' <summary>A 2354 day file: ClassID, ClassSize, enable bytes, then the records' 4-byte words.</summary>
    Private Shared Sub Write2354Day(ByVal FileName As String, ByVal d As Date, ByVal ClassID As Short, ByVal ClassSize As Short,
                                    ByVal Enabled() As Byte, ByVal ParamArray Words() As Single)
        Dim Day As New List(Of Byte)
        Day.AddRange(BE(1S)) : Day.AddRange(BE(Seconds2000(d))) : Day.AddRange(BE(1S)) : Day.AddRange(BE(60S))
        Day.AddRange(BE(1S)) : Day.AddRange(BE(3S)) : Day.AddRange(BE(0S)) : Day.AddRange(BE(ClassID)) : Day.AddRange(BE(ClassSize))
        Day.AddRange(Enabled) : Day.AddRange(New Byte(75 - Enabled.Length) {})
        For Each v As Single In Words
            Day.AddRange(BE(v))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllBytes(FileName, Day.ToArray())
    End Sub

    <Fact>
    Public Sub Folder2354ReadsTheDayAfterAReadDayAndWaveFilesWithASlotPastTheDigitalBits()
        Dim Folder As String = NewFolder()
        WriteText(Path.Combine(Folder, "SET", "master.ini"), "MASTER,1,2,3,4", "1,3,0,1,Mod,0,0")
        WriteText(Path.Combine(Folder, "SET", "01_03.ini"), "-", "INTERVAL,60", "-", "COMMENT,Board", "-", "INST,V,Volt,0,0,1")
        Dim Day2 As Date = Day1.AddDays(1)
        ' ClassSize 8 means each record is two words, so day 1 holds the values 1 at 00:00 and 2
        ' at 00:01, and day 2 holds 3, 4 and 5.
        Write2354Day(Path.Combine(Folder, "Y2024_01", "D01_01_03.bin"), Day1, 103, 8, {1}, 1, 0, 2, 0)
        Write2354Day(Path.Combine(Folder, "Y2024_01", "D02_01_03.bin"), Day2, 103, 8, {1}, 3, 0, 4, 0, 5, 0)
        Dim Members As List(Of ClassRecMember) = OpenAndRead(Folder, Day1)
        ' Reading day 2 after day 1 adds to the existing points rather than replacing them. The
        ' expected string also has day 2's 00:00 value once only.
        Members(0).GetReader().ReadData(Members, Day2, Day2)
        Assert.Equal("01 00:01=2 02 00:00=3 02 00:01=4 02 00:02=5", Points(Members(0)))

        ' A wave record: two digital words, then 16 analog slots; enable bit 24 follows the 8 digital bits.
        Dim Record1(17) As Single, Record2(17) As Single
        ' With 18 words of 4 bytes (ClassSize 72), index 2 is the first analog slot after the two
        ' digital words. Record 1 at 00:00 falls to the previous day, so only the 7 remains.
        Record1(2) = 6 : Record2(2) = 7
        Write2354Day(Path.Combine(Folder, "Y2024_01", "D01_01_03.bin"), Day1, 121, 72, {1, 0, 0, 1}, Record1.Concat(Record2).ToArray())
        Members = OpenAndRead(Folder, Day1)
        ' The day 2 file from the first half is still there, which is why 02 00:00=3 still
        ' appears.
        Assert.Equal("01 00:01=7 02 00:00=3", Points(Members(0)))
    End Sub

    <Fact>
    Public Sub GraphInCompareModeLaysBothSpansOnOneTimeAxis()
        ' Source lies on Jan 10 and destination on Jan 3, seven days earlier, which matches
        ' BeforeWeek.
        Dim Source As New ClassMeasCHData(New ClassRecMember(Nothing, Nothing, 1, 1, 1), False)
        Dim Dest As New ClassMeasCHData(New ClassRecMember(Nothing, Nothing, 1, 1, 1), False)
        Source.Add(New ClassPlotData(1, #1/10/2024 1:00:00 AM#)) : Source.Add(New ClassPlotData(2, #1/10/2024 3:00:00 AM#))
        Dest.Add(New ClassPlotData(7, #1/3/2024 1:00:00 AM#)) : Dest.Add(New ClassPlotData(8, #1/3/2024 2:00:00 AM#))
        Dim Graph As New ClassGraphData(New List(Of ClassMeasCHData) From {Source, Dest}, New List(Of ClassAlarmData), False,
                                        #1/1/2024#, #1/11/2024#, #1/10/2024#, #1/11/2024#, #1/3/2024#,
                                        True, ClassGraphData.EnumCompareMethod.BeforeWeek, Nothing, False, Nothing)
        ' On the shared axis both spans become offsets into their own day, so the minimum is 1:00
        ' and the maximum 3:00 on date zero.
        Assert.Equal(New Date(TimeSpan.FromHours(1).Ticks), Graph.AllDataMinTime)
        Assert.Equal(New Date(TimeSpan.FromHours(3).Ticks), Graph.AllDataMaxTime)
        ' Cursor A at offset 1:00 maps back to Jan 10 in the source and cursor B at 3:00 to Jan 3
        ' in the destination. At offset 1:00 the destination's value is 7.
        Assert.Equal(#1/10/2024 1:00:00 AM#, Graph.CursorAbsoluteData(CursorKind.A))
        Assert.Equal(#1/3/2024 3:00:00 AM#, Graph.CursorDestinationAbsoluteDate(CursorKind.B))
        Assert.Equal(7.0F, Graph.CursorABValue(1).CurAValue)
        Assert.Equal(2, Graph.CursorABValue(0).DataCount)
    End Sub

    <Fact>
    Public Sub ScheduleSpansDropFractionsOfASecondAndLeavePausesOut()
        ' 10:00:00.7 counts as 10:00:00. Up to 11:00 the total is 60 minutes. Running time is
        ' 10:00 to 10:30 plus 10:40 to 11:00, which is 50 minutes with the 10-minute pause left
        ' out.
        Dim Schedule As New List(Of Date) From {#1/1/2024 10:00:00 AM#.AddMilliseconds(700), #1/1/2024 10:30:00 AM#, #1/1/2024 10:40:00 AM#}
        Assert.Equal(TimeSpan.FromMinutes(60), ClassHrpFileEx.CalcTotalSpan(#1/1/2024 11:00:00 AM#, Schedule, False))
        Assert.Equal(TimeSpan.FromMinutes(50), ClassHrpFileEx.CalcExecSpan(#1/1/2024 11:00:00 AM#, Schedule, False))
    End Sub

    ''' <summary>Alarms at one time on one channel, a high alarm (kind 2) and a rapid-rise one (kind 17), order alike whichever is compared first.</summary>
    <Fact>
    Public Sub AlarmsOfKindsEitherSideOf15OrderAlikeBothWays()
        Dim High As New ClassAlarmData(New ClassAlarmDataItem With {.AlarmDate = Day1, .ChNo = 1, .AlarmKind = CInt(Module2300Alarm.Enum2300Alarm.HiOccur)})
        Dim Rapid As New ClassAlarmData(New ClassAlarmDataItem With {.AlarmDate = Day1, .ChNo = 1, .AlarmKind = CInt(Module2300Alarm.Enum2300Alarm.HiRapidOccur)})
        ' Comparing in the opposite order must flip the sign, so sorting does not depend on which
        ' alarm comes first.
        Assert.Equal(-Math.Sign(High.CompareTo(Rapid)), Math.Sign(Rapid.CompareTo(High)))
    End Sub

End Class
