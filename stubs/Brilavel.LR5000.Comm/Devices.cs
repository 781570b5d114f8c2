// Part of the stand-in for the maker's communication library Brilavel.LR5000.Comm (not in the tree):
// the simulated devices. The LR5000-series loggers and the LR5092 collector are not rebuilt; the devices
// that are attached to the PC are listed in a devices file, and their state is kept there:
//
//   the file named by the environment variable LR5000_DEVICES, else LR5000Devices.xml in the program folder
//   (the folder ClassCommManager gets).
//
//   <SimulatedDevices>
//     <Device Model="LR5001" Serial="5001001" Comment="Room" >        a logger on the PC
//       <Record Start="2024-05-01T00:00:00" />                        a record it holds (optional)
//     </Device>
//     <Device Model="LR5092" Serial="5092001" Comment="Collector" Card="OK">   Card: OK, Full or None;
//                                                                 CardFolder="…": the card as a folder
//       <Logger Model="LR5011" Serial="5011001"><Record Start="2024-05-01T00:00:00" /></Logger>
//     </Device>                                                       a logger whose record it collected
//   </SimulatedDevices>
//
// Attached="false" takes a device off the PC; the file is watched, so editing it attaches and removes devices
// while the program runs. The devices keep what is sent to them (settings, clock, comment, card sets) by
// writing it into the file. A record holds a sample every interval from its start (by the device clock)
// until it stops or until now; the values are a smooth wave around the middle of the model's range, the
// same at every read.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;

namespace Brilavel.LR5000.Comm
{
    [XmlRoot("SimulatedDevices")]
    public class SimulatedDeviceFile
    {
        [XmlElement("Device")]
        public List<SimulatedDevice> Devices = new List<SimulatedDevice>();

        public static SimulatedDeviceFile Load(string path)
        {
            if (!File.Exists(path))
            {
                return new SimulatedDeviceFile();
            }
            using (FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            {
                SimulatedDeviceFile file = (SimulatedDeviceFile)new XmlSerializer(typeof(SimulatedDeviceFile)).Deserialize(stream);
                foreach (SimulatedDevice device in file.Devices)
                {
                    device.Complete();
                }
                return file;
            }
        }

        public void Save(string path)
        {
            using (FileStream stream = new FileStream(path, FileMode.Create, FileAccess.Write))
            {
                new XmlSerializer(typeof(SimulatedDeviceFile)).Serialize(stream, this);
            }
        }
    }

    public class SimulatedRecord
    {
        [XmlAttribute]
        public int RecordID = 1;
        /// <summary>Start of the measurement and, once stopped, its end (device clock).</summary>
        [XmlAttribute]
        public DateTime Start;
        [XmlAttribute]
        public DateTime Stop;
        [XmlIgnore]
        public bool StopSpecified;
        /// <summary>The settings the record was made with (the device's, when left out).</summary>
        public LR5000Settings Settings;
    }

    public class SimulatedDevice
    {
        /// <summary>Samples a logger keeps of one record.</summary>
        public const int MemorySamples = 60000;
        /// <summary>Values in one packet of recorded data.</summary>
        public const int PacketValues = 4096;

        [XmlAttribute]
        public string Model = "LR5001";
        [XmlAttribute]
        public int Serial;
        [XmlAttribute]
        public string Comment;
        [XmlAttribute]
        public bool Attached = true;
        /// <summary>Device clock minus the PC's clock, in seconds.</summary>
        [XmlAttribute]
        public long ClockOffset;
        /// <summary>LR5092: its card, OK, Full or None.</summary>
        [XmlAttribute]
        public string Card = "None";
        /// <summary>LR5092: a folder that stands for its card; the collector keeps a record file of each record it collected there.</summary>
        [XmlAttribute]
        public string CardFolder;
        /// <summary>A logger: waits for the start key (RecStartMethod 2).</summary>
        [XmlAttribute]
        public bool WaitKey;
        /// <summary>A logger's settings; the LR5092's memory set.</summary>
        public LR5000Settings Settings;
        /// <summary>LR5092: the card sets 1 … n.</summary>
        [XmlArrayItem("Set")]
        public List<LR5000Settings> CardSets = new List<LR5000Settings>();
        /// <summary>A logger's records, the newest first.</summary>
        [XmlElement("Record")]
        public List<SimulatedRecord> Records = new List<SimulatedRecord>();
        /// <summary>LR5092: the loggers whose records it collected.</summary>
        [XmlElement("Logger")]
        public List<SimulatedDevice> Loggers = new List<SimulatedDevice>();

        [XmlIgnore]
        public int ModuleKind
        {
            get { return ModelTable.Find(Model); }
        }

        [XmlIgnore]
        public bool IsCollector
        {
            get { return ModuleKind == ModelTable.LR5092; }
        }

        /// <summary>Fills in what a hand-written entry leaves out: the model's factory settings, the records' settings.</summary>
        internal void Complete()
        {
            if (Comment == null)
            {
                Comment = Model;
            }
            if (Settings == null)
            {
                Settings = new LR5000Settings();
                Settings.Init(IsCollector ? Define.enumLR5000ModuleKind.LR5001 : (Define.enumLR5000ModuleKind)ModuleKind);
                Settings.ModuleComment = Comment;
            }
            if (!IsCollector)
            {
                Settings.ModuleKind = ModuleKind;
                Settings.SerialNumber = Serial;
            }
            FillRange(Settings);
            foreach (SimulatedRecord record in Records)
            {
                if (record.Settings == null)
                {
                    record.Settings = ClassLR5092.Copy(Settings);
                }
                FillRange(record.Settings);
            }
            foreach (SimulatedDevice logger in Loggers)
            {
                logger.Complete();
            }
        }

        internal static void FillRange(LR5000Settings settings)
        {
            settings.CH1.InitRangeSetting((Define.enumLR5000ModuleKind)settings.ModuleKind, settings.CH1.Range);
            settings.CH2.InitRangeSetting((Define.enumLR5000ModuleKind)settings.ModuleKind, settings.CH2.Range);
        }

        internal DateTime Now
        {
            get { return DateTime.Now.AddSeconds(ClockOffset); }
        }

        internal InfoLR5000Base Info()
        {
            InfoLR5000Base info = new InfoLR5000Base();
            info.ModuleKind = ModuleKind;
            info.SerialNumber = Serial;
            info.ModuleComment = IsCollector ? Comment : Settings.ModuleComment;
            return info;
        }

        internal SimulatedRecord Running
        {
            get { return Records.Count > 0 && !Records[0].StopSpecified ? Records[0] : null; }
        }

        internal enumRecStatus RecStatus()
        {
            SimulatedRecord running = Running;
            if (running != null)
            {
                return Now < running.Start ? enumRecStatus.WaitStart : enumRecStatus.Standby;
            }
            return WaitKey ? enumRecStatus.WaitStart : enumRecStatus.Stop;
        }

        /// <summary>New settings stop the running record and start the next one as their start method says.</summary>
        internal void TakeSettings(LR5000Settings settings)
        {
            Settings = ClassLR5092.Copy(settings);
            Settings.ModuleKind = ModuleKind;
            Settings.SerialNumber = Serial;
            FillRange(Settings);
            StartStop(false);
            WaitKey = false;
            if (Settings.RecStartMethod == 2)
            {
                WaitKey = true;
            }
            else
            {
                StartRecord(Settings.RecStartMethod == 1 ? Tool.ToDate(Settings.RecStartTime) : Now);
            }
        }

        internal void StartStop(bool start)
        {
            SimulatedRecord running = Running;
            if (start)
            {
                if (running == null)
                {
                    WaitKey = false;
                    StartRecord(Now);
                }
            }
            else if (running != null)
            {
                running.Stop = Now;
                running.StopSpecified = true;
            }
        }

        private void StartRecord(DateTime start)
        {
            SimulatedRecord record = new SimulatedRecord();
            record.RecordID = Records.Count > 0 ? Records[0].RecordID + 1 : 1;
            record.Start = start;
            record.Settings = ClassLR5092.Copy(Settings);
            Records.Insert(0, record);
            if (Records.Count > 2)
            {
                Records.RemoveRange(2, Records.Count - 2);
            }
        }

        /// <summary>Deletes the records; a running one goes on from now.</summary>
        internal void ClearRecords()
        {
            bool running = Running != null;
            Records.Clear();
            if (running)
            {
                StartRecord(Now);
            }
        }

        internal SimulatedRecord FindRecord(int recordID)
        {
            foreach (SimulatedRecord record in Records)
            {
                if (record.RecordID == recordID)
                {
                    return record;
                }
            }
            return null;
        }

        private static int Interval(LR5000Settings settings)
        {
            return settings.IntervalSec > 0 ? settings.IntervalSec : 1;
        }

        /// <summary>Start, oldest and newest sample and their count, in seconds since 2000-01-01.</summary>
        internal InfoRecBase RecordInfo(SimulatedRecord record)
        {
            InfoRecBase info = new InfoRecBase();
            if (record == null)
            {
                return info;
            }
            LR5000Settings settings = record.Settings;
            long interval = Interval(settings);
            long start = Tool.To2300Time(record.Start);
            long end = Tool.To2300Time(record.StopSpecified && record.Stop < Now ? record.Stop : Now);
            if (settings.RecStopMethod == 1 && settings.RecStopTime < end)
            {
                end = settings.RecStopTime;
            }
            long first = (start + interval - 1) / interval * interval;
            long last = end / interval * interval;
            info.RecordID = record.RecordID;
            info.StartTime = (uint)Math.Max(start, 0);
            if (last < first || settings.MeasItemCount == 0)
            {
                return info;
            }
            long count = (last - first) / interval + 1;
            if (count > MemorySamples)
            {
                if (settings.RecStopMethod == 2)
                {
                    last = first + (MemorySamples - 1) * interval;
                }
                else
                {
                    first = last - (MemorySamples - 1) * interval;
                }
                count = MemorySamples;
            }
            info.FirstDataTime = (uint)first;
            info.LastDataTime = (uint)last;
            info.RecordTimeCount = (uint)count;
            return info;
        }

        /// <summary>The record's A/D values from one time to another, sample after sample, in packets.</summary>
        internal List<ClassRecvedRecordData> RecordPackets(SimulatedRecord record, DateTime from, DateTime to)
        {
            List<ClassRecvedRecordData> packets = new List<ClassRecvedRecordData>();
            InfoRecBase info = RecordInfo(record);
            if (info.RecordTimeCount == 0)
            {
                return packets;
            }
            LR5000Settings settings = record.Settings;
            long interval = Interval(settings);
            long first = Math.Max(info.FirstDataTime, from == DateTime.MinValue ? 0 : Tool.To2300Time(from));
            long last = Math.Min(info.LastDataTime, to == DateTime.MinValue ? long.MaxValue : Tool.To2300Time(to));
            first = info.FirstDataTime + (Math.Max(first - info.FirstDataTime, 0) + interval - 1) / interval * interval;
            int items = settings.MeasItemCount;
            int samplesPerPacket = Math.Max(PacketValues / items, 1);
            for (long time = first; time <= last; )
            {
                List<short> values = new List<short>();
                ClassRecvedRecordData packet = new ClassRecvedRecordData();
                packet.SerialNumber = settings.SerialNumber;
                packet.RecordID = record.RecordID;
                packet.StartTime = info.StartTime;
                packet.FirstDataTime = (uint)time;
                for (int n = 0; n < samplesPerPacket && time <= last; n++, time += interval)
                {
                    Sample(settings, 1, settings.CH1, time, interval, values);
                    Sample(settings, 2, settings.CH2, time, interval, values);
                    packet.LastDataTime = (uint)time;
                }
                packet.RecordData = values.ToArray();
                packets.Add(packet);
            }
            return packets;
        }

        private void Sample(LR5000Settings settings, int chNumber, CHSetting ch, long time, long interval, List<short> values)
        {
            if (!ch.Enabled)
            {
                return;
            }
            double now = Measure(settings.ModuleKind, chNumber, time);
            if (settings.RecMode == RecordingMode.Single)
            {
                values.Add(ToAD(ch, now));
                return;
            }
            double before = Measure(settings.ModuleKind, chNumber, time - interval);
            values.Add(ToAD(ch, now));
            values.Add(ToAD(ch, Math.Max(now, before)));
            values.Add(ToAD(ch, Math.Min(now, before)));
            values.Add(ToAD(ch, (now + before) / 2));
        }

        /// <summary>What the sensor of a channel reads at a time: a wave with a period of a day, shifted by the serial.</summary>
        private double Measure(int moduleKind, int chNumber, long time)
        {
            ModelTable.Model model = ModelTable.Get(moduleKind);
            double mid = chNumber == 1 ? model.Mid1 : model.Mid2;
            double swing = chNumber == 1 ? model.Swing1 : model.Swing2;
            double phase = (Serial % 360) * Math.PI / 180 + chNumber;
            return mid + swing * Math.Sin(2 * Math.PI * (time % 86400) / 86400 + phase);
        }

        private static short ToAD(CHSetting ch, double value)
        {
            double raw = Math.Round(value * Math.Pow(10, ch.DispDP_Point));
            return (short)Math.Max(Math.Min(raw, CHSetting.OverRange - 1), CHSetting.UnderRange + 1);
        }

        internal enumSDCardStatus CardStatus()
        {
            switch ((Card ?? "").ToUpperInvariant())
            {
                case "OK":
                    return enumSDCardStatus.OK;
                case "FULL":
                    return enumSDCardStatus.Full;
                default:
                    return enumSDCardStatus.Invalid;
            }
        }

        /// <summary>LR5092: writes the record file of each collected record into the card folder, &lt;logger&gt;_&lt;record&gt;.dat.</summary>
        internal void WriteCard()
        {
            if (string.IsNullOrEmpty(CardFolder) || CardStatus() == enumSDCardStatus.Invalid)
            {
                return;
            }
            Directory.CreateDirectory(CardFolder);
            foreach (SimulatedDevice logger in Loggers)
            {
                foreach (SimulatedRecord record in logger.Records)
                {
                    byte[] file = ClassLR5092.MakeLR5092RecordDataFileBytes(logger.RecordPackets(record, DateTime.MinValue, DateTime.MinValue), record.Settings);
                    File.WriteAllBytes(Path.Combine(CardFolder, logger.Serial + "_" + record.RecordID + ".dat"), file);
                }
            }
        }

        /// <summary>LR5092: the records it collected, with their logger, settings and samples.</summary>
        internal List<InfoLR5092RecData> CollectedRecords()
        {
            List<InfoLR5092RecData> list = new List<InfoLR5092RecData>();
            foreach (SimulatedDevice logger in Loggers)
            {
                foreach (SimulatedRecord record in logger.Records)
                {
                    InfoLR5092RecData info = new InfoLR5092RecData();
                    info.SerialNumber = logger.Serial;
                    info.RecordID = record.RecordID;
                    info.Setting = ClassLR5092.Copy(record.Settings);
                    info.InfoRecoedDataList.Add(logger.RecordInfo(record));
                    info.StartTime = info.InfoRecoedDataList[0].StartTime;
                    list.Add(info);
                }
            }
            return list;
        }
    }
}
