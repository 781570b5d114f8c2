/*
 * Saves the settings of the chosen data collector as an XML file named SET_<serial>.xml, in a
 * fixed folder next to the per-user application data path. The method builds the path and makes
 * the folder if needed. If the file already exists, it first checks that the file can be opened
 * exclusively. It then fills a DataCollectorSetXml from the static DataCollectorDataStruct state,
 * which it only reads: header fields, then two filtered lists of meter settings, one from the
 * collector array and one from the SD array. Last, it empties the file and serializes. It returns
 * true on success, or false after a modal error dialog or when the selection does not match the
 * current device.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace ReadOrWriteXmlFile
{
	partial class ReadWriteXml
	{
		public static bool WriteDataCollectSetXmlFile()
		{
			// Application.LocalUserAppDataPath is the per-user WinForms data folder for this
			// application. The settings folder is placed beside it, under its parent, not inside
			// it.
			string strFolder =System.Windows.Forms.Application.LocalUserAppDataPath;
			// Cuts the path back to the parent of LocalUserAppDataPath by dropping everything from
			// the last separator. If the path held no separator, LastIndexOf would give -1 and
			// Substring would throw.
			string str=strFolder.Substring(0, strFolder.LastIndexOf(Path.DirectorySeparatorChar));
			// The fixed sub-path is joined with literal backslashes rather than
			// Path.DirectorySeparatorChar or Path.Combine, so the result is a Windows-style path.
			str += "\\LR5000Setings\\Module\\LR5092";
			// Both branches build the same file name, SET_<selected serial>.xml. Only the branch
			// for an existing folder probes the file, because a folder just created cannot hold it
			// yet.
			if(!Directory.Exists(str))
			{
				// CreateDirectory also makes any missing parent folders along the path.
				Directory.CreateDirectory(str);
				str += "\\SET_";
				str += DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.
					m_strDataCollectorSetSelectSerialNumber;
				str += ".xml";
			}
			else
			{
				str += "\\SET_";
				str += DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.
					m_strDataCollectorSetSelectSerialNumber;
				str += ".xml";
				// The lock probe runs only when the file already exists. A new file skips it and
				// is made later by FileMode.OpenOrCreate.
				if(File.Exists(str))
				{
					try
					{
						// FileShare.None makes this open fail if any other handle to the file is
						// open. This is how a file held by another process is found before any
						// writing starts.
						FileStream s2 = new FileStream(str, FileMode.Open, FileAccess.Read, FileShare.None);
						// The probe handle is closed at once so that the real write stream below
						// can open the same file.
						s2.Close();
					}
					catch(Exception lxc)
					{
						// On a failed probe the dialog shows part of the path and the exception
						// message, and the method returns false with the file untouched.
						Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError IMDMSRXMLOrBinFileError 
							= new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
						IMDMSRXMLOrBinFileError.m_ShowErrorNewsOneLabel.Text = str.Substring(str.LastIndexOf('\x005c'));
						IMDMSRXMLOrBinFileError.m_ShowErrorNewsTwoLabel.Text = lxc.Message.ToString();
						IMDMSRXMLOrBinFileError.ShowDialog();
						return false;
					}
				}
			}
			{
				// This object collects every value to be written. Nothing reaches the disk until
				// Serialize runs at the end.
				DataCollectorSetXml xmldatasheet = new DataCollectorSetXml();
				// XmlSerializer writes the public fields and properties of DataCollectorSetXml,
				// including the two lists filled below.
				XmlSerializer xmlsrial = new XmlSerializer(typeof(DataCollectorSetXml));
				// An existing file is opened without emptying it, or a new one is made. The old
				// contents are emptied only just before serialization starts.
				FileStream s = new FileStream(str, FileMode.OpenOrCreate);
				// One try block covers both filling and serializing. A FormatException from
				// double.Parse, or a NullReferenceException from CompareTo on a null name, ends up
				// in the catch below.
				try
				{
					#region 基础界面中“选择 机种/序列号”中确定的机种/序列号 与 当前选择的 机种/序列号 相同
					// The settings are filled only when the model and serial chosen in the
					// selection screen match the current device. Otherwise nothing is written and
					// false is returned.
					if (DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_strDataCollectorSetCurrentSelectModelName.CompareTo(
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectModeName) == 0
						&& DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_strDataCollectorSetCurrentSelectSerialNumber.CompareTo(
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectSerialNumber) == 0)
					{
                        // The version text written into every file is the fixed value "100".
                        xmldatasheet.EditionNews="100";
						// The month and day have no leading zero, and the hours use the 24-hour
						// clock. The invariant culture keeps the separators the same whatever the
						// user's regional settings are.
						string dateFormatString = "yyyy-M-d HH:mm:ss";
						DateTime now = DateTime.Now;
                        xmldatasheet.FileDate = now.ToString(dateFormatString, System.Globalization.CultureInfo.InvariantCulture);

						#region 保存 通道1 - 通道2 相关设定
						// The header takes its model, serial and comment from the current-device
						// structure. The filters below compare against the selected-device
						// structure, and the check above has already made the two match.
						xmldatasheet.DataCollectorSetEquipmentModelName = 
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_strDataCollectorSetCurrentSelectModelName;
						xmldatasheet.DataCollectorSetEquipmentSerialNumber = 
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_strDataCollectorSetCurrentSelectSerialNumber;
						xmldatasheet.DataCollectorSetEquipmentMachineGenusComment = 
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_strDataCollectorSetCurrentSelectMachineGenusComment;
						//通過PC抓取的時間和資料採集器時間相等標識
						xmldatasheet.DataCollectorSetAndSytemTimeCconsistent = 
							DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetCurrentSelectEquipmentDataStruct.m_bDataCollectorSetCurrentSelectAndSytemTimeCconsistent.ToString();
						// This loop copies only those entries of the collector settings array
						// whose collector model name and serial equal the selected ones. With no
						// match, m_DataCollectSaveMDMSet stays empty.
						for(int i = 0; i < DataCollectorDataStructFile.DataCollectorDataStruct.m_DCSaveMDMESetingStructArray.Count; ++i)
						{
							DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct temp = new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
							// The array element is cast to SaveMDMESetingDataStruct. An element of
							// any other type would throw InvalidCastException here and be reported
							// by the catch.
							temp = (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct)DataCollectorDataStructFile.
								DataCollectorDataStruct.m_DCSaveMDMESetingStructArray[i];
							// CompareTo gives a culture-sensitive comparison, not an ordinal one.
							// A result of 0 counts as equal, and both the model name and the
							// serial must pass.
							if(temp.m_strDataCollectorModeName.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.
								DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectModeName) == 0
							   && temp.m_strDataCollectorSerialNumber.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.
							   DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectSerialNumber) == 0)
							{
								// A fresh entry is built for each match, so no field keeps a value
								// from the previous match. After the loop, this field holds the
								// last matching entry.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();
								// The model name text is stored as an integer code given by
								// EquipmentModelNameStrongToInt.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName = EquipmentModelNameStrongToInt(temp.m_strMDMModelName);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber = temp.m_strMDMSerialNumber;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment = temp.m_strMDMMachineGenusComment;
								//表示是否是 省电源设定
								if(temp.m_iMDMSaveElectricPowerSet == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet = false;
								}
							
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark = temp.m_strMDMCHOneRemark;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark = temp.m_strMDMCHTwoRemark;
								// Channel use follows the same mapping as the power setting: 0
								// gives true, and other values give false.
								if(temp.m_iMDMCHOneCHUser == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser = false;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea = temp.m_iMDMCHOneMeterageArea;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily = temp.m_iMDMCHOneWorryUnnecessarily;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime = temp.m_iMDMCHOneWarmUpTime;

								// These numbers are stored as text and parsed with the current
								// culture, so the decimal separator follows the user's locale.
								// Empty or non-numeric text throws before the file is emptied, so
								// the old file contents survive.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA = double.Parse(temp.m_strMDMCHOneScalingA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB = double.Parse(temp.m_strMDMCHOneScalingB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue = double.Parse(temp.m_strMDMCHOneUpperLimitValue);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue = double.Parse(temp.m_strMDMCHOneLowerLimitValue);
							
								// The alarm input uses the opposite mapping to channel use: 0
								// gives false, and any non-zero value gives true. Keep the two
								// mappings apart when changing either one.
								if(temp.m_iMDMCHOneAlarmInput == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput = false;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput = true;
								}
								
								if(temp.m_iMDMCHTwoCHUser == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser = false;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea = temp.m_iMDMCHTwoMeterageArea;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily = temp.m_iMDMCHTwoWorryUnnecessarily;

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA = double.Parse(temp.m_strMDMCHTwoScalingA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB = double.Parse(temp.m_strMDMCHTwoScalingB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue = double.Parse(temp.m_strMDMCHTwoUpperLimitValue);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue = double.Parse(temp.m_strMDMCHTwoLowerLimitValue);
							
								if(temp.m_iMDMCHTwoAlarmInput == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput = false;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput = true;
								}
								// The interval text is stored as the integer code from
								// RegisterIntervalStringToInt. The start and stop times both pass
								// through DateTimeTransform with the flag set to true.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval = RegisterIntervalStringToInt(temp.m_strMDMRegisterInterval);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod = temp.m_iMDMRegisterStartMethod;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime = DateTimeTransform(temp.m_strMDMRegisterStartTime, true);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod = temp.m_iMDMRegisterStopMethod;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime = DateTimeTransform(temp.m_strMDMRegisterStopTime, true);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData = temp.m_bMDMPrecontractTimeData;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode = temp.m_iMDMRegisterMode;
								
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling = temp.m_bMDMCHOneIsUsrScaling;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA = double.Parse(temp.m_strMDMCHOneOriginalDataA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB = double.Parse(temp.m_strMDMCHOneOriginalDataB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA = double.Parse(temp.m_strMDMCHOneScalingResultA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB = double.Parse(temp.m_strMDMCHOneScalingResultB);

								// The sub-unit text is stored as the integer code from
								// AssistantUnitStringToInt. Channel two below uses the same
								// conversion.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit = AssistantUnitStringToInt(temp.m_strMDMCHOneAssistantUnit);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns = temp.m_strMDMCHOneLetterColumns;
								// The radix point place is kept only when its flag is set.
								// Otherwise -1 is written. For example, flag false with place 2
								// writes -1, and flag true with place 2 writes 2.
								if(temp.m_bMDMCHOneRadixPointPlace == true)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace = temp.m_iMDMCHOneRadixPointPlace;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace = -1;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling = temp.m_bMDMCHTwoIsUsrScaling;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA = double.Parse(temp.m_strMDMCHTwoOriginalDataA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB = double.Parse(temp.m_strMDMCHTwoOriginalDataB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA = double.Parse(temp.m_strMDMCHTwoScalingResultA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB = double.Parse(temp.m_strMDMCHTwoScalingResultB);

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit = AssistantUnitStringToInt(temp.m_strMDMCHTwoAssistantUnit);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns = temp.m_strMDMCHTwoLetterColumns;
								// Channel two follows the same rule: -1 stands in whenever its
								// flag is false.
								if(temp.m_bMDMCHTwoRadixPointPlace == true)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace = temp.m_iMDMCHTwoRadixPointPlace;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace = -1;
								}
								// The user-alarm flags and the transform flags are copied as they
								// are, with no mapping.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm = temp.m_bMDMCHOneIsUserAlarm;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm = temp.m_bMDMCHTwoIsUserAlarm;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod = temp.m_bIsUserTransformColOne;
								// Each channel's transform flag is written to its own field.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod = temp.m_bIsUserTransformColTwo;
								// Each matching entry is appended in array order, so the list
								// keeps the order of the source array.
								xmldatasheet.m_DataCollectSaveMDMSet.Add(xmldatasheet.m_DataCollectorSetSaveMDMSetStruct);
							}
						}
						#endregion

						#region 保存 SD卡 - 相关参数 2011-2-18
						// This count is the full length of the SD array, including entries the
						// filter below skips. For example, 3 entries with 2 matching give
						// iSaveSetNumber = 3 but only 2 items in m_SDSaveMDMSet.
						xmldatasheet.iSaveSetNumber = DataCollectorDataStructFile.DataCollectorDataStruct.m_SDSaveMDMESetingStructArray.Count;
						// The SD loop repeats the collector loop field for field, with the same
						// filter and the same mappings. A change to one field's handling has to be
						// made in both loops, or the two lists will store that field differently.
						for(int i = 0; i < DataCollectorDataStructFile.DataCollectorDataStruct.m_SDSaveMDMESetingStructArray.Count; ++i)
						{
							DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct temp=new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
							// The same cast as in the collector loop applies here. An element of
							// the wrong type throws and is reported by the catch.
							temp = (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct)DataCollectorDataStructFile.DataCollectorDataStruct.m_SDSaveMDMESetingStructArray[i];
							if(temp.m_strDataCollectorModeName.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectModeName) == 0
								&& temp.m_strDataCollectorSerialNumber.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectSerialNumber) == 0)
							{
								// As in the collector loop, a new entry is made for each match, so
								// entries never share values.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName = EquipmentModelNameStrongToInt(temp.m_strMDMModelName);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber = temp.m_strMDMSerialNumber;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment = temp.m_strMDMMachineGenusComment;
								//表示是否是 省电源设定
								if(temp.m_iMDMSaveElectricPowerSet == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet = false;
								}
							
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark = temp.m_strMDMCHOneRemark;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark = temp.m_strMDMCHTwoRemark;
								if(temp.m_iMDMCHOneCHUser == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser = false;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea = temp.m_iMDMCHOneMeterageArea;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily = temp.m_iMDMCHOneWorryUnnecessarily;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime = temp.m_iMDMCHOneWarmUpTime;

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA = double.Parse(temp.m_strMDMCHOneScalingA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB = double.Parse(temp.m_strMDMCHOneScalingB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue = double.Parse(temp.m_strMDMCHOneUpperLimitValue);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue = double.Parse(temp.m_strMDMCHOneLowerLimitValue);
							
								if(temp.m_iMDMCHOneAlarmInput == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput = false;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput = true;
								}
								
								if(temp.m_iMDMCHTwoCHUser == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser = true;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser = false;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea = temp.m_iMDMCHTwoMeterageArea;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily = temp.m_iMDMCHTwoWorryUnnecessarily;

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA = double.Parse(temp.m_strMDMCHTwoScalingA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB = double.Parse(temp.m_strMDMCHTwoScalingB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue = double.Parse(temp.m_strMDMCHTwoUpperLimitValue);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue = double.Parse(temp.m_strMDMCHTwoLowerLimitValue);
							
								if(temp.m_iMDMCHTwoAlarmInput == 0)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput = false;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput = true;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval = RegisterIntervalStringToInt(temp.m_strMDMRegisterInterval);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod = temp.m_iMDMRegisterStartMethod;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime = DateTimeTransform(temp.m_strMDMRegisterStartTime, true);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod = temp.m_iMDMRegisterStopMethod;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime = DateTimeTransform(temp.m_strMDMRegisterStopTime, true);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData = temp.m_bMDMPrecontractTimeData;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode = temp.m_iMDMRegisterMode;
								
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling = temp.m_bMDMCHOneIsUsrScaling;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA = double.Parse(temp.m_strMDMCHOneOriginalDataA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB = double.Parse(temp.m_strMDMCHOneOriginalDataB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA = double.Parse(temp.m_strMDMCHOneScalingResultA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB = double.Parse(temp.m_strMDMCHOneScalingResultB);

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit = AssistantUnitStringToInt(temp.m_strMDMCHOneAssistantUnit);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns = temp.m_strMDMCHOneLetterColumns;
								if(temp.m_bMDMCHOneRadixPointPlace == true)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace = temp.m_iMDMCHOneRadixPointPlace;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace = -1;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling = temp.m_bMDMCHTwoIsUsrScaling;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA = double.Parse(temp.m_strMDMCHTwoOriginalDataA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB = double.Parse(temp.m_strMDMCHTwoOriginalDataB);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA = double.Parse(temp.m_strMDMCHTwoScalingResultA);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB = double.Parse(temp.m_strMDMCHTwoScalingResultB);

								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit = AssistantUnitStringToInt(temp.m_strMDMCHTwoAssistantUnit);
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns = temp.m_strMDMCHTwoLetterColumns;
								if(temp.m_bMDMCHTwoRadixPointPlace == true)
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace = temp.m_iMDMCHTwoRadixPointPlace;
								}
								else
								{
									xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace = -1;
								}
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm = temp.m_bMDMCHOneIsUserAlarm;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm = temp.m_bMDMCHTwoIsUserAlarm;
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod = temp.m_bIsUserTransformColOne;
								// As in the meter loop, each channel's transform flag goes to its
								// own field.
								xmldatasheet.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod = temp.m_bIsUserTransformColTwo;
								// SD entries go to their own list, apart from the collector
								// entries, but they use the same entry type.
								xmldatasheet.m_SDSaveMDMSet.Add(xmldatasheet.m_DataCollectorSetSaveMDMSetStruct);
							}
						}
						#endregion
                    }
					else
					{
						// This early return still runs the finally block, which closes the stream
						// opened by OpenOrCreate. Nothing is serialized on this path.
						return false;
					}
					#endregion

					// Writes straight to the emptied stream. A failure part way leaves a partial
					// XML file behind.
					s.SetLength(0);
					// Serialize writes the whole object graph to the stream in one call. The
					// stream is closed only after it returns.
					xmlsrial.Serialize(s, xmldatasheet);

					// Closing here flushes the data. The second Close in the finally block then
					// has no further effect.
					s.Close();
				}
				catch(Exception e)
				{
					// The error dialog gets e.ToString(), which holds the exception type, its
					// message and the stack trace, not just the message.
					Daltedor.IMinitypeDataMeterSetSaveSetingError IMDMSSError = new 
						Daltedor.IMinitypeDataMeterSetSaveSetingError();
					IMDMSSError.m_strErrorNews = e.ToString();
					// ShowErrorNews is called before ShowDialog, so the text is in place before
					// the modal dialog blocks this thread.
					IMDMSSError.ShowErrorNews();
					IMDMSSError.ShowDialog();
					return false;
				}
				finally
				{
					// The finally block runs on every exit from the try block: normal completion,
					// the early return false, and the catch's return.
					s.Close();
				}
				// This line is reached only when the selection matched and serialization finished
				// without an exception.
				return true;
			}
		}
		
	}
}
