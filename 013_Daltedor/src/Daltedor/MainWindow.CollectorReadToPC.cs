/*
 * Reads collector settings back to the PC, saves them to an XML file, and shows them in tables.
 * SendAllMessageToPC copies the memory setting and each SD-card setting from the shared settings
 * object into one LR5092SetXml and serializes it to a file named after the collector serial.
 * BindAndShowProgress runs the read on m_SettingsReadThread while a second thread drives the
 * progress bar, joins the read, fills dtMemory and dtSD from LR5092SettingsRead, and opens the
 * result dialog. Several methods identify the collector by the first checked row of DtdgvMessage.
 * CheckLR5092Collection runs up to two serial receive passes and judges the last record of each
 * received item.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.Threading;
using Daltedor.LibLRBuss;
using Brilavel.LR5000.Comm;
using LR5092;

namespace Daltedor
{
	public partial class MainWindow : Form
	{
		public static Boolean FileSuccess = true;

		#region 方法

		public static int flag = 1;

		/// <summary>
		/// 发送所有参数到Pc（读取）
		/// </summary>
		public bool SendAllMessageToPC()
		{
			// k starts at 0, so when no row is checked the first row of DtdgvMessage is used; with
			// an empty table, Rows[0] throws inside the try below and the method returns false.
			int k = 0; //读出set地址
			// Only the first checked row counts; later checked rows are ignored.
			for (int i = 0; i < LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
			{
				if (Convert.ToBoolean(LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
				{
					k = i;
					break;
				}
			}

			// Every exception from reading the table, converting cells, copying settings or
			// writing the file is caught and reported only as a false return.
			try
			{

				LR5092SetXml setxml = new LR5092SetXml();
				// Convert.ToInt32 throws on a non-numeric ModelNum cell, which also ends in false.
				setxml.ModuleNum = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[k]["ModelNum"]);
				setxml.Serial = LR5092EquipmentShow.DtdgvMessage.Rows[k]["Serial"].ToString();
				// The module comment and the time-sync flag come from the settings dialog's
				// controls rather than from the selected table row.
				setxml.ModuleComment = m_DataCollectorSet.TxtModelComment.Text;
				setxml.IsMachine = m_DataCollectorSet.ChkSytemTimeSame.Checked;

                // The memory block is filled only when the record grid holds exactly one row and
                // adding rows is turned off; otherwise this block is skipped and MemerySet is not
                // assigned here.
                if (this.m_DataCollectorSet.DgvRecordMessage.Rows.Count == 1 && !this.m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows)
                {
                    setxml.MemerySet = new MemerySetXml();
                    // The memory set is numbered 1, and the SD sets below are also numbered from
                    // 1.
                    setxml.MemerySet.SetNum = 1;

                    setxml.MemerySet.ModuleNum = LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
                    setxml.MemerySet.ModuleComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                    setxml.MemerySet.AutoDispOff = LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;
                    setxml.MemerySet.IntervalSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
                    setxml.MemerySet.RecMode = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
                    setxml.MemerySet.RecStartMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
                    setxml.MemerySet.RecStartTime = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime;
                    setxml.MemerySet.RecStopMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
                    setxml.MemerySet.RecStopTime = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime;
                    setxml.MemerySet.SaveLastData = LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
                    setxml.MemerySet.SaveHour = LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveHour;
                    setxml.MemerySet.LR5092_SendComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.LR5092_SendComment;

                    setxml.MemerySet.CH1.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled;
                    // The channel comment comes from the separate CH1_Comment property, while the
                    // other channel fields come from the CH1 member.
                    setxml.MemerySet.CH1.CHComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                    setxml.MemerySet.CH1.Range = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range;
                    setxml.MemerySet.CH1.Filter = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter;
                    setxml.MemerySet.CH1.PreheatSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec;

                    //设置换算
                    setxml.MemerySet.CH1.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Enabeled;
                    setxml.MemerySet.CH1.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.A;
                    setxml.MemerySet.CH1.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.B;
                    setxml.MemerySet.CH1.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Exp;
                    setxml.MemerySet.CH1.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.UnitString;
                    setxml.MemerySet.CH1.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DpPoint;
                    setxml.MemerySet.CH1.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData1;
                    setxml.MemerySet.CH1.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData2;
                    setxml.MemerySet.CH1.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData1;
                    setxml.MemerySet.CH1.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData2;
                    // SettingMethod is filled from SettingMethod_Example on the source side.
                    setxml.MemerySet.CH1.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SettingMethod_Example;

                    //设置报警上下限
                    setxml.MemerySet.CH1.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Enabled;
                    setxml.MemerySet.CH1.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.HiLimt;
                    setxml.MemerySet.CH1.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.LoLimit;
                    setxml.MemerySet.CH1.Alarm.Output = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Output;


                    setxml.MemerySet.CH2.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled;
                    // Channel 2 follows the same pattern as channel 1 and takes its comment from
                    // CH2_Comment.
                    setxml.MemerySet.CH2.CHComment = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                    setxml.MemerySet.CH2.Range = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range;
                    setxml.MemerySet.CH2.Filter = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter;
                    setxml.MemerySet.CH2.PreheatSec = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.PreheatSec;


                    //设置换算
                    setxml.MemerySet.CH2.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Enabeled;
                    setxml.MemerySet.CH2.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.A;
                    setxml.MemerySet.CH2.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.B;
                    setxml.MemerySet.CH2.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Exp;
                    setxml.MemerySet.CH2.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.UnitString;
                    setxml.MemerySet.CH2.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DpPoint;
                    setxml.MemerySet.CH2.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData1;
                    setxml.MemerySet.CH2.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData2;
                    setxml.MemerySet.CH2.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData1;
                    setxml.MemerySet.CH2.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData2;
                    setxml.MemerySet.CH2.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SettingMethod_Example;

                    //设置报警上下限
                    setxml.MemerySet.CH2.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Enabled;
                    setxml.MemerySet.CH2.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.HiLimt;
                    setxml.MemerySet.CH2.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.LoLimit;
                    setxml.MemerySet.CH2.Alarm.Output = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Output;
                }

                // One MemerySetXml is built per SD setting, with SetNum set to h + 1, so three SD
                // settings produce SetNum 1, 2 and 3 in list order; with none, the loop body never
                // runs.
                for (int h = 0; h < LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; h++)
                {
                    MemerySetXml memsetxml = new MemerySetXml();
                    
                    memsetxml.SetNum = h + 1;
                    memsetxml.ModuleNum = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].ModuleKind;
                    memsetxml.ModuleComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].ModuleComment;
                    memsetxml.AutoDispOff = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].AutoDispOff;
                    memsetxml.IntervalSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].IntervalSec;
                    memsetxml.RecMode = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].RecMode;
                    memsetxml.RecStartMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].RecStartMethod;
                    memsetxml.RecStartTime = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].RecStartTime;
                    memsetxml.RecStopMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].RecStopMethod;
                    memsetxml.RecStopTime = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].RecStopTime;
                    memsetxml.SaveLastData = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].SaveLastData;
                    memsetxml.SaveHour = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].SaveHour;
                    memsetxml.LR5092_SendComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].LR5092_SendComment;

                    memsetxml.CH1.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Enabled;
                    memsetxml.CH1.CHComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1_Comment;
                    memsetxml.CH1.Range = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Range;
                    memsetxml.CH1.Filter = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Filter;
                    memsetxml.CH1.PreheatSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.PreheatSec;

                    //设置换算
                    memsetxml.CH1.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.Enabeled;
                    memsetxml.CH1.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.A;
                    memsetxml.CH1.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.B;
                    memsetxml.CH1.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.Exp;
                    memsetxml.CH1.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.UnitString;
                    memsetxml.CH1.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.DpPoint;
                    memsetxml.CH1.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.SourceData1;
                    memsetxml.CH1.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.SourceData2;
                    memsetxml.CH1.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.DestinationData1;
                    memsetxml.CH1.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.DestinationData2;
                    memsetxml.CH1.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Scaling.SettingMethod_Example;

                    //设置报警上下限
                    memsetxml.CH1.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Alarm.Enabled;
                    memsetxml.CH1.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Alarm.HiLimt;
                    memsetxml.CH1.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Alarm.LoLimit;
                    memsetxml.CH1.Alarm.Output = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH1.Alarm.Output;


                    memsetxml.CH2.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Enabled;
                    memsetxml.CH2.CHComment = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2_Comment;
                    memsetxml.CH2.Range = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Range;
                    memsetxml.CH2.Filter = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Filter;
                    memsetxml.CH2.PreheatSec = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.PreheatSec;


                    //设置换算
                    memsetxml.CH2.ScalingSetting.Enabeled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.Enabeled;
                    memsetxml.CH2.ScalingSetting.A = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.A;
                    memsetxml.CH2.ScalingSetting.B = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.B;
                    memsetxml.CH2.ScalingSetting.Exp = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.Exp;
                    memsetxml.CH2.ScalingSetting.UintString = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.UnitString;
                    memsetxml.CH2.ScalingSetting.DpPoiint = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.DpPoint;
                    memsetxml.CH2.ScalingSetting.SourceData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.SourceData1;
                    memsetxml.CH2.ScalingSetting.SourceData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.SourceData2;
                    memsetxml.CH2.ScalingSetting.DestinationData1 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.DestinationData1;
                    memsetxml.CH2.ScalingSetting.DestinationData2 = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.DestinationData2;
                    memsetxml.CH2.ScalingSetting.SettingMethod = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Scaling.SettingMethod_Example;

                    //设置报警上下限
                    memsetxml.CH2.Alarm.Enabled = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Alarm.Enabled;
                    memsetxml.CH2.Alarm.HiLimt = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Alarm.HiLimt;
                    memsetxml.CH2.Alarm.LoLimit = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Alarm.LoLimit;
                    memsetxml.CH2.Alarm.Output = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[h].CH2.Alarm.Output;
                    // The list is created on the first SD entry only, so with no SD settings
                    // SDList keeps the value it had when setxml was constructed.
                    if (setxml.SDList == null)
                    {
                        setxml.SDList = new System.Collections.Generic.List<MemerySetXml>();
                    }
                    setxml.SDList.Add(memsetxml);
                }

                LR5092XmlSerializer<LR5092SetXml> SDRreader  = new LR5092XmlSerializer<LR5092SetXml>();
                // The file name is the application path for "LR5092", then "\SET_", the serial and
                // ".xml"; a serial "A123" gives ...\SET_A123.xml.
                SDRreader.SerializerSDCardSetData(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\" + "SET_" + setxml.Serial.ToString() + ".xml", setxml);
                // True is returned only after the serializer call finishes without throwing.
                return true;
            }
            catch
            {
                return false;
            }
        }

		public void ClearTxtModelComment()
		{
			objSetReadToPc.TxtModuleComment.Text = "";
		}
		/// <summary>
		/// 绑定进度
		/// </summary>
		public void BindAndShowProgress()
		{
			// The flag is raised before any thread starts, and nothing in this file lowers it
			// again.
			DataStructFile.DataStruct.subWindowOn = true;
			// Three threads run at once: one shows the progress dialog, one runs the read, and one
			// drives the bar, waits for the read to end, and then binds and shows the results.
			Thread threadFrmShow = new System.Threading.Thread(ShowForm);
			// ShowForm runs on its own thread but marshals itself onto the UI thread, so this
			// thread stays blocked until the progress dialog closes.
			threadFrmShow.Start();

			// The read thread must be stored in the field before the progress thread starts,
			// because SetProgress joins m_SettingsReadThread at its last step and would otherwise
			// see null or an older thread.
			m_SettingsReadThread = new System.Threading.Thread(AddLR5092SetFrom5092Read);
			m_SettingsReadThread.Start();

			Thread threadSetProgress = new System.Threading.Thread(SetProgress);
			threadSetProgress.Start();
		}
		/// <summary>
		/// 显示窗体（进度条所属窗体）
		/// </summary>
		private void ShowForm()
		{
			// When called from the worker thread, InvokeRequired is true, and the method re-enters
			// itself through Invoke on the UI thread, where the else branch runs.
			if (this.InvokeRequired)
			{
				this.Invoke(new dShowForm(ShowForm));
			}
			else
			{
				// ShowDialog opens the dialog modally over the main window; Invoke keeps the
				// calling worker blocked until the dialog closes.
				frm_Progress.ShowDialog(this);
			}
		}

		/// <summary>
		/// 设置读取进度
		/// </summary>
		private void SetProgress()
		{
			// The bar takes 100 steps × 50 ms, about 5 s, and its last step waits for the read
			// thread, so the tables are bound from the whole read however long it takes.
			for (int i = 1; i <= 100; i++)
			{
				// The join happens before step 100 is drawn, so the bar stays at 99 until the read
				// thread has finished.
				if (i == 100)
				{
					m_SettingsReadThread.Join();
				}
				// Each step passes 100 and the current step i, so the bar advances by one of 100
				// steps every 50 ms.
				frm_Progress.SetProgress(100, i);
				Thread.Sleep(50);
				if (i == 100)
				{
					// Both tables are filled on this worker thread, after the join, so they
					// reflect the finished read; they are filled before the result dialog is
					// shown, so it opens with the data already bound.
					BindReadMemoryDataSource();
					BindSDReadDataSource();
					ShowProgress();
				}
			}
		}
		/// <summary>
		/// Despite its name, this opens the read-to-PC result dialog rather than the progress
		/// dialog, using the same marshal-to-UI pattern as ShowForm.
		/// </summary>
		private void ShowProgress()
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new dShowForm(ShowProgress));
			}
			else
			{
				objSetReadToPc.ShowDialog(this);
			}
		}

		/// <summary>
		///    绑定mem数据源
		/// </summary>
		public void BindReadMemoryDataSource()
		{
			// Clearing first makes each read replace the previous row; when LR5000Settings is
			// null, the table stays empty.
			IDataCollectorSetReadToPC.dtMemory.Clear();
			if (LR5092CollectorSet.LR5092SettingsRead.LR5000Settings != null)
			{
				DataRow dr = IDataCollectorSetReadToPC.dtMemory.NewRow();

				// ConvertOption turns the stored module kind into the text shown in the KindName
				// column.
				dr["KindName"] = LR5092.PublicClass.ConvertOption(LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.ModuleKind);
				dr["ModuleComment"] = LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.ModuleComment;
				dr["CH1Comment"] = LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.CH1_Comment;
				dr["CH2Comment"] = LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.CH2_Comment;
				// Each setting value is cast to int and used as an index into its lookup list; for
				// example, an IntervalSec whose integer value is 3 selects StrInterval()[3]. The
				// value must lie within the list, or the indexer throws.
				dr["Interval"] = LR5092CollectorSet.StrInterval()[(int)LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.IntervalSec];
				dr["StartMethod"] = LR5092CollectorSet.GetRecStartMethod()[(int)LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.RecStartMethod].RecordMethod;
				dr["StopMethod"] = LR5092CollectorSet.GetRecStopMethod()[(int)LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.RecStopMethod].RecordMethod;
				dr["RecMode"] = LR5092CollectorSet.GetRecMode()[(int)LR5092CollectorSet.LR5092SettingsRead.LR5000Settings.RecMode].RecordMod;
				// Unlike SendAllMessageToPC, k starts at -1 here, so with no checked row the
				// collector columns stay unset instead of falling back to the first row.
				int k = -1;
				for (int i = 0; i < LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
				{
					if (Convert.ToBoolean(LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
					{
						k = i;
						break;
					}
				}
				if (k != -1)
				{
					dr["CollectorModuleNum"] = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[k]["ModelNum"]);
					// The serial is converted to Int32 here, while SendAllMessageToPC uses it as a
					// string, so a non-numeric serial makes this conversion throw.
					dr["CollectorSerial"] = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[k]["Serial"]);
					dr["CollectorModuleComment"] = LR5092EquipmentShow.DtdgvMessage.Rows[k]["ModuleComment"].ToString();
					// IsMachine reflects the checkbox state at the moment of binding, not at the
					// moment of the read.
					dr["IsMachine"] = m_DataCollectorSet.ChkSytemTimeSame.Checked;
				}

				// At most one row is added, because the memory block holds a single setting.
				IDataCollectorSetReadToPC.dtMemory.Rows.Add(dr);
			}
		}
		/// <summary>
		///    绑定SD数据源
		/// </summary>
		public void BindSDReadDataSource()
		{
			// The SD table is emptied even when there is nothing new to add, so a null or empty SD
			// list leaves it empty.
			IDataCollectorSetReadToPC.dtSD.Rows.Clear();
			if (LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings != null && LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings.Count > 0)
			{
				// The checked row is looked up once, and the same collector columns are copied
				// into every SD row.
				int k = -1;
				for (int i = 0; i < LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
				{
					if (Convert.ToBoolean(LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
					{
						k = i;
						break;
					}
				}
				for (int z = 0; z < LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings.Count; z++)
				{
					DataRow dr = IDataCollectorSetReadToPC.dtSD.NewRow();

					// Index is 1-based, so the SD entry at z = 0 shows as 1.
					dr["Index"] = z + 1;
					dr["KindName"] = LR5092.PublicClass.ConvertOption(LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].ModuleKind);
					dr["ModuleComment"] = LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].ModuleComment;
					dr["CH1Comment"] = LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].CH1_Comment;
					dr["CH2Comment"] = LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].CH2_Comment;
					// These lookups use the same index rules as the memory row: each enum's
					// integer value must fall within its list.
					dr["Interval"] = LR5092CollectorSet.StrInterval()[(int)LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].IntervalSec];
					dr["StartMethod"] = LR5092CollectorSet.GetRecStartMethod()[(int)LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].RecStartMethod].RecordMethod;
					dr["StopMethod"] = LR5092CollectorSet.GetRecStopMethod()[(int)LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].RecStopMethod].RecordMethod;
					dr["RecMode"] = LR5092CollectorSet.GetRecMode()[(int)LR5092CollectorSet.LR5092SettingsRead.SD_LR5000Settings[z].RecMode].RecordMod;

					if (k != -1)
					{
						dr["CollectorModuleNum"] = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[k]["ModelNum"]);
						dr["CollectorSerial"] = Convert.ToInt32(LR5092EquipmentShow.DtdgvMessage.Rows[k]["Serial"]);
						dr["CollectorModuleComment"] = LR5092EquipmentShow.DtdgvMessage.Rows[k]["ModuleComment"].ToString();
						dr["IsMachine"] = m_DataCollectorSet.ChkSytemTimeSame.Checked;

					}

					IDataCollectorSetReadToPC.dtSD.Rows.Add(dr);
				}
			}

		}

		/// <summary>
		/// 使用收到的LR5092数据进行判定 仪器的SN号 串口是LR5092专用串口
		/// </summary>
		public Boolean CheckLR5092Collection(string SerialNumber)
		{
			// True is returned when a receive cannot start, fails or is cancelled, or when any
			// received item is not judged CollectOver; false is returned only when both passes
			// complete and every item is judged CollectOver.
			Boolean boolResult = false;
			JudgeCollect JugtCollect = new JudgeCollect();
			//取得收到的LR5092报文数据
			ArrayList RceieveInfoList = new ArrayList();

			//开始进行收取　清空先前的收取缓冲处理
			this.SerialCommunication.Receive_LR5092DataInfo_ClearArrayList();
			// The first pass starts the receive with false as its second argument; the second pass
			// below uses true.
			if (!this.SerialCommunication.Receive_LR5092DataInfoStart(SerialNumber, false))
			{
				return true;
			}
			//等待收取完成
			while (this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.Success)
			{
				// Polling repeats every 100 ms while the status is RetryError or SendReceiveError;
				// any other status that is not Success, or a set cancel flag, ends the method with
				// true. There is no time limit while the status stays in those two states.
				if ((this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.RetryError && this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.SendReceiveError) || this.SerialCommunication.Receive_LR5092DataInfo_FunctionCancel)
				{
					return true;
				}
				// The 100 ms sleep is what sets the polling rate of the wait loop above.
				System.Threading.Thread.Sleep(100);
			}
			//取得收到的数据，然后进行判定
			RceieveInfoList.Clear();
			// The list is cleared first, and the received items are then filled into it through
			// the ref parameter.
			this.SerialCommunication.Get_Receive_LR5092DataInfo(ref RceieveInfoList);
			for (int i = 0; i < RceieveInfoList.Count; i++)
			{
				// Each entry must be an InfoLR5092RecData, or the cast throws.
				ClassLR5000Info.InfoLR5092RecData RcvItem = (ClassLR5000Info.InfoLR5092RecData)RceieveInfoList[i];

				ClassLR5000Info.LR5000Settings cls5000Settings = RcvItem.Setting;
				// The settings handed to the judge carry the item's own serial number.
				cls5000Settings.SerialNumber = RcvItem.SerialNumber;
				// Only the last entry of InfoRecoedDataList is judged; an item with an empty list
				// would index -1 and throw.
				short nResult = JugtCollect.JudgeLR5092Data(cls5000Settings, RcvItem.InfoRecoedDataList[RcvItem.InfoRecoedDataList.Count - 1]);
				//不是全部采集完成设定
				if (nResult != ClassLR5000Info.JudgeCALCResult.CollectOver)
				{
					// The first item that is not CollectOver ends the scan; items judged
					// [CollectOver, other] return true at the second item.
					boolResult = true;
					break;
				}
			}
			// The second pass runs only when no item of the first pass failed the judgement, which
			// includes the case where the first pass returned no items at all.
			if (!boolResult)
			{
				//开始进行收取　清空先前的收取缓冲处理
				this.SerialCommunication.Receive_LR5092DataInfo_ClearArrayList();
				// The receive buffer was cleared just above, so this pass judges only the data it
				// receives itself.
				if (!this.SerialCommunication.Receive_LR5092DataInfoStart(SerialNumber, true))
				{
					return true;
				}
				//等待收取完成
				while (this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.Success)
				{
					if ((this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.RetryError && this.SerialCommunication.Receive_LR5092DataInfo_LastCommStatus != ClassCommManager.CommStatus.SendReceiveError) || this.SerialCommunication.Receive_LR5092DataInfo_FunctionCancel)
					{
						return true;
					}
					System.Threading.Thread.Sleep(100);
				}
				//取得收到的数据，然后进行判定
				RceieveInfoList.Clear();
				this.SerialCommunication.Get_Receive_LR5092DataInfo(ref RceieveInfoList);
				for (int i = 0; i < RceieveInfoList.Count; i++)
				{
					ClassLR5000Info.InfoLR5092RecData RcvItem = (ClassLR5000Info.InfoLR5092RecData)RceieveInfoList[i];

					ClassLR5000Info.LR5000Settings cls5000Settings = RcvItem.Setting;
					cls5000Settings.SerialNumber = RcvItem.SerialNumber;
					// The second pass applies the same last-record judgement as the first, so each
					// item again needs at least one record.
					short nResult = JugtCollect.JudgeLR5092Data(cls5000Settings, RcvItem.InfoRecoedDataList[RcvItem.InfoRecoedDataList.Count - 1]);
					//不是全部采集完成设定
					if (nResult != ClassLR5000Info.JudgeCALCResult.CollectOver)
					{
						boolResult = true;
						break;
					}
				}
			}

			// Reaching this point with false means both passes finished and every item in both was
			// judged CollectOver.
			return boolResult;
		}
		#endregion

		/// <summary>
		/// The components container owns both timers created in InitializeComponent, so disposing
		/// it releases them; this happens only when disposing is true.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Builds the clock label, creates two timers owned by components with their Tick handlers,
		/// fixes the window size by making the minimum and maximum sizes equal at 936 by 580, and
		/// wires the Load and FormClosing handlers.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainWindow));
			this.m_MainWndSystemTimeLabel = new System.Windows.Forms.Label();
			this.m_MainWndTimer = new System.Windows.Forms.Timer(this.components);
			this.m_MainWndTimer1 = new System.Windows.Forms.Timer(this.components);
			this.SuspendLayout();
			// 
			// m_MainWndSystemTimeLabel
			// 
			this.m_MainWndSystemTimeLabel.Location = new System.Drawing.Point(783, 534);
			this.m_MainWndSystemTimeLabel.Name = "m_MainWndSystemTimeLabel";
			this.m_MainWndSystemTimeLabel.Size = new System.Drawing.Size(145, 12);
			this.m_MainWndSystemTimeLabel.TabIndex = 0;
			this.m_MainWndSystemTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// m_MainWndTimer
			// 
			this.m_MainWndTimer.Tick += new System.EventHandler(this.MainWndTimer_Tick);
			// 
			// m_MainWndTimer1
			// 
			this.m_MainWndTimer1.Tick += new System.EventHandler(this.m_MainWndTimer1_Tick);
			// 
			// MainWindow
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(930, 555);
			this.Controls.Add(this.m_MainWndSystemTimeLabel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(936, 580);
			this.MinimumSize = new System.Drawing.Size(936, 580);
			this.Name = "MainWindow";
			this.Text = "MainWindow";
			this.Load += new System.EventHandler(this.MainWindow_Load);
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainWindow_FormClosing);
			this.ResumeLayout(false);
		}
	}
}
