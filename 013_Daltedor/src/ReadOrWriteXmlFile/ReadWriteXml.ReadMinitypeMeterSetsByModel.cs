/*
 * Scans a fixed settings folder for files named SET_*, reads each one as a
 * MinitypeDataMenterSetXml through XmlSerializer, and turns every file whose model number matches
 * the argument into a DataCollectorSetShowConsultMDMDataStruct. Each result is appended to the
 * shared static list m_CollectorSetShowConsultMDMStructArray, which
 * GetDataCollectorSetShowConsultMDMDataStruct later copies out as a typed array. Boolean settings
 * become int codes, numbers become strings, and a missing decimal place count falls back to a
 * per-model default. A file that cannot be opened stops the whole scan with false. A file that
 * cannot be parsed shows an error dialog and the scan moves on to the next file.
 */
using System;
using System.IO;
using System.Xml.Serialization;

using DataCollectorDataStructFile;
using Daltedor;

namespace ReadOrWriteXmlFile
{
    partial class ReadWriteXml
    {
		public static bool ReadMinitypeDataMenterSetXmlFileMDM(int iModelNumber)
		{
			// The shared list is emptied first, so afterwards it holds only matches from this
			// scan. If no file matches, the list stays empty and the method returns false.
			DataCollectorDataStructFile.DataCollectorDataStruct.m_CollectorSetShowConsultMDMStructArray.Clear();
			string sPathSettingsFolder = System.Windows.Forms.Application.LocalUserAppDataPath;
			// LocalUserAppDataPath ends in a version folder. Cutting at the last separator moves
			// up to the product folder, so the settings location does not change when the version
			// does.
			string sTempInformation = sPathSettingsFolder.Substring(0, sPathSettingsFolder.LastIndexOf(Path.DirectorySeparatorChar));
			// Fixed subfolders are joined with literal backslashes rather than Path.Combine, so
			// the path is built for Windows separators.
			sTempInformation = sTempInformation + "\\" + ("LR5000Setings") + "\\" + ("Module") + "\\" + "LR5000";
			bool bGetFileSuccessful = false;

			// Only files whose names start with SET_ are read. If the folder does not exist,
			// GetFiles throws, and nothing in this method catches it.
			string[] filenames = Directory.GetFiles(sTempInformation, "SET_*");
			foreach (var filename in filenames)
			{

				// Skips a file that disappeared between the listing and this point, so the
				// exclusive open below is not tried on a missing path.
				if (!File.Exists(filename))
				{
					continue;
				}

				if (File.Exists(filename))
				{
					try
					{
						// Opening with FileShare.None and closing at once only checks that the
						// file can be taken exclusively. If another handle holds it, the catch
						// below reports the error and ends the scan.
						FileStream ReadAttribute = new FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.None);
						ReadAttribute.Close();
					}
					catch (Exception ex)
					{
						IMinitypeDataMeterSetReadXmlOrBinFileError sd = new IMinitypeDataMeterSetReadXmlOrBinFileError();
						// The first label shows the last segment of the folder path, leading
						// backslash included (for example "\LR5000"), not the name of the failing
						// file.
						sd.m_ShowErrorNewsOneLabel.Text = sTempInformation.Substring(sTempInformation.LastIndexOf('\\'));
						sd.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
						sd.ShowDialog();
						// Returns at once, which drops any matches already added to the shared
						// list from the result, although they stay in the list.
						return false;
					}
				}

				try
				{
					XmlSerializer xs1 = new XmlSerializer(typeof(MinitypeDataMenterSetXml));
					FileStream fs1 = new FileStream(filename, FileMode.Open);
					// A malformed file throws here and lands in the catch at the end of the loop,
					// so later files are still read.
					MinitypeDataMenterSetXml der = (MinitypeDataMenterSetXml)xs1.Deserialize(fs1);
					fs1.Close();

					// Files for other models are parsed but ignored, so a folder holding settings
					// for several models is allowed.
					if (iModelNumber == der.iEquipmentModelName)
					{
						DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowConsultMDMDataStruct m_DataCollectorConsultTempClassInstance = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowConsultMDMDataStruct();
						// The model name string is set first because the decimal place defaults
						// further down compare against it.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName = EquipmentModelNameIntToStrong(der.iEquipmentModelName);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetSerialNumber = der.EquipmentSerialNumber;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetMachineGenusComment = der.EquipmentMachineGenusComment;
						// The mapping is inverted: a saved true becomes code 0 and false becomes
						// 1, matching m_iSaveElectricPowerOne = 0 and m_iSaveElectricPowerTwo = 1.
						if (der.bSaveElectricPowerSet)
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetSaveElectricPowerSet = 0;
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetSaveElectricPowerSet = 1;
						}
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneRemark = der.CHOneRemark;      
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoRemark = der.CHTwoRemark;       
						// Same inversion for the channel user flag: true gives 0
						// (m_iCHOneCHUserOne), false gives 1.
						if (der.bCHOneCHUser)
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneCHUser = 0;
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneCHUser = 1;
						}

						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneMeterageArea = der.iCHOneMeterageArea;

						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneWorryUnnecessarily = der.iCHOneWorryUnnecessarily;
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneWarmUpTime = der.iCHOneWarmUpTime;              
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneScalingA = der.dCHOneScalingA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneScalingB = der.dCHOneScalingB.ToString();
						// The unit text depends on the model and the channel's range index; the
						// true argument selects channel one and false is passed for channel two.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneScalingUnit = GetMinitypeMeterMetadataUnit(der.iEquipmentModelName, true, der.iCHOneMeterageArea);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneUpperLimitValue = der.CHOneUpperLimitValue.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHOneLowerLimitValue = der.CHOneLowerLimitValue.ToString();

						// Unlike the flags above, alarm input is not inverted: true gives 1,
						// matching m_iCHOneAlarmInputOn.
						if (der.bCHOneAlarmInput)
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneAlarmInput = 1;
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHOneAlarmInput = 0;
						}
						if (der.bCHTwoCHUser)
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoCHUser = 0;
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoCHUser = 1;
						}
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoMeterageArea = der.iCHTwoMeterageArea;
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoWorryUnnecessarily = der.iCHTwoWorryUnnecessarily;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoScalingA = der.dCHTwoScalingA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoScalingB = der.dCHTwoScalingB.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(der.iEquipmentModelName, false, der.iCHTwoMeterageArea);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoUpperLimitValue = der.CHTwoUpperLimitValue.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetCHTwoLowerLimitValue = der.CHTwoLowerLimitValue.ToString();
						if (der.bCHTwoAlarmInput)
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoAlarmInput = 1;
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetCHTwoAlarmInput = 0;
						}
						// The interval is stored as display text, while the start and stop methods
						// stay as raw int codes.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetRegisterInterval = RegisterIntervalIntToString(der.iRegisterInterval);
						m_DataCollectorConsultTempClassInstance.m_iSaveHour = der.iSaveHour;
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetRegisterStartMethod = der.iRegisterStartMethod;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetRegisterStartTime = DateTimeTransform(der.RegisterStartTime, false);
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetRegisterStopMethod = der.iRegisterStopMethod;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetRegisterStopTime = DateTimeTransform(der.RegisterStopTime, false);
						m_DataCollectorConsultTempClassInstance.m_bConsultMDMSetSavePrecontractTimeData = der.bPrecontractTimeData;
						m_DataCollectorConsultTempClassInstance.m_iConsultMDMSetRegisterMode = der.iRegisterMode;

						m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHOneIsUsrScaling = der.bCHOneIsUsrScaling;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneOriginalDataA = der.dCHOneOriginalDataA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneOriginalDataB = der.dCHOneOriginalDataB.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneScalingResultA = der.dCHOneScalingResultA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneScalingResultB = der.dCHOneScalingResultB.ToString();
						// Both the coefficient unit and the auxiliary unit come from the same
						// stored iCHOneAssistantUnit value.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneCoefficientAUnit = GetCoefficientAUnit(der.iCHOneAssistantUnit);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneAssistantUnit = AssistantUnitIntToString(der.iCHOneAssistantUnit);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneLetterColumns = der.CHOneLetterColumns;

						// A negative stored value means no custom decimal place count was saved,
						// so the flag is cleared and a default is picked by model name. For
						// example, a file for LR5042 with -1 gives 3 places, LR5061 gives 0, and
						// an unlisted model gives 1.
						if (der.iCHOneRadixPointPlace < 0)
						{
							m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHOneRadixPointPlace = false;
							if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5031" ||
								m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5041" ||
								m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5043")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHOneRadixPointPlace = 2;
							}
							else if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5042")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHOneRadixPointPlace = 3;
							}
							else if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5061")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHOneRadixPointPlace = 0;
							}
							else
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHOneRadixPointPlace = 1;
							}
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHOneRadixPointPlace = true;
							// Any value of zero or more is taken as a custom setting and copied as
							// is, with no upper bound checked here.
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHOneRadixPointPlace = der.iCHOneRadixPointPlace;
						}
						// These two fields are given fixed values and are not read from the file.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneOriginalData = "100";
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHOneScalingResult = "";

						m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHTwoIsUsrScaling = der.bCHTwoIsUsrScaling;
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoOriginalDataA = der.dCHTwoOriginalDataA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoOriginalDataB = der.dCHTwoOriginalDataB.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoScalingResultA = der.dCHTwoScalingResultA.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoScalingResultB = der.dCHTwoScalingResultB.ToString();
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoCoefficientAUnit = GetCoefficientAUnit(der.iCHTwoAssistantUnit);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoAssistantUnit = AssistantUnitIntToString(der.iCHTwoAssistantUnit);
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoLetterColumns = der.CHTwoLetterColumns;

						// Same default rule as channel one, applied on its own to channel two's
						// stored value.
						if (der.iCHTwoRadixPointPlace < 0)
						{
							m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHTwoRadixPointPlace = false;
							if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5031" ||
								m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5041" ||
								m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5043")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHTwoRadixPointPlace = 2;
							}
							else if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5042")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHTwoRadixPointPlace = 3;
							}
							else if (m_DataCollectorConsultTempClassInstance.m_strConsultMDMSetModelName == "LR5061")
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHTwoRadixPointPlace = 0;
							}
							else
							{
								m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHTwoRadixPointPlace = 1;
							}
						}
						else
						{
							m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHTwoRadixPointPlace = true;
							m_DataCollectorConsultTempClassInstance.m_iConsultMDMCHTwoRadixPointPlace = der.iCHTwoRadixPointPlace;
						}
						// Fixed values, as for channel one.
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoOriginalData = "100";
						m_DataCollectorConsultTempClassInstance.m_strConsultMDMCHTwoScalingResult = "";
						m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHOneIsUserAlarm = der.bCHOneIsUserAlarm;
						m_DataCollectorConsultTempClassInstance.m_bConsultMDMCHTwoIsUserAlarm = der.bCHTwoIsUserAlarm;
						// The file's SpecifyMethod flags fill the transform-column fields.
						m_DataCollectorConsultTempClassInstance.m_bIsUserTransformColOne = der.bCHOneSpecifyMethod;
						m_DataCollectorConsultTempClassInstance.m_bIsUserTransformColTwo = der.bCHTwoSpecifyMethod;

						// The struct is a value type, so Add stores a boxed copy. Changes made to
						// the local variable after this point would not reach the list.
						DataCollectorDataStructFile.DataCollectorDataStruct.m_CollectorSetShowConsultMDMStructArray.Add(m_DataCollectorConsultTempClassInstance);
						bGetFileSuccessful = true;
					}
				}
				catch (Exception exr)
				{
					IMinitypeDataMeterSetReadXmlOrBinFileError sd = new IMinitypeDataMeterSetReadXmlOrBinFileError();
					sd.m_ShowErrorNewsOneLabel.Text = sTempInformation.Substring(sTempInformation.LastIndexOf('\\'));
					sd.m_ShowErrorNewsTwoLabel.Text = exr.Message.ToString();
					sd.ShowDialog();
					// A parse error clears the success flag even if an earlier file matched. A
					// later match sets it again.
					bGetFileSuccessful = false;
				}
			}
			// The result reflects only the last file that either matched or failed to parse. For
			// example, a match then a parse error returns false, while a parse error then a match
			// returns true, and in both cases the list holds the one matched entry.
			return bGetFileSuccessful;
		}
   }
}
