using System;
using System.Collections;
using System.Collections.Generic;
using System.Resources;
using System.Threading;
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000Utility;
using Daltedor.LibLRBuss;
using Daltedor.OperationRecorder;
using DataCollectorReadDataStructFile;
using MinitypeDataMeterReadDataStructFile;
using SDCardReadDataAndISeeDataWndStructFile;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// The progress window of a read of recorded data into record files (.hrp2): the read runs
    /// on its own thread while the window shows how far it is; the window closes with OK when
    /// every record was read and written, with Cancel when the user broke the read off.
    /// </summary>
    public abstract class IReadProgressWnd : IProgressWnd
    {
        protected ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_ImmediateRead.Res_ImmediateRead");

        /// <summary>How long the read waits between two looks at a device's answer.</summary>
        private const int PollMilliseconds = 50;

        private delegate void ProgressDelegate(int iValue, int iMaximum);
        private delegate void EndDelegate(bool bIsReadEnd, string strError);

        protected IReadProgressWnd() : base("", true)
        {
            this.Text = rm.GetString("Res_form");
            m_MessageLabel.Text = rm.GetString("Res_lbl1");
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            Thread readThread = new Thread(ReadThread);
            readThread.IsBackground = true;
            readThread.Start();
        }

        private void ReadThread()
        {
            string strError = null;
            bool bIsReadEnd = false;
            try
            {
                bIsReadEnd = ReadData();
            }
            catch (Exception ex)
            {
                strError = ex.Message;
            }
            if (!bIsReadEnd && strError == null && !m_bIsCancel)
            {
                strError = rm.GetString("Res_strReadError");
            }
            if (!this.IsDisposed)
            {
                this.BeginInvoke(new EndDelegate(ReadEnd), bIsReadEnd, strError);
            }
        }

        private void ReadEnd(bool bIsReadEnd, string strError)
        {
            if (this.IsDisposed || m_bIsCancel)
            {
                return;
            }
            if (strError != null)
            {
                MessageBox.Show(this, strError, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            this.DialogResult = bIsReadEnd ? DialogResult.OK : DialogResult.Cancel;
        }

        /// <summary>Reads and writes every record; runs on the read thread. False when a read failed.</summary>
        protected abstract bool ReadData();

        /// <summary>Moves the bar; may be called from the read thread.</summary>
        protected void SetProgress(int iValue, int iMaximum)
        {
            if (this.InvokeRequired)
            {
                if (!this.IsDisposed)
                {
                    this.BeginInvoke(new ProgressDelegate(SetProgress), iValue, iMaximum);
                }
                return;
            }
            m_ProgressBar.Maximum = Math.Max(iMaximum, 1);
            m_ProgressBar.Value = Math.Max(0, Math.Min(iValue, m_ProgressBar.Maximum));
        }

        /// <summary>Waits while the device's answer is still coming; false when the user broke the read off.</summary>
        protected bool WaitWhile(Func<bool> isReading)
        {
            while (isReading())
            {
                if (m_bIsCancel)
                {
                    return false;
                }
                Thread.Sleep(PollMilliseconds);
            }
            return !m_bIsCancel;
        }

        /// <summary>The file (without its extension) that a record goes into: the folder and the name given.</summary>
        protected static string GetFullName(string strPath, string strName)
        {
            return (strPath + "\\" + strName).Replace("\\\\", "\\");
        }
    }

    /// <summary>
    /// Reading the chosen records of a small data meter into the record file, with its
    /// progress. The read is finished when MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd
    /// is set; a cancel leaves it unset.
    /// </summary>
    public class IMinitypeDataMeterReadPercent : IReadProgressWnd
    {
        private readonly SerialCommunicationClass m_SerialCommunication;

        internal IMinitypeDataMeterReadPercent(SerialCommunicationClass serialCommunication)
        {
            m_SerialCommunication = serialCommunication;
        }

        /// <summary>
        /// Entry 0 of the record lists is the new record and entry 1 the old one: new only reads
        /// entry 0, old only entry 1, all of them both. The records read and their files go into
        /// dataInfoList, infoRecBaseList and settingList, at the same places, for the end screens.
        /// </summary>
        protected override bool ReadData()
        {
            ArrayList dataInfo = new ArrayList(MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct);
            List<int> readIndexes = new List<int>();
            for (int i = 0; i < dataInfo.Count; i++)
            {
                if ((i == 0 && !MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly)
                    || (i == 1 && !MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly))
                {
                    readIndexes.Add(i);
                }
            }
            int iAllCount = 0;
            foreach (int i in readIndexes)
            {
                iAllCount += (int)MinitypeDataMeterReadDataStruct.m_ListInfoRecBase[i].RecordTimeCount * MinitypeDataMeterReadDataStruct.m_ListLR5000Settings[i].MeasItemCount;
            }
            int iReadCount = 0;
            DataStructFile.DataStruct.ImmediateReading = true;
            try
            {
                foreach (int i in readIndexes)
                {
                    MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct record = (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)dataInfo[i];
                    LR5000Settings setting = MinitypeDataMeterReadDataStruct.m_ListLR5000Settings[i];
                    InfoRecBase infoRecBase = MinitypeDataMeterReadDataStruct.m_ListInfoRecBase[i];
                    if (!m_SerialCommunication.ReadMinitypeDataMeterDataStart(record.m_strMinitypeDataMeterReadSelectSerialNumber, infoRecBase.RecordID, DateTime.MinValue, DateTime.MinValue))
                    {
                        return false;
                    }
                    int iBefore = iReadCount;
                    if (!WaitWhile(delegate
                    {
                        SetProgress(iBefore + Math.Max(m_SerialCommunication.ReadNum, 0), iAllCount);
                        return m_SerialCommunication.isDataReading;
                    }))
                    {
                        m_SerialCommunication.MinitypeDataMeterReadCancel();
                        return false;
                    }
                    List<ClassRecvedRecordData> recordData = new List<ClassRecvedRecordData>();
                    if (m_SerialCommunication.DataReadPercent != 100 || !m_SerialCommunication.GetRecordData(ref recordData))
                    {
                        return false;
                    }
                    iReadCount += m_SerialCommunication.ReadNum;
                    PublicMethods.GetFirstTime(setting, infoRecBase, recordData);
                    if (!new OperateIniAndBinFile().WriteSettingsAndRecDataFrom5092(setting, GetFullName(record.m_strNewDataPath, record.m_strNewDataName), infoRecBase, recordData))
                    {
                        return false;
                    }
                }
            }
            finally
            {
                DataStructFile.DataStruct.ImmediateReading = false;
            }
            MinitypeDataMeterReadDataStruct.dataInfoList.Clear();
            MinitypeDataMeterReadDataStruct.dataInfoList.AddRange(dataInfo);
            MinitypeDataMeterReadDataStruct.infoRecBaseList.Clear();
            MinitypeDataMeterReadDataStruct.infoRecBaseList.AddRange(MinitypeDataMeterReadDataStruct.m_ListInfoRecBase);
            MinitypeDataMeterReadDataStruct.settingList.Clear();
            MinitypeDataMeterReadDataStruct.settingList.AddRange(MinitypeDataMeterReadDataStruct.m_ListLR5000Settings);
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd = true;
            return true;
        }
    }

    /// <summary>
    /// Reading the chosen records of a data collector into record files, with its progress. The
    /// read is finished when DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd is set; a
    /// cancel leaves it unset.
    /// </summary>
    public class IDataCollectorReadDegree : IReadProgressWnd
    {
        private readonly SerialCommunicationClass m_SerialCommunication;

        internal IDataCollectorReadDegree(SerialCommunicationClass serialCommunication)
        {
            m_SerialCommunication = serialCommunication;
        }

        /// <summary>
        /// Each chosen record (m_ArrayListReadDataTmpStruct) is read from the collector's memory
        /// or card and written into its own file, or with the others into the one file
        /// (DataCollectorReadSaveFilePath); the records read go into m_ArrayListReadCompletedStruct.
        /// </summary>
        protected override bool ReadData()
        {
            string strCollectorSerialNumber = DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber;
            ArrayList records = new ArrayList(DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct);
            int iAllCount = 0;
            foreach (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record in records)
            {
                iAllCount += (int)record.m_iRegisterTimes * record.m_lsSetting.MeasItemCount;
            }
            int iReadCount = 0;
            ArrayList completed = new ArrayList();
            DataStructFile.DataStruct.ImmediateReading = true;
            try
            {
                foreach (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record in records)
                {
                    DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct readRecord = record;
                    InfoRecBase infoRecBase = readRecord.m_aryInfoRecoedDataList[0];
                    if (!m_SerialCommunication.Receive_LR5092RecordData(strCollectorSerialNumber, readRecord.m_bIsSDdata, readRecord.m_lsSetting.ModuleKind, readRecord.m_strEquipmentSerialNumber, readRecord.m_strRecordID, readRecord.m_datStartYYYYMMDD_HHMMSS, DateTime.MinValue))
                    {
                        return false;
                    }
                    int iBefore = iReadCount;
                    if (!WaitWhile(delegate
                    {
                        SetProgress(iBefore + Math.Max(m_SerialCommunication.Receive_LR5092RecordData_ReadNum, 0), iAllCount);
                        return m_SerialCommunication.Receive_LR5092RecordData_IsReading;
                    }))
                    {
                        m_SerialCommunication.Receive_LR5092RecordData_Cancel = true;
                        return false;
                    }
                    if (m_SerialCommunication.Receive_LR5092RecordData_ReadNum < 0)
                    {
                        return false;
                    }
                    iReadCount += m_SerialCommunication.Receive_LR5092RecordData_ReadNum;
                    List<ClassRecvedRecordData> recordData = new List<ClassRecvedRecordData>(m_SerialCommunication.Receive_LR5092RecordData_List);
                    string strFullName;
                    if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
                    {
                        strFullName = GetFullName(readRecord.m_strNewDataPath, readRecord.m_strNewDataName);
                    }
                    else
                    {
                        strFullName = GetFullName(DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath, DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataName);
                    }
                    if (!new OperateIniAndBinFile().WriteSettingsAndRecDataFrom5092(readRecord.m_lsSetting, strFullName, infoRecBase, recordData))
                    {
                        return false;
                    }
                    completed.Add(readRecord);
                }
            }
            finally
            {
                DataStructFile.DataStruct.ImmediateReading = false;
            }
            DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Clear();
            DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.AddRange(completed);
            DataCollectorReadDataStruct.DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd = true;
            return true;
        }
    }

    /// <summary>
    /// Writing the chosen records of an SD card (read from the card with their data) into record
    /// files, with its progress. OK and ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd
    /// tell that the read is finished.
    /// </summary>
    public class ISDCardReadSelectData : IReadProgressWnd
    {
        /// <summary>
        /// Each chosen record (m_SDCReadCheckedDataStructArray) goes into its own file, or with the
        /// others into the one file (ISDCardReadSaveFilePath); the records written go into
        /// m_SDCReadCompletReadStructArray.
        /// </summary>
        protected override bool ReadData()
        {
            ArrayList records = new ArrayList(SDCardReadDataStruct.m_SDCReadCheckedDataStructArray);
            ArrayList completed = new ArrayList();
            for (int i = 0; i < records.Count; i++)
            {
                if (m_bIsCancel)
                {
                    return false;
                }
                SDCardReadDataStruct.ISDCardReadDataStruct record = (SDCardReadDataStruct.ISDCardReadDataStruct)records[i];
                string strFullName;
                if (SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile)
                {
                    strFullName = GetFullName(record.m_StrSaveOneNewFilePath, record.m_strSaveOneNewFileName);
                }
                else
                {
                    strFullName = GetFullName(SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataPath, SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataName);
                }
                if (!new OperateIniAndBinFile().WriteSettingsAndRecDataFrom5092(record.m_lsSetting, strFullName, record.m_aryInfoRecoedDataList[0], record.m_receivedRecordDatas))
                {
                    return false;
                }
                completed.Add(record);
                SetProgress(i + 1, records.Count);
            }
            SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Clear();
            SDCardReadDataStruct.m_SDCReadCompletReadStructArray.AddRange(completed);
            SDCardReadDataStruct.ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd = true;
            return true;
        }
    }
}
