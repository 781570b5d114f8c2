/*
 * Tests Daltedor's jobs on record files, its options, its SD card settings and its navigation by
 * driving the real screens. Most tests write records by hand into folder A, then call RunJob,
 * which compiles a small driver once and starts it under mono with folders A and B, a job name and
 * its arguments. In the child process, DaltedorFileJobs.Run writes an options file, starts the
 * main window on an STA thread whose timer answers modal dialogs, and calls the job method by
 * name. Each job picks folders, ticks records and presses buttons, and may print what the screens
 * show. The test then checks the files left behind or the printed text, and a few tests call
 * screen code directly in the test process.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Daltedor;
using LR5092;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Daltedor's jobs on files: each job runs in the program's main window, in a process of its
    /// own, with no device attached (DaltedorFileJobs); the test then looks at the files the job
    /// left or at what the screens show. The records are written by hand.
    /// </summary>
    public class DaltedorFileJobsTests : IDisposable
    {
        /// <summary>
        /// Seconds between two samples, so a record has one sample an hour. Both the ini's last
        /// sample time and each day file's header use it.
        /// </summary>
        private const int Interval = 3600;
        /// <summary>
        /// The Guid in "N" form adds 32 hex digits, so each test class instance gets its own
        /// folder; xUnit creates one instance per test.
        /// </summary>
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "DaltedorFiles" + Guid.NewGuid().ToString("N"));

        public DaltedorFileJobsTests()
        {
            // CreateDirectory also creates m_Folder as a parent, so the two subfolders are all the
            // setup needs.
            Directory.CreateDirectory(A);
            Directory.CreateDirectory(B);
        }

        public void Dispose()
        {
            // Deleting recursively removes records, the driver's temporary files, the simulated
            // devices file and the child's per-user data, since RunJob points all of them here.
            Directory.Delete(m_Folder, true);
        }

        /// <summary>
        /// Source folder: the child's options name it as the data folder and as the left or only
        /// recent folder.
        /// </summary>
        private string A
        {
            get { return Path.Combine(m_Folder, "A"); }
        }

        /// <summary>
        /// Target folder: the child's options list it as the right recent folder, and SaveOptions
        /// stores it as the data path.
        /// </summary>
        private string B
        {
            get { return Path.Combine(m_Folder, "B"); }
        }

        /// <summary>Runs a job of DaltedorFileJobs in a process of its own, beside Daltedor.exe; returns what it printed.</summary>
        private string RunJob(params string[] args)
        {
            // The driver lives next to the test assembly. Once compiled it is reused by later
            // tests and later runs.
            string strDriver = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DaltedorFileJobsDriver.exe");
            // Tests may run in parallel in this process, so the lock keeps two of them from
            // compiling the same executable at once.
            lock (typeof(DaltedorFileJobsTests))
            {
                if (!File.Exists(strDriver))
                {
                    // The driver references System.dll and the assembly that holds
                    // DaltedorFileJobs, and it is written to disk because it must run as a
                    // process.
                    System.CodeDom.Compiler.CompilerParameters parameters = new System.CodeDom.Compiler.CompilerParameters(new[] { "System.dll", typeof(DaltedorFileJobs).Assembly.Location }, strDriver, false);
                    parameters.GenerateExecutable = true;
                    // A compile error fails the test with the error list. The driver's Main is
                    // STAThread and returns Run's result as its exit code.
                    Assert.Empty(new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(parameters,
                        "static class DaltedorFileJobsDriver { [System.STAThread] static int Main(string[] args) { return CsTests.DaltedorFileJobs.Run(args); } }").Errors);
                }
            }
            // The child reads its devices from this file through LR5000_DEVICES, and an empty list
            // means no device is attached.
            File.WriteAllText(Path.Combine(m_Folder, "devices.xml"), "<SimulatedDevices />");
            // Mono's --debug flag comes first, then the driver's path. The driver then sees
            // args[0]=A, args[1]=B and args[2]=job name, followed by the job's own arguments.
            StringBuilder arguments = new StringBuilder("--debug \"" + strDriver + "\" \"" + A + "\" \"" + B + "\"");
            foreach (string arg in args)
            {
                // Each argument is wrapped in quotes so paths with spaces stay one argument.
                arguments.Append(" \"" + arg + "\"");
            }
            ProcessStartInfo info = new ProcessStartInfo("mono", arguments.ToString());
            info.UseShellExecute = false;
            // Output is redirected so the test can read what the job printed, such as the enabled
            // state, the options or the visible screens.
            info.RedirectStandardOutput = true;
            info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory;
            // MONO_IOMAP=all lets Mono resolve the Windows-style paths and backslashes the program
            // builds.
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            // The child's temp files and per-user data go under m_Folder. This keeps runs apart,
            // and the settings saved by one RunJob stay visible to the next RunJob of the same
            // test.
            info.EnvironmentVariables["TMPDIR"] = m_Folder;
            info.EnvironmentVariables["XDG_DATA_HOME"] = Path.Combine(m_Folder, "data");
            info.EnvironmentVariables["LR5000_DEVICES"] = Path.Combine(m_Folder, "devices.xml");
            using (Process process = Process.Start(info))
            {
                // All output is read before waiting, so the child never blocks on a full pipe
                // while the test waits for it to exit.
                string strOutput = process.StandardOutput.ReadToEnd();
                // The 120 s limit is above the child's own 100 s join timeout, so a hung job
                // usually shows up as a printed TimeoutException rather than here.
                Assert.True(process.WaitForExit(120000), args[0] + " did not end");
                // A non-zero exit means Run caught an exception and printed it, so the output in
                // the message carries the child's stack trace.
                Assert.True(process.ExitCode == 0, args[0] + " failed: " + strOutput);
                return strOutput;
            }
        }

        /// <summary>
        /// A record of an LR5001 (serial 5001001, two items) from day0 00:00 on, one sample an hour;
        /// sample r of day k holds 10k + r/100 and 50 + r.
        /// </summary>
        private static void WriteRecord(string strFolder, string strName, DateTime day0, int iDays)
        {
            // A record is the project file strName.hrp2 beside a folder strName. That folder holds
            // SET/Module/005001001_000.ini and one day file per day under Yyyyy_MM.
            string strRecord = Path.Combine(strFolder, strName);
            Directory.CreateDirectory(Path.Combine(strRecord, "SET", "Module"));
            // A header line, then one line for the record: serial, fields, the comment "Room" and
            // day0 as the start time. Cut and Copy compare these lines byte for byte or line for
            // line.
            File.WriteAllText(strRecord + ".hrp2", "BRILAVEL Record Project File2,1,1\r\n005001001,0,100,2,\"Room\",1," + day0.ToString("yyyy-MM-dd HH:mm:ss") + "\r\n");
            // 78 header bytes plus an 88-byte block for each of the two items, 254 bytes in all.
            byte[] ini = new byte[78 + 2 * 88];
            // Header layout: a short 100 at 0, model text at 2, serial at 14, comment at 26, start
            // seconds at 68, last sample seconds at 72, item count at 76.
            BitConverter.GetBytes((short)100).CopyTo(ini, 0);
            Encoding.ASCII.GetBytes("LR5001").CopyTo(ini, 2);
            Encoding.ASCII.GetBytes("005001001").CopyTo(ini, 14);
            Encoding.ASCII.GetBytes("Room").CopyTo(ini, 26);
            BitConverter.GetBytes(Seconds(day0)).CopyTo(ini, 68);
            // The last sample is one interval before the end of the last day. For day0 =
            // 2024-05-01 and iDays = 2, this is Seconds(2024-05-03) − 3600, the 23:00 sample of
            // May 2.
            BitConverter.GetBytes(Seconds(day0.AddDays(iDays)) - Interval).CopyTo(ini, 72);
            BitConverter.GetBytes((short)2).CopyTo(ini, 76);
            for (int i = 0; i < 2; i++)
            {
                // The first item's block begins with 1 and unit 'C', the second with 5 and unit
                // '%'. The unit sits 12 bytes into each block.
                BitConverter.GetBytes((short)(i == 0 ? 1 : 5)).CopyTo(ini, 78 + i * 88);
                ini[78 + i * 88 + 12] = (byte)(i == 0 ? 'C' : '%');
            }
            File.WriteAllBytes(Path.Combine(strRecord, "SET", "Module", "005001001_000.ini"), ini);
            for (int k = 0; k < iDays; k++)
            {
                // Every day is written whole, with samples 0 to 23.
                WriteDay(strRecord, day0.AddDays(k), k, 0, 23);
            }
        }

        private static int Seconds(DateTime time)
        {
            // Times count seconds from 2000-01-01 in an int, both in the ini and in day files;
            // 2024-05-01 gives 767750400.
            return (int)(time - new DateTime(2000, 1, 1)).TotalSeconds;
        }

        /// <summary>Writes the day file of a record of WriteRecord for its k-th day, with the samples iFirst to iLast.</summary>
        private static void WriteDay(string strRecord, DateTime day, int k, int iFirst, int iLast)
        {
            // The quoted 'Y' and 'D' are literals, so May 1 2024 gives the folder Y2024_05 and the
            // file D01_005001001_000.bin.
            string strDays = Path.Combine(strRecord, day.ToString("'Y'yyyy_MM"));
            Directory.CreateDirectory(strDays);
            using (BinaryWriter writer = new BinaryWriter(File.Create(Path.Combine(strDays, day.ToString("'D'dd") + "_005001001_000.bin"))))
            {
                // The 24-byte header holds short 100, short 24, int first time, int last time, int
                // interval, int count, short 4, short 1. The count therefore sits at offset 16 and
                // samples start at 24, which Samples and the Cut test rely on.
                writer.Write((short)100);
                writer.Write((short)24);
                writer.Write(Seconds(day) + iFirst * Interval);
                writer.Write(Seconds(day) + iLast * Interval);
                writer.Write(Interval);
                writer.Write(iLast - iFirst + 1);
                writer.Write((short)4);
                writer.Write((short)1);
                for (int r = iFirst; r <= iLast; r++)
                {
                    // Item values: for day k = 1 and r = 5, the pair is 10.05 and 55, so every
                    // sample of a test record is distinct.
                    writer.Write(10f * k + r / 100f);
                    writer.Write(50f + r);
                }
            }
        }

        /// <summary>The samples (pairs of items) of the day files of a module of a record.</summary>
        private static List<float> Samples(string strRecord, string strModule)
        {
            // The result alternates items: index 2n is item one of the n-th sample in time order,
            // and 2n+1 is item two.
            List<float> samples = new List<float>();
            // The pattern fixes the serial 005001001 and selects one module file such as 000 or
            // 001 in any month folder.
            List<string> days = new List<string>(Directory.GetFiles(strRecord, "D*_005001001_" + strModule + ".bin", SearchOption.AllDirectories));
            // Sorting full paths puts Y folders and D files in date order, so the samples come out
            // in time order.
            days.Sort();
            foreach (string strDay in days)
            {
                byte[] bytes = File.ReadAllBytes(strDay);
                // Everything after the 24-byte header is read as floats, so the header's count
                // field does not limit what is read.
                for (int i = 24; i < bytes.Length; i += 4)
                {
                    samples.Add(BitConverter.ToSingle(bytes, i));
                }
            }
            return samples;
        }

        private static DateTime Day(int iDay)
        {
            // All records of these tests fall in May 2024, so Day(3) is 2024-05-03.
            return new DateTime(2024, 5, iDay);
        }

        [Fact]
        public void CutKeepsTheSpanOfARecord()
        {
            WriteRecord(A, "rec1", Day(1), 2);
            string strCut = Path.Combine(B, "cut.hrp2");
            // The span runs from 12:00 on May 1 to 11:00 on May 2. Counted from 00:00 May 1, that
            // is samples 12 to 35 of the 48.
            RunJob("Cut", "rec1", "2024-05-01 12:00", "2024-05-02 11:00", strCut);

            // The cut output keeps the source's project file lines unchanged.
            Assert.Equal(File.ReadAllLines(Path.Combine(A, "rec1.hrp2")), File.ReadAllLines(strCut));
            List<float> samples = Samples(Path.Combine(B, "cut"), "000");
            List<float> whole = Samples(Path.Combine(A, "rec1"), "000");
            // The cut keeps every sample position: 2 days × 24 samples × 2 items = 96 floats, with
            // NaN outside the span.
            Assert.Equal(whole.Count, samples.Count);
            for (int i = 0; i < whole.Count; i++)
            {
                // samples 12 to 35 (two items each) lie in the span
                Assert.Equal(i / 2 >= 12 && i / 2 <= 35 ? whole[i] : float.NaN, samples[i]);
            }
            byte[] day2 = File.ReadAllBytes(Path.Combine(B, "cut", "Y2024_05", "D02_005001001_000.bin"));
            // Offset 16 is the day header's count. On May 2 the span covers 00:00 to 11:00, which
            // is 12 samples.
            Assert.Equal(12, BitConverter.ToInt32(day2, 16));
        }

        [Fact]
        public void MoveTakesARecordToTheOtherFolder()
        {
            WriteRecord(A, "rec1", Day(1), 1);
            // The samples are read before the move, since A's copy is gone afterwards.
            List<float> samples = Samples(Path.Combine(A, "rec1"), "000");
            RunJob("Move", "rec1");

            Assert.False(File.Exists(Path.Combine(A, "rec1.hrp2")));
            Assert.False(Directory.Exists(Path.Combine(A, "rec1")));
            Assert.True(File.Exists(Path.Combine(B, "rec1.hrp2")));
            // The moved record holds the same samples in the same order.
            Assert.Equal(samples, Samples(Path.Combine(B, "rec1"), "000"));
        }

        [Fact]
        public void CopyLeavesTheSameRecordInBothFolders()
        {
            WriteRecord(A, "rec1", Day(1), 1);
            RunJob("Copy", "rec1");

            Assert.Equal(File.ReadAllBytes(Path.Combine(A, "rec1.hrp2")), File.ReadAllBytes(Path.Combine(B, "rec1.hrp2")));
            Assert.Equal(Samples(Path.Combine(A, "rec1"), "000"), Samples(Path.Combine(B, "rec1"), "000"));
        }

        [Fact]
        public void AFailedCopyLeavesTheWindowEnabled()
        {
            WriteRecord(A, "rec1", Day(1), 1);

            // The job removes B after picking it, runs the copy, then prints the main window's
            // Enabled state, which must be True after the failed copy.
            Assert.Contains("enabled=True\n", RunJob("CopyToRemovedFolder", "rec1"));
        }

        [Fact]
        public void DeleteRemovesTheRecordAndItsFolderOnly()
        {
            WriteRecord(A, "rec1", Day(1), 1);
            WriteRecord(A, "rec2", Day(3), 1);
            RunJob("Delete", "rec2");

            Assert.False(File.Exists(Path.Combine(A, "rec2.hrp2")));
            Assert.False(Directory.Exists(Path.Combine(A, "rec2")));
            // Deleting rec2 leaves the other record of the same folder in place.
            Assert.True(File.Exists(Path.Combine(A, "rec1.hrp2")));
        }

        [Fact]
        public void SynthesizeJoinsTwoRecordsIntoOne()
        {
            WriteRecord(A, "rec1", Day(1), 2);
            WriteRecord(A, "rec2", Day(3), 1);
            string strSynthesized = Path.Combine(B, "both.hrp2");
            RunJob("Synthesize", "rec1", "rec2", strSynthesized);

            string[] lines = File.ReadAllLines(strSynthesized);
            // The synthesized project header ends in 2 instead of 1, and the file has one line per
            // joined record after the header.
            Assert.Equal("BRILAVEL Record Project File2,1,2", lines[0]);
            Assert.Equal(3, lines.Length);
            // The joined records become modules 000 and 001 of one output record. Both modules'
            // samples are pooled and sorted, so the check holds whichever module each record went
            // to.
            List<float> modules = new List<float>(Samples(Path.Combine(B, "both"), "000"));
            modules.AddRange(Samples(Path.Combine(B, "both"), "001"));
            List<float> records = new List<float>(Samples(Path.Combine(A, "rec1"), "000"));
            records.AddRange(Samples(Path.Combine(A, "rec2"), "000"));
            modules.Sort();
            records.Sort();
            Assert.Equal(records, modules);
        }

        [Fact]
        public void SynthesizeMergesAnEarlierPartOfTheSameRecording()
        {
            // whole, late and early all start as full-day records of May 1. The WriteDay calls
            // then rewrite the day file of late with samples 12 to 23 and of early with 0 to 11,
            // while their ini and project files still describe the full day.
            WriteRecord(A, "whole", Day(1), 1);
            WriteRecord(A, "late", Day(1), 1);
            WriteDay(Path.Combine(A, "late"), Day(1), 0, 12, 23);
            WriteRecord(A, "early", Day(1), 1);
            WriteDay(Path.Combine(A, "early"), Day(1), 0, 0, 11);
            // The later half is ticked first, so the merge must not depend on tick order.
            RunJob("SynthesizeInOrder", "late", "early", Path.Combine(B, "both.hrp2"));

            // Two lines means a header plus a single record. Its module 000 must equal the full
            // day sample for sample, so the halves were joined in time order into one module.
            Assert.Equal(2, File.ReadAllLines(Path.Combine(B, "both.hrp2")).Length);
            Assert.Equal(Samples(Path.Combine(A, "whole"), "000"), Samples(Path.Combine(B, "both"), "000"));
        }

        [Fact]
        public void OptionsSavedAreShownAfterARestart()
        {
            // Options are saved in one process and shown in a second one. Run does not rewrite
            // common.xml for ShowOptions, so only the saved file can supply these values.
            RunJob("SaveOptions");
            string strShown = RunJob("ShowOptions");

            Assert.Contains("path=" + B + "\n", strShown);
            // These values match the ticks, port index 2 and menu box that SaveOptions sets, in
            // OptionBoxes order.
            Assert.Contains("subfolder=True autoread=False graph=False tray=True autostart=True usb=True com=True port=2 menu=True\n", strShown);
        }

        [Fact]
        public void ASettingsSetCopiedToThePcAndToAnotherCardIsEqual()
        {
            string card = Path.Combine(m_Folder, "card");
            // These lists are static and live for the whole test process, so they are cleared
            // before this card's sets are built.
            LR5092SDCardSet.saveName.Clear();
            LR5092SDCardSet.saveNamePath.Clear();
            LR5092SDCardSet.arrSET.Clear();
            LR5092SDCardSet sdCard = new LR5092SDCardSet();
            // The card is a plain folder, and the program's set file appears under
            // card/LR5092_SET.
            sdCard.path(card + "()");
            LR5000Settings settings = new LR5000Settings();
            settings.Init(LR500ModelKind.LR5021);
            settings.ModuleComment = "Hall";
            settings.IntervalSec = 600;
            // A start time and comment that differ from defaults, so the round trip shows whether
            // they survive.
            settings.RecStartTime = 765432100;
            byte[] buf = null;
            // The settings are turned into the device's byte form, which CreatSETfile writes to
            // the card folder.
            Assert.Equal(ClassCommManager.CommStatus.OK, ClassLR5092.ConvLR5000Settings2Bytes(settings, ref buf));
            sdCard.CreatSETfile(new List<LR5000Settings> { settings }, new ArrayList { buf });
            string strSet = Path.Combine(card, "LR5092_SET", "LR5021_001.set");
            Assert.True(File.Exists(strSet));

            // The two jobs run in separate processes. The PC's copy of the set lives under the
            // child's data folder in m_Folder, which both runs share.
            RunJob("CardToPc", card);
            string otherCard = Path.Combine(m_Folder, "card2");
            Directory.CreateDirectory(otherCard);
            RunJob("PcToCard", otherCard);

            // Both the sent and the returned files are decoded from bytes, so the comparison
            // covers the full byte layout.
            LR5000Settings sent = null, back = null;
            Assert.Equal(ClassCommManager.CommStatus.OK, ClassLR5092.ConvBytes2LR5000Settings(File.ReadAllBytes(strSet), ref sent));
            Assert.Equal(ClassCommManager.CommStatus.OK, ClassLR5092.ConvBytes2LR5000Settings(File.ReadAllBytes(Path.Combine(otherCard, "LR5092_SET", "LR5021_001.set")), ref back));
            // the display digits follow from the range (CHSetting.InitRangeSetting); the PC's SET.xml has no place for them
            back.CH1.DispDP_Point = sent.CH1.DispDP_Point;
            back.CH2.DispDP_Point = sent.CH2.DispDP_Point;
            back.CH1.DispExp = sent.CH1.DispExp;
            back.CH2.DispExp = sent.CH2.DispExp;
            // After the display digits are aligned, every remaining setting must be equal byte for
            // byte.
            byte[] sentBytes = null, backBytes = null;
            ClassLR5092.ConvLR5000Settings2Bytes(sent, ref sentBytes);
            ClassLR5092.ConvLR5000Settings2Bytes(back, ref backBytes);
            Assert.Equal(sentBytes, backBytes);
            Assert.Equal("Hall", back.ModuleComment);
            Assert.Equal(765432100, back.RecStartTime);
        }

        [Fact]
        public void SetScreensShowTheirTimesUnderADayFirstCulture()
        {
            // The culture is thread-wide and the thread may run other tests, so it is restored in
            // finally.
            System.Globalization.CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            // With de-DE, dates are written day first, so a time read back in month-first order
            // would shift or fail.
            Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            try
            {
                ISDCardSetEdit edit = new ISDCardSetEdit();
                // The private Load handler is called through reflection with the form as sender,
                // as the form's Load event would call it.
                typeof(ISDCardSetEdit).GetMethod("ISDCardSetEdit_Load", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(edit, new object[] { edit, EventArgs.Empty });

                DateTimePicker start = (DateTimePicker)typeof(ISDCardSetEdit).GetField("DtpStartTime", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(edit);
                // A fresh edit screen starts at the current time, within the last minute.
                Assert.InRange(start.Value, DateTime.Now.AddMinutes(-1), DateTime.Now);
                Assert.Equal("%", LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString);

                IDataCollectorSetEdit collectorEdit = new IDataCollectorSetEdit(0, 0, null);
                // The start time is set in the seconds-from-2000 form that Seconds produces, then
                // the private refresh method is called for the LR5011 model.
                LR5092CollectorSet.LR5011.RecStartTime = Seconds(new DateTime(2024, 5, 13, 8, 30, 0));
                typeof(IDataCollectorSetEdit).GetMethod("InavlidIDataCollectorSetEdit", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(collectorEdit, new object[] { LR500ModelKind.LR5011 });

                // The picker must show 8:30 on May 13, the same instant, under the day-first
                // culture.
                Assert.Equal(new DateTime(2024, 5, 13, 8, 30, 0), ((DateTimePicker)typeof(IDataCollectorSetEdit).GetField("DtpStartTime", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(collectorEdit)).Value);
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
        }

        [Fact]
        public void EachNavigationButtonShowsItsScreen()
        {
            // Each printed line names a button and every visible screen of the main window after
            // it was pressed, in field order.
            string strShown = RunJob("Navigate");

            Assert.Contains("NMinitypeDataMeterSet: m_MinitypeDataMeterSetNullEquipmentWnd m_MinitypeDataMeterSetEquipmentShow\n", strShown);
            Assert.Contains("NDataColledtorSet: m_DataCollectorSetNullEquipmentWnd m_DataCollectorSetEquipmentShow\n", strShown);
            Assert.Contains("NSDCordSet: m_SDCardSetSelect\n", strShown);
            Assert.Contains("NMinitypeDataMeterRead: m_MinitypeDataMeterReadEquipmentShow m_MinitypeDataMeterReadNullEquipmentExplain m_MinitypeDataMeterReadNullEquipmentShow\n", strShown);
            Assert.Contains("NDataColledtorRead: m_DataCollectorReadEquipmentShow m_DataCollectorReadNullEquipmentExplain m_DataCollectorReadNullEquipmentShow\n", strShown);
            Assert.Contains("NSDCordRead: m_SDCardReadAppintFile\n", strShown);
            Assert.Contains("NSeeData: m_SeeDataWnd\n", strShown);
            Assert.Contains("NClearUp: m_ClearUpOperateCaput\n", strShown);
            Assert.Contains("NOptionSet: m_OptionSetWnd\n", strShown);
        }

        [Fact]
        public void SeeDataFindsRecordsByNameSerialOrComment()
        {
            WriteRecord(A, "room", Day(1), 1);
            // A second record with a quoted comment containing a comma, and a project file with
            // only its header line.
            File.WriteAllText(Path.Combine(A, "hall.hrp2"), "BRILAVEL Record Project File2,1,1\r\n005011001,0,101,1,\"Hall, north\",2,2024-05-02 00:00:00\r\n");
            File.WriteAllText(Path.Combine(A, "broken.hrp2"), "BRILAVEL Record Project File2,1,1\r\n");
            ISeeDataWnd seeData = new ISeeDataWnd();

            // Search kind 0 with empty text lists the two complete records; the file with no
            // record line is left out.
            Assert.Equal(2, seeData.FindRecords(A, 0, "").Rows.Count);
            // Kind 1 matches the name regardless of case, so "ROO" finds "room" only.
            DataTable byName = seeData.FindRecords(A, 1, "ROO");
            Assert.Equal("room", byName.Rows[0][0]);
            Assert.Equal(1, byName.Rows.Count);
            // Kind 2 matches part of the serial, in column 2.
            Assert.Equal("005011001", seeData.FindRecords(A, 2, "5011").Rows[0][2]);
            DataTable byComment = seeData.FindRecords(A, 3, "north");
            // Kind 3 matches the comment. The quoted comma stays inside column 3, and column 4
            // holds the start time.
            Assert.Equal("Hall, north", byComment.Rows[0][3]);
            Assert.Equal("2024-05-02 00:00:00", byComment.Rows[0][4]);
            // An empty comment search finds nothing, and a missing folder gives an empty table
            // rather than an error.
            Assert.Equal(0, seeData.FindRecords(A, 3, "").Rows.Count);
            Assert.Equal(0, seeData.FindRecords(Path.Combine(m_Folder, "none"), 0, "").Rows.Count);
        }

        [Fact]
        public void AnOutputNameNeedsOneDotAndAFolderOrTheDocuments()
        {
            TextBox box = new TextBox();
            box.Text = Path.Combine(B, "x.hrp2");
            // A full path with one dot comes back unchanged.
            Assert.Equal(Path.Combine(B, "x.hrp2"), Daltedor.OperationRecorder.PublicMethods.GetFullPath(box));
            box.Text = "x.hrp2";
            // A bare name is joined with a backslash to the Personal (Documents) folder.
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\x.hrp2", Daltedor.OperationRecorder.PublicMethods.GetFullPath(box));
            // No dot, two dots, or nothing before the dot all yield "NameNull".
            foreach (string strName in new[] { "x", "a.b.hrp2", ".hrp2" })
            {
                box.Text = Path.Combine(B, strName);
                Assert.Equal("NameNull", Daltedor.OperationRecorder.PublicMethods.GetFullPath(box));
            }
            // A folder with no file name yields "NameNull" too, while empty text comes back empty.
            box.Text = B + "\\";
            Assert.Equal("NameNull", Daltedor.OperationRecorder.PublicMethods.GetFullPath(box));
            box.Text = "";
            Assert.Equal("", Daltedor.OperationRecorder.PublicMethods.GetFullPath(box));
        }
    }

    /// <summary>
    /// The user's actions of each job on files, run by DaltedorFileJobsTests in a process of its
    /// own: the options name folder A as the data folder and A and B as recent folders, the main
    /// window starts, the job's screens are shown, their boxes ticked and buttons pressed, and the
    /// program's questions are answered Yes (its prompts OK).
    /// </summary>
    public static class DaltedorFileJobs
    {
        /// <summary>
        /// Set on the UI thread before the job runs; every job and helper reads it.
        /// </summary>
        private static MainWindow m_Main;
        /// <summary>
        /// Folders A and B as passed by RunJob.
        /// </summary>
        private static string A, B;

        /// <param name="args">Folders A and B, the job (a method of this class), the job's arguments.</param>
        public static int Run(string[] args)
        {
            try
            {
                A = args[0];
                B = args[1];
                // The settings folder sits beside the application's own local data folder, which
                // lies under XDG_DATA_HOME when run by RunJob.
                string strSettings = Path.Combine(Path.GetDirectoryName(Application.LocalUserAppDataPath), "LR5000Setings");
                Directory.CreateDirectory(strSettings);
                // ShowOptions must see what an earlier SaveOptions stored, so common.xml is left
                // as it is then.
                if (args[2] != "ShowOptions")
                {
                    // Options: data folder A, no tray icon, USB watching on, and recent-folder
                    // lists holding A for the left lists and B for the right ones.
                    File.WriteAllText(Path.Combine(strSettings, "common.xml"),
                        "<OptionSetXml xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"><PaperFilePath>" + A + "</PaperFilePath>"
                        + "<bIsAllAlongStakeoutNotifyIcon>false</bIsAllAlongStakeoutNotifyIcon><bStakeoutUSB>true</bStakeoutUSB>"
                        + Recent("m_RecentOpenFolderWithProcessingDataArrayList", "RecentOpenFolderWithProcessingData", A)
                        + Recent("m_RecentOpenFolderWithProcessingDataArrayListRight", "RecentOpenFolderWithProcessingDataRight", B) + "</OptionSetXml>");
                }
                // Job arguments are whatever follows A, B and the job name, possibly nothing.
                string[] jobArgs = new string[args.Length - 3];
                Array.Copy(args, 3, jobArgs, 0, jobArgs.Length);
                // Jobs are private static methods taking string[], found by name. An unknown name
                // leaves job null, so the call fails on the UI thread and the run exits with 1.
                MethodInfo job = typeof(DaltedorFileJobs).GetMethod(args[2], BindingFlags.NonPublic | BindingFlags.Static);
                RunInMainWindow(delegate { job.Invoke(null, new object[] { jobArgs }); });
                return 0;
            }
            catch (Exception ex)
            {
                // The printed exception becomes the output RunJob shows when it asserts a zero
                // exit code.
                Console.WriteLine(ex);
                return 1;
            }
        }

        private static string Recent(string strList, string strType, string strFolder)
        {
            // An ArrayList element with one xsi-typed item holding the folder, the shape the
            // options reader deserializes.
            return "<" + strList + "><anyType xsi:type=\"" + strType + "\"><strRecentOpen>" + strFolder + "</strRecentOpen></anyType></" + strList + ">";
        }

        private static void RunInMainWindow(Action job)
        {
            Exception failure = null;
            // WinForms needs an STA thread with a synchronization context. The window, its timers
            // and every job step run on this one thread.
            Thread ui = new Thread(delegate()
            {
                SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
                // The timer fires from the message loop every 100 ms, including the loop a modal
                // dialog runs, so it can answer questions raised while a button's handler is still
                // waiting on them.
                System.Windows.Forms.Timer answerTimer = new System.Windows.Forms.Timer();
                answerTimer.Interval = 100;
                answerTimer.Tick += delegate { AnswerQuestions(); };
                answerTimer.Start();
                try
                {
                    // The options file is read before the window is built, so the window starts
                    // with A and B in its lists.
                    ReadOrWriteXmlFile.ReadWriteXml.ReadOptionSetXmlFile();
                    m_Main = new MainWindow(ShareMemoryWrapper.MemoryMappedFile.CreateMMF("Localfile://DaltedorFileJobs", ShareMemoryWrapper.MemoryMappedFile.FileAccess.ReadWrite, 8));
                    m_Main.Show();
                    // One second of message pumping lets the window finish loading before the
                    // first action.
                    WaitFor(1000);
                    job();
                }
                catch (Exception ex)
                {
                    failure = ex;
                }
                // The timer and the window's communication manager are stopped before the thread
                // ends.
                answerTimer.Dispose();
                ((SerialCommunication.SerialCommunicationClass)m_Main.GetCommunicationObject()).CommManager.StopManager();
            });
            ui.SetApartmentState(ApartmentState.STA);
            ui.Start();
            // The 100 s join limit stays below RunJob's 120 s, so a hang is reported as an
            // exception with a message.
            if (!ui.Join(100000))
            {
                throw new TimeoutException("the job did not end");
            }
            if (failure != null)
            {
                // The job's exception travels back to the calling thread as the inner exception.
                throw new Exception("job failed", failure);
            }
        }

        /// <summary>Runs the window's messages for a while.</summary>
        private static void WaitFor(int iMilliseconds)
        {
            Stopwatch watch = Stopwatch.StartNew();
            while (watch.ElapsedMilliseconds < iMilliseconds)
            {
                // DoEvents runs pending messages so clicks, timers and redrawn grids take effect.
                // The 20 ms sleep keeps the loop from spinning.
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        /// <summary>Answers the questions shown modally: Yes, and OK on the program's prompt windows.</summary>
        private static void AnswerQuestions()
        {
            // OpenForms is copied first because closing a form changes that collection while it is
            // being enumerated.
            List<Form> forms = new List<Form>();
            foreach (Form form in Application.OpenForms)
            {
                forms.Add(form);
            }
            foreach (Form form in forms)
            {
                if (form != m_Main && form.Visible && form.Modal)
                {
                    // Setting DialogResult on a modal form closes it with that result. Prompt
                    // windows get OK, any other dialog gets Yes.
                    form.DialogResult = form is IPromptWnd ? DialogResult.OK : DialogResult.Yes;
                }
            }
        }

        private static object Field(object target, string strField)
        {
            // Private fields of a base class are not returned by GetField on a derived type, so
            // the search climbs the base types.
            for (Type type = target.GetType(); type != null; type = type.BaseType)
            {
                FieldInfo field = type.GetField(strField, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance);
                if (field != null)
                {
                    return field.GetValue(target);
                }
            }
            // A missing field names the type and field, so a renamed control shows up clearly in
            // the job's output.
            throw new MissingFieldException(target.GetType().Name, strField);
        }

        /// <summary>A screen of the main window.</summary>
        private static Control Screen(string strField)
        {
            return (Control)Field(m_Main, strField);
        }

        /// <summary>Raises a control's event as the user's action does (OnSelectionChangeCommitted, OnCellClick, …).</summary>
        private static void Raise(Control control, string strOnEvent, EventArgs e)
        {
            for (Type type = control.GetType(); type != null; type = type.BaseType)
            {
                // The On-method is matched by the exact runtime type of e, so
                // DataGridViewCellEventArgs finds OnCellClick(DataGridViewCellEventArgs).
                MethodInfo method = type.GetMethod(strOnEvent, BindingFlags.NonPublic | BindingFlags.Instance, null, new[] { e.GetType() }, null);
                if (method != null)
                {
                    method.Invoke(control, new object[] { e });
                    // 300 ms of messages let handlers that post further work finish.
                    WaitFor(300);
                    return;
                }
            }
            throw new MissingMethodException(control.GetType().Name, strOnEvent);
        }

        private static void Press(object screen, string strButton)
        {
            ((Button)Field(screen, strButton)).PerformClick();
            WaitFor(500);
        }

        /// <summary>Picks a folder from a recent-folder list.</summary>
        private static void PickFolder(ComboBox recent, string strFolder)
        {
            // IndexOf is −1 for a folder not in the list, which leaves nothing selected.
            recent.SelectedIndex = recent.Items.IndexOf(strFolder);
            // Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the event
            // is raised here to make the screen list that folder.
            Raise(recent, "OnSelectionChangeCommitted", EventArgs.Empty);
        }

        /// <summary>Ticks the box of a record in a grid of records.</summary>
        private static void Tick(DataGridView records, string strName, bool bIsClick)
        {
            foreach (DataGridViewRow row in records.Rows)
            {
                // Rows are matched by file name without extension, so "rec1" matches …/rec1.hrp2.
                if (Path.GetFileNameWithoutExtension(row.Cells["FilePathName"].Value.ToString()) == strName)
                {
                    if (bIsClick)
                    {
                        // A click on column 0 toggles the box through the grid's own handler, as a
                        // user's click would. Every job in this class uses this path.
                        Raise(records, "OnCellClick", new DataGridViewCellEventArgs(0, row.Index));
                    }
                    else
                    {
                        // Sets the value directly, without the grid's click handling.
                        row.Cells["ClearUpCheckBox"].Value = true;
                    }
                    return;
                }
            }
            // A record missing from the grid fails the job at once rather than running the job on
            // nothing.
            throw new ArgumentException(strName + " is not listed");
        }

        /// <summary>Data clear-up: the job chosen (0 cut … 4 delete), its screen shown.</summary>
        private static Control ClearUp(int iJob, string strScreen)
        {
            // Shows child screen 8, whose m_ClearUpOperateCaput holds the job list and the execute
            // button.
            m_Main.ShowOrHideChildWindow(8);
            ComboBox jobs = (ComboBox)Field(Screen("m_ClearUpOperateCaput"), "m_ClearUpOperateCaputJobTypeComboBox");
            // Index 0 is cut, 1 move, 2 synthesize, 3 copy and 4 delete, as the job methods below
            // use them.
            jobs.SelectedIndex = iJob;
            Raise(jobs, "OnSelectionChangeCommitted", EventArgs.Empty);
            WaitFor(500);
            return Screen(strScreen);
        }

        private static void Execute()
        {
            // Pressing the execute button starts the job; any question it asks is answered Yes by
            // the timer.
            Press(Screen("m_ClearUpOperateCaput"), "m_ClearUpOperateCaputJobTypeButton");
            // An extra second after the press's own wait lets the file work and its dialogs finish
            // before the job returns.
            WaitFor(1000);
        }

        /// <param name="args">Record, span begin, span end, output.</param>
        private static void Cut(string[] args)
        {
            IClearUpCut cut = (IClearUpCut)ClearUp(0, "m_ClearUpCut");
            // The cut screen lists data-folder A's records, so no folder is picked here.
            Tick((DataGridView)Field(cut, "m_ClearUpCutDataFileNameDataGridView"), args[0], true);
            // The span limits come from the test's "yyyy-MM-dd HH:mm" strings.
            cut.m_ClearUpCutSelectBeginDateTimePicker.Value = DateTime.Parse(args[1]);
            cut.m_ClearUpCutSelectEndDateTimePicker.Value = DateTime.Parse(args[2]);
            // The output path names the new project file; its record folder goes beside it under
            // the same name.
            cut.m_ClearUpCutFolderPathTextBox.Text = args[3];
            Execute();
        }

        private static void Move(string[] args)
        {
            IClearUpMove move = (IClearUpMove)ClearUp(1, "m_ClearUpMove");
            // Left is the source and right the target, which is what lets the test check both
            // folders.
            PickFolder(move.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox, A);
            PickFolder(move.m_ClearUpMoveRecentlyOpenedFolderRightComboBox, B);
            Tick(move.m_ClearUpMoveDisplayDataFileNameLeftDataGridView, args[0], true);
            Execute();
        }

        private static void Synthesize(string[] args)
        {
            IClearUpSynthesize synthesize = (IClearUpSynthesize)ClearUp(2, "m_ClearUpSynthesize");
            // The synthesize screen has one folder list; both records come from A.
            PickFolder(synthesize.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox, A);
            Tick(synthesize.m_ClearUpSynthesizeDataFileNameDataGridView, args[0], true);
            Tick(synthesize.m_ClearUpSynthesizeDataFileNameDataGridView, args[1], true);
            synthesize.m_ClearUpSynthesizeFolderPathTextBox.Text = args[2];
            Execute();
        }

        /// <summary>Ticks the first record, lists the folder again (a ticked record comes first), then ticks the second.</summary>
        private static void SynthesizeInOrder(string[] args)
        {
            IClearUpSynthesize synthesize = (IClearUpSynthesize)ClearUp(2, "m_ClearUpSynthesize");
            DataGridView records = synthesize.m_ClearUpSynthesizeDataFileNameDataGridView;
            PickFolder(synthesize.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox, A);
            Tick(records, args[0], true);
            // EndCurrentEdit commits the tick into the bound data before the folder is listed
            // again. Otherwise the relisting would drop it instead of putting the ticked record
            // first.
            records.BindingContext[records.DataSource].EndCurrentEdit();
            PickFolder(synthesize.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox, A);
            // The second record is ticked after the relisting, so the first tick comes first.
            Tick(records, args[1], true);
            synthesize.m_ClearUpSynthesizeFolderPathTextBox.Text = args[2];
            Execute();
        }

        /// <summary>A copy whose target folder is gone after it was picked; prints whether the window is enabled.</summary>
        private static void CopyToRemovedFolder(string[] args)
        {
            IClearUpCopy copy = (IClearUpCopy)ClearUp(3, "m_ClearUpCopy");
            PickFolder(copy.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, A);
            PickFolder(copy.m_ClearUpCopyRecentlyOpenedFolderRightComboBox, B);
            Tick(copy.m_ClearUpCopyDisplayDataFileNameLeftDataGridView, args[0], true);
            // B exists when it is picked and is gone when the copy runs, so the copy fails
            // partway.
            Directory.Delete(B, true);
            Execute();
            // Printed with "\n" so the test can match the whole line.
            Console.Write("enabled=" + m_Main.Enabled + "\n");
        }

        private static void Copy(string[] args)
        {
            IClearUpCopy copy = (IClearUpCopy)ClearUp(3, "m_ClearUpCopy");
            PickFolder(copy.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, A);
            PickFolder(copy.m_ClearUpCopyRecentlyOpenedFolderRightComboBox, B);
            Tick(copy.m_ClearUpCopyDisplayDataFileNameLeftDataGridView, args[0], true);
            Execute();
        }

        private static void Delete(string[] args)
        {
            IClearUpDelete delete = (IClearUpDelete)ClearUp(4, "m_ClearUpDelete");
            PickFolder(delete.m_ClearUpDeleteRecentlyOpenedFolderComboBox, A);
            Tick(delete.m_ClearUpDeleteDataFileNameDataGridView, args[0], true);
            Execute();
        }

        /// <summary>
        /// Shared order of the option boxes. SaveOptions sets them from bChecked and ShowOptions
        /// prints them with the labels in names.
        /// </summary>
        private static readonly string[] OptionBoxes = { "m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox", "m_OptionMinitypeIsAutoReaddataCheckBox",
            "m_OptionReadDataIsAutoShowGraphCheckBox", "m_OptionIsAllAlongStakeoutNotifyIconCheckBox", "m_OptionIsAutoJumpStartCUCheckBox",
            "m_OptionStakeoutUSBCheckBox", "m_OptionStakeoutCOMCheckBox" };

        private static void SaveOptions(string[] args)
        {
            m_Main.ShowOrHideChildWindow(9);
            Control options = Screen("m_OptionSetWnd");
            ((TextBox)Field(options, "m_OptionFileSavePathEdit")).Text = B;
            // Each value goes to the box at the same position in OptionBoxes.
            bool[] bChecked = { true, false, false, true, true, true, true };
            for (int i = 0; i < OptionBoxes.Length; i++)
            {
                ((CheckBox)Field(options, OptionBoxes[i])).Checked = bChecked[i];
            }
            ((ComboBox)Field(options, "m_OptionCOMComBox")).SelectedIndex = 2;
            ((CheckBox)Field(options, "m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox")).Checked = true;
            // Saving writes the options that the next process reads back.
            Press(options, "m_OptionSaveButton");
        }

        private static void ShowOptions(string[] args)
        {
            // Child screen 9 holds the option controls, read here as the restarted program shows
            // them.
            m_Main.ShowOrHideChildWindow(9);
            Control options = Screen("m_OptionSetWnd");
            string[] names = { "subfolder", "autoread", "graph", "tray", "autostart", "usb", "com" };
            // One line for the path, then one line of label=value pairs ending with the port and
            // menu values.
            StringBuilder shown = new StringBuilder("path=" + ((TextBox)Field(options, "m_OptionFileSavePathEdit")).Text + "\n");
            for (int i = 0; i < OptionBoxes.Length; i++)
            {
                shown.Append(names[i] + "=" + ((CheckBox)Field(options, OptionBoxes[i])).Checked + " ");
            }
            shown.Append("port=" + ((ComboBox)Field(options, "m_OptionCOMComBox")).SelectedIndex);
            shown.Append(" menu=" + ((CheckBox)Field(options, "m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox")).Checked + "\n");
            Console.Write(shown.ToString());
        }

        /// <summary>SD card settings: the folder given as the card, then the settings on it and on the PC.</summary>
        private static ISDCardSetManipulate SdCard(string strCard)
        {
            // Shows child screen 3 and types the card folder as the disk before going on to the
            // settings screen.
            m_Main.ShowOrHideChildWindow(3);
            Control select = Screen("m_SDCardSetSelect");
            ((ComboBox)Field(select, "m_SDCShowDiskComboBox")).Text = strCard;
            Press(select, "m_SDCNextButton");
            return (ISDCardSetManipulate)Screen("m_SDCardSetManipulate");
        }

        private static void CardToPc(string[] args)
        {
            ISDCardSetManipulate sets = SdCard(args[0]);
            // Ticks the first set in the card's grid; the test's card holds a single set. The
            // button then copies it to the PC.
            sets.m_SDCSoureDateDataGridView.Rows[0].Cells[0].Value = true;
            Press(sets, "m_SDCAdditionalPurposeButtonButton");
        }

        private static void PcToCard(string[] args)
        {
            ISDCardSetManipulate sets = SdCard(args[0]);
            // Ticks the first set held on the PC, the one CardToPc stored, and sends it to this
            // card.
            sets.m_SDCPurposeDataDataGridView.Rows[0].Cells[0].Value = true;
            Press(sets, "m_SDCAdditionalSoureButton");
        }

        private static void Navigate(string[] args)
        {
            // The navigation bar is itself a screen of the window, so it is left out of each list
            // below.
            Control navigation = Screen("m_NavigationCote");
            foreach (string strButton in new[] { "NMinitypeDataMeterSet", "NDataColledtorSet", "NSDCordSet", "NMinitypeDataMeterRead", "NDataColledtorRead", "NSDCordRead", "NSeeData", "NClearUp", "NOptionSet" })
            {
                Press(navigation, strButton);
                StringBuilder shown = new StringBuilder(strButton + ":");
                foreach (FieldInfo field in typeof(MainWindow).GetFields(BindingFlags.NonPublic | BindingFlags.Instance))
                {
                    // Only user controls placed directly on the main window and visible after the
                    // press are listed.
                    UserControl screen = field.GetValue(m_Main) as UserControl;
                    if (screen != null && screen.Visible && screen != navigation && screen.Parent == m_Main)
                    {
                        shown.Append(" " + field.Name);
                    }
                }
                Console.Write(shown.ToString() + "\n");
            }
        }
    }
}
