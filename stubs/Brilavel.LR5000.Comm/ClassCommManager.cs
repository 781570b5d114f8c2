// Stand-in for ClassCommManager of the maker's communication library Brilavel.LR5000.Comm (not in the
// tree): it talks to the simulated devices of the devices file (Devices.cs says where it is and what it
// holds) instead of the USB and COM ports. It watches the file, reports devices that come and go
// (Event_ConnectLR5000, Event_RemoveLR5000, on the thread that started the manager), answers the Send_ and
// Recv_ calls, and hands recorded data and settings in their byte forms (ClassLR5092) to the callbacks.
// Calls with isWait false answer through the callback on a worker thread, packet after packet.
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;

namespace Brilavel.LR5000.Comm
{
    public class ClassCommManager
    {
        /// <summary>Result of a call. OK, Success, NoError and Completed are one value; a callback gets NG for a packet that more follow.</summary>
        public enum CommStatus
        {
            OK = 0,
            Success = OK,
            NoError = OK,
            Completed = OK,
            NG = 1,
            Abort = 2,
            RetryError = 3,
            SendReceiveError = 4,
            Init = 5,
        }

        public delegate void Delegate_CommCompleted(CommStatus status, object args);
        public delegate bool Delegate_IsCancelFunction();
        public delegate void Event_ConnectLR5000EventHandler(List<InfoLR5000Base> infoLR5000);
        public delegate void Event_RemoveLR5000EventHandler(List<InfoLR5000Base> infoLR5000);

        public event Event_ConnectLR5000EventHandler Event_ConnectLR5000;
        public event Event_RemoveLR5000EventHandler Event_RemoveLR5000;

        /// <summary>Environment variable that names the devices file.</summary>
        public const string DevicesFileVariable = "LR5000_DEVICES";
        public const string DevicesFileName = "LR5000Devices.xml";
        /// <summary>How often the devices file is looked at, and how long a device takes to answer a command or a packet.</summary>
        private const int WatchMilliseconds = 500;
        private const int PacketMilliseconds = 20;

        /// <summary>The devices on the PC.</summary>
        public List<InfoLR5000Base> DeviceList = new List<InfoLR5000Base>();
        public int COM_Number;
        public bool WatchCOMPortEnabled;
        public bool Watch391xUSBEnabled;
        public bool AutoStart391x;

        private readonly string m_DevicesFile;
        private readonly object m_Lock = new object();
        private SimulatedDeviceFile m_Devices = new SimulatedDeviceFile();
        private DateTime m_FileTime = DateTime.MinValue;
        private Timer m_WatchTimer;
        private SynchronizationContext m_EventContext;

        /// <param name="appPath">The program folder: the devices file is looked for there unless LR5000_DEVICES names it.</param>
        public ClassCommManager(string appPath, bool fWatchUSB)
        {
            string named = Environment.GetEnvironmentVariable(DevicesFileVariable);
            m_DevicesFile = string.IsNullOrEmpty(named) ? Path.Combine(appPath ?? "", DevicesFileName) : named;
        }

        /// <summary>Starts watching the devices file; the devices on it connect at the first look.</summary>
        public void StartManager()
        {
            m_EventContext = SynchronizationContext.Current;
            if (m_WatchTimer == null)
            {
                m_WatchTimer = new Timer(delegate { Watch(); }, null, WatchMilliseconds, WatchMilliseconds);
            }
        }

        public void StopManager()
        {
            if (m_WatchTimer != null)
            {
                m_WatchTimer.Dispose();
                m_WatchTimer = null;
            }
        }

        /// <summary>Reads the devices file when it changed and reports the devices that came and went.</summary>
        private void Watch()
        {
            List<InfoLR5000Base> connected = new List<InfoLR5000Base>();
            List<InfoLR5000Base> removed = new List<InfoLR5000Base>();
            lock (m_Lock)
            {
                DateTime time = File.Exists(m_DevicesFile) ? File.GetLastWriteTimeUtc(m_DevicesFile) : DateTime.MinValue;
                if (time == m_FileTime)
                {
                    return;
                }
                try
                {
                    m_Devices = SimulatedDeviceFile.Load(m_DevicesFile);
                    m_FileTime = time;
                    m_Devices.Devices.ForEach(d => d.WriteCard());
                }
                catch (Exception)
                {
                    return;
                }
                List<InfoLR5000Base> now = new List<InfoLR5000Base>();
                foreach (SimulatedDevice device in m_Devices.Devices)
                {
                    if (device.Attached)
                    {
                        now.Add(device.Info());
                    }
                }
                foreach (InfoLR5000Base info in now)
                {
                    if (DeviceList.Find(d => d.SerialNumber == info.SerialNumber) == null)
                    {
                        connected.Add(info);
                    }
                }
                foreach (InfoLR5000Base info in DeviceList)
                {
                    if (now.Find(d => d.SerialNumber == info.SerialNumber) == null)
                    {
                        removed.Add(info);
                    }
                }
                DeviceList = now;
            }
            if (removed.Count > 0)
            {
                Raise(delegate { if (Event_RemoveLR5000 != null) Event_RemoveLR5000(removed); });
            }
            if (connected.Count > 0)
            {
                Raise(delegate { if (Event_ConnectLR5000 != null) Event_ConnectLR5000(connected); });
            }
        }

        private void Raise(SendOrPostCallback report)
        {
            if (m_EventContext != null)
            {
                m_EventContext.Post(report, null);
            }
            else
            {
                report(null);
            }
        }

        /// <summary>Runs a call on the attached device of a serial and keeps what it changed in the devices file.</summary>
        private CommStatus Device(int serialNumber, bool collector, bool changes, Action<SimulatedDevice> call)
        {
            Thread.Sleep(PacketMilliseconds);
            lock (m_Lock)
            {
                SimulatedDevice device = m_Devices.Devices.Find(d => d.Serial == serialNumber && d.Attached);
                if (device == null || device.IsCollector != collector)
                {
                    return CommStatus.SendReceiveError;
                }
                call(device);
                if (changes)
                {
                    try
                    {
                        m_Devices.Save(m_DevicesFile);
                        m_FileTime = File.GetLastWriteTimeUtc(m_DevicesFile);
                    }
                    catch (IOException)
                    {
                        return CommStatus.SendReceiveError;
                    }
                }
                return CommStatus.OK;
            }
        }

        /// <summary>Hands the answer to the callback: at once when waiting, else from a worker thread, NG for each packet but the last.</summary>
        private static void Answer(CommStatus status, bool isWait, Delegate_CommCompleted callback, Delegate_IsCancelFunction cancel, params object[] packets)
        {
            if (callback == null)
            {
                return;
            }
            WaitCallback run = delegate
            {
                if (status != CommStatus.OK)
                {
                    callback(status, null);
                    return;
                }
                for (int i = 0; i < packets.Length; i++)
                {
                    if (!isWait)
                    {
                        Thread.Sleep(PacketMilliseconds);
                    }
                    if (cancel != null && cancel())
                    {
                        callback(CommStatus.Abort, null);
                        return;
                    }
                    callback(i == packets.Length - 1 ? CommStatus.OK : CommStatus.NG, packets[i]);
                }
                if (packets.Length == 0)
                {
                    callback(CommStatus.OK, null);
                }
            };
            if (isWait)
            {
                run(null);
            }
            else
            {
                ThreadPool.QueueUserWorkItem(run);
            }
        }

        // ---- small loggers (and the LR5092's clock) ----

        public CommStatus Send_LR5000AllSetting(int serialNumber, LR5000Settings setting)
        {
            if (setting == null)
            {
                return CommStatus.NG;
            }
            return Device(serialNumber, false, true, d => d.TakeSettings(setting));
        }

        public CommStatus Recv_LR5000AllSetting(int serialNumber, ref LR5000Settings setting, bool isWait, Delegate_CommCompleted callback)
        {
            LR5000Settings read = null;
            CommStatus status = Device(serialNumber, false, false, d => read = ClassLR5092.Copy(d.Settings));
            if (status == CommStatus.OK)
            {
                setting = read;
            }
            Answer(status, isWait, callback, null, Bytes(read));
            return status;
        }

        public CommStatus Send_LR5000Clock(int serialNumber, DateTime time, bool isWait, Delegate_CommCompleted callback)
        {
            CommStatus status;
            lock (m_Lock)
            {
                bool collector = m_Devices.Devices.Exists(d => d.Serial == serialNumber && d.IsCollector);
                status = Device(serialNumber, collector, true, d => d.ClockOffset = (long)Math.Round((time - DateTime.Now).TotalSeconds));
            }
            Answer(status, isWait, callback, null);
            return status;
        }

        public CommStatus Recv_LR5000Clock(int serialNumber, ref DateTime time, bool isWait, Delegate_CommCompleted callback)
        {
            DateTime read = DateTime.MinValue;
            CommStatus status;
            lock (m_Lock)
            {
                bool collector = m_Devices.Devices.Exists(d => d.Serial == serialNumber && d.IsCollector);
                status = Device(serialNumber, collector, false, d => read = d.Now);
            }
            if (status == CommStatus.OK)
            {
                time = read;
            }
            Answer(status, isWait, callback, null, read);
            return status;
        }

        public CommStatus Recv_LR5000RecordStatus(int serialNumber, ref enumRecStatus recStatus, bool isWait, Delegate_CommCompleted callback)
        {
            enumRecStatus read = enumRecStatus.Stop;
            CommStatus status = Device(serialNumber, false, false, d => read = d.RecStatus());
            if (status == CommStatus.OK)
            {
                recStatus = read;
            }
            Answer(status, isWait, callback, null, read);
            return status;
        }

        public CommStatus Send_LR5000RecordStartStop(int serialNumber, bool fStart, bool isWait, Delegate_CommCompleted callback)
        {
            CommStatus status = Device(serialNumber, false, true, d => d.StartStop(fStart));
            Answer(status, isWait, callback, null);
            return status;
        }

        public CommStatus Send_LR5000ClearRecordData(int serialNumber, bool isWait, Delegate_CommCompleted callback)
        {
            CommStatus status = Device(serialNumber, false, true, d => d.ClearRecords());
            Answer(status, isWait, callback, null);
            return status;
        }

        /// <summary>The logger's newest record (infoRecoedData1) and the one before (infoRecoedData2).</summary>
        public CommStatus Recv_LR5000RecordDataInfo(int serialNumber, ref InfoLR5000RecData recInfo, bool isWait, Delegate_CommCompleted callback)
        {
            InfoLR5000RecData read = new InfoLR5000RecData();
            CommStatus status = Device(serialNumber, false, false, delegate(SimulatedDevice d)
            {
                read.infoRecoedData1 = d.RecordInfo(d.Records.Count > 0 ? d.Records[0] : null);
                read.infoRecoedData2 = d.RecordInfo(d.Records.Count > 1 ? d.Records[1] : null);
            });
            if (status == CommStatus.OK)
            {
                recInfo = read;
            }
            Answer(status, isWait, callback, null, read);
            return status;
        }

        /// <summary>The settings a record was made with.</summary>
        public CommStatus Recv_LR5000RecordDataSetting(int serialNumber, int recordID, ref LR5000Settings setting, bool isWait, Delegate_CommCompleted callback)
        {
            LR5000Settings read = null;
            CommStatus status = Device(serialNumber, false, false, delegate(SimulatedDevice d)
            {
                SimulatedRecord record = d.FindRecord(recordID);
                read = record == null ? null : ClassLR5092.Copy(record.Settings);
            });
            if (status == CommStatus.OK && read == null)
            {
                status = CommStatus.NG;
            }
            if (status == CommStatus.OK)
            {
                setting = read;
            }
            Answer(status, isWait, callback, null, Bytes(read));
            return status;
        }

        /// <summary>
        /// Reads the samples of a record from one time to another (device clock; DateTime.MinValue: no bound).
        /// Each packet goes to the callback (NG while more follow, OK with the last); AnalyzeRecDataQuery
        /// makes ClassRecvedRecordData of it.
        /// </summary>
        public CommStatus Recv_LR5000RecoadData(int serialNumber, int recordID, DateTime startTime, DateTime endTime, bool isWait, Delegate_CommCompleted callback, Delegate_IsCancelFunction cancel)
        {
            List<ClassRecvedRecordData> packets = null;
            CommStatus status = Device(serialNumber, false, false, delegate(SimulatedDevice d)
            {
                SimulatedRecord record = d.FindRecord(recordID);
                packets = record == null ? null : d.RecordPackets(record, startTime, endTime);
            });
            if (status == CommStatus.OK && packets == null)
            {
                status = CommStatus.NG;
            }
            Answer(status, isWait, callback, cancel, status == CommStatus.OK ? PacketBytes(packets) : new object[0]);
            return status;
        }

        public object AnalyzeRecDataQuery(object args, bool isFirstPacket, ref CommStatus status)
        {
            byte[] buf = args as byte[];
            if (buf == null)
            {
                return null;
            }
            ClassRecvedRecordData data = ReadPacket(buf);
            status = data == null ? CommStatus.NG : CommStatus.OK;
            return data;
        }

        public object AnalyzeLR5092_RecDataQuery(object args, bool isFirstPacket, ref CommStatus status)
        {
            return AnalyzeRecDataQuery(args, isFirstPacket, ref status);
        }

        /// <summary>Settings in their byte form (a callback's args) to LR5000Settings; null when they are not settings.</summary>
        public object AnalyzeLR5000SettingQuery(object args, int moduleKind, ref CommStatus status)
        {
            byte[] buf = args as byte[];
            LR5000Settings setting = new LR5000Settings();
            status = buf == null ? CommStatus.NG : ClassLR5092.ConvBytes2LR5000Settings(buf, ref setting);
            if (status != CommStatus.OK)
            {
                return null;
            }
            if (setting.ModuleKind < 0)
            {
                setting.ModuleKind = moduleKind;
            }
            return setting;
        }

        // ---- the LR5092 collector ----

        public CommStatus Send_LR5092Comment(int serialNumber, string comment)
        {
            return Device(serialNumber, true, true, d => d.Comment = comment ?? "");
        }

        public CommStatus Recv_LR5092Comment(int serialNumber, ref string comment)
        {
            string read = null;
            CommStatus status = Device(serialNumber, true, false, d => read = d.Comment);
            if (status == CommStatus.OK)
            {
                comment = read;
            }
            return status;
        }

        public CommStatus Recv_LR5092SDCardStatus(int serialNumber, ref enumSDCardStatus cardStatus, bool isWait = true, Delegate_CommCompleted callback = null)
        {
            enumSDCardStatus read = enumSDCardStatus.Invalid;
            CommStatus status = Device(serialNumber, true, false, d => read = d.CardStatus());
            if (status == CommStatus.OK)
            {
                cardStatus = read;
            }
            Answer(status, isWait, callback, null, read);
            return status;
        }

        /// <summary>Number of card sets (set 0 is the memory set, 1 … n the card's).</summary>
        public CommStatus Recv_LR5092_LR5000SettingCount(int serialNumber, ref int count, bool isWait = true, Delegate_CommCompleted callback = null)
        {
            int read = 0;
            CommStatus status = Device(serialNumber, true, false, d => read = d.CardStatus() == enumSDCardStatus.Invalid ? 0 : d.CardSets.Count);
            if (status == CommStatus.OK)
            {
                count = read;
            }
            Answer(status, isWait, callback, null, read);
            return status;
        }

        /// <summary>Set 0 is the memory set, 1 … n the card sets. The callback gets the set in its byte form.</summary>
        public CommStatus Recv_LR5092_LR5000Setting(int serialNumber, int setNumber, ref LR5000Settings setting, bool isWait = true, Delegate_CommCompleted callback = null)
        {
            LR5000Settings read = null;
            CommStatus status = Device(serialNumber, true, false, delegate(SimulatedDevice d)
            {
                if (setNumber == 0)
                {
                    read = ClassLR5092.Copy(d.Settings);
                }
                else if (setNumber <= d.CardSets.Count && d.CardStatus() != enumSDCardStatus.Invalid)
                {
                    read = ClassLR5092.Copy(d.CardSets[setNumber - 1]);
                }
            });
            if (status == CommStatus.OK && read == null)
            {
                status = CommStatus.NG;
            }
            if (status == CommStatus.OK)
            {
                setting = read;
            }
            Answer(status, isWait, callback, null, Bytes(read));
            return status;
        }

        /// <summary>Set 0 is the memory set; set n of the card follows the n − 1 before it. Abort when the card can't take it.</summary>
        public CommStatus Send_LR5092_LR5000Setting(int serialNumber, int setNumber, LR5000Settings setting, bool isWait, Delegate_CommCompleted callback)
        {
            CommStatus status = CommStatus.NG;
            if (setting != null)
            {
                bool fits = true;
                status = Device(serialNumber, true, true, delegate(SimulatedDevice d)
                {
                    if (setNumber == 0)
                    {
                        d.Settings = ClassLR5092.Copy(setting);
                        SimulatedDevice.FillRange(d.Settings);
                    }
                    else if (d.CardStatus() != enumSDCardStatus.OK || setNumber > d.CardSets.Count + 1)
                    {
                        fits = false;
                    }
                    else if (setNumber == d.CardSets.Count + 1)
                    {
                        d.CardSets.Add(ClassLR5092.Copy(setting));
                    }
                    else
                    {
                        d.CardSets[setNumber - 1] = ClassLR5092.Copy(setting);
                    }
                });
                if (status == CommStatus.OK && !fits)
                {
                    status = CommStatus.Abort;
                }
            }
            Answer(status, isWait, callback, null);
            return status;
        }

        public CommStatus Send_LR5092_DeleteAllLR5000Setting(int serialNumber, bool isWait, Delegate_CommCompleted callback)
        {
            CommStatus status = Device(serialNumber, true, true, d => d.CardSets.Clear());
            Answer(status, isWait, callback, null);
            return status;
        }

        private List<InfoLR5092RecData> m_InfoLR5092RecData;

        /// <summary>Asks the collector for the records in its memory; Recv_InfoLR5092RecData gives them.</summary>
        public bool Start_ReceiveInfoLR5092RecData(int serialNumber)
        {
            List<InfoLR5092RecData> read = null;
            CommStatus status = Device(serialNumber, true, false, d => read = d.CollectedRecords());
            m_InfoLR5092RecData = read;
            return status == CommStatus.OK;
        }

        public List<InfoLR5092RecData> Recv_InfoLR5092RecData(int serialNumber)
        {
            return m_InfoLR5092RecData ?? new List<InfoLR5092RecData>();
        }

        /// <summary>
        /// The records the collector holds, in its memory (one list) or on its card (one record a callback): a
        /// collector with a card keeps what it collects there, one without in its memory.
        /// </summary>
        public CommStatus Recv_LR5092RecordDataInfo(int serialNumber, bool fSDCard, bool isWait, Delegate_CommCompleted callback, Delegate_IsCancelFunction cancel)
        {
            List<InfoLR5092RecData> read = null;
            bool card = false;
            CommStatus status = Device(serialNumber, true, false, delegate(SimulatedDevice d)
            {
                read = d.CollectedRecords();
                card = d.CardStatus() != enumSDCardStatus.Invalid;
            });
            if (status != CommStatus.OK)
            {
                Answer(status, isWait, callback, cancel);
            }
            else if (!fSDCard)
            {
                Answer(status, isWait, callback, cancel, card ? new List<InfoLR5092RecData>() : read);
            }
            else
            {
                Answer(status, isWait, callback, cancel, card ? read.ConvertAll<object>(r => r).ToArray() : new object[0]);
            }
            return status;
        }

        /// <summary>Number of the collector's loggers (fGetModuleFolderCount) or of its records; the callback gets it.</summary>
        public CommStatus Recv_LR5092RecordDataFolderCount(int serialNumber, bool fGetModuleFolderCount, Delegate_CommCompleted callback, Delegate_IsCancelFunction cancel)
        {
            int count = 0;
            CommStatus status = Device(serialNumber, true, false, d => count = fGetModuleFolderCount ? d.Loggers.Count : d.CollectedRecords().Count);
            Answer(status, false, callback, cancel, count);
            return status;
        }

        /// <summary>
        /// The samples of a collected record of a logger (serial deviceID, record recordID), from startTime on,
        /// in packets to the callback; AnalyzeLR5092_RecDataQuery makes ClassRecvedRecordData of them.
        /// </summary>
        public CommStatus Recv_LR5092RecordData(int serialNumber, bool fSDCard, int moduleKind, int deviceID, int recordID, DateTime recordStartTime, DateTime startTime, Delegate_CommCompleted callback, Delegate_IsCancelFunction cancel)
        {
            List<ClassRecvedRecordData> packets = null;
            CommStatus status = Device(serialNumber, true, false, delegate(SimulatedDevice d)
            {
                SimulatedDevice logger = d.Loggers.Find(l => l.Serial == deviceID);
                SimulatedRecord record = logger == null ? null : logger.FindRecord(recordID);
                if (record != null && fSDCard == (d.CardStatus() != enumSDCardStatus.Invalid))
                {
                    packets = logger.RecordPackets(record, startTime, DateTime.MinValue);
                }
            });
            if (status == CommStatus.OK && packets == null)
            {
                status = CommStatus.NG;
            }
            Answer(status, false, callback, cancel, status == CommStatus.OK ? PacketBytes(packets) : new object[0]);
            return status;
        }

        // ---- the packets' byte form: logger serial, record, start, first and last sample time, values ----

        private static byte[] Bytes(LR5000Settings setting)
        {
            byte[] buf = null;
            if (setting != null)
            {
                ClassLR5092.ConvLR5000Settings2Bytes(setting, ref buf);
            }
            return buf;
        }

        private static object[] PacketBytes(List<ClassRecvedRecordData> packets)
        {
            object[] bufs = new object[packets.Count];
            for (int i = 0; i < packets.Count; i++)
            {
                ClassRecvedRecordData packet = packets[i];
                MemoryStream stream = new MemoryStream();
                BinaryWriter writer = new BinaryWriter(stream);
                writer.Write(packet.SerialNumber);
                writer.Write(packet.RecordID);
                writer.Write(packet.StartTime);
                writer.Write(packet.FirstDataTime);
                writer.Write(packet.LastDataTime);
                writer.Write(packet.RecordData.Length);
                foreach (short value in packet.RecordData)
                {
                    writer.Write(value);
                }
                writer.Flush();
                bufs[i] = stream.ToArray();
            }
            return bufs;
        }

        private static ClassRecvedRecordData ReadPacket(byte[] buf)
        {
            try
            {
                BinaryReader reader = new BinaryReader(new MemoryStream(buf));
                ClassRecvedRecordData data = new ClassRecvedRecordData();
                data.SerialNumber = reader.ReadInt32();
                data.RecordID = reader.ReadInt32();
                data.StartTime = reader.ReadUInt32();
                data.FirstDataTime = reader.ReadUInt32();
                data.LastDataTime = reader.ReadUInt32();
                data.RecordData = new short[reader.ReadInt32()];
                for (int i = 0; i < data.RecordData.Length; i++)
                {
                    data.RecordData[i] = reader.ReadInt16();
                }
                return data;
            }
            catch (EndOfStreamException)
            {
                return null;
            }
        }
    }
}
