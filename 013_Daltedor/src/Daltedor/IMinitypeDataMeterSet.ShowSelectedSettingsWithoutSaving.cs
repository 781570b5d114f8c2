/*
 * Fills this control's setting fields for the selected meter. It scans the shared
 * connected-equipment list for the entry whose model name and serial number both match the current
 * selection. That entry's stored settings are used, unless the entry looks empty, in which case
 * the settings are read from the device through the parent form's communication object. The chosen
 * values go into the edit boxes, combo boxes and date pickers and are mirrored into the shared
 * current-input structure. A model-specific child panel then refreshes itself from those values,
 * and the read-button state is updated once at the end. A failed device read shows an error dialog
 * and leaves the method early.
 */
#region 引用部分.
using System;
using System.Windows.Forms;
using Daltedor;
using DataStructFile;
#endregion

namespace Daltedor
{
	public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
	{
		#region 机种二 LR5011显示当前选择的机种详细设定数据操作方法.
		/// <summary>
		/// 不保存的前提下显示当前选择的机种详细设定数据(机种二 LR5011)
		/// </summary>
		public void NoSaveShowCurrentSelectEquipmentSetData()
		{
			#region 变量申明.
			// Index into the shared equipment list; the loop covers every entry, so if two entries
			// match the selection, both are processed and the last one's values remain on screen.
			int iCounter; //循环控制变量
			// Holds the settings that are actually displayed, taken either from the list entry or
			// from the device read.
			DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct sMinitypeDataMeterSetTableData; //机种连接数据表
			// Holds the list entry under test, used only for the match check and the empty-entry
			// check.
			DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct sMinitypeDataMeterSetTableDataRead; //读取机种连接数据表
			#endregion

			for(iCounter = 0; iCounter < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; iCounter++)
			{
				sMinitypeDataMeterSetTableDataRead = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
				// The cast throws InvalidCastException if the list holds an element of another
				// type.
				sMinitypeDataMeterSetTableDataRead = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[iCounter];
				// String.CompareTo returns 0 only for equal strings, so both model name and serial
				// number must match. A null name or serial in the entry throws
				// NullReferenceException, while a null selected value never matches.
				if((sMinitypeDataMeterSetTableDataRead.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0)
					&& (sMinitypeDataMeterSetTableDataRead.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0))
				{
					// The entry counts as holding no settings yet only when both channel remarks
					// are empty and the power-save value is negative. For example, remarks "" and
					// "" with power-save -1 cause a device read, but a CH one remark of "A" makes
					// the stored entry be used instead.
					if(((sMinitypeDataMeterSetTableDataRead.m_strCHOneRemark.Length < 1))
						&& ((sMinitypeDataMeterSetTableDataRead.m_strCHTwoRemark.Length < 1))
						&& ((sMinitypeDataMeterSetTableDataRead.m_iSaveElectricPowerSet < 0)))
					{							
						//读取当前机种设定值
						sMinitypeDataMeterSetTableData = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
						// Requires this control to sit on a MainWindow form: a null ParentForm or
						// another form type makes the casts throw. The struct is passed by ref and
						// the bool result is taken as success. The received values are only
						// displayed and mirrored below; they are not written back into the list,
						// so a later call on the same entry reads the device again.
						if(!((SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Receive_LR5000Setting(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName,DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber,ref sMinitypeDataMeterSetTableData)) //如果通讯失败
						{
							// The error dialog is modal, so the method waits here until the user
							// closes it.
							IMinitypeDataMeterSetCommunicateError sMinitypeDataMeterSetCommunicateErrorForm = new IMinitypeDataMeterSetCommunicateError();
							sMinitypeDataMeterSetCommunicateErrorForm.ShowDialog();
							// Returning here leaves every control with its previous values and
							// skips SetReadEquipmentSetButtonIsUse at the end of the method.
							return;
						}
					}
					else
					{
						sMinitypeDataMeterSetTableData = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
						// Uses the stored list entry as-is when it already carries a remark or a
						// non-negative power-save value.
						sMinitypeDataMeterSetTableData = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[iCounter];
					}
					m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text = sMinitypeDataMeterSetTableData.m_strEquipmentMachineGenusComment;
					// Setting SelectedIndex to -1 clears the selection, and an index beyond the
					// item count throws ArgumentOutOfRangeException. The same holds for every
					// SelectedIndex assignment below.
					m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex = sMinitypeDataMeterSetTableData.m_iSaveElectricPowerSet;
					m_MinitypeDataMeterSetCHOneRemarkEidt.Text = sMinitypeDataMeterSetTableData.m_strCHOneRemark;
					// Mirrors the shown values into the shared current-input structure so it
					// matches what the user sees before any edits.
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = sMinitypeDataMeterSetTableData.m_strEquipmentModelName;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = sMinitypeDataMeterSetTableData.m_strEquipmentSerialNumber;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = sMinitypeDataMeterSetTableData.m_strEquipmentMachineGenusComment;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = sMinitypeDataMeterSetTableData.m_iSaveElectricPowerSet;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = sMinitypeDataMeterSetTableData.m_strCHOneRemark;
					// Cleared while the combo boxes and date pickers below are loaded with the
					// device settings, and set back to true only after OperationTimet has run.
					m_bIsOperation = false;
					m_MinitypeDataMeterSetRegisterIntervalComboBox.Text = sMinitypeDataMeterSetTableData.m_strRegisterInterval;
					m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex = sMinitypeDataMeterSetTableData.m_iSaveHour;
					// Reads the index that results from applying the interval text. The save-hour
					// box is enabled only when that index is 15; for example, 14 or no match (-1)
					// disables it.
					if(m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
					{
						m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
					}
					else
					{
						m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
					}
					m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex = sMinitypeDataMeterSetTableData.m_iRegisterStartMethod;
					// Only start method 2 enables the start-time picker; 0, 1 or any other value
					// disables it.
					if(sMinitypeDataMeterSetTableData.m_iRegisterStartMethod != 2)
					{
						m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
					}
					else
					{
						m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
					}
					// The stored start-time string is handed to the picker's Text property, which
					// parses it into the picker's value.
					m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = sMinitypeDataMeterSetTableData.m_strRegisterStartTime;
					m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex = sMinitypeDataMeterSetTableData.m_iRegisterStopMethod;

					// Stop methods 0 and 1 disable the stop-time picker and hide the checkbox,
					// while 2 or higher enables and shows both. For example, stop method 1 hides
					// the checkbox, but its Checked state is still loaded on the next step.
					if(sMinitypeDataMeterSetTableData.m_iRegisterStopMethod < 2)
					{
						m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;
					}
					else
					{
						m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
					}
					m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text= sMinitypeDataMeterSetTableData.m_strRegisterStopTime;
					m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked = sMinitypeDataMeterSetTableData.m_bPrecontractTimeData;
					m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex = sMinitypeDataMeterSetTableData.m_iRegisterMode;
					// Runs only after all logging interval, start, stop and mode controls hold the
					// loaded values, and while m_bIsOperation is still false.
					OperationTimet();
					m_bIsOperation = true;
					// Both labels are hidden only when the start method is 0 and the stop method
					// is below 2. For example, start 0 with stop 1 hides them, while start 0 with
					// stop 2, or start 1 with stop 0, shows them.
					if((sMinitypeDataMeterSetTableData.m_iRegisterStartMethod == 0) && (sMinitypeDataMeterSetTableData.m_iRegisterStopMethod < 2))
					{
						m_MinitypeDataMeterToLabel.Visible = false;
						m_MinitypeDataMeterSetStopTimeLabel.Visible = false;
					}
					else
					{
						m_MinitypeDataMeterToLabel.Visible = true;
						m_MinitypeDataMeterSetStopTimeLabel.Visible= true;
					}
					// Copies both channels' measurement, scaling, limit and alarm values for every
					// model, including the CH two values for models whose branch below refreshes
					// no CHTwo panel.
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = sMinitypeDataMeterSetTableData.m_iCHOneCHUser;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = sMinitypeDataMeterSetTableData.m_iCHOneMeterageArea;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = sMinitypeDataMeterSetTableData.m_iCHOneWorryUnnecessarily;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = sMinitypeDataMeterSetTableData.m_iCHOneWarmUpTime;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = sMinitypeDataMeterSetTableData.m_strCHOneScalingA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = sMinitypeDataMeterSetTableData.m_strCHOneScalingB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = sMinitypeDataMeterSetTableData.m_strCHOneScalingUnit;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = sMinitypeDataMeterSetTableData.m_strCHOneUpperLimitValue;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = sMinitypeDataMeterSetTableData.m_strCHOneLowerLimitValue;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = sMinitypeDataMeterSetTableData.m_iCHOneAlarmInput;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = sMinitypeDataMeterSetTableData.m_iCHTwoCHUser;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = sMinitypeDataMeterSetTableData.m_iCHTwoMeterageArea;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = sMinitypeDataMeterSetTableData.m_iCHTwoWorryUnnecessarily;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = sMinitypeDataMeterSetTableData.m_strCHTwoScalingA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = sMinitypeDataMeterSetTableData.m_strCHTwoScalingB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = sMinitypeDataMeterSetTableData.m_strCHTwoScalingUnit;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = sMinitypeDataMeterSetTableData.m_strCHTwoUpperLimitValue;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = sMinitypeDataMeterSetTableData.m_strCHTwoLowerLimitValue;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = sMinitypeDataMeterSetTableData.m_iCHTwoAlarmInput;
					// Logging timing values are mirrored here after the controls were set above,
					// so the structure and the controls carry the same values.
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = sMinitypeDataMeterSetTableData.m_strRegisterInterval;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = sMinitypeDataMeterSetTableData.m_iSaveHour;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = sMinitypeDataMeterSetTableData.m_iRegisterStartMethod;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = sMinitypeDataMeterSetTableData.m_strRegisterStartTime;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = sMinitypeDataMeterSetTableData.m_iRegisterStopMethod;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = sMinitypeDataMeterSetTableData.m_strRegisterStopTime;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = sMinitypeDataMeterSetTableData.m_bPrecontractTimeData;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = sMinitypeDataMeterSetTableData.m_iRegisterMode;
					// Copies both channels' user-scaling and user-alarm settings, including
					// original and result pairs, units and decimal-point settings.
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = sMinitypeDataMeterSetTableData.m_bCHOneIsUsrScaling;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = sMinitypeDataMeterSetTableData.m_strCHOneOriginalDataA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = sMinitypeDataMeterSetTableData.m_strCHOneOriginalDataB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = sMinitypeDataMeterSetTableData.m_strCHOneScalingResultA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = sMinitypeDataMeterSetTableData.m_strCHOneScalingResultB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = sMinitypeDataMeterSetTableData.m_strCHOneAssistantUnit;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = sMinitypeDataMeterSetTableData.m_strCHOneLetterColumns;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = sMinitypeDataMeterSetTableData.m_bCHOneRadixPointPlace;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = sMinitypeDataMeterSetTableData.m_iCHOneRadixPointPlace;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = sMinitypeDataMeterSetTableData.m_strCHOneOriginalData;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = sMinitypeDataMeterSetTableData.m_strCHOneScalingResult;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = sMinitypeDataMeterSetTableData.m_bIsUserTransformColOne;
                    DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = sMinitypeDataMeterSetTableData.m_bCHTwoIsUsrScaling;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = sMinitypeDataMeterSetTableData.m_strCHTwoOriginalDataA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = sMinitypeDataMeterSetTableData.m_strCHTwoOriginalDataB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = sMinitypeDataMeterSetTableData.m_strCHTwoScalingResultA;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = sMinitypeDataMeterSetTableData.m_strCHTwoScalingResultB;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = sMinitypeDataMeterSetTableData.m_strCHTwoAssistantUnit;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = sMinitypeDataMeterSetTableData.m_strCHTwoLetterColumns;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = sMinitypeDataMeterSetTableData.m_bCHTwoRadixPointPlace;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = sMinitypeDataMeterSetTableData.m_iCHTwoRadixPointPlace;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = sMinitypeDataMeterSetTableData.m_strCHTwoOriginalData;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = sMinitypeDataMeterSetTableData.m_strCHTwoScalingResult;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = sMinitypeDataMeterSetTableData.m_bIsUserTransformColTwo;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = sMinitypeDataMeterSetTableData.m_bCHOneIsUserAlarm;
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = sMinitypeDataMeterSetTableData.m_bCHTwoIsUserAlarm;
					// The child panels are refreshed only after the current-input structure is
					// fully filled. The CH two remark box is written only in the three branches
					// that also refresh a CHTwo panel (LR5001, LR5021, LR5051). For any other
					// model the box keeps its previous text, and a model name not listed here
					// refreshes no panel at all.
					if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)
					{
						m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
						m_MeterageMethodCHTwoOne.CHTwoOneShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)
					{
						m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)
					{
						m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)
					{
						m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)
					{
						m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)
					{
						m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)
					{
						m_MeterageMethodCHOneThree.CHOneThreeShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)
					{
						m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						m_MeterageMethodCHOneFour.CHOneFourShowCurrentSelectEquipmentSetData();
						m_MeterageMethodCHTwoTwo.CHTwoTwoShowCurrentSelectEquipmentSetData();
					}
					else if(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
					{
						m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = sMinitypeDataMeterSetTableData.m_strCHTwoRemark;
						m_MeterageMethodCHOneFive.CHOneFiveShowCurrentSelectEquipmentSetData();
						m_MeterageMethodCHTwoThree.CHTwoThreeShowCurrentSelectEquipmentSetData();
					}
					// Runs for each matching entry, after the model-specific panels have been
					// refreshed.
					CopyEquipmentSetIsAndCurrentSelectEquipmentHomology();
				}
			}
			// Runs once after the scan, even when no entry matched, but is skipped when a failed
			// device read returned early.
			SetReadEquipmentSetButtonIsUse();	
		}
		#endregion
	}
}
