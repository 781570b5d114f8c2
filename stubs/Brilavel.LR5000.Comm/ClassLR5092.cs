// Stand-in for ClassLR5092 of the maker's communication library Brilavel.LR5000.Comm (not in the tree):
// the byte forms of the LR5092 collector — a set of settings (the card's LR5092_SET\*.set files, the
// settings the devices send) and a record data file (a record's settings, times and A/D values).
// All little-endian; text in UTF-8 with its length before it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace Brilavel.LR5000.Comm
{
    public class ClassLR5092
    {
        private const string SettingsMark = "LR5000SET";
        private const string RecordMark = "LR5092REC";
        private const short FormatVersion = 1;

        public static ClassCommManager.CommStatus ConvLR5000Settings2Bytes(LR5000Settings setting, ref byte[] buf)
        {
            if (setting == null)
            {
                return ClassCommManager.CommStatus.NG;
            }
            MemoryStream stream = new MemoryStream();
            BinaryWriter writer = new BinaryWriter(stream, Encoding.UTF8);
            writer.Write(Encoding.ASCII.GetBytes(SettingsMark));
            writer.Write(FormatVersion);
            writer.Write(setting.ModuleKind);
            writer.Write(setting.SerialNumber);
            writer.Write(setting.ModuleComment ?? "");
            writer.Write(setting.AutoDispOff);
            writer.Write(setting.CH1_Comment ?? "");
            writer.Write(setting.CH2_Comment ?? "");
            writer.Write(setting.IntervalSec);
            writer.Write(setting.IntervalIndex);
            writer.Write(setting.RecMode);
            writer.Write(setting.RecStartMethod);
            writer.Write(setting.RecStartTime);
            writer.Write(setting.RecStopMethod);
            writer.Write(setting.RecStopTime);
            writer.Write(setting.SaveLastData);
            writer.Write(setting.SaveHour);
            writer.Write(setting.LR5092_SendComment);
            WriteChannel(writer, setting.CH1);
            WriteChannel(writer, setting.CH2);
            writer.Flush();
            buf = stream.ToArray();
            return ClassCommManager.CommStatus.OK;
        }

        public static ClassCommManager.CommStatus ConvBytes2LR5000Settings(byte[] buf, ref LR5000Settings setting)
        {
            try
            {
                BinaryReader reader = new BinaryReader(new MemoryStream(buf), Encoding.UTF8);
                setting = ReadSettings(reader);
                return ClassCommManager.CommStatus.OK;
            }
            catch (Exception)
            {
                return ClassCommManager.CommStatus.NG;
            }
        }

        /// <summary>A record data file: its settings, logger, record, times and the A/D values of the packets in order.</summary>
        public static byte[] MakeLR5092RecordDataFileBytes(List<ClassRecvedRecordData> recordData, LR5000Settings setting)
        {
            byte[] settingBytes = null;
            if (recordData == null || ConvLR5000Settings2Bytes(setting, ref settingBytes) != ClassCommManager.CommStatus.OK)
            {
                return null;
            }
            int count = 0;
            foreach (ClassRecvedRecordData packet in recordData)
            {
                count += packet.RecordData.Length;
            }
            ClassRecvedRecordData head = recordData.Count > 0 ? recordData[0] : new ClassRecvedRecordData();
            ClassRecvedRecordData tail = recordData.Count > 0 ? recordData[recordData.Count - 1] : head;
            MemoryStream stream = new MemoryStream();
            BinaryWriter writer = new BinaryWriter(stream);
            writer.Write(Encoding.ASCII.GetBytes(RecordMark));
            writer.Write(FormatVersion);
            writer.Write(settingBytes.Length);
            writer.Write(settingBytes);
            writer.Write(head.SerialNumber != 0 ? head.SerialNumber : setting.SerialNumber);
            writer.Write(head.RecordID);
            writer.Write(head.StartTime);
            writer.Write(head.FirstDataTime);
            writer.Write(tail.LastDataTime);
            writer.Write(count);
            foreach (ClassRecvedRecordData packet in recordData)
            {
                foreach (short value in packet.RecordData)
                {
                    writer.Write(value);
                }
            }
            writer.Flush();
            return stream.ToArray();
        }

        public static ClassCommManager.CommStatus ConvRecDataFile2Class(byte[] buf, ref InfoLR5092RecData info, ref ClassRecvedRecordData data)
        {
            try
            {
                BinaryReader reader = new BinaryReader(new MemoryStream(buf));
                ClassRecvedRecordData read = ReadRecordFile(reader, ref info);
                short[] values = new short[reader.ReadInt32()];
                for (int i = 0; i < values.Length; i++)
                {
                    values[i] = reader.ReadInt16();
                }
                read.RecordData = values;
                data = read;
                return ClassCommManager.CommStatus.OK;
            }
            catch (Exception)
            {
                return ClassCommManager.CommStatus.NG;
            }
        }

        public static ClassCommManager.CommStatus ConvRecDataFile2InfoClass(byte[] buf, ref InfoLR5092RecData info)
        {
            try
            {
                ReadRecordFile(new BinaryReader(new MemoryStream(buf)), ref info);
                return ClassCommManager.CommStatus.OK;
            }
            catch (Exception)
            {
                return ClassCommManager.CommStatus.NG;
            }
        }

        /// <summary>The settings written at an offset of a buffer become the record information's settings.</summary>
        public static ClassCommManager.CommStatus ConvRecSettingFile2Class(byte[] buf, int offset, ref InfoLR5092RecData info)
        {
            try
            {
                LR5000Settings setting = ReadSettings(new BinaryReader(new MemoryStream(buf, offset, buf.Length - offset), Encoding.UTF8));
                if (info == null)
                {
                    info = new InfoLR5092RecData();
                }
                info.Setting = setting;
                info.SerialNumber = setting.SerialNumber;
                return ClassCommManager.CommStatus.OK;
            }
            catch (Exception)
            {
                return ClassCommManager.CommStatus.NG;
            }
        }

        /// <summary>A copy of settings through their byte form.</summary>
        internal static LR5000Settings Copy(LR5000Settings setting)
        {
            byte[] buf = null;
            LR5000Settings copy = new LR5000Settings();
            ConvLR5000Settings2Bytes(setting, ref buf);
            ConvBytes2LR5000Settings(buf, ref copy);
            return copy;
        }

        private static ClassRecvedRecordData ReadRecordFile(BinaryReader reader, ref InfoLR5092RecData info)
        {
            CheckMark(reader, RecordMark);
            reader.ReadInt16();
            int settingLength = reader.ReadInt32();
            LR5000Settings setting = ReadSettings(new BinaryReader(new MemoryStream(reader.ReadBytes(settingLength)), Encoding.UTF8));
            ClassRecvedRecordData data = new ClassRecvedRecordData();
            data.SerialNumber = reader.ReadInt32();
            data.RecordID = reader.ReadInt32();
            data.StartTime = reader.ReadUInt32();
            data.FirstDataTime = reader.ReadUInt32();
            data.LastDataTime = reader.ReadUInt32();
            InfoRecBase rec = new InfoRecBase();
            rec.RecordID = data.RecordID;
            rec.StartTime = data.StartTime;
            rec.FirstDataTime = data.FirstDataTime;
            rec.LastDataTime = data.LastDataTime;
            int items = Math.Max(setting.MeasItemCount, 1);
            long position = reader.BaseStream.Position;
            rec.RecordTimeCount = (uint)(reader.ReadInt32() / items);
            reader.BaseStream.Position = position;
            info = new InfoLR5092RecData();
            info.SerialNumber = data.SerialNumber;
            info.RecordID = data.RecordID;
            info.StartTime = data.StartTime;
            info.Setting = setting;
            info.InfoRecoedDataList.Add(rec);
            return data;
        }

        private static LR5000Settings ReadSettings(BinaryReader reader)
        {
            CheckMark(reader, SettingsMark);
            reader.ReadInt16();
            LR5000Settings setting = new LR5000Settings();
            setting.ModuleKind = reader.ReadInt32();
            setting.SerialNumber = reader.ReadInt32();
            setting.ModuleComment = reader.ReadString();
            setting.AutoDispOff = reader.ReadBoolean();
            setting.CH1_Comment = reader.ReadString();
            setting.CH2_Comment = reader.ReadString();
            setting.IntervalSec = reader.ReadInt32();
            setting.IntervalIndex = reader.ReadInt32();
            setting.RecMode = reader.ReadInt32();
            setting.RecStartMethod = reader.ReadInt32();
            setting.RecStartTime = reader.ReadInt32();
            setting.RecStopMethod = reader.ReadInt32();
            setting.RecStopTime = reader.ReadInt32();
            setting.SaveLastData = reader.ReadBoolean();
            setting.SaveHour = reader.ReadInt32();
            setting.LR5092_SendComment = reader.ReadBoolean();
            setting.CH1 = ReadChannel(reader, 1);
            setting.CH2 = ReadChannel(reader, 2);
            return setting;
        }

        private static void CheckMark(BinaryReader reader, string mark)
        {
            if (Encoding.ASCII.GetString(reader.ReadBytes(mark.Length)) != mark)
            {
                throw new InvalidDataException(mark);
            }
        }

        private static void WriteChannel(BinaryWriter writer, CHSetting ch)
        {
            writer.Write(ch.Enabled);
            writer.Write(ch.Range);
            writer.Write(ch.Filter);
            writer.Write(ch.PreheatSec);
            writer.Write(ch.UnitString ?? "");
            writer.Write(ch.DispDP_Point);
            writer.Write(ch.DispExp);
            writer.Write(ch.Alarm.Enabled);
            writer.Write(ch.Alarm.HiLimt);
            writer.Write(ch.Alarm.LoLimit);
            writer.Write(ch.Alarm.Output);
            ScalingSetting s = ch.Scaling;
            writer.Write(s.Enabeled);
            writer.Write(s.A);
            writer.Write(s.B);
            writer.Write(s.SourceData1);
            writer.Write(s.SourceData2);
            writer.Write(s.DestinationData1);
            writer.Write(s.DestinationData2);
            writer.Write(s.DpPoint);
            writer.Write(s.Exp);
            writer.Write(s.UnitString ?? "");
            writer.Write(s.SettingMethod_Example);
        }

        private static CHSetting ReadChannel(BinaryReader reader, int chNumber)
        {
            CHSetting ch = new CHSetting(chNumber);
            ch.Enabled = reader.ReadBoolean();
            ch.Range = reader.ReadInt32();
            ch.Filter = reader.ReadBoolean();
            ch.PreheatSec = reader.ReadInt32();
            ch.UnitString = reader.ReadString();
            ch.DispDP_Point = reader.ReadInt32();
            ch.DispExp = reader.ReadInt32();
            ch.Alarm.Enabled = reader.ReadBoolean();
            ch.Alarm.HiLimt = reader.ReadSingle();
            ch.Alarm.LoLimit = reader.ReadSingle();
            ch.Alarm.Output = reader.ReadBoolean();
            ScalingSetting s = ch.Scaling;
            s.Enabeled = reader.ReadBoolean();
            s.A = reader.ReadSingle();
            s.B = reader.ReadSingle();
            s.SourceData1 = reader.ReadSingle();
            s.SourceData2 = reader.ReadSingle();
            s.DestinationData1 = reader.ReadSingle();
            s.DestinationData2 = reader.ReadSingle();
            s.DpPoint = reader.ReadInt32();
            s.Exp = reader.ReadInt32();
            s.UnitString = reader.ReadString();
            s.SettingMethod_Example = reader.ReadBoolean();
            return ch;
        }
    }
}
