/*
 * Runs the program's device jobs end to end and checks what they leave on disk. Each test writes a
 * devices file of simulated meters and collectors, then RunJob compiles a small driver once and
 * starts it under Mono in a process of its own, with environment variables that point its temp,
 * settings, devices and viewer paths into this test's folder. Inside that process
 * DaltedorDeviceJobs.Run writes the options, starts the program's Main and, once the main window
 * is idle, calls the named job, which drives screens through reflection and answers prompts on a
 * timer. The exit code tells the test whether the job went through. The test then compares the
 * record, settings and devices files, and the values the simulated devices report through
 * DeviceValues.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;
using Daltedor;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Daltedor's jobs with a data logger: each job runs in the program's main window, in a
    /// process of its own, with the simulated devices of a devices file (DaltedorDeviceJobs); the
    /// test then looks at what the job left: the record files, the settings files, the devices.
    /// </summary>
    public class DaltedorDeviceJobsTests : IDisposable
    {
        /// <summary>
        /// One meter with one record; its serial and comment are what the meter tests look for in
        /// file names, settings and screens.
        /// </summary>
        private const string Meter = "<Device Model=\"LR5001\" Serial=\"500100001\" Comment=\"Room\"><Record Start=\"2024-05-01T00:00:00\" Stop=\"2024-05-01T06:00:00\" /></Device>";
        /// <summary>
        /// A collector holding one card set and one logger with one record. The {0} is filled with
        /// the card folder through string.Format, so this string must hold no other braces.
        /// </summary>
        private const string Collector = "<Device Model=\"LR5092\" Serial=\"509200001\" Comment=\"Hall\" Card=\"OK\" CardFolder=\"{0}\"><CardSets><Set><ModuleKind>100</ModuleKind><ModuleComment>Card1</ModuleComment></Set></CardSets><Logger Model=\"LR5011\" Serial=\"501100001\"><Record Start=\"2024-05-02T00:00:00\" Stop=\"2024-05-02T03:00:00\" /></Logger></Device>";

        /// <summary>
        /// Each test gets its own folder, because xUnit builds a new instance per test, so jobs
        /// never share devices, settings or data files.
        /// </summary>
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "DaltedorJobs" + Guid.NewGuid().ToString("N"));

        public DaltedorDeviceJobsTests()
        {
            Directory.CreateDirectory(m_Folder);
            // The fake viewer appends its whole command line to viewer.txt. LR5000_VIEWER points
            // the job at it, and ViewerCalls reads those lines back.
            File.WriteAllText(Path.Combine(m_Folder, "viewer.sh"), "#!/bin/sh\necho \"$@\" >> '" + Path.Combine(m_Folder, "viewer.txt") + "'\n");
            // The script is started as a program, so it needs the execute bit.
            Process.Start("chmod", "+x " + Path.Combine(m_Folder, "viewer.sh")).WaitForExit();
        }

        public void Dispose()
        {
            // Deletes recursively, taking the data, settings, temp and card files every job made
            // here.
            Directory.Delete(m_Folder, true);
        }

        private string DataFolder
        {
            get { return Path.Combine(m_Folder, "DataMini"); }
        }

        private string DevicesFile
        {
            get { return Path.Combine(m_Folder, "devices.xml"); }
        }

        /// <summary>P, the program's settings folder: LR5000Setings beside the folder of LocalUserAppDataPath.</summary>
        private string SettingsFolder
        {
            // The folder is found by searching, and the first match is taken, because the job
            // builds its path from LocalUserAppDataPath under XDG_DATA_HOME. It throws when no job
            // has run yet.
            get { return Directory.GetDirectories(Path.Combine(m_Folder, "data"), "LR5000Setings", SearchOption.AllDirectories)[0]; }
        }

        private void WriteDevices(params string[] devices)
        {
            // Every call replaces the whole devices file, so a later RunJob sees only the devices
            // listed here.
            File.WriteAllText(DevicesFile, "<SimulatedDevices>" + string.Join("", devices) + "</SimulatedDevices>");
        }

        /// <summary>
        /// Runs a job of DaltedorDeviceJobs in a process of its own (DaltedorJobsDriver.exe, made
        /// beside Daltedor.exe, so that the program finds its images and files as when it runs).
        /// </summary>
        private void RunJob(string strJob, bool bAutoRead = false)
        {
            string strDriver = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DaltedorJobsDriver.exe");
            // Locking on the type lets only one test compile the shared driver, and the others
            // then find it on disk.
            lock (typeof(DaltedorDeviceJobsTests))
            {
                if (!File.Exists(strDriver))
                {
                    // The driver references this test assembly, and its Main only forwards the
                    // arguments to DaltedorDeviceJobs.Run and returns its code.
                    System.CodeDom.Compiler.CompilerParameters parameters = new System.CodeDom.Compiler.CompilerParameters(new[] { "System.dll", typeof(DaltedorDeviceJobs).Assembly.Location }, strDriver, false);
                    parameters.GenerateExecutable = true;
                    System.CodeDom.Compiler.CompilerResults results = new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(parameters,
                        "static class DaltedorJobsDriver { [System.STAThread] static int Main(string[] args) { return CsTests.DaltedorDeviceJobs.Run(args); } }");
                    Assert.Empty(results.Errors);
                }
            }
            // The arguments are the job's method name, the data folder, and the auto-read flag as
            // "True" or "False"; Run lowercases that flag for the options XML.
            ProcessStartInfo info = new ProcessStartInfo("mono", "--debug \"" + strDriver + "\" " + strJob + " \"" + DataFolder + "\" " + bAutoRead);
            info.UseShellExecute = false;
            info.RedirectStandardOutput = true;
            info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory;
            // MONO_IOMAP=all makes Mono accept the program's backslashes and differing letter case
            // in paths.
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            // With TMPDIR set, Path.GetTempPath in the job, and with it any temp-backed shared
            // memory, points into this test's folder.
            info.EnvironmentVariables["TMPDIR"] = m_Folder;
            // Redirects the per-user data folder, where the job writes its settings, under
            // m_Folder/data.
            info.EnvironmentVariables["XDG_DATA_HOME"] = Path.Combine(m_Folder, "data");
            // The jobs also take the test folder from this path, through Path.GetDirectoryName, to
            // find the card folder, the .conf file and DataMini.
            info.EnvironmentVariables["LR5000_DEVICES"] = DevicesFile;
            info.EnvironmentVariables["LR5000_VIEWER"] = Path.Combine(m_Folder, "viewer.sh");
            using (Process process = Process.Start(info))
            {
                // Output is read while the process runs, so a full pipe cannot block it; the text
                // collected goes into any failure message.
                System.Threading.Tasks.Task<string> output = process.StandardOutput.ReadToEndAsync();
                // The 120-second limit is longer than the job's own 90-second watchdog, so a hung
                // job normally ends first with code 2 and a list of its open forms.
                if (!process.WaitForExit(120000))
                {
                    process.Kill();
                    Assert.Fail(strJob + " did not end: " + output.Result);
                }
                // A nonzero exit code fails the test: 1 when the job threw or the program's Main
                // returned, 2 when the watchdog fired.
                Assert.True(process.ExitCode == 0, strJob + " failed: " + output.Result);
            }
        }

        /// <summary>The values (one float per item and sample) of the day files of a module of a .hrp2 record.</summary>
        private static List<float> RecordValues(string strHrp2, string strSerial)
        {
            List<float> values = new List<float>();
            // Strips ".hrp2" to get the record's folder and pads the serial to nine digits, so
            // "12345" looks for D*_000012345_000.bin at any depth.
            List<string> days = new List<string>(Directory.GetFiles(strHrp2.Substring(0, strHrp2.Length - ".hrp2".Length), "D*_" + strSerial.PadLeft(9, '0') + "_000.bin", SearchOption.AllDirectories));
            // Sorting by path puts the day files, and so the values, in file-name order.
            days.Sort();
            foreach (string strDay in days)
            {
                using (BinaryReader reader = new BinaryReader(File.OpenRead(strDay)))
                {
                    // Both header shorts must match fixed values before any data is read.
                    Assert.Equal(100, reader.ReadInt16());
                    Assert.Equal(24, reader.ReadInt16());
                    // Floats are read from byte 24 up to the end of each file, all appended to one
                    // list.
                    reader.BaseStream.Position = 24;
                    while (reader.BaseStream.Position < reader.BaseStream.Length)
                    {
                        values.Add(reader.ReadSingle());
                    }
                }
            }
            return values;
        }

        /// <summary>What a device answers for a record: its A/D values, turned into measured values by the record's channels.</summary>
        private List<float> DeviceValues(int iSerial, int iRecordID, int iLoggerSerial = 0)
        {
            // Points this test process at the same devices file, so it sees the devices as the job
            // left them.
            Environment.SetEnvironmentVariable(ClassCommManager.DevicesFileVariable, DevicesFile);
            ClassCommManager device = new ClassCommManager(".", false);
            List<short> ad = new List<short>();
            ManualResetEvent done = new ManualResetEvent(false);
            // Each callback with data adds that chunk's A/D values. The wait ends at the first
            // callback whose status is not NG.
            ClassCommManager.Delegate_CommCompleted callback = delegate(ClassCommManager.CommStatus status, object args)
            {
                ClassCommManager.CommStatus analyzed = ClassCommManager.CommStatus.OK;
                if (args != null)
                {
                    ad.AddRange(((ClassRecvedRecordData)device.AnalyzeRecDataQuery(args, false, ref analyzed)).RecordData);
                }
                if (status != ClassCommManager.CommStatus.NG)
                {
                    done.Set();
                }
            };
            device.StartManager();
            // Gives the manager 1.2 seconds after starting before it is asked for anything.
            Thread.Sleep(1200);
            LR5000Settings setting = new LR5000Settings();
            // For a logger inside a collector, the record's setting comes from the collector's
            // record list. Find returns null when no entry matches both serial and record id, and
            // .Setting then throws.
            if (iLoggerSerial != 0)
            {
                List<InfoLR5092RecData> records = new List<InfoLR5092RecData>();
                device.Recv_LR5092RecordDataInfo(iSerial, true, true, delegate(ClassCommManager.CommStatus status, object args) { if (args != null) records.Add((InfoLR5092RecData)args); }, null);
                setting = records.Find(r => r.SerialNumber == iLoggerSerial && r.RecordID == iRecordID).Setting;
                device.Recv_LR5092RecordData(iSerial, true, setting.ModuleKind, iLoggerSerial, iRecordID, DateTime.MinValue, DateTime.MinValue, callback, null);
            }
            else
            {
                // For a meter, the record's setting is read first by ref and then its data; both
                // use the same serial and record id.
                device.Recv_LR5000RecordDataSetting(iSerial, iRecordID, ref setting, true, null);
                device.Recv_LR5000RecoadData(iSerial, iRecordID, DateTime.MinValue, DateTime.MinValue, false, callback, null);
            }
            // Fails the test when no callback ends the read within 10 seconds.
            Assert.True(done.WaitOne(10000));
            device.StopManager();
            List<float> values = new List<float>();
            Define.MEAS_DATA_STATUS measStatus = Define.MEAS_DATA_STATUS.Normal;
            for (int i = 0; i < ad.Count; i++)
            {
                // The channel alternates only when both are on. With CH1 and CH2 enabled, i=0 uses
                // CH1 and i=1 uses CH2; with only CH1 on, every value uses CH1; with CH1 off,
                // every value uses CH2.
                CHSetting ch = setting.CH1.Enabled && (!setting.CH2.Enabled || i % 2 == 0) ? setting.CH1 : setting.CH2;
                values.Add(ch.ConvADData2MeasSingle(ad[i], ref measStatus));
            }
            return values;
        }

        /// <summary>The command lines the viewer was started with.</summary>
        private string ViewerCalls()
        {
            string strFile = Path.Combine(m_Folder, "viewer.txt");
            // Slashes are normalised so the text compares with paths built here; the result is
            // empty when the viewer never ran.
            return File.Exists(strFile) ? File.ReadAllText(strFile).Replace('\\', '/') : "";
        }

        [Fact]
        public void SmallMeterReadWritesTheRecordsValuesIntoAnHrp2AndTheGraphButtonOpensIt()
        {
            WriteDevices(Meter);
            RunJob("ReadSmallMeterAndShowGraph");
            string strHrp2 = Path.Combine(DataFolder, "LR5001_500100001_20240501.hrp2");
            // The .hrp2 holds exactly a header line and one line for the meter, with its comment
            // and the record's start.
            Assert.Equal(new[] { "BRILAVEL Record Project File2,1,1", "500100001,0,100,2,\"Room\",1,2024-05-01 00:00:00" }, File.ReadAllLines(strHrp2));
            List<float> values = RecordValues(strHrp2, "500100001");
            // Both channels alternate in one list, so the count is twice the samples per channel.
            Assert.Equal(2 * 361, values.Count);
            Assert.Equal(DeviceValues(500100001, 1), values);
            // The meter's REC ini keeps the record path without its five-character ".hrp2".
            Assert.Contains("FileName=" + strHrp2.Substring(0, strHrp2.Length - 5), File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5000", "REC_500100001.ini")).Replace('\\', '/'));
            // Exactly one viewer start, because the job turns off the automatic graph before
            // pressing the Graph button itself.
            Assert.Equal(strHrp2 + " /all /allspan\n", ViewerCalls());
        }

        [Fact]
        public void CollectorReadWritesTheLoggersRecordFromTheCollectorAndTheTableButtonOpensItAndItIsNotOfferedAgain()
        {
            // The collector's card folder is m_Folder/card, the same folder the SD card jobs type
            // into the screen.
            WriteDevices(string.Format(Collector, Path.Combine(m_Folder, "card")));
            RunJob("ReadCollectorAndShowTable");
            string strHrp2 = Path.Combine(DataFolder, "LR5011_501100001_20240502.hrp2");
            // The logger's line in the record carries its own model and serial, not the
            // collector's.
            Assert.Equal("501100001,0,101,1,\"LR5011\",1,2024-05-02 00:00:00", File.ReadAllLines(strHrp2)[1]);
            List<float> values = RecordValues(strHrp2, "501100001");
            Assert.Equal(181, values.Count);
            // Expected values come from the collector's answer for its logger's record 1,
            // converted with the setting the collector lists for it.
            Assert.Equal(DeviceValues(509200001, 1, 501100001), values);
            Assert.True(File.Exists(Path.Combine(SettingsFolder, "Module", "LR5000", "REC_501100001.ini")));
            // The collector's own REC ini keeps the last record written, under "Last FileName=".
            Assert.Contains("Last FileName=" + strHrp2.Substring(0, strHrp2.Length - 5), File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5092", "REC_509200001.ini")).Replace('\\', '/'));
            // The Table button starts the viewer with /table added to the graph options.
            Assert.Equal(strHrp2 + " /all /allspan /table\n", ViewerCalls());
        }

        [Fact]
        public void SdCardReadWritesTheCardsRecordFiles()
        {
            WriteDevices(string.Format(Collector, Path.Combine(m_Folder, "card")));
            RunJob("ReadSdCard");
            string strHrp2 = Path.Combine(DataFolder, "LR5011_501100001_20240502.hrp2");
            Assert.Equal(DeviceValues(509200001, 1, 501100001), RecordValues(strHrp2, "501100001"));
            Assert.True(File.Exists(Path.Combine(SettingsFolder, "Module", "SD", "REC.ini")));
            Assert.Contains("SingleFileName=", File.ReadAllText(Path.Combine(SettingsFolder, "Module", "SD", "REC.ini")));
            // Read again into the record, where a folder now stands in the way of its day file: the read fails.
            string strDay = Directory.GetFiles(strHrp2.Substring(0, strHrp2.Length - ".hrp2".Length), "D*.bin", SearchOption.AllDirectories)[0];
            File.Delete(strDay);
            Directory.CreateDirectory(strDay);
            // The earlier read left the record and settings in place, so this second process reads
            // into the same record and meets the folder.
            RunJob("ReadSdCardAndFail");
        }

        [Fact]
        public void AttachedMetersAndCollectorsAreReadAtOnceWhenTheOptionSaysSo()
        {
            WriteDevices(Meter, string.Format(Collector, Path.Combine(m_Folder, "card")));
            // With the auto-read option on, no screen is pressed; the job only waits for both
            // records to appear.
            RunJob("WaitForAutoRead", true);
            Assert.Equal(2 * 361, RecordValues(Path.Combine(DataFolder, "LR5001_500100001_20240501.hrp2"), "500100001").Count);
            Assert.Equal(181, RecordValues(Path.Combine(DataFolder, "LR5011_501100001_20240502.hrp2"), "501100001").Count);
            // The meter's REC ini must hold at least a section named [1].
            Assert.Contains("[1]", File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5000", "REC_500100001.ini")));
            // Contains is used because other viewer starts may be logged around this one.
            Assert.Contains("LR5001_500100001_20240501.hrp2 /all /allspan", ViewerCalls());
        }

        [Fact]
        public void SmallMeterSettingsSentAreReadBackEqualAndKeptInItsSetFileWhichShowsItWhenNotConnected()
        {
            WriteDevices(Meter);
            RunJob("SendAndReadSmallMeterSettings");
            // The new comment reached the simulated meter, which the job wrote back into the
            // devices file.
            Assert.Contains("<ModuleComment>Office</ModuleComment>", File.ReadAllText(DevicesFile));
            Assert.Contains("<EquipmentMachineGenusComment>Office</EquipmentMachineGenusComment>", File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5000", "SET_500100001.xml")));
            // The settings folder survives between the two runs, while the new devices file leaves
            // the meter unattached, so only its SET file can list it.
            WriteDevices(string.Format(Collector, Path.Combine(m_Folder, "card")));
            RunJob("ShowNotConnectedMeters");
        }

        [Fact]
        public void SmallMeterSettingsAreCopiedToAnotherMeterAndSavedAndOpenedAsConf()
        {
            // The second meter differs only in serial and comment, so pasted settings show as a
            // change of comment.
            WriteDevices(Meter, Meter.Replace("500100001", "500100002").Replace("Room", "Store"));
            RunJob("CopyPasteSaveOpenSmallMeterSettings");
            // The save dialog is answered with Room.conf in the test folder, the folder of the
            // devices file.
            Assert.True(File.Exists(Path.Combine(m_Folder, "Room.conf")));
        }

        [Fact]
        public void SmallMeterClockIsSetAndItsRecordsDeleted()
        {
            // The meter starts an hour off, which the clock job must bring back to within two
            // seconds.
            WriteDevices(Meter.Replace("Comment=", "ClockOffset=\"3600\" Comment="));
            RunJob("SendClockAndDeleteSmallMeterData");
            string strDevices = File.ReadAllText(DevicesFile);
            // After the clock is set, the offset must be a single digit from 0 to 2, with or
            // without a minus.
            Assert.Matches("ClockOffset=\"-?[0-2]\"", strDevices);
            Assert.DoesNotContain("<Record", strDevices);
        }

        [Fact]
        public void CollectorSettingsAreSentOnlyWithAValidCommentWithTheCardSetsAndItsClockIsSet()
        {
            // The collector starts two hours behind for the clock check.
            WriteDevices(string.Format(Collector, Path.Combine(m_Folder, "card")).Replace("Card=", "ClockOffset=\"-7200\" Card="));
            RunJob("SendCollectorSettingsAndClock");
            string strDevices = File.ReadAllText(DevicesFile);
            Assert.Contains("Comment=\"Lab 2\"", strDevices);
            int iCardSets = strDevices.IndexOf("<CardSets>");
            // Sending settings must leave the card set's comment Card1 inside <CardSets>.
            Assert.Contains("<ModuleComment>Card1</ModuleComment>", strDevices.Substring(iCardSets, strDevices.IndexOf("</CardSets>") - iCardSets));
            Assert.Matches("ClockOffset=\"-?[0-2]\"", strDevices);
            Assert.Contains("<ModuleComment>Lab 2</ModuleComment>", File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5092", "SET_509200001.xml")));
        }

        [Fact]
        public void CollectorSettingsReadToPCAreKeptInItsSetFileAndShown()
        {
            WriteDevices(string.Format(Collector, Path.Combine(m_Folder, "card")));
            RunJob("ReadCollectorSettingsToPC");
            string strSet = File.ReadAllText(Path.Combine(SettingsFolder, "Module", "LR5092", "SET_509200001.xml"));
            Assert.Contains("<ModuleComment>Card1</ModuleComment>", strSet);
            System.Xml.Linq.XElement set = System.Xml.Linq.XDocument.Parse(strSet).Root;
            // The SET file keeps the collector's comment read from the device, here Hall.
            Assert.Equal("Hall", set.Element("ModuleComment").Value);
            // CH1 is on and its alarm off, on the collector as in the file.
            Assert.Equal("true", set.Element("MemerySet").Element("CH1").Element("Enabled").Value);
            Assert.Equal("false", set.Element("MemerySet").Element("CH1").Element("Alarm").Element("Enabled").Value);
        }
        [Fact]
        public void SmallMeterChosenStaysChosenAndMarkedWhenTheListIsSorted()
        {
            WriteDevices(Meter, Meter.Replace("500100001", "500100002").Replace("Room", "Store"));
            RunJob("SortSmallMetersKeepingTheChoice");
        }

        [Fact]
        public void SdCardRecordsSortedAreSearchedByTheirOwnSerial()
        {
            // A second logger with serial 500100009 is inserted after the first one's closing tag,
            // so the card offers two records of different serials.
            WriteDevices(string.Format(Collector.Replace("</Logger>", "</Logger><Logger Model=\"LR5001\" Serial=\"500100009\"><Record Start=\"2024-05-03T00:00:00\" Stop=\"2024-05-03T01:00:00\" /></Logger>"), Path.Combine(m_Folder, "card")));
            RunJob("SortAndSearchSdCardRecords");
        }
    }

    /// <summary>
    /// The user's actions of each job, run by DaltedorDeviceJobsTests in a process of its own:
    /// the options are set (common.xml), the program starts (Program.Main), the devices of the
    /// devices file attach, then the job's screens are shown and their buttons pressed (their Click
    /// handlers called), the program's prompts answered with OK; the process ends with the job.
    /// </summary>
    public static class DaltedorDeviceJobs
    {
        /// <summary>
        /// Set once, by the first idle after the main window shows; every screen and control lookup
        /// goes through it.
        /// </summary>
        private static MainWindow m_Main;

        /// <param name="args">The job (a method of this class), the data folder, whether auto-read on connect is on.</param>
        public static int Run(string[] args)
        {
            // Settings go beside the folder of LocalUserAppDataPath, where the test's
            // SettingsFolder later finds them.
            string strSettings = Path.Combine(Path.GetDirectoryName(Application.LocalUserAppDataPath), "LR5000Setings");
            Directory.CreateDirectory(strSettings);
            // The options point the data folder at the test's DataMini and take auto-read from the
            // third argument; the other values are fixed for every job.
            File.WriteAllText(Path.Combine(strSettings, "common.xml"),
                "<OptionSetXml><PaperFilePath>" + args[1] + "</PaperFilePath><iFileNameOne>0</iFileNameOne><iFileNameTwo>1</iFileNameTwo><iFileNameThree>3</iFileNameThree>"
                + "<bMinitypeIsAutoReadData>" + args[2].ToLowerInvariant() + "</bMinitypeIsAutoReadData><bReadDataIsAutoShowGraph>true</bReadDataIsAutoShowGraph>"
                + "<bIsAllAlongStakeoutNotifyIcon>false</bIsAllAlongStakeoutNotifyIcon><bStakeoutUSB>true</bStakeoutUSB></OptionSetXml>");
            // A job name that is not a private static method gives null here, and the Invoke in
            // RunJob then throws, which ends the process with code 1.
            MethodInfo job = typeof(DaltedorDeviceJobs).GetMethod(args[0], BindingFlags.NonPublic | BindingFlags.Static);
            // Idle fires often, but m_Main being null lets the job start only once, on the first
            // idle with the main window visible.
            Application.Idle += delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    if (m_Main == null && form is MainWindow && form.Visible)
                    {
                        m_Main = (MainWindow)form;
                        RunJob(job);
                    }
                }
            };
            // Main blocks in the program's message loop. Reaching the return means the job never
            // called Environment.Exit, so Run reports failure with 1.
            typeof(MainWindow).Assembly.GetType("Daltedor.Program").GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Static).Invoke(null, new object[] { new string[0] });
            return 1;
        }

        /// <summary>Waits until the devices are attached, runs the job and ends the process: 0 when the job went through.</summary>
        private static void RunJob(MethodInfo job)
        {
            // Timer ticks are handled by whatever message loop is running, including a modal
            // dialog's, so prompts opened by a button get answered while its handler is still
            // waiting.
            System.Windows.Forms.Timer answerTimer = new System.Windows.Forms.Timer();
            answerTimer.Interval = 100;
            answerTimer.Tick += delegate { AnswerPrompts(); };
            answerTimer.Start();
            int iExitCode = 0;
            // Fires once after 90 seconds, lists the open forms on the output and exits with 2, so
            // a job stuck in a dialog still ends.
            System.Threading.Timer watchdog = new System.Threading.Timer(delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    Console.WriteLine("open: " + form.GetType().FullName + " " + form.Visible);
                }
                Environment.Exit(2);
            }, null, 90000, Timeout.Infinite);
            try
            {
                // None of these waits fails on timeout: it waits for an attached device, then 1.5
                // seconds more, then until no sub-window is open.
                WaitFor(() => Communication.CommManager.DeviceList.Count > 0, 20000);
                WaitFor(() => false, 1500);
                WaitFor(() => !DataStructFile.DataStruct.subWindowOn, 20000);
                // The job's exceptions arrive wrapped by Invoke; each is printed and turned into
                // exit code 1.
                job.Invoke(null, null);
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex);
                iExitCode = 1;
            }
            Environment.Exit(iExitCode);
        }

        private static SerialCommunication.SerialCommunicationClass Communication
        {
            // The main window hands out its communication object untyped; the cast gives the jobs
            // its device list and manager.
            get { return (SerialCommunication.SerialCommunicationClass)m_Main.GetCommunicationObject(); }
        }

        /// <summary>Runs the window's messages until the condition holds (or the time is up).</summary>
        private static void WaitFor(Func<bool> condition, int iMilliseconds)
        {
            // Pumps messages every 20 ms so screens and timers keep working. It returns silently
            // on timeout, so callers check the result themselves.
            Stopwatch watch = Stopwatch.StartNew();
            while (!condition() && watch.ElapsedMilliseconds < iMilliseconds)
            {
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        /// <summary>A file dialog of the program that waits for the file the user picks, and that file.</summary>
        private static FileDialog m_FileDialog;
        /// <summary>
        /// Set just before a button opens m_FileDialog; AnswerPrompts reads it and clears the
        /// dialog field, so each dialog is answered once.
        /// </summary>
        private static string m_strFileDialogAnswer;

        /// <summary>Presses OK of the program's prompt windows and message boxes shown modally; the messages go to the output.</summary>
        private static void AnswerPrompts()
        {
            // The dialog is read through its private fields: its form, file-name box and open/save
            // button. The field is cleared before the click, so a later tick does not answer
            // again.
            if (m_FileDialog != null && Control<Form>(m_FileDialog, "form").Visible)
            {
                FileDialog fileDialog = m_FileDialog;
                m_FileDialog = null;
                Control<ComboBox>(fileDialog, "fileNameComboBox").Text = m_strFileDialogAnswer;
                Control<Button>(fileDialog, "openSaveButton").PerformClick();
            }
            // OpenForms is copied first, because setting DialogResult closes forms and changes
            // that collection during the loop.
            List<Form> forms = new List<Form>();
            foreach (Form form in Application.OpenForms)
            {
                forms.Add(form);
            }
            foreach (Form form in forms)
            {
                if ((form is IPromptWnd || form.GetType().Name == "MessageBoxForm") && form.Visible && form.Modal)
                {
                    Console.WriteLine(form.GetType().Name + ": " + form.Text);
                    // Setting DialogResult on a modal form closes it and returns OK to the code
                    // that showed it.
                    form.DialogResult = DialogResult.OK;
                }
            }
        }

        /// <summary>A screen of the main window (a private field of it).</summary>
        private static object Screen(string strField)
        {
            // A screen missing from MainWindow makes GetField return null, and GetValue then
            // throws.
            return typeof(MainWindow).GetField(strField, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(m_Main);
        }

        /// <summary>A control of a screen (a private field of it).</summary>
        private static T Control<T>(object screen, string strField)
        {
            for (Type type = screen.GetType(); type != null; type = type.BaseType)
            {
                // DeclaredOnly with the walk over base types reaches private fields declared in
                // base classes, which a plain GetField on the derived type does not return.
                FieldInfo field = type.GetField(strField, BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly);
                if (field != null)
                {
                    return (T)field.GetValue(screen);
                }
            }
            throw new MissingFieldException(screen.GetType().Name, strField);
        }

        /// <summary>Presses a button of a screen: calls its Click handler as the button does.</summary>
        private static void Click(string strScreen, string strHandler)
        {
            object screen = Screen(strScreen);
            Type type = screen.GetType();
            // A handler found on no type ends with type null and a NullReferenceException.
            // Handlers get a null sender, so they must not use it.
            while (type.GetMethod(strHandler, BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly) == null)
            {
                type = type.BaseType;
            }
            type.GetMethod(strHandler, BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly).Invoke(screen, new object[] { null, EventArgs.Empty });
        }

        private static void ReadSmallMeterAndShowGraph()
        {
            // Shows the program's child window numbered 4, then passes the equipment choice and
            // starts the read.
            m_Main.ShowOrHideChildWindow(4);
            Click("m_MinitypeDataMeterReadSelectEquipment", "MinitypeDataMeterReadNextButton_Click");
            // Unticking the graph box stops the read from starting the viewer, so only the Graph
            // button does.
            Control<CheckBox>(Screen("m_MinitypeDataMeterReadSaveMethod"), "m_MinitypeDataMeterReadSaveMethodGraphCheckBox").Checked = false;
            Click("m_MinitypeDataMeterReadSaveMethod", "MinitypeDataMeterReadSaveMethodStartButton_Click");
            // The read must be finished when the Start handler returns; otherwise the end screen
            // is not yet shown.
            if (!((Control)Screen("m_MinitypeDataMeterReadEnd")).Visible)
            {
                throw new InvalidOperationException("the read did not end");
            }
            Click("m_MinitypeDataMeterReadEnd", "m_MinitypeDataMeterReadEndGraphButton_Click");
            // Pumps messages for a second so the viewer started by the button can run before the
            // process exits.
            WaitFor(() => false, 1000);
        }
    
        private static void Fail(string strWhy)
        {
            // Thrown as InvalidOperationException, which RunJob prints and turns into exit code 1,
            // and which ReadSdCardAndFail filters by message.
            throw new InvalidOperationException(strWhy);
        }

        private static void ReadCollectorAndShowTable()
        {
            m_Main.ShowOrHideChildWindow(5);
            DataGridView records = Control<DataGridView>(Screen("m_DataCollectorReadSelectEquipment"), "m_DataCollectorReadSelectDataGridView");
            // Exactly one record must be offered, already ticked in its first cell.
            if (records.Rows.Count != 1 || !Convert.ToBoolean(records.Rows[0].Cells[0].Value))
            {
                Fail("the collector's unread record is not offered");
            }
            // Turns off the automatic graph after the read, so the Table button makes the only
            // viewer start.
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = false;
            Click("m_DataCollectorReadSelectEquipment", "NextButton_Click");
            if (!((Control)Screen("m_DataCollectorReadEnd")).Visible)
            {
                Fail("the read did not end");
            }
            Click("m_DataCollectorReadEnd", "m_DataCollectorReadEndTableButton_Click");
            WaitFor(() => false, 1000);
            Click("m_DataCollectorReadEnd", "DataCollectorReadEndAgainButton_Click");
            // The rows are read from the same grid after Again; a record read whole must leave it
            // empty.
            if (records.Rows.Count != 0)
            {
                Fail("a record read whole is offered again");
            }
        }

        private static void ReadSdCard()
        {
            m_Main.ShowOrHideChildWindow(6);
            // The card folder matches CardFolder in the devices file: m_Folder/card.
            Control<TextBox>(Screen("m_SDCardReadAppintFile"), "m_ISDCRFolderTextBox").Text = Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("LR5000_DEVICES")), "card");
            Click("m_SDCardReadAppintFile", "ISDCRNextFormButton_Click");
            DataGridView records = Control<DataGridView>(Screen("m_SDCardReadDataSelect"), "m_ISDCRDataGridView");
            if (records.Rows.Count != 1)
            {
                Fail("the card's record is not offered");
            }
            // The record is ticked in its first cell before the read of selected records.
            records.Rows[0].Cells[0].Value = true;
            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = false;
            Click("m_SDCardReadDataSelect", "ISDCRReadSelectedDataButton_Click");
            if (!((Control)Screen("m_SDCardReadEnd")).Visible)
            {
                Fail("the read did not end");
            }
        }

        /// <summary>
        /// Succeeds only when the read stops before its end screen; any other failure still ends
        /// the job with code 1.
        /// </summary>
        private static void ReadSdCardAndFail()
        {
            try
            {
                ReadSdCard();
            }
            catch (InvalidOperationException ex) when (ex.Message == "the read did not end")
            {
                return;
            }
            Fail("the read ended though a day file was not written");
        }

        private static void WaitForAutoRead()
        {
            string strDataFolder = Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("LR5000_DEVICES")), "DataMini");
            // Done when DataMini holds two .hrp2 files and no read is running, or after 30
            // seconds; the test then counts the values.
            WaitFor(() => Directory.Exists(strDataFolder) && Directory.GetFiles(strDataFolder, "*.hrp2").Length == 2 && !DataStructFile.DataStruct.dataMiniReading, 30000);
            WaitFor(() => false, 1000);
        }

        private static void SendAndReadSmallMeterSettings()
        {
            TextBox comment = Control<TextBox>(Screen("m_MinitypeDataMeterSet"), "m_MinitypeDataMeterSetEngineGenusRemarkEdit");
            // The meter set screen must already show the attached meter's comment, Room.
            if (comment.Text != "Room")
            {
                Fail("the meter's settings are not shown: " + comment.Text);
            }
            comment.Text = "Office";
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetSendSetingButton_Click");
            // The box is changed before reading back, so Office can only come from the meter.
            comment.Text = "Hall";
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetSetingRead_Click");
            if (comment.Text != "Office")
            {
                Fail("the settings read back are not the ones sent: " + comment.Text);
            }
            // Shows the program's child window numbered 0.
            m_Main.ShowOrHideChildWindow(0);
        }

        private static void ShowNotConnectedMeters()
        {
            m_Main.ShowOrHideChildWindow(1);
            // Chooses to list meters that are not connected, which the program takes from the SET
            // files kept by the previous run.
            Control<CheckBox>(Screen("m_MinitypeDataMeterSetEquipmentShow"), "m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton").Checked = true;
            DataGridView meters = Control<DataGridView>(Screen("m_MinitypeDataMeterSetEquipmentShow"), "m_MinitypeDataMeterSetShowEquipmentDataGridView");
            // The single row must carry the serial in its first cell and the comment sent earlier
            // in its second.
            if (meters.Rows.Count != 1 || !meters.Rows[0].Cells[0].Value.ToString().Contains("500100001") || meters.Rows[0].Cells[1].Value.ToString() != "Office")
            {
                Fail("the meter of the SET file is not listed");
            }
        }

        private static void SendClockAndDeleteSmallMeterData()
        {
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetSendMachineryTimeButton_Click");
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetDeltedDataButton_Click");
        }

        private static void SendCollectorSettingsAndClock()
        {
            TextBox comment = Control<TextBox>(Screen("m_DataCollectorSet"), "TxtModelComment");
            // A comment with a comma must not be sent; reading the comment back from the collector
            // proves it is still Hall.
            comment.Text = "Lab,2";
            Click("m_DataCollectorSet", "BtnSendSeting_Click");
            string strComment = null;
            Communication.CommManager.Recv_LR5092Comment(509200001, ref strComment);
            if (strComment != "Hall")
            {
                Fail("a comment with a comma was sent: " + strComment);
            }
            comment.Text = "Lab 2";
            Click("m_DataCollectorSet", "BtnSendSeting_Click");
            // Sends the card sets and then the clock, which the test checks in the devices file.
            Click("m_DataCollectorSet", "BtnSendAllSeting_Click");
            Click("m_DataCollectorSet", "BtnSendSystemTime_Click");
            WaitFor(() => false, 1000);
        }

        private static void ReadCollectorSettingsToPC()
        {
            // Kept with the card sets only, the SET file holds no collector's own settings; the
            // collector chosen again is shown from that file.
            ReadSettingsToPC(false);
            // Chooses the collector's first row again, so its screen is filled from the SET file
            // just written.
            m_Main.DgvMessageCellClick(0, 509200001);
            if (LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings != null)
            {
                Fail("the SET file kept the collector's own settings");
            }
            // Every place the comment shows is set to Old, so Card1 and Hall after the second read
            // can only come from the collector.
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[0].ModuleComment = "Old";
            // The PC's collector list and screen hold another comment than the collector's (Hall).
            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[0]["ModuleComment"] = "Old";
            TextBox comment = Control<TextBox>(Screen("m_DataCollectorSet"), "TxtModelComment");
            comment.Text = "Old";
            ReadSettingsToPC(true);
            if (LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[0].ModuleComment != "Card1")
            {
                Fail("the card set read is not shown");
            }
            if (comment.Text != "Hall")
            {
                Fail("the comment read is not shown: " + comment.Text);
            }
        }

        /// <summary>Reads the collector's settings to the PC and presses OK, the collector's own settings ticked or not.</summary>
        private static void ReadSettingsToPC(bool bBasicSet)
        {
            // The read-to-PC form is opened modally by the read button, so it can only be answered
            // from a timer tick running inside its loop.
            Form readToPC = (Form)Screen("objSetReadToPc");
            System.Windows.Forms.Timer okTimer = new System.Windows.Forms.Timer();
            okTimer.Interval = 100;
            okTimer.Tick += delegate
            {
                if (readToPC.Visible)
                {
                    okTimer.Stop();
                    Control<CheckBox>(readToPC, "ChkBasicSet").Checked = bBasicSet;
                    Click("objSetReadToPc", "BtnOK_Click");
                }
            };
            okTimer.Start();
            Click("m_DataCollectorSet", "BtnReadSeting_Click");
            // Done once the timer has pressed OK and the form is hidden, or after 20 seconds.
            WaitFor(() => !okTimer.Enabled && !readToPC.Visible, 20000);
        }

        private static void CopyPasteSaveOpenSmallMeterSettings()
        {
            IMinitypeDataMeterSetEquipmentShow meters = (IMinitypeDataMeterSetEquipmentShow)Screen("m_MinitypeDataMeterSetEquipmentShow");
            TextBox comment = Control<TextBox>(Screen("m_MinitypeDataMeterSet"), "m_MinitypeDataMeterSetEngineGenusRemarkEdit");
            meters.ShowConnectionMinitypeDataMenterEquipmentSeting("LR5001", "500100001");
            if (comment.Text != "Room")
            {
                Fail("meter 500100001 is not shown: " + comment.Text);
            }
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetCopySetingButton_Click");
            // The save dialog and the answer path are set before Save, and the answer timer types
            // the path and confirms it.
            m_FileDialog = Control<FileDialog>(Screen("m_MinitypeDataMeterSet"), "m_MDMSetSaveFileDialog");
            m_strFileDialogAnswer = Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("LR5000_DEVICES")), "Room.conf");
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetSaveSetingButton_Click");
            meters.ShowConnectionMinitypeDataMenterEquipmentSeting("LR5001", "500100002");
            if (comment.Text != "Store")
            {
                Fail("meter 500100002 is not shown: " + comment.Text);
            }
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetAffixSetingButton_Click");
            // Pasting must change the comment but keep the chosen meter's serial, 500100002.
            if (comment.Text != "Room" || DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber != "500100002")
            {
                Fail("the copied settings are not pasted on meter 500100002: " + comment.Text);
            }
            comment.Text = "Store";
            // The answer path is still Room.conf from the save, so opening reads the settings
            // saved from meter 500100001.
            m_FileDialog = Control<FileDialog>(Screen("m_MinitypeDataMeterSet"), "m_MDMSetOpenFileDialog");
            Click("m_MinitypeDataMeterSet", "MinitypeDataMeterSetOpenSetingButton_Click");
            if (comment.Text != "Room")
            {
                Fail("the settings of the .conf are not opened: " + comment.Text);
            }
        }

        private static void SortSmallMetersKeepingTheChoice()
        {
            m_Main.ShowOrHideChildWindow(4);
            DataGridView meters = Control<DataGridView>(Screen("m_MinitypeDataMeterReadEquipmentShow"), "m_MinitypeDataMeterReadEquipmentShowDataGridView");
            // The second row is chosen, so sorting can move it away from its place.
            string strChosen = meters.Rows[1].Cells[0].Value.ToString();
            meters.CurrentCell = meters.Rows[1].Cells[0];
            Click("m_MinitypeDataMeterReadEquipmentShow", "MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton_Click");
            // The serial the program keeps as chosen must still be part of the chosen row's text.
            if (!strChosen.Contains(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber))
            {
                Fail("the chosen meter is lost: " + strChosen);
            }
            if (meters.CurrentRow.Cells[0].Value.ToString() != strChosen)
            {
                Fail("the list marks another meter than the chosen one");
            }
        }

        private static void SortAndSearchSdCardRecords()
        {
            m_Main.ShowOrHideChildWindow(6);
            Control<TextBox>(Screen("m_SDCardReadAppintFile"), "m_ISDCRFolderTextBox").Text = Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("LR5000_DEVICES")), "card");
            Click("m_SDCardReadAppintFile", "ISDCRNextFormButton_Click");
            SearchSortedRecordsBySerial("m_SDCardReadDataSelect", "m_ISDCRDataGridView", "m_ISDCRSearchSerialDataRadioButton", "m_ISDCRSearchSerialDataComboBox", "ISDCRSearchDataButton_Click");
            // The second record screen gets the same search check as the first.
            m_Main.ShoworHideSDCardChildWindow(2);
            SearchSortedRecordsBySerial("m_SDCardReadDataSelectTwo", "m_ISDRSTwoDataGridView", "m_ISDCRSTwoSerialDataRadioButton", "m_ISDCRSTwoSerialDataComboBox", "ISDCRSTwoSearchDataButton_Click");
        }

        /// <summary>Sorts the card's two records by serial so that they swap places, then searches the serial of the first row.</summary>
        private static void SearchSortedRecordsBySerial(string strScreen, string strRecords, string strSerialChoice, string strSerials, string strSearch)
        {
            DataGridView records = Control<DataGridView>(Screen(strScreen), strRecords);
            if (records.Rows.Count != 2)
            {
                Fail("the card's records are not offered");
            }
            // Sorts by the serial column. If the first row's Tag is 0, the rows are sorted
            // descending instead, so the other row comes first.
            records.Sort(records.Columns[3], System.ComponentModel.ListSortDirection.Ascending);
            if (Convert.ToInt32(records.Rows[0].Tag) == 0)
            {
                records.Sort(records.Columns[3], System.ComponentModel.ListSortDirection.Descending);
            }
            string strSerial = records.Rows[0].Cells[3].Value.ToString();
            Control<RadioButton>(Screen(strScreen), strSerialChoice).Checked = true;
            Control<ComboBox>(Screen(strScreen), strSerials).SelectedItem = strSerial;
            Click(strScreen, strSearch);
            // Only the row of the searched serial, now first, may stay visible.
            if (!records.Rows[0].Visible || records.Rows[1].Visible)
            {
                Fail(strScreen + " shows other records than those of serial " + strSerial);
            }
        }
    }
}
