/*
 * Collects record data that the communication manager delivers packet by packet after
 * ReadMinitypeDataMeterDataStart starts an asynchronous read. CommCompleted is the per-packet
 * callback: it parses each packet, appends it to ReadDataList and keeps running totals, while
 * CancelFunction answers the manager's cancel polls. isDataReading shows whether the read is still
 * in progress, and GetRecordData copies the results out once it is not.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000;
    using Brilavel.LR5000.Comm;
    using System.Collections.Generic;

    internal partial class SerialCommunicationClass
    {
        public int DataReadPercent;
        public bool isDataReading;
        public int ReadNum;
        public ClassCommManager.CommStatus LastDataReadCommStatus;
        private bool isFirstPacket = true;
        private List<ClassLR5000Info.ClassRecvedRecordData> ReadDataList = new List<ClassLR5000Info.ClassRecvedRecordData>();
        private bool CancelRead;

        private bool CancelFunction()
        {
            return this.CancelRead;
        }

        /// <summary>
        /// NG marks an intermediate packet and OK the last one. ReadNum sums RecordData lengths, so
        /// packets of 100 and 50 records give 150.
        /// </summary>
        private void CommCompleted(ClassCommManager.CommStatus status, object args)
        {
            this.LastDataReadCommStatus = status;
            switch (status)
            {
                case ClassCommManager.CommStatus.NG:
                {
                    this.isDataReading = true;
                    ClassLR5000Info.ClassRecvedRecordData item = new ClassLR5000Info.ClassRecvedRecordData();
                    item = (ClassLR5000Info.ClassRecvedRecordData) this.CommManager.AnalyzeRecDataQuery(args, this.isFirstPacket, ref this.CommStatus);
                    // AnalyzeRecDataQuery sees true only for the first packet after a start; every
                    // later packet is parsed with false.
                    this.isFirstPacket = false;
                    this.ReadDataList.Add(item);
                    if (args != null)
                    {
                        this.ReadNum += item.RecordData.Length;
                    }
                    return;
                }
                case ClassCommManager.CommStatus.OK:
                {
                    this.isDataReading = false;
                    ClassLR5000Info.ClassRecvedRecordData args2 = new ClassLR5000Info.ClassRecvedRecordData();
                    args2 = (ClassLR5000Info.ClassRecvedRecordData) this.CommManager.AnalyzeRecDataQuery(args, this.isFirstPacket, ref this.CommStatus);
                    this.isFirstPacket = false;
                    if (args2 != null)
                    {
                        this.ReadDataList.Add(args2);
                    }
                    this.DataReadPercent = 100;
                    if (args == null || args2 == null)
                    {
                        return;
                    }
                    this.ReadNum += args2.RecordData.Length;
                    return;
                }
                // Any other status aborts the read: collected packets are dropped, and ReadNum and
                // DataReadPercent become -1 so a failure can be told apart from completion.
                default:
                    this.isDataReading = false;
                    this.ReadDataList.Clear();
                    this.ReadNum = -1;
                    this.DataReadPercent = -1;
                    return;
            }
        }

        /// <summary>
        /// Returns false for a null list or while a read is in progress; otherwise it appends every
        /// collected packet without clearing the caller's list.
        /// </summary>
        public bool GetRecordData(ref List<ClassLR5000Info.ClassRecvedRecordData> RecordData)
        {
            if (RecordData == null)
            {
                return false;
            }
            if (this.isDataReading)
            {
                return false;
            }
            for (int i = 0; i < this.ReadDataList.Count; i++)
            {
                RecordData.Add(this.ReadDataList[i]);
            }
            return true;
        }
    }
}
