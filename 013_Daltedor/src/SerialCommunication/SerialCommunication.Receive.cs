/*
 * Device requests keyed by a serial number given as text, which is parsed to int first so that a
 * non-numeric serial returns false before any communication. Some calls pass true and no callback
 * and use the returned status as their result. The record-data, data-info and folder-count reads
 * instead start an asynchronous transfer: its callback fills per-operation fields and lists, and
 * the manager polls its cancel function. Every call stores its outcome in the shared CommStatus
 * field, and a group of static helpers converts between raw byte buffers and the settings and
 * record classes through ClassLR5092.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000.Comm;
    using System;
    using System.Collections;
    using System.Collections.Generic;

    internal partial class SerialCommunicationClass
    {
        /// <summary>
        /// Fills recInfo in place through the manager; the return value only reports whether the
        /// serial parsed and the status was OK.
        /// </summary>
        public bool ReadMinitypeDataMeterDataInfo(string serialNumber, ref ClassLR5000Info.InfoLR5000RecData recInfo)
        {
            int result = 0;
            if (!int.TryParse(serialNumber, out result))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5000RecordDataInfo(result, ref recInfo, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reads the record info and then all settings, stopping at the first non-OK status. It
        /// then appends two ImmediateReadStruct entries to the shared static
        /// m_ArrayListImmediateReadStruct list, one for each record block of the info.
        /// </summary>
        public bool ImmediateReadDataInfo(string serialNumber)
        {
            int result = 0;
            if (!int.TryParse(serialNumber, out result))
            {
                return false;
            }
            ClassLR5000Info.InfoLR5000RecData recInfo = new ClassLR5000Info.InfoLR5000RecData();
            this.CommStatus = this.CommManager.Recv_LR5000RecordDataInfo(result, ref recInfo, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
            this.CommStatus = this.CommManager.Recv_LR5000AllSetting(result, ref setting, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.ImmediateReadStruct item = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.ImmediateReadStruct();
            DateTime time2;
            item.m_bDataIsReaded = true;
            item.m_bUseCH1 = setting.CH1.Enabled;
            item.m_bUseCH2 = setting.CH2.Enabled;
            item.m_strCH1Comment = setting.CH1_Comment;
            item.m_strCH1Unit = setting.CH1.Scaling.UnitString;
            item.m_strCH2Comment = setting.CH2_Comment;
            item.m_strCH2Unit = setting.CH2.Scaling.UnitString;
            item.m_strEquipmentMachineGenusComment = setting.ModuleComment;
            item.m_strEquipmentSerialNumber = serialNumber;
            // The interval is stored as the raw seconds count from IntervalSec, not as a labelled
            // string.
            item.m_strRegisterInterval = setting.IntervalSec.ToString();
            item.m_iRegisterTimes = (int) recInfo.infoRecoedData1.RecordTimeCount;
            // Tool.ToDate turns the device's numeric time fields into DateTime values for the end,
            // start and first-data stamps.
            item.m_strEndYYYYMMDD_HHMMSS = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData1.LastDataTime);
            item.m_strRecordID = recInfo.infoRecoedData1.RecordID.ToString();
            item.m_strStartYYYYMMDD = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData1.StartTime);
            item.m_strStartYYYYMMDD_HHMMSS = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData1.FirstDataTime);
            // This first entry describes infoRecoedData1. The same item variable is then refilled
            // from infoRecoedData2 and added again, with the channel and setting fields repeated
            // unchanged.
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListImmediateReadStruct.Add(item);
            item.m_bDataIsReaded = true;
            item.m_bUseCH1 = setting.CH1.Enabled;
            item.m_bUseCH2 = setting.CH2.Enabled;
            item.m_strCH1Comment = setting.CH1_Comment;
            item.m_strCH1Unit = setting.CH1.Scaling.UnitString;
            item.m_strCH2Comment = setting.CH2_Comment;
            item.m_strCH2Unit = setting.CH2.Scaling.UnitString;
            item.m_strEquipmentMachineGenusComment = setting.ModuleComment;
            item.m_strEquipmentSerialNumber = serialNumber;
            item.m_strRegisterInterval = setting.IntervalSec.ToString();
            item.m_iRegisterTimes = (int) recInfo.infoRecoedData2.RecordTimeCount;
            item.m_strEndYYYYMMDD_HHMMSS = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData2.LastDataTime);
            item.m_strRecordID = recInfo.infoRecoedData2.RecordID.ToString();
            item.m_strStartYYYYMMDD = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData2.StartTime);
            item.m_strStartYYYYMMDD_HHMMSS = time2 = Brilavel.LR5000.Lib.Tool.ToDate(recInfo.infoRecoedData2.FirstDataTime);
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListImmediateReadStruct.Add(item);
            return true;
        }

        /// <summary>
        /// All read state is reset before the transfer starts, because CommCompleted accumulates
        /// into ReadDataList and ReadNum and treats a packet as the first one only while
        /// isFirstPacket is set. isDataReading is set true up front so GetRecordData refuses until
        /// the callback sees OK or a failure.
        /// </summary>
        public bool ReadMinitypeDataMeterDataStart(string serialNumber, int a_recID, DateTime a_startTime, DateTime a_endTime)
        {
            int result = 0;
            if (!int.TryParse(serialNumber, out result))
            {
                return false;
            }
            this.isDataReading = true;
            this.DataReadPercent = 0;
            this.isFirstPacket = true;
            this.ReadNum = 0;
            this.ReadDataList.Clear();
            this.CancelRead = false;
            // The return value reflects only the status of starting the transfer. Records arrive
            // later through CommCompleted, and CancelFunction is handed over so the manager can
            // see a request from MinitypeDataMeterReadCancel.
            this.CommStatus = this.CommManager.Recv_LR5000RecoadData(result, a_recID, a_startTime, a_endTime, false, new ClassCommManager.Delegate_CommCompleted(this.CommCompleted), new ClassCommManager.Delegate_IsCancelFunction(this.CancelFunction));
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Only raises the flag that CancelFunction returns to the manager; nothing collected so
        /// far is cleared here.
        /// </summary>
        public void MinitypeDataMeterReadCancel()
        {
            this.CancelRead = true;
        }

        /// <summary>
        /// LastCommStatus is reset to Init before parsing, the cancel flag is cleared, and the
        /// SD-card choice is recorded because the callback expects a different payload shape for
        /// each source. The list is not cleared here, so earlier results stay unless
        /// Receive_LR5092DataInfo_ClearArrayList is called.
        /// </summary>
        public bool Receive_LR5092DataInfoStart(string SerialNumber, bool a_SDCard)
        {
            this.Receive_LR5092DataInfo_LastCommStatus = ClassCommManager.CommStatus.Init;
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            this.Receive_LR5092DataInfo_FunctionCancel = false;
            this.Receive_LR5092DataInfo_IsReadingSDCard = a_SDCard;
            this.CommStatus = this.CommManager.Recv_LR5092RecordDataInfo(result, a_SDCard, false, new ClassCommManager.Delegate_CommCompleted(this.Receive_LR5092DataInfo_CallBack), new ClassCommManager.Delegate_IsCancelFunction(this.Receive_LR5092DataInfo_Cancel));
            // IsReading starts true only when the start call returned OK, so a failed start
            // reports not reading at once.
            this.Receive_LR5092DataInfo_IsReading = this.CommStatus == ClassCommManager.CommStatus.OK;
            return this.Receive_LR5092DataInfo_IsReading;
        }

        public void Receive_LR5092DataInfo_ClearArrayList()
        {
            if (this.Receive_LR5092DataInfo_List != null)
            {
                this.Receive_LR5092DataInfo_List.Clear();
            }
        }

        /// <summary>
        /// OK and NG both carry data; NG leaves IsReading true for more packets, and OK ends the
        /// read. From the SD card the payload is one InfoLR5092RecData; otherwise it is a List of
        /// them, and every item is appended. Any other status stops the read, sets FunctionCancel
        /// so the next cancel poll returns true, and empties the list.
        /// </summary>
        private void Receive_LR5092DataInfo_CallBack(ClassCommManager.CommStatus status, object args)
        {
            this.Receive_LR5092DataInfo_LastCommStatus = status;
            // IsReading is forced true on entry, and only the OK and failure paths below clear it.
            this.Receive_LR5092DataInfo_IsReading = true;
            if ((status == ClassCommManager.CommStatus.OK) || (status == ClassCommManager.CommStatus.NG))
            {
                if (args != null)
                {
                    if (this.Receive_LR5092DataInfo_IsReadingSDCard)
                    {
                        ClassLR5000Info.InfoLR5092RecData item = args as ClassLR5000Info.InfoLR5092RecData;
                        if (item != null)
                        {
                            this.Receive_LR5092DataInfo_List.Add(item);
                        }
                    }
                    else
                    {
                        List<ClassLR5000Info.InfoLR5092RecData> list = args as List<ClassLR5000Info.InfoLR5092RecData>;
                        for (int i = 0; i < list.Count; i++)
                        {
                            if (list != null)
                            {
                                this.Receive_LR5092DataInfo_List.Add(list[i]);
                            }
                        }
                    }
                }
                if (status == ClassCommManager.CommStatus.OK)
                {
                    this.Receive_LR5092DataInfo_IsReading = false;
                }
            }
            else
            {
                this.Receive_LR5092DataInfo_IsReading = false;
                this.Receive_LR5092DataInfo_FunctionCancel = true;
                this.Receive_LR5092DataInfo_List.Clear();
            }
        }

        /// <summary>
        /// Polled by the manager. Besides answering, it rewrites IsReading as the inverse of the
        /// cancel flag, so each poll marks the read as running while no cancel is pending.
        /// </summary>
        private bool Receive_LR5092DataInfo_Cancel()
        {
            this.Receive_LR5092DataInfo_IsReading = !this.Receive_LR5092DataInfo_FunctionCancel;
            return this.Receive_LR5092DataInfo_FunctionCancel;
        }

        /// <summary>
        /// Appends to the caller's list without clearing it, so repeated calls duplicate entries.
        /// </summary>
        public void Get_Receive_LR5092DataInfo(ref ArrayList RecDataInfo_List)
        {
            for (int i = 0; i < this.Receive_LR5092DataInfo_List.Count; i++)
            {
                RecDataInfo_List.Add(this.Receive_LR5092DataInfo_List[i]);
            }
        }

        /// <summary>
        /// Comment is filled through ref by Recv_LR5092Comment. False means a non-numeric serial or
        /// a non-OK status.
        /// </summary>
        public bool Receive_LR5000Comment(string SerialNumber, ref string Comment)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5092Comment(result, ref Comment);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// The SD card status is written through ref by the manager; the bool only reports the
        /// serial parse and an OK status.
        /// </summary>
        public bool Receive_LR5092SDCardStatus(string SerialNumber, ref ClassLR5000Info.enumSDCardStatus status)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5092SDCardStatus(result, ref status, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Converts each byte buffer to a settings object and skips buffers that fail rather than
        /// stopping, so it returns true even when none convert. A null output list is created; an
        /// existing one is appended to.
        /// </summary>
        public static bool ConvBytes_To_LR5000Settings(ArrayList bufs, ref ArrayList LR5000Settings)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if (bufs == null)
            {
                return false;
            }
            if (LR5000Settings == null)
            {
                LR5000Settings = new ArrayList();
            }
            for (int i = 0; i < bufs.Count; i++)
            {
                ClassLR5000Info.LR5000Settings settings = new ClassLR5000Info.LR5000Settings();
                // Each entry of bufs must be a byte[]; any other type makes the cast throw
                // InvalidCastException.
                status = ClassLR5092.ConvBytes2LR5000Settings((byte[]) bufs[i], ref settings);
                if (status == ClassCommManager.CommStatus.OK)
                {
                    LR5000Settings.Add(settings);
                }
            }
            return true;
        }

        /// <summary>
        /// Stops at the first setting that fails and returns false, leaving the buffers already
        /// converted in bufs. A null bufs is replaced by a new list.
        /// </summary>
        public static bool ConvLR5000Settings_to_Bytes(List<ClassLR5000Info.LR5000Settings> LR5000Settings, ref ArrayList bufs)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if (LR5000Settings == null)
            {
                return false;
            }
            if (bufs == null)
            {
                bufs = new ArrayList();
            }
            for (int i = 0; i < LR5000Settings.Count; i++)
            {
                // The one-byte array is only the starting value passed by ref to
                // ConvLR5000Settings2Bytes.
                byte[] buf = new byte[1];
                status = ClassLR5092.ConvLR5000Settings2Bytes(LR5000Settings[i], ref buf);
                if (status != ClassCommManager.CommStatus.OK)
                {
                    return false;
                }
                bufs.Add(buf);
            }
            return true;
        }

        /// <summary>
        /// Single-setting form of the conversion above; the result is written to buf through ref,
        /// and a null buf is first replaced by a one-byte array.
        /// </summary>
        public static bool ConvLR5000Settings_to_Bytes(ClassLR5000Info.LR5000Settings LR5000Setting, ref byte[] buf)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if (LR5000Setting == null)
            {
                return false;
            }
            if (buf == null)
            {
                buf = new byte[1];
            }
            status = ClassLR5092.ConvLR5000Settings2Bytes(LR5000Setting, ref buf);
            if (status != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Splits each record-data file buffer into its info part and its record part. Either
        /// output list may be null to skip collecting that part, and the first failed buffer ends
        /// the loop with earlier results kept.
        /// </summary>
        public static bool ConvRecDataFile_To_Class(ArrayList bufs, ref List<ClassLR5000Info.InfoLR5092RecData> recDataInfos, ref List<ClassLR5000Info.ClassRecvedRecordData> receivedRecordDatas)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if (bufs == null)
            {
                return false;
            }
            for (int i = 0; i < bufs.Count; i++)
            {
                ClassLR5000Info.InfoLR5092RecData item = new ClassLR5000Info.InfoLR5092RecData();
                ClassLR5000Info.ClassRecvedRecordData data = new ClassLR5000Info.ClassRecvedRecordData();
                status = ClassLR5092.ConvRecDataFile2Class((byte[]) bufs[i], ref item, ref data);
                if (status != ClassCommManager.CommStatus.OK)
                {
                    return false;
                }
                if (recDataInfos != null)
                {
                    recDataInfos.Add(item);
                }
                if (receivedRecordDatas != null)
                {
                    receivedRecordDatas.Add(data);
                }
            }
            return true;
        }

        /// <summary>
        /// Both lists must be non-null. a_offset is passed unchanged to every buffer's conversion,
        /// and the first failure returns false with earlier entries already added.
        /// </summary>
        public static bool ConvRecSettingFile_To_Class(ArrayList bufs, int a_offset, ref List<ClassLR5000Info.InfoLR5092RecData> recDataInfos)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if ((bufs == null) || (recDataInfos == null))
            {
                return false;
            }
            for (int i = 0; i < bufs.Count; i++)
            {
                ClassLR5000Info.InfoLR5092RecData item = new ClassLR5000Info.InfoLR5092RecData();
                status = ClassLR5092.ConvRecSettingFile2Class((byte[]) bufs[i], a_offset, ref item);
                if (status != ClassCommManager.CommStatus.OK)
                {
                    return false;
                }
                recDataInfos.Add(item);
            }
            return true;
        }

        /// <summary>
        /// Builds one record-data file image from the records and their setting. False means a null
        /// input or a null result from the builder.
        /// </summary>
        public static bool MakeLR5092RecordDataFile_To_Bytes(List<ClassLR5000Info.ClassRecvedRecordData> a_RecDataList, ClassLR5000Info.LR5000Settings a_setting, ref byte[] buf)
        {
            if ((a_RecDataList == null) || (a_setting == null))
            {
                return false;
            }
            buf = ClassLR5092.MakeLR5092RecordDataFileBytes(a_RecDataList, a_setting);
            if (buf == null)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Pairs record lists and settings by index, so both lists must have the same count or
        /// false is returned; each built file is appended to bufs.
        /// </summary>
        public static bool MakeLR5092RecordDataFile_To_Bytes(List<List<ClassLR5000Info.ClassRecvedRecordData>> a_RecDataLists, List<ClassLR5000Info.LR5000Settings> a_settings, ref List<byte[]> bufs)
        {
            if ((a_RecDataLists == null) || (a_settings == null))
            {
                return false;
            }
            if (a_RecDataLists.Count != a_settings.Count)
            {
                return false;
            }
            for (int i = 0; i < a_RecDataLists.Count; i++)
            {
                byte[] buf = ClassLR5092.MakeLR5092RecordDataFileBytes(a_RecDataLists[i], a_settings[i]);
                bufs.Add(buf);
            }
            return true;
        }

        /// <summary>
        /// Same loop as ConvRecSettingFile_To_Class, but it uses ConvRecDataFile2InfoClass with no
        /// offset and produces info objects only.
        /// </summary>
        public static bool ConvRecSettingFile_To_InfoClass(ArrayList bufs, ref List<ClassLR5000Info.InfoLR5092RecData> recDataInfos)
        {
            ClassCommManager.CommStatus status = ClassCommManager.CommStatus.OK;
            if ((bufs == null) || (recDataInfos == null))
            {
                return false;
            }
            for (int i = 0; i < bufs.Count; i++)
            {
                ClassLR5000Info.InfoLR5092RecData item = new ClassLR5000Info.InfoLR5092RecData();
                status = ClassLR5092.ConvRecDataFile2InfoClass((byte[]) bufs[i], ref item);
                if (status != ClassCommManager.CommStatus.OK)
                {
                    return false;
                }
                recDataInfos.Add(item);
            }
            return true;
        }

        /// <summary>
        /// Starts an asynchronous folder-count read. a_fGetModuleFolderCount goes to the manager
        /// unchanged, and the callback stores the result in
        /// Receive_LR5092RecordDataFolderCount_Count.
        /// </summary>
        public bool Receive_LR5092RecordDataFolderCount(string SerialNumber, bool a_fGetModuleFolderCount)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            this.Receive_LR5092RecordDataFolderCount_Cancel = false;
            this.CommStatus = this.CommManager.Recv_LR5092RecordDataFolderCount(result, a_fGetModuleFolderCount, new ClassCommManager.Delegate_CommCompleted(this.Receive_LR5092RecordDataFolderCount_CallBack), new ClassCommManager.Delegate_IsCancelFunction(this.Receive_LR5092RecordDataFolderCount_FunctionCancel));
            this.Receive_LR5092RecordDataFolderCount_IsReading = this.CommStatus == ClassCommManager.CommStatus.OK;
            return this.Receive_LR5092RecordDataFolderCount_IsReading;
        }

        /// <summary>
        /// The count is stored only on OK, so a failed read leaves the previous count in place.
        /// IsReading is cleared on every status, so this operation has no intermediate packets.
        /// </summary>
        private void Receive_LR5092RecordDataFolderCount_CallBack(ClassCommManager.CommStatus status, object args)
        {
            if (status == ClassCommManager.CommStatus.OK)
            {
                this.Receive_LR5092RecordDataFolderCount_Count = (int) args;
            }
            this.Receive_LR5092RecordDataFolderCount_IsReading = false;
        }

        /// <summary>
        /// Same polling pattern as the data-info cancel function: IsReading is rewritten as the
        /// inverse of the cancel flag.
        /// </summary>
        private bool Receive_LR5092RecordDataFolderCount_FunctionCancel()
        {
            this.Receive_LR5092RecordDataFolderCount_IsReading = !this.Receive_LR5092RecordDataFolderCount_Cancel;
            return this.Receive_LR5092RecordDataFolderCount_Cancel;
        }

        /// <summary>
        /// All three text identifiers must parse as int, or the call fails before touching any
        /// state. State is reset before the start because the callback appends to the list, adds to
        /// ReadNum and uses IsFirstPacket to mark the first packet.
        /// </summary>
        public bool Receive_LR5092RecordData(string SerialNumber, bool a_SDCard, int a_ModuleKind, string a_LR5000SerialNumber, string a_recID, DateTime a_recordStartTime, DateTime a_startTime)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            int deviceID = 0;
            if (!int.TryParse(a_LR5000SerialNumber, out deviceID))
            {
                return false;
            }
            int recID = 0;
            if (!int.TryParse(a_recID, out recID))
            {
                return false;
            }
            this.Receive_LR5092RecordData_Cancel = false;
            this.Receive_LR5092RecordData_IsFirstPacket = true;
            this.Receive_LR5092RecordData_ReadNum = 0;
            this.Receive_LR5092RecordData_List.Clear();
            this.Receive_LR5092RecordData_IsSDCard = a_SDCard;
            this.CommStatus = this.CommManager.Recv_LR5092RecordData(result, a_SDCard, a_ModuleKind, deviceID, recID, a_recordStartTime, a_startTime, new ClassCommManager.Delegate_CommCompleted(this.Receive_LR5092RecordData_CallBack), new ClassCommManager.Delegate_IsCancelFunction(this.Receive_LR5092RecordData_FunctionCancel));
            this.Receive_LR5092RecordData_IsReading = this.CommStatus == ClassCommManager.CommStatus.OK;
            return this.Receive_LR5092RecordData_IsReading;
        }

        /// <summary>
        /// As in CommCompleted, NG means more packets follow and OK marks the last, with ReadNum
        /// summing RecordData lengths. IsFirstPacket is cleared after any OK or NG callback, even
        /// one without data. Other statuses drop the data, set the cancel flag and set ReadNum to
        /// -1.
        /// </summary>
        private void Receive_LR5092RecordData_CallBack(ClassCommManager.CommStatus status, object args)
        {
            this.Receive_LR5092RecordData_LastCommStatus = status;
            if ((status == ClassCommManager.CommStatus.OK) || (status == ClassCommManager.CommStatus.NG))
            {
                if (args != null)
                {
                    ClassLR5000Info.ClassRecvedRecordData item = new ClassLR5000Info.ClassRecvedRecordData();
                    item = (ClassLR5000Info.ClassRecvedRecordData) this.CommManager.AnalyzeLR5092_RecDataQuery(args, this.Receive_LR5092RecordData_IsFirstPacket, ref this.CommStatus);
                    this.Receive_LR5092RecordData_List.Add(item);
                    this.Receive_LR5092RecordData_ReadNum += item.RecordData.Length;
                }
                if (status == ClassCommManager.CommStatus.OK)
                {
                    this.Receive_LR5092RecordData_IsReading = false;
                }
                this.Receive_LR5092RecordData_IsFirstPacket = false;
            }
            else
            {
                this.Receive_LR5092RecordData_List.Clear();
                this.Receive_LR5092RecordData_IsReading = false;
                this.Receive_LR5092RecordData_Cancel = true;
                this.Receive_LR5092RecordData_ReadNum = -1;
            }
        }

        /// <summary>
        /// Polled by the manager and, like the other cancel functions here, it also rewrites
        /// IsReading from the cancel flag.
        /// </summary>
        private bool Receive_LR5092RecordData_FunctionCancel()
        {
            this.Receive_LR5092RecordData_IsReading = !this.Receive_LR5092RecordData_Cancel;
            return this.Receive_LR5092RecordData_Cancel;
        }
    }
}
