/*
 * Saves the settings for the currently selected mini data logger as an XML file. It first builds a
 * per-device path under the user's local application data folder. If the file already exists, it
 * checks that the file can be opened exclusively. It then copies values from the static input
 * structure into a MinitypeDataMenterSetXml object, turning index values into flags and parsing
 * numeric text, and writes that object with XmlSerializer. The input and selection structures in
 * DataStructFile.DataStruct must be filled before the call. Every failure returns false, and all
 * of them except a model or serial mismatch show an error dialog first.
 */
using System;
using System.Windows.Forms;
using System.Xml.Serialization;
using System.Security;
using System.Security.Cryptography;
using System.IO;

namespace ReadOrWriteXmlFile
{
    partial class ReadWriteXml
    {
        /// <summary>
        /// 保存迷你型数据记录仪 配置 文件
        /// </summary>
        /// <returns></returns>
        public static bool WriteMinitypeDataMenterSetXmlFile()
        {
            #region 创建保存目录
            // Application.LocalUserAppDataPath ends in a version folder; cutting at the last
            // separator drops it, so settings are shared by every version of the program instead
            // of being tied to one build.
            string strFileDirectory = Application.LocalUserAppDataPath;
            string strUseFileDirectory = strFileDirectory.Substring(0, strFileDirectory.LastIndexOf(Path.DirectorySeparatorChar));
            // Both branches below add the same file name, giving <app data folder without
            // version>\LR5000Setings\Module\LR5000\SET_<serial>.xml. The serial comes from the
            // selection structure, not the typed input. The equality check further down makes the
            // two the same whenever a file is written, so the file name and the stored
            // EquipmentSerialNumber always agree.
            strUseFileDirectory += "\\LR5000Setings\\Module\\LR5000";
            if (!System.IO.Directory.Exists(strUseFileDirectory))
            {
                // A directory created just now cannot contain a settings file yet, so this branch
                // builds the path without the access check.
                System.IO.Directory.CreateDirectory(strUseFileDirectory);
                strUseFileDirectory += "\\SET_";
                strUseFileDirectory += DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber;
                strUseFileDirectory += ".xml";

            }
            else
            {
                strUseFileDirectory += "\\SET_";
                strUseFileDirectory += DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber;
                strUseFileDirectory += ".xml";
                // Only an existing file is probed. Opening it with FileShare.None fails while
                // another process has it open, so a file that cannot be replaced is reported
                // before any settings are read. This check also runs before the model and serial
                // comparison.
                if (System.IO.File.Exists(strUseFileDirectory))
                {
                    try
                    {
                        FileStream OpenFile = new FileStream(strUseFileDirectory, FileMode.Open,
        FileAccess.Read, FileShare.None);
                        // The probe stream is closed at once. It only tests access, so no handle
                        // is held when the file is reopened with FileMode.Create later.
                        OpenFile.Close();
                    }
                    catch (Exception ex)
                    {
                        Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError showMeg = new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
                        // The label shows the text from the last backslash onward, so it keeps the
                        // leading backslash, for example \SET_<serial>.xml. The second label gets
                        // only the exception message.
                        showMeg.m_ShowErrorNewsOneLabel.Text = strUseFileDirectory.Substring(strUseFileDirectory.LastIndexOf('\\'));
                        showMeg.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
                        showMeg.ShowDialog();
                        return false;
                    }
                }
            }
            #endregion
            #region 保存配置 信息
            MinitypeDataMenterSetXml SaveInfomationMinitypeDataMenterSet = new MinitypeDataMenterSetXml();
            // The serializer is built outside the try block, so an exception while constructing it
            // is not caught by the handler below and goes to the caller.
            XmlSerializer xWriter = new XmlSerializer(typeof(MinitypeDataMenterSetXml));
            // The file is opened with FileMode.Create only after the settings object is built, so
            // a failure while building it leaves the old settings untouched.
            System.IO.FileStream opwnFileStream = null;
            try
            {
                #region 如果型号正确
                // Values are copied only when the entered model name and serial number match the
                // selected device exactly (ordinal-free CompareTo, case and culture rules apply).
                // On a mismatch nothing is written and false is returned.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 &&
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                {
                    // EditionNews is written as the fixed text "100" on every save, whatever the
                    // device or input.
                    SaveInfomationMinitypeDataMenterSet.EditionNews = "100";
                    string strDateFormat = "yyyy-M-d HH:mm:ss";
                    DateTime dt = DateTime.Now;
                    // InvariantCulture keeps the separators fixed whatever the user's locale. The
                    // pattern gives month and day no leading zero but pads hour, minute and second
                    // to two digits, so month 3, day 5 at 9:05:07 prints as ...-3-5 09:05:07.
                    SaveInfomationMinitypeDataMenterSet.FileDate = dt.ToString(strDateFormat, System.Globalization.CultureInfo.InvariantCulture); //文件创建时间
                    SaveInfomationMinitypeDataMenterSet.iEquipmentModelName = EquipmentModelNameStrongToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName);
                    SaveInfomationMinitypeDataMenterSet.EquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                    SaveInfomationMinitypeDataMenterSet.EquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;

                    #region 保存设置 
                    // An input value of 0 maps to true, and any other value, negatives included,
                    // maps to false. The channel-use flags of both channels below follow this same
                    // polarity.
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet == 0)
                    {
                        SaveInfomationMinitypeDataMenterSet.bSaveElectricPowerSet = true;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.bSaveElectricPowerSet = false;
                    }
                    #endregion


                    #region 通道设置为CH1
                    SaveInfomationMinitypeDataMenterSet.CHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                    SaveInfomationMinitypeDataMenterSet.CHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser == 0)
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHOneCHUser = true;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHOneCHUser = false;
                    }
                    SaveInfomationMinitypeDataMenterSet.iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                    SaveInfomationMinitypeDataMenterSet.iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                    SaveInfomationMinitypeDataMenterSet.iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                    // double.Parse reads the text with the current thread culture's number format.
                    // Empty, null or non-numeric text throws, and the catch below turns that into
                    // an error dialog and false before the file is opened. This applies to every
                    // parsed field of both channels.
                    SaveInfomationMinitypeDataMenterSet.dCHOneScalingA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA);
                    SaveInfomationMinitypeDataMenterSet.dCHOneScalingB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB);
                    SaveInfomationMinitypeDataMenterSet.bCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                    SaveInfomationMinitypeDataMenterSet.CHOneUpperLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue);
                    SaveInfomationMinitypeDataMenterSet.CHOneLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue);
                    // Alarm input uses the opposite polarity to the channel-use flag: 0 maps to
                    // false and any other value to true. Swapping the branches while editing would
                    // invert the saved alarm setting.
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput == 0)
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHOneAlarmInput = false;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHOneAlarmInput = true;
                    }
                    #endregion


                    #region 通道设置为CH2
                    // Channel two uses the same 0-means-true mapping as channel one's use flag.
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser == 0)
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHTwoCHUser = true;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHTwoCHUser = false;
                    }
                    SaveInfomationMinitypeDataMenterSet.iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                    SaveInfomationMinitypeDataMenterSet.iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                    // Channel two's scaling and limit texts are parsed exactly as channel one's,
                    // so any of them can also stop the save through the catch below.
                    SaveInfomationMinitypeDataMenterSet.dCHTwoScalingA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA);
                    SaveInfomationMinitypeDataMenterSet.dCHTwoScalingB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB);
                    SaveInfomationMinitypeDataMenterSet.bCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                    SaveInfomationMinitypeDataMenterSet.CHTwoUpperLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue);
                    SaveInfomationMinitypeDataMenterSet.CHTwoLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue);
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput == 0)
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHTwoAlarmInput = false;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.bCHTwoAlarmInput = true;
                    }
                    #endregion
                    // The interval text is passed through RegisterIntervalStringToInt, and its
                    // result is stored unchanged. Anything that call throws is handled by the
                    // catch below like a parse error.
                    SaveInfomationMinitypeDataMenterSet.iRegisterInterval = RegisterIntervalStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval);
                    SaveInfomationMinitypeDataMenterSet.iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                    SaveInfomationMinitypeDataMenterSet.iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                    #region 开始时间的时间转换成整形
                    // Start and stop times both go through DateTimeTransform with true as the
                    // second argument, and its result is stored as returned.
                    SaveInfomationMinitypeDataMenterSet.RegisterStartTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime, true);
                    #endregion
                    SaveInfomationMinitypeDataMenterSet.iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                    #region 停止时间的时间转换成整形
                    SaveInfomationMinitypeDataMenterSet.RegisterStopTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime, true);
                    #endregion
                    SaveInfomationMinitypeDataMenterSet.bPrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                    SaveInfomationMinitypeDataMenterSet.iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;

                    #region 通道刻度变更
                    SaveInfomationMinitypeDataMenterSet.bCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                    SaveInfomationMinitypeDataMenterSet.dCHOneOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA);
                    SaveInfomationMinitypeDataMenterSet.dCHOneOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB);
                    SaveInfomationMinitypeDataMenterSet.dCHOneScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA);
                    SaveInfomationMinitypeDataMenterSet.dCHOneScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB);
                    SaveInfomationMinitypeDataMenterSet.iCHOneAssistantUnit = AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit);
                    SaveInfomationMinitypeDataMenterSet.CHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                    // The decimal-place flag itself is not saved. When it is off, -1 is stored in
                    // place of a position, so a reader has to treat -1 as the off state. When it
                    // is on, the entered position is copied unchanged.
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace)
                    {
                        SaveInfomationMinitypeDataMenterSet.iCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.iCHOneRadixPointPlace = -1;
                    }

                    SaveInfomationMinitypeDataMenterSet.bCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                    SaveInfomationMinitypeDataMenterSet.dCHTwoOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA);
                    SaveInfomationMinitypeDataMenterSet.dCHTwoOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB);
                    SaveInfomationMinitypeDataMenterSet.dCHTwoScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA);
                    SaveInfomationMinitypeDataMenterSet.dCHTwoScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB);
                    SaveInfomationMinitypeDataMenterSet.iCHTwoAssistantUnit = AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit);
                    SaveInfomationMinitypeDataMenterSet.CHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                    // Channel two follows the same rule: -1 is stored when its decimal-place flag
                    // is off.
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace)
                    {
                        SaveInfomationMinitypeDataMenterSet.iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                    }
                    else
                    {
                        SaveInfomationMinitypeDataMenterSet.iCHTwoRadixPointPlace = -1;
                    }

                    // The per-channel choice between the two transform methods is copied across as
                    // a boolean with no conversion.
                    SaveInfomationMinitypeDataMenterSet.bCHOneSpecifyMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
                    SaveInfomationMinitypeDataMenterSet.bCHTwoSpecifyMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                    #endregion

                }
                else
                {
                    // A model or serial mismatch returns false with no dialog, and the file on
                    // disk is left unchanged. The finally block still runs, with the stream still
                    // null.
                    return false;
                }
                #endregion

                // FileMode.Create truncates an existing SET_ file or creates a new one. The stream
                // is closed here on success and again in finally, where a second Close has no
                // effect.
                opwnFileStream = new System.IO.FileStream(strUseFileDirectory, System.IO.FileMode.Create);
                xWriter.Serialize(opwnFileStream, SaveInfomationMinitypeDataMenterSet);
                opwnFileStream.Close();
            }
            catch (Exception ex)
            {
                Daltedor.IMinitypeDataMeterSetSaveSetingError ShowErrorMeg = new Daltedor.IMinitypeDataMeterSetSaveSetingError();
                // ex.ToString() is used, so the text includes the exception type and stack trace,
                // not just the message shown in the lock-check dialog. The text is set before
                // ShowErrorNews and ShowDialog are called, in that order.
                ShowErrorMeg.m_strErrorNews = ex.ToString();
                ShowErrorMeg.ShowErrorNews();
                ShowErrorMeg.ShowDialog();
                return false;
            }
            finally
            {
                // This close only matters when serialization throws after the stream was opened.
                // On the earlier return paths the stream is still null.
                if (opwnFileStream != null) opwnFileStream.Close();
            }
            #endregion
            // True is reached only after the object was serialized and its stream closed without
            // an exception.
            return true;
        }
    }
}
