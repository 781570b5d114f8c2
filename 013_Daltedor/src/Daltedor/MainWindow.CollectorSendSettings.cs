/*
 * Takes the equipment row selected in the grid, saves the typed comment into that row, builds an
 * LR5092SetXml from the row and the shared LR5000Settings, and writes it to a SET_<serial>.xml
 * file. It then optionally syncs the device clock and sends the comment and settings to the device
 * through SerialCommunication.CommManager. The result is true only when both the comment send and
 * the settings send report NoError; any exception gives false.
 */
using System;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using LR5092;

namespace Daltedor
{
    public partial class MainWindow : Form
    {

		public bool SendMessage()
		{
			int nRow = 0;

			// With no selected row, nothing is changed and false is returned before any file or
			// device work.
			if (m_DataCollectorSetEquipmentShow.DgvMessage.CurrentRow == null)
			{
				return false;
			}

			nRow = m_DataCollectorSetEquipmentShow.DgvMessage.CurrentRow.Index;
			var _with1 = LR5092.LR5092EquipmentShow.DtdgvMessage;
			{
				// This write to the shared DataTable happens outside the try block, so the comment
				// stays in the grid data even if saving or sending later fails.
				_with1.Rows[nRow]["ModuleComment"] = (object)m_DataCollectorSet.TxtModelComment.Text;
			}

			try {
				var LR5092XmlSave = new LR5092.LR5092SetXml();
				var _with2 = LR5092XmlSave;
				// Convert.ToInt32 throws on a non-numeric ModelNum; the catch below turns that
				// into a false result.
				_with2.ModuleNum = System.Convert.ToInt32(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[nRow]["ModelNum"]);
				_with2.Serial = LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[nRow]["Serial"].ToString();
				_with2.ModuleComment = m_DataCollectorSet.TxtModelComment.Text;
				_with2.IsMachine = m_DataCollectorSet.ChkSytemTimeSame.Checked;

				// The memory-set block is built only when the record grid holds exactly one real
				// row. For example, one row with AllowUserToAddRows true means that row is only
				// the empty new-row placeholder, so the else branch runs.
				if (m_DataCollectorSet.DgvRecordMessage.Rows.Count == 1 && !m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows) {
						var _with3 = LR5092XmlSave;
						_with3.MemerySet = new LR5092.MemerySetXml();
						var _with4 = _with3.MemerySet;
						_with4.SetNum = 1;
						// Each memory-set field is copied one by one from the static
						// LR5000Settings object, so it reflects whatever the collector-settings
						// screen last stored there.
						_with4.ModuleNum = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
						_with4.ModuleComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
						_with4.AutoDispOff = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;
						_with4.IntervalSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
						_with4.RecMode = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
						_with4.RecStartMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
						_with4.RecStartTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime;
						_with4.RecStopMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
						_with4.RecStopTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime;
						_with4.SaveLastData = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
						_with4.SaveHour = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveHour;
						_with4.LR5092_SendComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.LR5092_SendComment;

						var _with5 = _with4.CH1;
						_with5.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled;
						_with5.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
						_with5.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range;
						_with5.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter;
						_with5.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec;
						// The channel scaling is copied field by field; SettingMethod takes its
						// value from SettingMethod_Example.
						var _with6 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling;
						var _with7 = _with5.ScalingSetting;
						_with7.Enabeled = _with6.Enabeled;
						_with7.A = _with6.A;
						_with7.B = _with6.B;
						_with7.Exp = _with6.Exp;
						_with7.UintString = _with6.UnitString;
						_with7.DpPoiint = _with6.DpPoint;
						_with7.SourceData1 = _with6.SourceData1;
						_with7.SourceData2 = _with6.SourceData2;
						_with7.DestinationData1 = _with6.DestinationData1;
						_with7.DestinationData2 = _with6.DestinationData2;
						_with7.SettingMethod = _with6.SettingMethod_Example;

						var _with8 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm;
						var _with9 = _with5.Alarm;
						_with9.Enabled = _with8.Enabled;
						_with9.HiLimt = _with8.HiLimt;
						_with9.LoLimit = _with8.LoLimit;
						_with9.Output = _with8.Output;

						var _with10 = _with4.CH2;
						_with10.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled;
						_with10.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
						_with10.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range;
						_with10.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter;
						_with10.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.PreheatSec;

						var _with11 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling;
						var _with12 = _with10.ScalingSetting;
						_with12.Enabeled = _with11.Enabeled;
						_with12.A = _with11.A;
						_with12.B = _with11.B;
						_with12.Exp = _with11.Exp;
						_with12.UintString = _with11.UnitString;
						_with12.DpPoiint = _with11.DpPoint;
						_with12.SourceData1 = _with11.SourceData1;
						_with12.SourceData2 = _with11.SourceData2;
						_with12.DestinationData1 = _with11.DestinationData1;
						_with12.DestinationData2 = _with11.DestinationData2;
						_with12.SettingMethod = _with11.SettingMethod_Example;

						var _with13 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm;
						var _with14 = _with10.Alarm;
						_with14.Enabled = _with13.Enabled;
						_with14.HiLimt = _with13.HiLimt;
						_with14.LoLimit = _with13.LoLimit;
						_with14.Output = _with13.Output;
				} else {
					// With MemerySet null, the serialized file carries no memory-set block.
					LR5092XmlSave.MemerySet = null;
				}

				LR5092.LR5092XmlSerializer<LR5092.LR5092SetXml> LR5092Sererial = new LR5092.LR5092XmlSerializer<LR5092.LR5092SetXml>();
				// The file name is built from the application path for "LR5092" plus "\SET_", the
				// serial and ".xml". For serial "123" this gives ...\SET_123.xml, which overwrites
				// any earlier file for the same serial.
				LR5092Sererial.SerializerSDCardSetData(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\SET_" + _with2.Serial.ToString() + ".xml", LR5092XmlSave);
				// The serial is converted to an int here, after the XML file has already been
				// written. A non-numeric serial therefore leaves the file on disk and then returns
				// false through the catch.
				var LR5092Serial = System.Convert.ToInt32(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[nRow]["Serial"]);
				UpdateDataCollectorReadEquipmentList("LR5092", LR5092Serial.ToString(), m_DataCollectorSet.TxtModelComment.Text);

				if (m_DataCollectorSet.ChkSytemTimeSame.Checked == true) {
					// The clock-send result is not checked, so a failure here does not change the
					// return value.
					SerialCommunication.CommManager.Send_LR5000Clock(LR5092Serial, System.DateTime.Now, true, null);
				}

				Brilavel.LR5000.Comm.ClassCommManager.CommStatus BackstagSend_LR5092Comment_Result = SerialCommunication.CommManager.Send_LR5092Comment(LR5092Serial, m_DataCollectorSet.TxtModelComment.Text);
				// The comment is sent before the settings, and the settings go out even if the
				// comment send failed. Both results are checked together below.
				Brilavel.LR5000.Comm.ClassCommManager.CommStatus BackstagSend_Result = SerialCommunication.CommManager.Send_LR5092_LR5000Setting(LR5092Serial, (byte)(0), LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings, true, null);

				// Both sends must return NoError. One failed step gives false even when the other
				// step reached the device.
				if (BackstagSend_LR5092Comment_Result != Brilavel.LR5000.Comm.ClassCommManager.CommStatus.NoError || BackstagSend_Result != Brilavel.LR5000.Comm.ClassCommManager.CommStatus.NoError) {
					return false;
				}
				return true;
			} catch {
				return false;
			}
		}
    }
}
