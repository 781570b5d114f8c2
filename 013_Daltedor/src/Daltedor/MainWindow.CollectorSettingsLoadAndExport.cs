/*
 * Moves LR5092 collector settings between the device, the static model in LR5092CollectorSet, the
 * settings grids and XML files. A read from the device picks the first checked row of the
 * equipment table and takes its serial. It then fetches the collector comment, the memory setting
 * at index 0 and, when an SD card is present, each SD setting from index 1 upward.
 * BindDgvDataSource waits for the reading thread and then binds the memory and SD grids.
 * SerializerXML copies the same model field by field into an LR5092SetXml for a SET_ file, and
 * AddLR5092SetFromPC goes the other way, rebuilding the model from a loaded XML and rebinding the
 * grids.
 */
using System;
using System.Data;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Threading;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.Win32;
using Brilavel.LR5000.Comm;
using DataStructFile;
using LR5092;
using SerialCommunication;

namespace Daltedor
{
    public partial class MainWindow : System.Windows.Forms.Form
    {

        #region winform definition


        /// <summary>
        /// Rebuilds the SD settings grid from LR5092Settings.SD_LR5000Settings, one row per stored
        /// SD setting, in list order. The work runs inside Invoke on m_DataCollectorSet, so the
        /// grid is touched on the thread that owns the control and the caller waits until the
        /// rebuild ends.
        /// </summary>
        public void BindSDDataSource()
        {         
            #region delegate result
            m_DataCollectorSet.Invoke(
                new BindDataGridViewDataSource(delegate()
                {
                    //check sd exist or not...
                    this.m_DataCollectorSet.DgvSDMessage.Rows.Clear();
                    // The grid has just been cleared, so a null list leaves it empty with new rows
                    // allowed, while an empty list also leaves it empty and reaches the count
                    // check below.
                    if (LR5092CollectorSet.LR5092Settings.SD_LR5000Settings != null)                                           //sd data
                    {
                        for (int i = 0; i < LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; i++)
                        {
                            // Each row gets ten cells: a delete button, an edit button and eight
                            // text cells. Cells are matched to columns by position, so this order
                            // has to follow the grid's column layout, even though the values are
                            // then written by column name.
                            DataGridViewCell viewcell = new DataGridViewButtonCellDel();
                            DataGridViewCell viewcell0 = new DataGridViewButtonCellEdi();
                            DataGridViewCell viewcell1 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell2 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell3 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell4 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell5 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell6 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell7 = new DataGridViewTextBoxCell();
                            DataGridViewCell viewcell8 = new DataGridViewTextBoxCell();
                            DataGridViewRow dataRow = new DataGridViewRow();
                            #region binding
                            // Every SD row has a fixed height of 26 pixels, set before the row
                            // joins the grid.
                            dataRow.Height = 26;
                            dataRow.Cells.Add(viewcell);
                            dataRow.Cells.Add(viewcell0);
                            dataRow.Cells.Add(viewcell1);
                            dataRow.Cells.Add(viewcell2);
                            dataRow.Cells.Add(viewcell3);
                            dataRow.Cells.Add(viewcell4);
                            dataRow.Cells.Add(viewcell5);
                            dataRow.Cells.Add(viewcell6);
                            dataRow.Cells.Add(viewcell7);
                            dataRow.Cells.Add(viewcell8);

                            // Rows were cleared before the loop and each pass adds exactly one
                            // row, so the row just added sits at index i, which the Rows[i]
                            // lookups below rely on.
                            this.m_DataCollectorSet.DgvSDMessage.Rows.Add(dataRow);
                            
                            // ColIndex counts from 1, so the first SD setting (i = 0) shows 1 and
                            // the sixteenth shows 16.
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["ColIndex"].Value = i + 1;           //index
                            // The stored module kind is passed through PublicClass.ConvertOption
                            // before display, rather than shown as the raw value.
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["KindName"].Value = PublicClass.ConvertOption(LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleKind);      //module type
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["ModuleComment"].Value = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleComment;       //module comment
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["CH1Comment"].Value = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1_Comment;           //CH comment
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["CH2Comment"].Value = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2_Comment;           //CH comment
                            // IntervalSec, RecStartMethod, RecStopMethod and RecMode are not shown
                            // as they are. Each is used as a position in what StrInterval,
                            // GetRecStartMethod, GetRecStopMethod and GetRecMode return, so a
                            // stored value must be a valid position there for the row to be
                            // filled.
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["Interval"].Value = LR5092CollectorSet.StrInterval()[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].IntervalSec];  //interval string
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["RecStartMethod"].Value = LR5092CollectorSet.GetRecStartMethod()[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartMethod].RecordMethod;
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["RecStopMethod"].Value = LR5092CollectorSet.GetRecStopMethod()[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopMethod].RecordMethod;
                            this.m_DataCollectorSet.DgvSDMessage.Rows[i].Cells["RecMode"].Value = LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecMode].RecordMod;
                            #endregion
                        }

                        // A list of exactly 16 SD settings removes the grid's new-row line. Any
                        // other count keeps it, so 15 settings still let the user add one more.
                        if (LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count == 16)
                            this.m_DataCollectorSet.DgvSDMessage.AllowUserToAddRows = false;
                        else
                            this.m_DataCollectorSet.DgvSDMessage.AllowUserToAddRows = true;
                    }
                    else
                    {
                        // With no SD list at all, adding rows stays allowed so settings can be
                        // entered from scratch.
                        this.m_DataCollectorSet.DgvSDMessage.AllowUserToAddRows = true;
                    }

                }
            )
            );
            #endregion
        }

        /// <summary>
        /// Builds an LR5092SetXml from the current model and hands it to the serializer when either
        /// flag is set. ChkBasicSet asks for the memory setting and ChkSDSet for the SD settings.
        /// Each part is copied only when its flag is set and its source actually holds data.
        /// </summary>
        public void SerializerXML(bool ChkBasicSet, bool ChkSDSet)
        {
            LR5092SetXml xml = new LR5092SetXml();
            LR5092XmlSerializer<LR5092SetXml> xmlSetXml = new LR5092XmlSerializer<LR5092SetXml>();

            // The memory part needs the flag, a non-null memory setting and at least one row in
            // dtMemory. If any of these fails, MemerySet keeps whatever the LR5092SetXml
            // constructor gave it.
            if (ChkBasicSet && LR5092CollectorSet.LR5092Settings.LR5000Settings!=null && IDataCollectorSetReadToPC.dtMemory.Rows.Count > 0)                       //data comes from memory
            {
                xml.MemerySet = new MemerySetXml();
                xml.MemerySet.SetNum = 1;//no meaning for memory
                xml.MemerySet.ModuleNum = LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
                xml.MemerySet.ModuleComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                xml.MemerySet.AutoDispOff = LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;

                #region CH1
                // CH1, CH2 and their ScalingSetting and Alarm parts are written into without being
                // created here, so a fresh MemerySetXml must already hold them.
                xml.MemerySet.CH1.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled;
                xml.MemerySet.CH1.CHComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                xml.MemerySet.CH1.Range = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range;
                xml.MemerySet.CH1.Filter = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter;
                xml.MemerySet.CH1.PreheatSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec;

                // The XML scaling names differ from the model's: UnitString goes to UintString,
                // DpPoint to DpPoiint and SettingMethod_Example to SettingMethod. A field renamed
                // on either side has to be changed in all four channel blocks of this method.
                xml.MemerySet.CH1.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Enabeled;
                xml.MemerySet.CH1.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.A;
                xml.MemerySet.CH1.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.B;
                xml.MemerySet.CH1.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Exp;
                xml.MemerySet.CH1.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.UnitString;
                xml.MemerySet.CH1.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DpPoint;
                xml.MemerySet.CH1.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SettingMethod_Example;
                xml.MemerySet.CH1.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData1;
                xml.MemerySet.CH1.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData2;
                xml.MemerySet.CH1.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData1;
                xml.MemerySet.CH1.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData2;

                xml.MemerySet.CH1.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Enabled;
                xml.MemerySet.CH1.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.HiLimt;
                xml.MemerySet.CH1.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.LoLimit;
                xml.MemerySet.CH1.Alarm.Output = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Output;
                #endregion

                #region CH2
                // CH2 takes the same fields as CH1, in the same order. CH2_Comment comes from the
                // setting itself, not from its CH2 object.
                xml.MemerySet.CH2.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled;
                xml.MemerySet.CH2.CHComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                xml.MemerySet.CH2.Range = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range;
                xml.MemerySet.CH2.Filter = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter;
                xml.MemerySet.CH2.PreheatSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.PreheatSec;

                xml.MemerySet.CH2.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Enabeled;
                xml.MemerySet.CH2.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.A;
                xml.MemerySet.CH2.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.B;
                xml.MemerySet.CH2.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Exp;
                xml.MemerySet.CH2.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.UnitString;
                xml.MemerySet.CH2.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DpPoint;
                xml.MemerySet.CH2.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SettingMethod_Example;
                xml.MemerySet.CH2.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData1;
                xml.MemerySet.CH2.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData2;
                xml.MemerySet.CH2.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData1;
                xml.MemerySet.CH2.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData2;

                xml.MemerySet.CH2.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Enabled;
                xml.MemerySet.CH2.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.HiLimt;
                xml.MemerySet.CH2.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.LoLimit;
                xml.MemerySet.CH2.Alarm.Output = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Output;
                #endregion

                #region record
                // The record fields are copied as stored values. IntervalSec, RecMode and the
                // method fields are the same numbers the grids use as list positions.
                xml.MemerySet.IntervalSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
                xml.MemerySet.RecMode = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
                xml.MemerySet.RecStartMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
                xml.MemerySet.RecStartTime = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime;
                xml.MemerySet.RecStopMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
                xml.MemerySet.RecStopTime = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime;

                xml.MemerySet.SaveLastData = LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
                #endregion
            }

            // The SD part needs the flag, a non-null list and at least one entry. Each SD setting
            // becomes one MemerySetXml, appended to SDList in list order.
            if (ChkSDSet && LR5092CollectorSet.LR5092Settings.SD_LR5000Settings!=null && LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count > 0)         //data come from sd
            {
                for (int i = 0; i < LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; i++)
                {
                    MemerySetXml xmltemp = new MemerySetXml();                  //get data from sd 
                    // SD entries are numbered from 1, so the third setting (i = 2) gets SetNum 3,
                    // while the memory entry above always carries 1.
                    xmltemp.SetNum = i + 1;
                    xmltemp.ModuleNum = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleKind;
                    xmltemp.ModuleComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleComment;
                    // Each SD entry copies the same fields as the memory part, with the same name
                    // changes for the scaling values.
                    xmltemp.AutoDispOff = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].AutoDispOff;
                    #region ch1
                    xmltemp.CH1.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Enabled;
                    xmltemp.CH1.CHComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1_Comment;
                    xmltemp.CH1.Range = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Range;
                    xmltemp.CH1.Filter = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Filter;
                    xmltemp.CH1.PreheatSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.PreheatSec;

                    xmltemp.CH1.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Enabeled;
                    xmltemp.CH1.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.A;
                    xmltemp.CH1.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.B;
                    xmltemp.CH1.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Exp;
                    xmltemp.CH1.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.UnitString;
                    xmltemp.CH1.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DpPoint;
                    xmltemp.CH1.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SettingMethod_Example;
                    xmltemp.CH1.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData1;
                    xmltemp.CH1.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData2;
                    xmltemp.CH1.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData1;
                    xmltemp.CH1.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData2;

                    xmltemp.CH1.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Enabled;
                    xmltemp.CH1.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.HiLimt;
                    xmltemp.CH1.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.LoLimit;
                    xmltemp.CH1.Alarm.Output = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Output;
                    #endregion

                    #region ch2
                    xmltemp.CH2.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Enabled;
                    xmltemp.CH2.CHComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2_Comment;
                    xmltemp.CH2.Range = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Range;
                    xmltemp.CH2.Filter = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Filter;
                    xmltemp.CH2.PreheatSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.PreheatSec;

                    xmltemp.CH2.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Enabeled;
                    xmltemp.CH2.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.A;
                    xmltemp.CH2.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.B;
                    xmltemp.CH2.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Exp;
                    xmltemp.CH2.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.UnitString;
                    xmltemp.CH2.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DpPoint;
                    xmltemp.CH2.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SettingMethod_Example;
                    xmltemp.CH2.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData1;
                    xmltemp.CH2.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData2;
                    xmltemp.CH2.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData1;
                    xmltemp.CH2.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData2;

                    xmltemp.CH2.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Enabled;
                    xmltemp.CH2.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.HiLimt;
                    xmltemp.CH2.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.LoLimit;
                    xmltemp.CH2.Alarm.Output = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Output;
                    #endregion

                    #region record
                    xmltemp.IntervalSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].IntervalSec;
                    xmltemp.RecMode = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecMode;
                    xmltemp.RecStartMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartMethod;
                    xmltemp.RecStartTime = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartTime;
                    xmltemp.RecStopMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopMethod;
                    xmltemp.RecStopTime = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopTime;

                    xmltemp.SaveLastData = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].SaveLastData;
                    #endregion

                    // Only fully filled entries are added, one per pass, so SDList ends with as
                    // many entries as the SD list holds.
                    xml.SDList.Add(xmltemp);
                }
            }

            //module num
            if (LR5092CollectorSet.LR5092Settings.LR5000Settings != null)
            {
                // The header comes from row 0 of dtMemory whenever a memory setting object exists,
                // whether or not ChkBasicSet was set. Only when there is none is it taken from row
                // 0 of dtSD, and then only if SD settings exist; otherwise the header keeps its
                // defaults.
                xml.ModuleNum = Convert.ToInt32(IDataCollectorSetReadToPC.dtMemory.Rows[0]["CollectorModuleNum"]);
                xml.Serial = IDataCollectorSetReadToPC.dtMemory.Rows[0]["CollectorSerial"].ToString();
                xml.ModuleComment = IDataCollectorSetReadToPC.dtMemory.Rows[0]["CollectorModuleComment"].ToString();
                // IsMachine is read back from the table cell with Convert.ToBoolean.
                // AddLR5092SetFromPC later copies it into ChkSytemTimeSame.
                xml.IsMachine = Convert.ToBoolean(IDataCollectorSetReadToPC.dtMemory.Rows[0]["IsMachine"]);
            }
            else if (LR5092CollectorSet.LR5092Settings.SD_LR5000Settings != null && LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count>0)
            {
                xml.ModuleNum = Convert.ToInt32(IDataCollectorSetReadToPC.dtSD.Rows[0]["CollectorModuleNum"]);
                xml.Serial = IDataCollectorSetReadToPC.dtSD.Rows[0]["CollectorSerial"].ToString();
                xml.ModuleComment = IDataCollectorSetReadToPC.dtSD.Rows[0]["CollectorModuleComment"].ToString();
                xml.IsMachine = Convert.ToBoolean(IDataCollectorSetReadToPC.dtSD.Rows[0]["IsMachine"]);
            }

            // The file is handed on whenever at least one part was asked for, even if the checks
            // above left both parts empty.
            if (ChkBasicSet || ChkSDSet)
            {
                string FileLoc = null;
                if (IDataCollectorSetReadToPC.dtMemory.Rows.Count > 0)
                {
                    // The path is the application path for "LR5092", then "\SET_", the collector
                    // serial and ".xml". A serial of 1001 gives ...\SET_1001.xml. The serial in
                    // dtMemory is preferred, and dtSD is used only when dtMemory has no rows.
                    FileLoc = PublicClass.GetApplicationPath("LR5092") + "\\SET_" + IDataCollectorSetReadToPC.dtMemory.Rows[0]["CollectorSerial"].ToString() + ".xml";
                }
                else if (IDataCollectorSetReadToPC.dtSD.Rows.Count > 0)
                {
                    FileLoc = PublicClass.GetApplicationPath("LR5092") + "\\SET_" + IDataCollectorSetReadToPC.dtSD.Rows[0]["CollectorSerial"].ToString() + ".xml";
                }
                // The assembled object, with its header, memory part and SD list, goes to
                // SerializerSDCardSetData together with the path chosen above.
                xmlSetXml.SerializerSDCardSetData(FileLoc, xml);
            }
        }

        /// <summary>
        /// Replaces both parts of the model with fresh, empty settings, then lets
        /// ConvertXMLToLRSetting fill them from SetXml. The reset comes first, so the conversion
        /// starts from empty settings rather than from the last device read.
        /// </summary>
        public void AddLR5092SetFromPC(LR5092SetXml SetXml, int index)
        {
            LR5092CollectorSet.LR5092Settings.LR5000Settings = new ClassLR5000Info.LR5000Settings();
            LR5092CollectorSet.LR5092Settings.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();
            LR5092CollectorSet.ConvertXMLToLRSetting(SetXml, LR5092CollectorSet.LR5092Settings);

            // The collector comment and IsMachine go straight into the form's controls. They are
            // not part of the settings objects the grids show.
            m_DataCollectorSet.TxtModelComment.Text = SetXml.ModuleComment;
            m_DataCollectorSet.ChkSytemTimeSame.Checked = SetXml.IsMachine;

            // Binding comes last, once the model has been rebuilt, so both grids show the loaded
            // settings.
            this.BindMemoryDataSource();
            this.BindSDDataSource();
        }

        /// <summary>
        /// 读取5092指定采集器的机器设置
        /// </summary>
        private void AddLR5092SetFrom5092()
        {
            //找出表中被选中的相应的采集器的序列号

            int index = -1;

            // The equipment table is scanned for the first row whose Check column is true. If a
            // RowNotInTableException occurs during the scan, the method ends and the model is left
            // as it was.
            try
            {
                for (int i = 0; i < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
                {
                    if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                    {
                        index = i;
                        break;
                    }
                }
            }
            catch (System.Data.RowNotInTableException)
            {
                return;
            }

            // index stays -1 when no row is checked, and then nothing is reset or read.
            if (index != -1)
            {
                int serial;
                string moduleComent = null;     //module comment                
                // The Serial cell of the chosen row picks the collector used in every request
                // below.
                serial = Convert.ToInt32(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["Serial"]);

                // Both parts of LR5092Settings are reset before any communication. This way, SD
                // settings from an earlier read do not remain when this collector reports no SD
                // card.
                LR5092CollectorSet.LR5092Settings.LR5000Settings = new ClassLR5000Info.LR5000Settings();
                LR5092CollectorSet.LR5092Settings.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();

                // The received comment is shown in objSetReadToPc rather than stored in the model.
                this.SerialCommunication.CommManager.Recv_LR5092Comment(serial, ref moduleComent); //collector comment
                this.objSetReadToPc.TxtModuleComment.Text = moduleComent;

                #region memory data
                // Index 0 asks for the memory setting, which is received by ref straight into
                // LR5092Settings.LR5000Settings.
                this.SerialCommunication.CommManager.Recv_LR5092_LR5000Setting(serial, 0, ref LR5092CollectorSet.LR5092Settings.LR5000Settings, true, null);       //get memory set information

                #endregion

                #region sd data
                // The card status is kept in the shared SDCardStatus field. SD settings are read
                // only when it is Full or Existing.
                this.SerialCommunication.CommManager.Recv_LR5092SDCardStatus(serial, ref this.SDCardStatus, true, null);
                if (this.SDCardStatus == ClassLR5000Info.enumSDCardStatus.Full || this.SDCardStatus == ClassLR5000Info.enumSDCardStatus.Existing)		//have sd 
                {
                    //get sd count
                    int sdcount = 0;
                    this.SerialCommunication.CommManager.Recv_LR5092_LR5000SettingCount(serial, ref sdcount, true, null);

                    // SD settings are numbered from 1 on the device, so a count of 3 reads indexes
                    // 1, 2 and 3, and a count of 0 reads none.
                    for (int i = 1; i <= sdcount; i++)
                    {

                        // A new object is made on each pass, so every list entry is a separate
                        // setting.
                        ClassLR5000Info.LR5000Settings tempsd = new ClassLR5000Info.LR5000Settings();
                        this.SerialCommunication.CommManager.Recv_LR5092_LR5000Setting(serial, i, ref tempsd, true, null);

                        // A setting that comes back null is skipped. The list can then be shorter
                        // than sdcount: if index 2 of 3 is null, the device's index 3 ends up at
                        // list position 1.
                        if (tempsd != null)
                        {
                            LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Add(tempsd);
                        }
                    }
                }
                #endregion
            }

        }

        /// <summary>
        /// Performs the same device read as AddLR5092SetFrom5092 but stores the result in
        /// LR5092SettingsRead. It leaves LR5092Settings, which the grids and SerializerXML use,
        /// untouched. Its scan has no RowNotInTableException handler, so such an exception reaches
        /// the caller.
        /// </summary>
        private void AddLR5092SetFrom5092Read()
        {
            //找出表中被选中的相应的采集器的序列号

            int index = -1;


            for (int i = 0; i < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
            {
                if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                {
                    index = i;
                    break;
                }
            }

            // With no checked row, LR5092SettingsRead keeps its previous contents.
            if (index != -1)
            {
                int serial;
                string moduleComent = null;         //module comment
                serial = Convert.ToInt32(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["Serial"]);

                // Both parts are reset before any request, as in the other read, so an earlier SD
                // list cannot survive a collector without a card.
                LR5092CollectorSet.LR5092SettingsRead.LR5000Settings = new ClassLR5000Info.LR5000Settings();
                LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();


                this.SerialCommunication.CommManager.Recv_LR5092Comment(serial, ref moduleComent); //collector comment
                objSetReadToPc.TxtModuleComment.Text = moduleComent;

                // Index 0 again selects the memory setting, received by ref into
                // LR5092SettingsRead.
                this.SerialCommunication.CommManager.Recv_LR5092_LR5000Setting(serial, 0, ref LR5092CollectorSet.LR5092SettingsRead.LR5000Settings, true, null);       //get memory set information

                #region sd data
                this.SerialCommunication.CommManager.Recv_LR5092SDCardStatus(serial, ref this.SDCardStatus, true, null);
                if (this.SDCardStatus == ClassLR5000Info.enumSDCardStatus.Full || this.SDCardStatus == ClassLR5000Info.enumSDCardStatus.Existing)		//have sd 
                {
                    //get sd count
                    int sdcount = 0;
                    this.SerialCommunication.CommManager.Recv_LR5092_LR5000SettingCount(serial, ref sdcount, true, null);

                    // SD indexes run from 1 to sdcount inclusive, the same numbering used by
                    // AddLR5092SetFrom5092.
                    for (int i = 1; i <= sdcount; i++)
                    {
                        ClassLR5000Info.LR5000Settings tempsd = new ClassLR5000Info.LR5000Settings();
                        this.SerialCommunication.CommManager.Recv_LR5092_LR5000Setting(serial, i, ref tempsd, true, null);

                        // Null results are dropped here too, so list positions may not match
                        // device indexes.
                        if (tempsd != null)
                        {
                            LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings.Add(tempsd);
                        }
                    }
                }
                #endregion
            }
        }

        /// <summary>
        /// The progress bar advances 100 steps of 50 ms, about 5 seconds; its final step waits for
        /// the read of the settings to end, and only then are the grids bound.
        /// </summary>
        private void BindDgvDataSource()
        {
            // Steps 1 to 99 only sleep and report progress. At step 100 the Join comes before
            // SetProgress, so the bar cannot reach its end until m_SettingsReadThread has finished
            // filling the settings.
            for (int i = 1; i <= 100; i++)
            {
                if (i == 100)
                {
                    m_SettingsReadThread.Join();
                }
                frm_Progress.SetProgress(100, i);
                Thread.Sleep(50);

                // Binding waits until after the last 50 ms pause, so it always reads a finished
                // model.
                if (i == 100)
                {
                    this.BindMemoryDataSource();
                    this.BindSDDataSource();

                    // subWindowOn is cleared only after both grids are bound.
                    DataStruct.subWindowOn = false;
                }
            }

        }

        /// <summary>
        /// 发送采集器时间,Lr5000Clock
        /// </summary>
        public void Send_LR5000Clock()
        {
            // serial stays -1 when no row is checked. Otherwise the first checked row decides, and
            // later checked rows are ignored.
            int serial = -1;
            for (int i = 0; i < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)		//获取选中设备的序列号，找出进行操作的设备
            {
                if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                {
                    serial = Convert.ToInt32(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Serial"]);
                    break;
                }
            }

            if (serial != -1)
            {
                // The PC's local time at this moment, from DateTime.Now, is sent to the selected
                // collector.
                ClassCommManager.CommStatus sendResult = this.SerialCommunication.CommManager.Send_LR5000Clock(serial, DateTime.Now, true, null);

                if (sendResult == ClassCommManager.CommStatus.Completed)			//触发时间更新
                {
                    // The modal dialog opens only when the send reports Completed. Any other
                    // status ends the method with no message.
                    IDataCollectorSetSendTime IDCSST = new IDataCollectorSetSendTime();
                    IDCSST.ShowDialog();
                }
            }
        }

        #endregion
    }
}
