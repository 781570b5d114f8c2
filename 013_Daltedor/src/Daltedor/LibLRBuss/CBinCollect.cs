/*
 * Packs logger settings and received sample blocks into a binary header buffer plus one binary
 * data buffer per calendar day. It also checks files already saved under the last save path and
 * returns numeric codes that describe how a new transfer relates to them. OperateIniAndBinFile
 * builds the header with ConverIniHeaderToByte and ConverIniCHToByte and builds the day buffers
 * with GetBinDataArr, and WriteSettingsAndRecDataFrom5092 hands both to
 * OperationSmallRecorder.CoverFileLR5092. JudgeCollect reads the same layouts back: a day buffer
 * keeps its start time at byte 4, end time at 8, interval at 12 and stored record count at 16, and
 * the settings header keeps the last data time at byte 72. Because both classes share this byte
 * layout, an offset changed on the writing side must be changed on the reading side too.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Globalization;
using Daltedor.OperationRecorder;
using Brilavel.LR5000.Lib;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace Daltedor.LibLRBuss
{
    /// <summary>
    /// 解析 Bin 文件
    /// </summary>
    public class OperateIniAndBinFile
    {
        /// <summary>
        /// Used by WriteSettingsAndRecDataFrom5092 to write the finished header and day buffers.
        /// </summary>
        private OperationSmallRecorder operatSmallRec;
        private JudgeCollect judgecollect;
        public OperateIniAndBinFile()
        {
            operatSmallRec = new OperationSmallRecorder();
            judgecollect = new JudgeCollect();
        }
        #region IniCodeSec
        /// <summary>
        /// 把SD卡中的Set文件头信息转换成二进制
        /// </summary>
        /// <param name="lr5000settings"></param>
        /// <param name="FirstDataTime"></param>
        /// <param name="LastDataTime"></param>
        /// <returns></returns>
        private byte[] ConverIniHeaderToByte(LR5000Settings lr5000settings, 
            UInt32 FirstDataTime,
            UInt32 LastDataTime)
        {
            byte[] buf;
            UInt16 CHCount = 0;
            UInt16 CHNumber = 0;
            int offset = 0;
            // len is the write position for channel records. It starts right after the fixed
            // header, and ConverIniCHToByte advances it through its ref parameter.
            int len = ConstClass.INI_HEADER_LENGTH;
            CHCount = PublicMethods.GetCHCount(lr5000settings);
            // Room for the fixed header plus one INI_CH_LENGTH record per counted item. CHCount
            // needs to equal the number of records the ConverIniCHToByte calls below write, which
            // is 1 or 4 per enabled channel depending on RecMode.
            offset = ConstClass.INI_HEADER_LENGTH + ConstClass.INI_CH_LENGTH * CHCount;
            // new byte[] is zero-filled, so string fields shorter than their slot end in zero
            // bytes and fields that are never written stay 0.
            buf = new byte[offset];
            byte[] cbuf = BitConverter.GetBytes(ConstClass.Version);
            // Fixed header offsets are version at 0, module name at 2, serial number at 14,
            // comment at 26, first and last data times at 68 and 72, and channel count at 76. The
            // gap to the next offset is each string's room, e.g. 12 bytes for the serial number
            // (14 to 25) and 42 for the comment (26 to 67).
            System.Buffer.BlockCopy(cbuf, 0, buf, 0, cbuf.Length);
            cbuf = Define.GetModuleNameBytes((Define.enumLR5000ModuleKind)(lr5000settings.ModuleKind));
            System.Buffer.BlockCopy(cbuf, 0, buf, 2, cbuf.Length);
            cbuf = Encoding.ASCII.GetBytes(lr5000settings.SerialNumber.ToString());
            System.Buffer.BlockCopy(cbuf, 0, buf, 14, cbuf.Length);
            // The comment is encoded with ConstClass.Shiftjis, so its byte count, not its
            // character count, is what has to fit the 42-byte slot.
            cbuf = ConstClass.Shiftjis.GetBytes(lr5000settings.ModuleComment);
            System.Buffer.BlockCopy(cbuf, 0, buf, 26, cbuf.Length);
            // Both times are UInt32 and take four bytes each. JudgeCollect.JudgeData later reads
            // the last time back from offset 72 of the saved ini file.
            cbuf = BitConverter.GetBytes(FirstDataTime);
            System.Buffer.BlockCopy(cbuf, 0, buf, 68, cbuf.Length);
            cbuf = BitConverter.GetBytes(LastDataTime);
            System.Buffer.BlockCopy(cbuf, 0, buf, 72, cbuf.Length);
            cbuf = BitConverter.GetBytes(CHCount);
            System.Buffer.BlockCopy(cbuf, 0, buf, 76, cbuf.Length);
            // CHNumber is incremented whether or not CH1 is enabled, so CH2 always gets number 2
            // and therefore item numbers 5 to 8, even when it is the only channel written.
            CHNumber = 1;
            if (lr5000settings.CH1.Enabled)
            {
                //2010.06.02添加初始化range内容
                lr5000settings.CH1.InitRangeSetting((Define.enumLR5000ModuleKind)(lr5000settings.ModuleKind), lr5000settings.CH1.Range);
                // Passing len by ref makes CH2's records start right after CH1's, or right after
                // the fixed header when CH1 is disabled.
                this.ConverIniCHToByte(buf, ref len, CHNumber, lr5000settings.CH1, lr5000settings.CH1_Comment, lr5000settings.RecMode);
            }
            CHNumber++;
            if (lr5000settings.CH2.Enabled)
            {
                //2010.06.02添加初始化range内容
                lr5000settings.CH2.InitRangeSetting((Define.enumLR5000ModuleKind)(lr5000settings.ModuleKind), lr5000settings.CH2.Range);
                this.ConverIniCHToByte(buf, ref len, CHNumber, lr5000settings.CH2, lr5000settings.CH2_Comment, lr5000settings.RecMode);
            }
            return buf;
        }
        /// <summary>
        /// 把SD卡中的Set文件的通道信息转换成二进制
        /// </summary>
        /// <param name="buf"></param>
        /// <param name="offset"></param>
        /// <param name="CHNumber"></param>
        /// <param name="ch"></param>
        /// <param name="CHComment"></param>
        /// <param name="RecoverMode"></param>
        private void ConverIniCHToByte(byte[] buf,
            ref int offset,
            UInt16 CHNumber,
            ClassLR5000Info.CHSetting ch,
            string CHComment,
            int RecoverMode)
        {
            // RecoverMode 0 gives one record per channel, and any other value gives four, one per
            // measurement kind set in the status switch below.
            Int16 MeasItemCount = (short)(RecoverMode == 0 ? 1 : 4);
            for (int i = 0; i < MeasItemCount; i++)
            {
                byte[] cbuf;
                // CH1 uses item numbers 1 to 4 and any other channel number uses 5 to 8, e.g. CH2
                // in four-item mode writes 5, 6, 7, 8 in turn.
                if (CHNumber == 1)
                {
                    cbuf = BitConverter.GetBytes((short)(i + 1));
                }
                else
                {
                    cbuf = BitConverter.GetBytes((short)(i + 5));
                }
                // Each record is laid out relative to offset: item number at +0, data size at +2,
                // two fixed UInt16 values at +4 and +6, decimal point at +8, exponent at +10, unit
                // at +12, alarm limits at +34 and +38, status bytes at +42 to +45, and comment
                // from +46.
                System.Buffer.BlockCopy(cbuf, 0, buf, offset, cbuf.Length);
                cbuf = BitConverter.GetBytes(ConstClass.DataSize);
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 2, cbuf.Length);
                cbuf = BitConverter.GetBytes((UInt16)1);
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 4, cbuf.Length);
                cbuf = BitConverter.GetBytes((UInt16)4);
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 6, cbuf.Length);
                // With scaling enabled, the scaling's decimal point, exponent and unit string are
                // written instead of the channel's display ones. The same test is repeated for
                // each of the three fields.
                if (!ch.Scaling.Enabeled)
                {
                    cbuf = BitConverter.GetBytes((Int16)(ch.DispDP_Point));
                }
                else
                {
                    cbuf = BitConverter.GetBytes((Int16)(ch.Scaling.DpPoint));
                }
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 8, cbuf.Length);
                if (!ch.Scaling.Enabeled)
                {
                    cbuf = BitConverter.GetBytes((Int16)(ch.DispExp));
                }
                else
                {
                    cbuf = BitConverter.GetBytes((Int16)(ch.Scaling.Exp));
                }
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 10, cbuf.Length);
                // The unit string has 22 bytes of room (+12 to +33) before the alarm limits.
                cbuf = ConstClass.Shiftjis.GetBytes(
                    ch.Scaling.Enabeled ? ch.Scaling.UnitString : ch.UnitString);
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 12, cbuf.Length);
                // A disabled alarm writes the four bytes of Single.NaN into both limit slots
                // instead of leaving them zero.
                if (ch.Alarm.Enabled)
                {
                    cbuf = BitConverter.GetBytes(ch.Alarm.LoLimit);
                    System.Buffer.BlockCopy(cbuf, 0, buf, offset + 34, cbuf.Length);
                    cbuf = BitConverter.GetBytes(ch.Alarm.HiLimt);
                    System.Buffer.BlockCopy(cbuf, 0, buf, offset + 38, cbuf.Length);
                }
                else
                {
                    cbuf = BitConverter.GetBytes(Single.NaN);
                    System.Buffer.BlockCopy(cbuf, 0, buf, offset + 34, cbuf.Length);
                    System.Buffer.BlockCopy(cbuf, 0, buf, offset + 38, cbuf.Length);
                }
                //传感器供电相关内容
                if (!ch.Scaling.Enabeled)
                {
                    buf[offset + 43] = 0;   //offset + 43 传感器供电1
                    buf[offset + 42] = 0;   //offset + 42 传感器供电2
                }
                else
                {
                    buf[offset + 43] = 0xff;   //offset + 43 传感器供电1
                    buf[offset + 42] = 0xff;   //offset + 42 传感器供电2
                }
                //相关方程式也为0
                buf[offset + 45] = 0;   //offset + 45
                // Byte +44 marks which measurement kind a record carries. It is 0 in single-item
                // mode, and in four-item mode it is 3, 1, 2, 0 for i = 0..3, in step with the item
                // numbers written above.
                if (MeasItemCount == 1)
                {
                    buf[offset + 44] = 0;
                }
                else
                {
                    switch (i)
                    {
                        case 0: buf[offset + 44] = 3; break;    //瞬时值 Status = MAX_MIN_Status.STATE_INST
                        case 1: buf[offset + 44] = 1; break;    //最大值	 Status = MAX_MIN_Status.STATE_MAX
                        case 2: buf[offset + 44] = 2; break;    //最小值	 Status = MAX_MIN_Status.STATE_MIN
                        default: buf[offset + 44] = 0; break;    //测量值   Status = MAX_MIN_Status.STATE_NORMAL
                    }
                }
                // The comment fills from +46 toward the record's end, so its room is INI_CH_LENGTH
                // minus 46 bytes.
                cbuf = ConstClass.Shiftjis.GetBytes(CHComment);
                System.Buffer.BlockCopy(cbuf, 0, buf, offset + 46, cbuf.Length);
                // Advancing the caller's offset here lets the next item, and the next channel's
                // call, write directly after this record.
                offset += ConstClass.INI_CH_LENGTH;
            }
        }
        #endregion
        /// <summary>
        /// 保存记录数据到文件夹中
        /// </summary>
        /// <param name="lr5000settings"></param>
        /// <param name="FullName"></param>
        /// <param name="inforecbase"></param>
        /// <param name="RecData"></param>
        /// <returns></returns>
        public bool WriteSettingsAndRecDataFrom5092(LR5000Settings lr5000settings,
            string FullName,
            InfoRecBase inforecbase,
            List<ClassRecvedRecordData> RecData)
        {
            bool judge = false;
            string BINPath = FullName + PublicMethods.GetHrpExtension();    //存bin文件     
            // The header is built first, and it calls InitRangeSetting on each enabled channel.
            // That call therefore runs before GetBinDataArr converts samples with the same channel
            // objects.
            byte[] HRPbuf = ConverIniHeaderToByte(lr5000settings, inforecbase.FirstDataTime, inforecbase.LastDataTime);
            List<byte[]> BIN_array = GetBinDataArr(lr5000settings, FullName, inforecbase, RecData);
            // Returns whatever CoverFileLR5092 reports, because this method does no file writing
            // itself.
            judge = this.operatSmallRec.CoverFileLR5092(lr5000settings, FullName, inforecbase, HRPbuf, BIN_array);
            return judge;
        }
        /// <summary>
        /// 得到数据编码
        /// </summary>
        /// <param name="lr5000settings"></param>
        /// <param name="FullName"></param>
        /// <param name="inforecbase"></param>
        /// <param name="RecData"></param>
        /// <returns></returns>
        public List<byte[]> GetBinDataArr(LR5000Settings lr5000settings,
            string FullName,
            InfoRecBase inforecbase,
            List<ClassRecvedRecordData> RecData)
        {
            uint CHCount = 0;           //总通道数
            float dataRate = 0;
            List<byte[]> BinByte_arr = new List<byte[]>();    //返回值

            short[] sConvertData_Arr;      //串联所有采样到的数据（保留原始信息）
            short[] CurShortData;          //每天数据编码
            int len = 0;
            uint DataIndex = 0;
            int BinCount = 0;
            uint CurFirTime = inforecbase.FirstDataTime;  //一天BIN文件的起始时间（最开始初始化为记录的起始时间）
            // The day loop below runs days + 1 times and produces that many buffers.
            int days = PublicMethods.GetDays(inforecbase.FirstDataTime, inforecbase.LastDataTime);
            // Total sample count over all received blocks, used to size the joined array.
            for (int i = 0; i < RecData.Count; i++)
            {
                len += RecData[i].RecordData.Length;
            }
            // Expected slot count for the whole record is one per interval from first to last data
            // time inclusive, times the measurement items. For example, first 0, last 3540,
            // IntervalSec 60 and MeasItemCount 2 give (59 + 1) * 2 = 120 slots.
            BinCount = (int)((inforecbase.LastDataTime - CurFirTime) / lr5000settings.IntervalSec + 1) * lr5000settings.MeasItemCount;
            sConvertData_Arr = new short[len];
            len = 0;
            // Blocks are joined in list order without sorting, so the order of RecData is the
            // sample order.
            for (int i = 0; i < RecData.Count; i++)
            {
                Array.Copy(RecData[i].RecordData, 0, sConvertData_Arr, len, RecData[i].RecordData.Length);
                len += RecData[i].RecordData.Length;
            }
            //扩大数组
            CurShortData = new short[BinCount];
            // 32767 is the no-data marker. Slots that CopyArrFromEnd does not fill keep it, and
            // the day loop counts those as missing records.
            for (int i = 0; i < CurShortData.Length; i++)
                CurShortData[i] = (short)32767;
            PublicMethods.CopyArrFromEnd(sConvertData_Arr, CurShortData);
            CHCount = PublicMethods.GetCHCount(lr5000settings);
            // IntervalSec of -1 is treated as a 0.5 second rate, so the record-count division
            // below uses dataRate instead of IntervalSec.
            if (lr5000settings.IntervalSec == -1)
            {
                dataRate = 0.5f;
            }
            else
            {
                dataRate = lr5000settings.IntervalSec;
            }
            // cur_t_begin, sta and DataIndex carry over between days. Each new day starts where
            // the previous one ended in time, in the marker scan and in the sample array.
            UInt32 cur_t_begin = CurFirTime;
            UInt32 cur_t_end = 0;
            UInt32 sta = 0;
            for (int i = 0; i <= days; i++)
            {
                // With a one-day interval each buffer holds a single time slot, so its start and
                // end coincide.
                if (lr5000settings.IntervalSec == ConstClass.C_OneDaySec)
                {
                    cur_t_end = cur_t_begin;
                }
                else
                {
                    // Otherwise the day ends at the last slot before next midnight. For
                    // IntervalSec 60 and a start at 10:00:00, the end is 23:59:00.
                    DateTime Date = PublicMethods.ToDate(cur_t_begin);
                    cur_t_end = (UInt32)(PublicMethods.ToTime(Date.Date.AddDays(1)) - lr5000settings.IntervalSec);
                }
                // The last day is cut short at the record's last data time.
                if (cur_t_end > inforecbase.LastDataTime)
                {
                    cur_t_end = inforecbase.LastDataTime;
                }
                UInt32 TempCHRecNum;
                // Time rows in this day. The example above gives 1 + 50340 / 60 = 840.
                TempCHRecNum = (UInt32)(1 + (cur_t_end - cur_t_begin) / dataRate);
                UInt32 areabegin = cur_t_begin;
                UInt32 areaEnd = cur_t_end;
                UInt32 NoDataItem = 0;
                // Only every CHCount-th slot, the first item of each time row, is checked for the
                // marker. A row therefore counts as missing when its first item has no data.
                for (UInt32 j = sta; j < sta + TempCHRecNum * CHCount; j += CHCount)
                {
                    if (CurShortData[j] == 32767)
                    {
                        NoDataItem++;
                    }
                }
                // totalItem counts the rows that have data. It is written at offset 16, where
                // CheckDataOff and JudgeLR5092Data compare it with the expected count.
                UInt32 totalItem = TempCHRecNum - NoDataItem;
                sta += TempCHRecNum * CHCount;
                // The buffer holds a header plus CHCount items for every row, missing rows
                // included. Its size is fixed by the time span, while the count at offset 16 can
                // be smaller.
                byte[] BinByte = new byte[ConstClass.BIN_HEADER_LENGTH + CHCount * TempCHRecNum * ConstClass.DataSize];
                //开始处理Bin数据
                byte[] CPByte = BitConverter.GetBytes(ConstClass.Version);
                // The header layout matches what JudgeCollect reads: version 0, header length 2,
                // start 4, end 8, interval 12, record count 16, data size 20 and a fixed 1 at 22.
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 0, CPByte.Length);
                //头文件长度
                CPByte = BitConverter.GetBytes(ConstClass.BIN_HEADER_LENGTH);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 2, CPByte.Length);
                //写文件起始时间
                CPByte = BitConverter.GetBytes(areabegin);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 4, CPByte.Length);
                //写文件终止时间
                CPByte = BitConverter.GetBytes(areaEnd);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 8, CPByte.Length);
                //写文件间隔时间
                CPByte = BitConverter.GetBytes((int)(dataRate));
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 12, CPByte.Length);
                //文件本身记录数
                CPByte = BitConverter.GetBytes(totalItem);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 16, CPByte.Length);
                //采样数据类型
                CPByte = BitConverter.GetBytes(ConstClass.DataSize);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 20, CPByte.Length);
                //每笔记录的时间单元数
                CPByte = BitConverter.GetBytes((ushort)1);
                System.Buffer.BlockCopy(CPByte, 0, BinByte, 22, CPByte.Length);
                Define.MEAS_DATA_STATUS CH1Status = default(Define.MEAS_DATA_STATUS);
                int NumberCount = 0;
                int NumberCount2 = 0;
                // Samples are taken in order from CurShortData through DataIndex and written
                // DataSize bytes apart after the header. Each is converted by the channel that
                // CHCount and the position counters select.
                for (int m = 0; m < CHCount * TempCHRecNum; m++)
                {
                    NumberCount++;
                    NumberCount2++;
                    switch (CHCount)
                    {
                        // With 1 or 4 items per row, every item belongs to one channel: CH1 when
                        // it is enabled, otherwise CH2.
                        case 1:
                        case 4:
                            if (lr5000settings.CH1.Enabled)
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH1.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                            }
                            else
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH2.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                            }
                            break;
                        // With two items per row the items alternate: odd counts (1, 3, ...) go to
                        // CH1 and even counts to CH2.
                        case 2:
                            if (NumberCount % 2 != 0)
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH1.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                            }
                            else
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH2.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                            }
                            break;
                        // With eight items per row, items 1 to 4 of each group go to CH1 and items
                        // 5 to 8 go to CH2, matching item numbers 1..4 and 5..8 in the header.
                        // NumberCount2 resets at 8 to start the next row.
                        case 8:
                            if (NumberCount2 <= 4)
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH1.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                            }
                            else
                            {
                                CPByte = BitConverter.GetBytes(lr5000settings.CH2.ConvADData2MeasSingle(CurShortData[DataIndex], ref CH1Status));
                                if (NumberCount2 == 8)
                                {
                                    NumberCount2 = 0;
                                }
                            }
                            break;
                    }
                    // Writing at m * DataSize past the header keeps the samples contiguous in row
                    // order.
                    System.Buffer.BlockCopy(CPByte, 0, BinByte, m * ConstClass.DataSize + ConstClass.BIN_HEADER_LENGTH, CPByte.Length);
                    DataIndex++;
                }
                //将此BIN数据添加到List中

                BinByte_arr.Add(BinByte);
                // The next day's start is this day's last slot plus one interval, i.e. the next
                // midnight (23:59:00 + 60 = 00:00:00).
                cur_t_begin = cur_t_end + (UInt32)(lr5000settings.IntervalSec);    //获取下一个的00:00:00
            }
            return BinByte_arr;
        }
    }
    /// <summary>
    /// 判断是否传输数据的一系列函数
    /// </summary>
    public class JudgeCollect
    {
        /// <summary>
        /// Reads saved files and hrp entries for JudgeData and JudgeLR5092Data.
        /// </summary>
        private OperationSmallRecorder operatSmallRec;
        private ResolveIniAndBinFile resolveIniAndBin;
        public JudgeCollect()
        {
            operatSmallRec = new OperationSmallRecorder();
            resolveIniAndBin = new ResolveIniAndBinFile();
        }
        /// <summary>
        /// 对于有Bin文件的基本判断[1.是否满足了长度等于hrp记录的通道数目*hrp记录的数据长度]-[2.Bin文件解读是否有错误]
        /// </summary>
        /// <param name="BINPath"></param>
        /// <param name="CHCount"></param>
        /// <returns></returns>
        public short CheckDataOff(string BINPath, string CHCount)
        {
            // Result codes are 0 when the stored record count equals the count implied by start,
            // end and interval, 4 when it differs, and -1 when the file is missing or reading or
            // parsing throws.
            short judge = 0;
            if (File.Exists(BINPath))
            {
                byte[] buf;
                FileStream fs = new FileStream(BINPath, FileMode.Open, FileAccess.Read, FileShare.None);
                BinaryReader br = new BinaryReader(fs, ConstClass.Shiftjis);
                try
                {
                    // The whole file is loaded, and the header values are read from the offsets
                    // that GetBinDataArr writes.
                    buf = new byte[fs.Length];
                    br.Read(buf, 0, (int)fs.Length);
                    br.Close();
                    fs.Close();
                    UInt32 PHTime = BitConverter.ToUInt32(buf, 4);   //提取Bin文件的始止时间
                    UInt32 PETime = BitConverter.ToUInt32(buf, 8);   //提取Bin文件的终止时间
                    UInt32 INTime = BitConverter.ToUInt32(buf, 12);  //提取Bin文件的采样间隔时间
                    UInt32 TCount = BitConverter.ToUInt32(buf, 16);  //提取Bin文件的数据个数
                    // The expected count is one record per interval, inclusive of both ends: start
                    // 0, end 3540 and interval 60 give 60. An interval field of 0 throws
                    // DivideByZeroException, which is caught below and gives -1.
                    UInt32 Count = ((PETime - PHTime) / INTime + 1);   //当前时刻应该有多少个记录的计算公式
                    // For files written by GetBinDataArr the count at 16 covers only rows with
                    // data, so any missing row makes it differ and yields 4.
                    if (Count == TCount)
                    {
                        return 0;   //数据一致
                    }
                    else
                    {
                        return 4;   //数据不一致
                    }
                }
                catch
                {
                    // Also catches files shorter than 20 bytes, since ToUInt32 at offset 16 then
                    // throws.
                    judge = (short)(-1);
                }
            }
            else
            {
                return (-1);   //没有Bin文件
            }
            return judge;
        }
        /// <summary>
        /// 判断上次保存路径是否与指定路径相同
        /// </summary>
        /// <param name="lrsetting"></param>
        /// <param name="inforecbase"></param>
        /// <param name="FullName"></param>
        /// <returns></returns>
        public bool JudgeData(LR5000Settings lrsetting, InfoRecBase inforecbase, string FullName)
        {
            string LastSavePath = "";
            string sernum = lrsetting.SerialNumber.ToString();
            string RecID = inforecbase.RecordID.ToString();
            string MeasStart = inforecbase.StartTime.ToString();
            // The last save path is looked up by the serial number and record ID text.
            LastSavePath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePath(sernum, RecID);
            // The comparison ignores case, so paths that differ only in letter case count as the
            // same.
            if (String.Compare(LastSavePath, FullName, true) == 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// 判断是否传输数据到Excel 中
        /// </summary>
        /// <param name="lrsetting"></param>
        /// <param name="inforecbase"></param>
        /// <returns></returns>
        public short JudgeData(LR5000Settings lrsetting, InfoRecBase inforecbase)
        {
            // Possible codes are 0 with no saved copy, 1 when CheckJudgeCollect returns 0, -1 when
            // GetBuf returns null for the ini file, and 2 when the record's last data time is past
            // the saved one. Otherwise it returns 4 or 5 from the first day file, or
            // CheckJudgeCollect's own result when CheckDataOff gives -1.
            short judge = 5;
            string LastSavePath = "";
            string Sernum = lrsetting.SerialNumber.ToString();
            string RecID = inforecbase.RecordID.ToString();
            string MeasStart = inforecbase.StartTime.ToString();
            LastSavePath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePath(Sernum, RecID);
            string FullName = LastSavePath + PublicMethods.GetHrpExtension();
            // Either no path was stored for this serial number and record, or the hrp file under
            // it is gone, and both cases give 0.
            if ((LastSavePath == null) || LastSavePath == "")
            {
                judge = 0;
            }
            else if (!File.Exists(FullName))
            {
                judge = 0;
            }
            else
            {
                // Any nonzero result is kept in judge and is returned unchanged if the later
                // checks do not overwrite it.
                judge = this.operatSmallRec.CheckJudgeCollect(FullName, Sernum, RecID, MeasStart);
                if (judge == 0)
                {
                    judge = 1;
                }
                else
                {
                    List<string> strArr = this.operatSmallRec.GetOneHrpMessage(FullName, Sernum, RecID, MeasStart);
                    // The record ID from the hrp entry, zero-padded to three digits (7 becomes
                    // 007), names the settings file.
                    string DigitalRecID = strArr[1].PadLeft(3, '0');
                    string IniPath = LastSavePath + "\\set\\module\\" + Sernum + "_" + DigitalRecID + ".ini";
                    byte[] buf = operatSmallRec.GetBuf(IniPath);
                    if (buf == null)
                    {
                        return -1;
                    }
                    // Reads the saved first and last data times at offsets 68 and 72, where
                    // ConverIniHeaderToByte writes them.
                    UInt32 TempfirstDateTime = BitConverter.ToUInt32(buf, 68);
                    UInt32 TemplastDataTime = BitConverter.ToUInt32(buf, 72);
                    // A record whose last data time is past the saved last time gives 2 without
                    // checking the data files.
                    if (inforecbase.LastDataTime > TemplastDataTime)
                    {
                        judge = 2;
                    }
                    else
                    {
                        // Only the file for the first day is examined here, located from the time
                        // that GetFirstTime derives.
                        UInt32 tFirstTime = PublicMethods.GetFirstTime(inforecbase.FirstDataTime, inforecbase.StartTime, lrsetting.IntervalSec);
                        string TempPath = LastSavePath + "\\" + PublicMethods.GetBinFilePath(tFirstTime) + Sernum + "_" + strArr[1].PadLeft(3, '0') + ".bin";
                        if (File.Exists(TempPath))
                        {
                            // A judge3 of -1 matches neither branch, which leaves the nonzero
                            // CheckJudgeCollect result in judge.
                            short judge3 = CheckDataOff(TempPath, strArr[3]);
                            if (judge3 == 4)
                            {
                                judge = 4;
                            }
                            else if (judge3 == 0)
                            {
                                judge = 5;
                            }
                        }
                        else
                        {
                            // A missing first-day file is reported as 4, the same code as a count
                            // mismatch.
                            judge = (short)4;

                        }
                    }
                }
            }
            return judge;
        }
        /// <summary>
        /// 判断传输LR5092数据
        /// </summary>
        /// <param name="lrsetting"></param>
        /// <param name="inforecbase"></param>
        /// <returns></returns>
        public short JudgeLR5092Data(LR5000Settings lrsetting, InfoRecBase inforecbase)
        {
            // judge starts at 5 and stays there only when every day file passes. The first failing
            // day sets 2 and breaks out of the loop.
            short judge = 5;
            string LastSavePath = "";
            string Sernum = lrsetting.SerialNumber.ToString();
            string RecID = inforecbase.RecordID.ToString();
            string MeasStart = inforecbase.StartTime.ToString();
            int Days = PublicMethods.GetDays(inforecbase.FirstDataTime, inforecbase.LastDataTime);
            LastSavePath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePath(Sernum, RecID);
            string FullName = LastSavePath + PublicMethods.GetHrpExtension();
            // Gives 0 when nothing was saved before for this serial number and record, or when its
            // hrp file no longer exists.
            if ((LastSavePath == null) || LastSavePath == "")
            {
                judge = 0;
            }
            else if (!File.Exists(FullName))
            {
                judge = 0;
            }
            else
            {
                List<string> strArr = this.operatSmallRec.GetOneHrpMessage(FullName, Sernum, RecID, MeasStart);
                // An hrp file without an entry for this record gives 2.
                if (strArr != null && strArr.Count > 0)
                {
                    string DigitalRecID = strArr[1].PadLeft(3, '0');
                    DateTime Date = PublicMethods.ToDate(inforecbase.FirstDataTime);
                    // Walks days + 1 calendar days from the first data date, one day file each, as
                    // GetBinDataArr produces them.
                    for (int i = 0; i <= Days; i++)
                    {
                        DateTime CurDate = Date.AddDays(i);
                        // The day file sits under LastSavePath in a folder named Y plus the year,
                        // an underscore and the two-digit month. The file name is D plus the
                        // two-digit day, then the serial number and the three-digit record ID
                        // joined by underscores, with a .bin extension.
                        string TempPath = LastSavePath + "\\Y" + CurDate.ToString("yyyy", CultureInfo.InvariantCulture) + "_"
                            + CurDate.ToString("MM") + "\\D" + CurDate.ToString("dd") + "_"
                            + Sernum + "_" + DigitalRecID.PadLeft(3, '0') + ".bin";
                        if (File.Exists(TempPath))
                        {
                            //2012.04.12 增加了下面的判断，【判断总记录是不是比全部的记录少】
                            byte[] buf = operatSmallRec.GetBuf(TempPath);
                            // A null buffer from GetBuf skips this day instead of failing the
                            // check.
                            if (buf == null)
                            {
                                continue;
                            }
                            // File start and end times come from offsets 4 and 8 of the day
                            // header.
                            UInt32 fisTime = BitConverter.ToUInt32(buf, 4);
                            UInt32 lasTime = BitConverter.ToUInt32(buf, 8);
                            // For a single-day record the file must cover both ends, e.g. a file
                            // from 10:00:00 to 18:00:00 fails for a record ending at 18:30:00.
                            if (Days == 0)
                            {
                                if (inforecbase.FirstDataTime < fisTime || inforecbase.LastDataTime > lasTime)
                                {
                                    judge = 2;
                                    break;
                                }
                                else
                                {
                                    // The stored-count check runs only when the file's span equals
                                    // the record's span exactly. Otherwise covering the span is
                                    // enough.
                                    if (inforecbase.FirstDataTime == fisTime && inforecbase.LastDataTime == lasTime)
                                    {
                                        // lCount is every slot in the span, while fCount at offset
                                        // 16 excludes missing rows. Any gap therefore drops fCount
                                        // below lCount and gives 2.
                                        Int32 lCount = (int)((inforecbase.LastDataTime - inforecbase.FirstDataTime) / lrsetting.IntervalSec + 1);
                                        Int32 fCount = BitConverter.ToInt32(buf, 16);
                                        if (fCount >= lCount)
                                        {
                                            continue;
                                        }
                                        else
                                        {
                                            judge = 2;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        continue;
                                    }
                                }
                            }
                            else if (i == 0)
                            {
                                // For the first of several days only the start side is checked,
                                // because GetBinDataArr ends every non-final day's file before
                                // midnight.
                                if (inforecbase.FirstDataTime < fisTime)
                                {
                                    judge = 2;
                                    break;
                                }
                                else
                                {
                                    if (inforecbase.FirstDataTime == fisTime && inforecbase.LastDataTime == lasTime)
                                    {
                                        Int32 lCount = (int)((inforecbase.LastDataTime - inforecbase.FirstDataTime) / lrsetting.IntervalSec + 1);
                                        Int32 fCount = BitConverter.ToInt32(buf, 16);
                                        if (fCount >= lCount)
                                        {
                                            continue;
                                        }
                                        else
                                        {
                                            judge = 2;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        continue;
                                    }
                                }
                            }
                            else if (i == Days)
                            {
                                // For the last day only the end side is checked against the
                                // record's last data time.
                                if (inforecbase.LastDataTime > lasTime)
                                {
                                    judge = 2;
                                    break;
                                }
                                else
                                {
                                    if (inforecbase.FirstDataTime == fisTime && inforecbase.LastDataTime == lasTime)
                                    {
                                        Int32 lCount = (int)((inforecbase.LastDataTime - inforecbase.FirstDataTime) / lrsetting.IntervalSec + 1);
                                        Int32 fCount = BitConverter.ToInt32(buf, 16);
                                        if (fCount >= lCount)
                                        {
                                            continue;
                                        }
                                        else
                                        {
                                            judge = 2;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        continue;
                                    }
                                }
                            }
                            else
                            {
                                // A middle day with a one-day interval holds a single slot and is
                                // accepted as soon as its file exists.
                                if (lrsetting.IntervalSec == ConstClass.C_OneDaySec)
                                {
                                    continue;
                                }
                                // A full middle day must span from midnight to the last slot
                                // before the next midnight, e.g. 00:00:00 to 23:59:00 with
                                // IntervalSec 60.
                                UInt32 sTime = PublicMethods.ToTime(CurDate.Date);
                                UInt32 eTime = (uint)(sTime + ConstClass.C_OneDaySec - lrsetting.IntervalSec);
                                if (sTime < fisTime || eTime > lasTime)
                                {
                                    judge = 2;
                                    break;
                                }
                                else
                                {
                                    if (inforecbase.FirstDataTime == fisTime && inforecbase.LastDataTime == lasTime)
                                    {
                                        Int32 lCount = (int)((inforecbase.LastDataTime - inforecbase.FirstDataTime) / lrsetting.IntervalSec + 1);
                                        Int32 fCount = BitConverter.ToInt32(buf, 16);
                                        if (fCount >= lCount)
                                        {
                                            continue;
                                        }
                                        else
                                        {
                                            judge = 2;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        continue;
                                    }
                                }

                            }
                        }
                        else
                        {
                            // A missing day file fails the whole check with 2.
                            judge = 2;
                            break;
                        }
                    }
                }
                else
                {
                    judge = (short)2;
                }
            }
            return judge;
        }

    }
}
