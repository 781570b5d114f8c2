/*
 * Queues attached meters and collectors for automatic reading, then reads their unread records
 * into files. AddAutoReadEquipments puts a device in the static waiting list and posts
 * ReadEquipmentData to the main window. ReadEquipmentData takes the device off the list, picks the
 * collector or small-meter path by module kind, and writes each file into the device's REC file.
 * The waiting list is the shared state: a read, IsHaveNoReadData and JudgeLR5092Equipment all do
 * nothing for a device that is not in it. While the progress dialog is open, subWindowOn makes a
 * later ReadEquipmentData call wait on a timer, and dataMiniReading is true for the length of a
 * read.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Lib;
using MinitypeDataMeterReadDataStructFile;
using DataStructFile;
using Daltedor.LibLRBuss;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// 自動読込: with the option "read the data on connect" set, the meters and collectors that are
    /// attached wait in AutoReadEquipments for their records that are not read yet.
    /// </summary>
    internal class AutoRead
    {
        /// <summary>
        /// A device waiting for the reading of its data. The devices are found again by value, so
        /// the waiting list removes a device given as a new struct with the same fields.
        /// </summary>
        public struct AutoReadEquipmentConnectDataStruct
        {
            public string m_strEquipmentModelName;
            public string m_strEquipmentSerialNumber;
            public string m_strEquipmentMachineGenusComment;
        }

        /// <summary>
        /// The record last read from a device, as the REC file keeps it.
        /// </summary>
        public struct AutoReadStruct
        {
            public string m_strEquipmentSerialNumber;
            public string m_strRecordID;
            /// <summary>
            /// A DateTime, filled from the record's start time in ReadMinitypeDataMeter.
            /// </summary>
            public DateTime m_strStartYYYYMMDD_HHMMSS;
        }

        public class AutoReadEquipments
        {
            /// <summary>
            /// The devices waiting for the reading of their data (AutoReadEquipmentConnectDataStruct).
            /// </summary>
            public static ArrayList m_ArrayListPrepareReadEquipment = new ArrayList();
        }

        /// <summary>
        /// A device was attached: it waits for the reading of its data when the option says so and
        /// the user is not reading data by hand (screens 4 to 6); the reading starts as soon as the
        /// main window has dealt with the attaching.
        /// </summary>
        public static void AddAutoReadEquipments(ClassLR5000Info.InfoLR5000Base infoLR5000, AutoReadEquipmentConnectDataStruct equipment, int iCurrentShowID, SerialCommunicationClass serialCommunication)
        {
            // Returns before queueing, so with the option off, or on screens 4 to 6, the device is
            // never added and every later check on it (IsHaveNoReadData, JudgeLR5092Equipment)
            // answers false.
            if (!DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData || (iCurrentShowID >= 4 && iCurrentShowID <= 6))
            {
                return;
            }
            // The Contains check keeps one entry per device when the same device is reported
            // attached twice before its read.
            if (!AutoReadEquipments.m_ArrayListPrepareReadEquipment.Contains(equipment))
            {
                AutoReadEquipments.m_ArrayListPrepareReadEquipment.Add(equipment);
            }
            // The read is posted with BeginInvoke rather than run here, so it starts after the
            // current message has been handled. With no MainWindow open, the device stays queued
            // and nothing reads it. With more than one MainWindow, each posts a call, and the
            // Contains guard at the top of ReadEquipmentData makes every call after the first
            // return.
            foreach (Form form in Application.OpenForms)
            {
                if (form is MainWindow)
                {
                    form.BeginInvoke(new MethodInvoker(delegate { ReadEquipmentData(infoLR5000, equipment, serialCommunication); }));
                }
            }
        }

        /// <summary>
        /// Reads the records of a waiting device that are not stored whole on the PC, each into a
        /// record file named as the options say, keeps them in the device's REC file and shows the
        /// graph of the last one when the option says so. The device waits no more afterwards.
        /// </summary>
        public static void ReadEquipmentData(ClassLR5000Info.InfoLR5000Base infoLR5000, AutoReadEquipmentConnectDataStruct equipment, SerialCommunicationClass serialCommunication)
        {
            // Guards posted and timer-repeated calls: a device already read, or never queued, is
            // ignored.
            if (!AutoReadEquipments.m_ArrayListPrepareReadEquipment.Contains(equipment))
            {
                return;
            }
            if (DataStruct.subWindowOn)
            {
                // another window of the program is open (a read, the collector's settings): the
                // reading waits until it has closed
                Timer waitTimer = new Timer();
                // A Windows Forms timer ticks on the UI thread. The tick disposes the timer first
                // so it fires once, then calls this method again, which re-checks the queue and
                // the window flag and may arm a fresh timer, polling every 500 ms until
                // subWindowOn is false.
                waitTimer.Interval = 500;
                waitTimer.Tick += delegate
                {
                    waitTimer.Dispose();
                    ReadEquipmentData(infoLR5000, equipment, serialCommunication);
                };
                waitTimer.Start();
                return;
            }
            // The device leaves the queue before the read, so a read that fails or finds nothing
            // is not retried until the device is queued again.
            AutoReadEquipments.m_ArrayListPrepareReadEquipment.Remove(equipment);
            // dataMiniReading stays true for the whole read, and the finally block clears it even
            // when a read throws.
            DataStruct.dataMiniReading = true;
            try
            {
                // Each path returns the last file written, or null when nothing was read or the
                // read did not finish; only a non-null result can open the viewer.
                string strLastFileName = infoLR5000.ModuleKind == ModelKindLR5092 ? ReadDataCollector(equipment, serialCommunication) : ReadMinitypeDataMeter(equipment, serialCommunication);
                if (strLastFileName != null && DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph)
                {
                    ViewerManager.OpenViewer(strLastFileName, true);
                }
            }
            finally
            {
                DataStruct.dataMiniReading = false;
            }
        }

        /// <summary>
        /// Compared with infoLR5000.ModuleKind to send a device to ReadDataCollector; any other
        /// kind is read as a small data meter.
        /// </summary>
        private const int ModelKindLR5092 = 151;

        /// <summary>The small data meter's unread records into files; the last file, or null when none was read.</summary>
        private static string ReadMinitypeDataMeter(AutoReadEquipmentConnectDataStruct equipment, SerialCommunicationClass serialCommunication)
        {
            // The meter's record summary holds two slots, infoRecoedData1 and infoRecoedData2, and
            // these are the only records this path considers.
            ClassLR5000Info.InfoLR5000RecData recInfo = new ClassLR5000Info.InfoLR5000RecData();
            if (!serialCommunication.ReadMinitypeDataMeterDataInfo(equipment.m_strEquipmentSerialNumber, ref recInfo))
            {
                return null;
            }
            // The three static lists are cleared and then filled in step, so entry i of each
            // describes the same record; leftovers from an earlier read would misalign them.
            MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Clear();
            MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Clear();
            MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Clear();
            JudgeCollect judgeCollect = new JudgeCollect();
            foreach (ClassLR5000Info.InfoRecBase record in new ClassLR5000Info.InfoRecBase[] { recInfo.infoRecoedData1, recInfo.infoRecoedData2 })
            {
                ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
                // A slot is skipped when it is empty, has no recorded time, its settings cannot be
                // received, or JudgeData reports CollectOver. For example, a meter whose first
                // record is CollectOver and whose second is not queues only the second.
                if (record == null || record.RecordTimeCount == 0 || !serialCommunication.Receive_LR5000DataSetting(equipment.m_strEquipmentSerialNumber, record.RecordID, ref setting)
                    || judgeCollect.JudgeData(setting, record) == ClassLR5000Info.JudgeCALCResult.CollectOver)
                {
                    continue;
                }
                // The file name and folder come from NameByOptions; the rest of the entry copies
                // the device fields and the record's ID and start time.
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct named = NameByOptions(equipment, setting, record);
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct data = new MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct();
                data.m_strMinitypeDataMeterReadSelectModeName = equipment.m_strEquipmentModelName;
                data.m_strMinitypeDataMeterReadSelectSerialNumber = equipment.m_strEquipmentSerialNumber;
                data.m_strMinitypeDataMeterReadSelectMachineGenusComment = equipment.m_strEquipmentMachineGenusComment;
                data.m_strMinitypeDataMeterReadSelectRecordID = record.RecordID.ToString();
                data.m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS = Tool.ToDate(record.StartTime);
                data.m_strNewDataName = named.m_strNewDataName;
                data.m_strNewDataPath = named.m_strNewDataPath;
                MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(data);
                MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(record);
                MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(setting);
            }
            // Nothing new on the meter, so no dialog is shown and the caller opens no viewer.
            if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count == 0)
            {
                return null;
            }
            // Selects reading all queued records, rather than only new or only old ones, before
            // the progress dialog runs.
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll = true;
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly = false;
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly = false;
            IMinitypeDataMeterReadPercent percent = new IMinitypeDataMeterReadPercent(serialCommunication);
            // subWindowOn is held true while the modal dialog is open; this is what makes another
            // ReadEquipmentData call wait on its timer instead of reading at the same time.
            DataStruct.subWindowOn = true;
            percent.ShowDialog();
            DataStruct.subWindowOn = false;
            // m_MinitypeDataMeterReadEnd tells a finished read from an aborted one, and it is
            // reset right after so the next read starts from false.
            if (!MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd)
            {
                return null;
            }
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd = false;
            string strLastFileName = null;
            // The REC entries are written from dataInfoList, not from the list filled above. The
            // returned name is the one for its last entry, and an empty dataInfoList returns null.
            foreach (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct data in MinitypeDataMeterReadDataStruct.dataInfoList)
            {
                AutoReadStruct autoReadStruct = new AutoReadStruct();
                autoReadStruct.m_strEquipmentSerialNumber = data.m_strMinitypeDataMeterReadSelectSerialNumber;
                autoReadStruct.m_strRecordID = data.m_strMinitypeDataMeterReadSelectRecordID;
                autoReadStruct.m_strStartYYYYMMDD_HHMMSS = data.m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS;
                // The Replace collapses the separator doubled by the join: path C:\Data\ and name
                // R1 give C:\Data\\R1, which becomes C:\Data\R1.
                strLastFileName = (data.m_strNewDataPath + "\\" + data.m_strNewDataName).Replace("\\\\", "\\");
                // Each record is written to REC_ plus its serial plus .ini in the LR5000
                // application folder.
                ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileForAutoRead(LR5092.PublicClass.GetApplicationPath("LR5000") + "\\REC_" + data.m_strMinitypeDataMeterReadSelectSerialNumber + ".ini", strLastFileName, autoReadStruct);
            }
            return strLastFileName;
        }

        /// <summary>The collector's records (memory and card) that are not read whole into files; the last file, or null.</summary>
        private static string ReadDataCollector(AutoReadEquipmentConnectDataStruct equipment, SerialCommunicationClass serialCommunication)
        {
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Clear();
            List<ClassLR5000Info.InfoLR5092RecData> recordInfo = new List<ClassLR5000Info.InfoLR5092RecData>();
            // Device memory is listed first (false), then the card (true), so memory records come
            // first in both queues.
            foreach (bool bIsSDCard in new bool[] { false, true })
            {
                foreach (ClassLR5000Info.InfoLR5092RecData recData in IDataCollectorReadSelectEquipmentTwo.ReceiveRecordInfo(serialCommunication, equipment.m_strEquipmentSerialNumber, bIsSDCard))
                {
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = IDataCollectorReadSelectEquipmentTwo.MakeRecord(serialCommunication, recData, bIsSDCard);
                    // Only records not yet read whole are queued; the temp list and recordInfo
                    // grow together, so index i matches in both.
                    if (!record.m_bIsReaded)
                    {
                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Add(record);
                        recordInfo.Add(recData);
                    }
                }
            }
            // With no unread record on either medium, nothing is read and no REC file is touched.
            if (recordInfo.Count == 0)
            {
                return null;
            }
            // These static fields are filled before ReadByOptions and replace whatever an earlier
            // selection left there.
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName = equipment.m_strEquipmentModelName;
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber = equipment.m_strEquipmentSerialNumber;
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment = equipment.m_strEquipmentMachineGenusComment;
            // A false result ends the read with null, so no REC file is written and no viewer
            // opens.
            if (!IDataCollectorReadSelectEquipment.ReadByOptions(serialCommunication))
            {
                return null;
            }
            string strLastFileName = null;
            // Pairs the i-th completed record with recordInfo[i], relying on the completed list
            // keeping the order of the records queued above.
            for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Count; i++)
            {
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i];
                strLastFileName = (record.m_strNewDataPath + "\\" + record.m_strNewDataName).Replace("\\\\", "\\");
                ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileForAutoRead_5092(LR5092.PublicClass.GetApplicationPath("LR5000") + "\\REC_" + record.m_strEquipmentSerialNumber + ".ini", strLastFileName, recordInfo[i]);
            }
            // After the per-record entries, one REC file in the LR5092 application folder records
            // the collector itself with the last file name.
            ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileOfDataCollector_AutoRead(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\REC_" + equipment.m_strEquipmentSerialNumber + ".ini", strLastFileName, equipment);
            return strLastFileName;
        }

        /// <summary>The folder and name that the options give a small data meter's record.</summary>
        private static DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct NameByOptions(AutoReadEquipmentConnectDataStruct equipment, ClassLR5000Info.LR5000Settings setting, ClassLR5000Info.InfoRecBase record)
        {
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct named = new DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct();
            named.m_strEquipmentModelName = equipment.m_strEquipmentModelName;
            named.m_strEquipmentSerialNumber = equipment.m_strEquipmentSerialNumber;
            named.m_strEquipmentMachineGenusComment = setting.ModuleComment;
            // The invariant culture keeps the eight yyyyMMdd digits independent of the PC's
            // locale; the full DateTime is kept on the next line.
            named.m_strStartYYYYMMDD = Tool.ToDate(record.StartTime).ToString("yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo);
            named.m_datStartYYYYMMDD_HHMMSS = Tool.ToDate(record.StartTime);
            // The name is the three option-chosen parts joined in order. For example, parts empty,
            // _A1 and _B give _A1_B, which the next step trims to A1_B.
            named.m_strNewDataName = IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne, named)
                + IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo, named)
                + IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree, named);
            // Only one leading underscore is removed, so __B becomes _B.
            if (named.m_strNewDataName.StartsWith("_"))
            {
                named.m_strNewDataName = named.m_strNewDataName.Substring(1);
            }
            // If all three parts are empty, the name is empty, and _ is used so the file still has
            // a name.
            if (named.m_strNewDataName.Length == 0)
            {
                named.m_strNewDataName = "_";
            }
            named.m_strNewDataPath = DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            // With the per-device subfolder option on, a subfolder named by the
            // m_iPaperFileNameEnactment option is joined under the base folder with Path.Combine.
            if (DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave)
            {
                named.m_strNewDataPath = System.IO.Path.Combine(named.m_strNewDataPath, IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditSubFolderName(DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment, named));
            }
            return named;
        }

        /// <summary>
        /// True when the small data meter waits for the reading of its data and holds a record
        /// that is not stored whole on the PC.
        /// </summary>
        public static bool IsHaveNoReadData(ClassLR5000Info.InfoLR5000Base infoLR5000, AutoReadEquipmentConnectDataStruct equipment, SerialCommunicationClass serialCommunication)
        {
            // A device that was never queued, or was already read, reports nothing to read without
            // the meter being asked.
            if (!AutoReadEquipments.m_ArrayListPrepareReadEquipment.Contains(equipment))
            {
                return false;
            }
            ClassLR5000Info.InfoLR5000RecData recInfo = new ClassLR5000Info.InfoLR5000RecData();
            if (!serialCommunication.ReadMinitypeDataMeterDataInfo(equipment.m_strEquipmentSerialNumber, ref recInfo))
            {
                return false;
            }
            JudgeCollect judgeCollect = new JudgeCollect();
            foreach (ClassLR5000Info.InfoRecBase record in new ClassLR5000Info.InfoRecBase[] { recInfo.infoRecoedData1, recInfo.infoRecoedData2 })
            {
                ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
                // Same skipping rules as ReadMinitypeDataMeter, except for the judgement, which is
                // tested next.
                if (record == null || record.RecordTimeCount == 0 || !serialCommunication.Receive_LR5000DataSetting(equipment.m_strEquipmentSerialNumber, record.RecordID, ref setting))
                {
                    continue;
                }
                // The first usable record whose JudgeData result is not 5 makes the answer true;
                // if both slots are judged 5 or skipped, the answer is false.
                if (judgeCollect.JudgeData(setting, record) != 5)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// True when the data collector waits for the reading of its data and holds collected
        /// data that are not read whole (MainWindow.CheckLR5092Collection).
        /// </summary>
        public static bool JudgeLR5092Equipment(ClassLR5000Info.InfoLR5000Base infoLR5000, AutoReadEquipmentConnectDataStruct equipment, SerialCommunicationClass serialCommunication)
        {
            if (!AutoReadEquipments.m_ArrayListPrepareReadEquipment.Contains(equipment))
            {
                return false;
            }
            // Asks the first MainWindow found; with none open, the answer is false.
            foreach (Form form in Application.OpenForms)
            {
                if (form is MainWindow)
                {
                    return ((MainWindow)form).CheckLR5092Collection(equipment.m_strEquipmentSerialNumber);
                }
            }
            return false;
        }
    }
}
