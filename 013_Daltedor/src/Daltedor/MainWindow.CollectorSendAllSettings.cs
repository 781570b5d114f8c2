/*
 * Builds a settings snapshot for the collector selected in the equipment grid, saves it as an XML
 * file under the LR5092 application folder, and then pushes the same settings to the device over
 * the serial link. SendAllMessage uses the selected row index to read model number and serial,
 * copies the main LR5000Settings into a MemerySetXml (only in the single-row, no-add-row case),
 * and copies every SD_LR5000Settings entry into its own MemerySetXml. The device sequence runs in
 * a fixed order: optional clock sync, delete all stored settings, send the comment, refresh the
 * read list, send the main setting as index 0, then each SD setting from index 1. It returns false
 * when nothing is selected, when an exception is thrown inside its try block, or when an SD send
 * reports Abort, and true otherwise.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Xml.Serialization;
using Brilavel.LR5000.Comm;
using System.Data.OleDb;
using LR5092;

namespace Daltedor
{
    public partial class MainWindow : Form
    {
        /// <summary>
        /// 發送所有訊息
        /// </summary>
        /// <returns></returns>
        public bool SendAllMessage()
        {
            int SerialIndex = 0;
            // Without a selected row there is no serial to target, so the method stops before
            // touching the table, the file or the device.
            if (m_DataCollectorSetEquipmentShow.DgvMessage.CurrentRow == null)
            {
                return false;
            }
            // The grid row index is reused directly as an index into DtdgvMessage, so this relies
            // on the grid rows and the data table rows being in the same order.
            SerialIndex = m_DataCollectorSetEquipmentShow.DgvMessage.CurrentRow.Index;
            // The comment is written back to the table before the try block, so it stays changed
            // even if a later step fails, and an exception from this line is not caught here.
            LR5092EquipmentShow.DtdgvMessage.Rows[SerialIndex]["ModuleComment"] = m_DataCollectorSet.TxtModelComment.Text;

            // Anything thrown from here on, including bad conversions, file errors or
            // communication errors, is swallowed by the catch below and reported only as a false
            // return.
            try
            {
                // This object is the full record that gets serialized to the SET_ file; it gathers
                // identity fields from the table row and setting fields from LR5092CollectorSet.
                LR5092SetXml ItemLR5092SetXml = new LR5092SetXml();
                // Convert.ToInt32 throws on a non-numeric ModelNum value, which ends in the catch
                // and a false return before anything is saved or sent.
                ItemLR5092SetXml.ModuleNum = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[SerialIndex]["ModelNum"]);
                ItemLR5092SetXml.Serial = LR5092EquipmentShow.DtdgvMessage.Rows[SerialIndex]["Serial"].ToString();
                ItemLR5092SetXml.ModuleComment = m_DataCollectorSet.TxtModelComment.Text;
                // The same checkbox stored here also decides further down whether the device clock
                // is set to the PC time.
                ItemLR5092SetXml.IsMachine = m_DataCollectorSet.ChkSytemTimeSame.Checked;
                // The main memory setting is copied only when the record grid holds exactly one
                // row and the user cannot add more; in every other case MemerySet is set to null
                // below.
                if (m_DataCollectorSet.DgvRecordMessage.Rows.Count == 1 && m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows == false)
                {
                    ItemLR5092SetXml.MemerySet = new MemerySetXml();
                    // The main setting is numbered 1 in the file, while the device send further
                    // down addresses it as index 0.
                    ItemLR5092SetXml.MemerySet.SetNum = 1;
                    // Module-level fields are copied one by one from LR5000Settings; ModuleKind on
                    // the source maps to ModuleNum on the target.
                    ItemLR5092SetXml.MemerySet.ModuleNum = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
                    ItemLR5092SetXml.MemerySet.ModuleComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                    ItemLR5092SetXml.MemerySet.AutoDispOff = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;
                    ItemLR5092SetXml.MemerySet.IntervalSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
                    ItemLR5092SetXml.MemerySet.RecMode = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
                    ItemLR5092SetXml.MemerySet.RecStartMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
                    ItemLR5092SetXml.MemerySet.RecStartTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime;
                    ItemLR5092SetXml.MemerySet.RecStopMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
                    ItemLR5092SetXml.MemerySet.RecStopTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime;
                    ItemLR5092SetXml.MemerySet.SaveLastData = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
                    ItemLR5092SetXml.MemerySet.SaveHour = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveHour;
                    ItemLR5092SetXml.MemerySet.LR5092_SendComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.LR5092_SendComment;

                    // Channel fields are copied field by field; the channel comment comes from
                    // CH1_Comment on the settings object itself, not from the CH1 channel object.
                    ItemLR5092SetXml.MemerySet.CH1.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled;
                    ItemLR5092SetXml.MemerySet.CH1.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                    ItemLR5092SetXml.MemerySet.CH1.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range;
                    ItemLR5092SetXml.MemerySet.CH1.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter;
                    ItemLR5092SetXml.MemerySet.CH1.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec;
                    //小數點設置型
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Enabeled;
                    // Scaling values map one to one, except that the target SettingMethod is
                    // filled from SettingMethod_Example and UintString and DpPoiint take
                    // UnitString and DpPoint.
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.A;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.B;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Exp;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.UnitString;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DpPoint;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData1;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData2;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData1;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData2;
                    ItemLR5092SetXml.MemerySet.CH1.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SettingMethod_Example;

                    // Alarm limits and output are copied as they stand; no check that HiLimt is
                    // above LoLimit is made here.
                    ItemLR5092SetXml.MemerySet.CH1.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Enabled;
                    ItemLR5092SetXml.MemerySet.CH1.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.HiLimt;
                    ItemLR5092SetXml.MemerySet.CH1.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.LoLimit;
                    ItemLR5092SetXml.MemerySet.CH1.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Output;

                    // CH2 follows exactly the same mapping as CH1, with its comment taken from
                    // CH2_Comment.
                    ItemLR5092SetXml.MemerySet.CH2.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled;
                    ItemLR5092SetXml.MemerySet.CH2.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                    ItemLR5092SetXml.MemerySet.CH2.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range;
                    ItemLR5092SetXml.MemerySet.CH2.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter;
                    ItemLR5092SetXml.MemerySet.CH2.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.PreheatSec;
                    //小數點設置型
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Enabeled;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.A;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.B;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Exp;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.UnitString;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DpPoint;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData1;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData2;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData1;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData2;
                    ItemLR5092SetXml.MemerySet.CH2.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SettingMethod_Example;

                    ItemLR5092SetXml.MemerySet.CH2.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Enabled;
                    ItemLR5092SetXml.MemerySet.CH2.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.HiLimt;
                    ItemLR5092SetXml.MemerySet.CH2.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.LoLimit;
                    ItemLR5092SetXml.MemerySet.CH2.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Output;
                }
                else
                {
                    // With MemerySet null the saved file carries no main memory setting, although
                    // the device send below still sends LR5000Settings whenever it is not null.
                    ItemLR5092SetXml.MemerySet = null;
                }
                #region LR5000
                // Each SD entry becomes its own MemerySetXml, in list order, so the file keeps the
                // same order in which the entries are later sent to the device.
                for (int i = 0; i < LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; i++)
                {
                    MemerySetXml SDMemerySetXml = new MemerySetXml();
                    // SetNum is one-based: with three SD entries the file gets SetNum 1, 2 and 3,
                    // matching the device indices 1, 2 and 3 used in the send loop.
                    SDMemerySetXml.SetNum = i + 1;
                    SDMemerySetXml.ModuleNum = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleKind;
                    SDMemerySetXml.ModuleComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleComment;
                    SDMemerySetXml.AutoDispOff = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].AutoDispOff;
                    SDMemerySetXml.IntervalSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].IntervalSec;
                    SDMemerySetXml.RecMode = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecMode;
                    SDMemerySetXml.RecStartMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartMethod;
                    SDMemerySetXml.RecStartTime = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartTime;
                    SDMemerySetXml.RecStopMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopMethod;
                    SDMemerySetXml.RecStopTime = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopTime;
                    SDMemerySetXml.SaveLastData = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].SaveLastData;
                    SDMemerySetXml.SaveHour = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].SaveHour;
                    SDMemerySetXml.LR5092_SendComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].LR5092_SendComment;

                    // The per-channel mapping is the same as for the main setting, including the
                    // comment coming from CH1_Comment and CH2_Comment on the entry.
                    SDMemerySetXml.CH1.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Enabled;
                    SDMemerySetXml.CH1.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1_Comment;
                    SDMemerySetXml.CH1.Range = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Range;
                    SDMemerySetXml.CH1.Filter = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Filter;
                    SDMemerySetXml.CH1.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.PreheatSec;
                    //小數點設置型
                    SDMemerySetXml.CH1.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Enabeled;
                    SDMemerySetXml.CH1.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.A;
                    SDMemerySetXml.CH1.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.B;
                    SDMemerySetXml.CH1.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Exp;
                    SDMemerySetXml.CH1.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.UnitString;
                    SDMemerySetXml.CH1.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DpPoint;
                    SDMemerySetXml.CH1.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData1;
                    SDMemerySetXml.CH1.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData2;
                    SDMemerySetXml.CH1.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData1;
                    SDMemerySetXml.CH1.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData2;
                    SDMemerySetXml.CH1.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SettingMethod_Example;

                    SDMemerySetXml.CH1.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Enabled;
                    SDMemerySetXml.CH1.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.HiLimt;
                    SDMemerySetXml.CH1.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.LoLimit;
                    SDMemerySetXml.CH1.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Output;

                    SDMemerySetXml.CH2.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Enabled;
                    SDMemerySetXml.CH2.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2_Comment;
                    SDMemerySetXml.CH2.Range = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Range;
                    SDMemerySetXml.CH2.Filter = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Filter;
                    SDMemerySetXml.CH2.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.PreheatSec;
                    //小數點設置型
                    SDMemerySetXml.CH2.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Enabeled;
                    SDMemerySetXml.CH2.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.A;
                    SDMemerySetXml.CH2.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.B;
                    SDMemerySetXml.CH2.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Exp;
                    SDMemerySetXml.CH2.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.UnitString;
                    SDMemerySetXml.CH2.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DpPoint;
                    SDMemerySetXml.CH2.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData1;
                    SDMemerySetXml.CH2.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData2;
                    SDMemerySetXml.CH2.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData1;
                    SDMemerySetXml.CH2.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData2;
                    SDMemerySetXml.CH2.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SettingMethod_Example;

                    SDMemerySetXml.CH2.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Enabled;
                    SDMemerySetXml.CH2.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.HiLimt;
                    SDMemerySetXml.CH2.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.LoLimit;
                    SDMemerySetXml.CH2.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Output;
                    // The list is created lazily, so when SD_LR5000Settings is empty SDList stays
                    // null and the file is written without any SD entries.
                    if (ItemLR5092SetXml.SDList == null)
                    {
                        ItemLR5092SetXml.SDList = new List<MemerySetXml>();
                    }
                    // Entries are only appended, so each call builds a fresh list on the new
                    // ItemLR5092SetXml rather than growing an older one.
                    ItemLR5092SetXml.SDList.Add(SDMemerySetXml);
                }
                #endregion LR5000
                // The file name is built from the row's serial, so for serial 123 the snapshot
                // goes to SET_123.xml in the LR5092 application path, replacing the settings file
                // kept for that collector.
                LR5092XmlSerializer<LR5092SetXml> SetXmlSerializer = new LR5092XmlSerializer<LR5092SetXml>();
                //離線設定檔中將修改的內容存進檔案
                SetXmlSerializer.SerializerSDCardSetData(PublicClass.GetApplicationPath("LR5092") + "\\SET_" + ItemLR5092SetXml.Serial.ToString() + ".xml", ItemLR5092SetXml);

                // The serial is parsed again as an integer for the device calls; a non-numeric
                // serial throws here after the file has already been written.
                int Serial = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[SerialIndex]["Serial"]);
                // When the checkbox is ticked the device clock is set to the current PC time
                // before any settings are sent.
                if (m_DataCollectorSet.ChkSytemTimeSame.Checked)
                {
                    this.SerialCommunication.CommManager.Send_LR5000Clock(Serial, DateTime.Now, true, null);
                }
                // All stored LR5000 settings on the device are cleared first, so the sends that
                // follow define the complete set instead of adding to old entries.
                this.SerialCommunication.CommManager.Send_LR5092_DeleteAllLR5000Setting(Serial, true, null);
                // The comment text goes to the device as entered in the text box, the same value
                // already written into the table row and the file.
                this.SerialCommunication.CommManager.Send_LR5092Comment(Serial, m_DataCollectorSet.TxtModelComment.Text);
                // The local equipment list is updated with the new comment right after it is sent,
                // before the settings transfers are run.
                UpdateDataCollectorReadEquipmentList("LR5092", Serial.ToString(), m_DataCollectorSet.TxtModelComment.Text);
                // The main setting is sent as index 0 only when it exists; its returned status is
                // not inspected, so only the SD sends below can end the method early.
                if (LR5092CollectorSet.LR5092Settings.LR5000Settings != null)
                {
                    this.SerialCommunication.CommManager.Send_LR5092_LR5000Setting(Serial, 0, LR5092CollectorSet.LR5092Settings.LR5000Settings, true, null);
                }
                for (int i = 0; i < LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; i++)
                {
                    // SD settings go out as indices 1 to Count; with two entries the device
                    // receives index 1 and then index 2.
                    ClassCommManager.CommStatus Status = this.SerialCommunication.CommManager.Send_LR5092_LR5000Setting(Serial, i + 1, LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i], true, null);
                    // On the first Abort the error dialog is shown and the loop stops, so the
                    // indices after it are not sent; because the device settings were deleted at
                    // the start, only the entries sent before the abort remain.
                    if (Status == ClassCommManager.CommStatus.Abort)
                    {
                        IDataCollectorSetError ItemIDataCollectorSetError = new IDataCollectorSetError();
                        ItemIDataCollectorSetError.ShowDialog();
                        return false;
                    }
                }
                // Reaching this point means the file was written and every SD send returned a
                // status other than Abort.
                return true;
            }
            catch
            {
                // Exceptions end in a plain false with no dialog, unlike the Abort case, which
                // shows the error dialog first.
                return false;
            }
        }
    }
}
