/*
 * Saves one mini-type meter's settings to an XML file named SET_ plus its serial number, in a
 * per-user folder shared by all program versions, and also checks whether such a file exists. The
 * writer takes every value from static fields of
 * DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct, so those must be filled before
 * it is called. It copies them into a MinitypeDataMenterSetXml, parsing numeric strings and
 * turning int flags into bools, then serializes that object. A locked existing file, a parse error
 * or a write error each show an error dialog and make the method return false. A separate helper
 * turns a model code and channel into unit text.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using System.Globalization;
using Daltedor;
 
namespace ReadOrWriteXmlFile
{
	/// <summary>
	/// LR5000客户端本地文件的读写操作
	/// </summary>
	partial class ReadWriteXml
	{
        /// <summary>
        /// 取得迷你型仪表的测量单位
        /// </summary>
        /// <returns></returns>
        private static string GetMinitypeMeterMetadataUnit(int iModelName, bool bIsChOne, int iMeterageArea)
        {
            // Starts empty, so any model code the switch does not list returns "".
            string strUnit = "";
            switch (iModelName)
            {
                // Model 100 is the only case that depends on the channel. CH1 gets ℃ and the other
                // channel gets %.
                case 100:
                    if (bIsChOne)
                    {
                        strUnit = "℃";
                    }
                    else
                    {
                        strUnit = "%";
                    }
                    break;
                // Codes 101 and 102 fall through to the same ℃ result, whatever the channel or
                // range.
                case 101:
                case 102:
                    strUnit = "℃";
                    break;
                case 103:
                    strUnit = "mA";
                    break;
                case 104:
                    strUnit = "mV";
                    break;
                case 105:
                case 106:
                    strUnit = "V";
                    break;
                // Only model 107 looks at iMeterageArea. Range 0 gives mA and any other value, for
                // example 1, gives A.
                case 107:
                    if (iMeterageArea == 0)
                    {
                        strUnit = "mA";
                    }
                    else
                    {
                        strUnit = "A";
                    }
                    break;
                // Model 108 explicitly sets an empty unit, which is the same result as an unlisted
                // code.
                case 108:
                    strUnit = "";
                    break;
            }
            return strUnit;
        }

        /// <summary>
        /// 写迷你型仪表设置信息的xml文件
        /// </summary>
        /// <returns></returns>
        public static bool WriteReadNullXmlMinitypeDataMenterSetXmlFile()
        {
            //检查本地存放设置的文件夹
            string m_strSetUrl = System.Windows.Forms.Application.LocalUserAppDataPath;
            // LocalUserAppDataPath ends in a version folder. Cutting at the last separator drops
            // that folder, so every version of the program shares one settings folder.
            string m_strLocalUserAppDataPath = m_strSetUrl.Substring(0, m_strSetUrl.LastIndexOf(Path.DirectorySeparatorChar));
            // The subfolder is added by plain concatenation with backslashes.
            // FindSetXmlFileIsExist builds the identical path, so the two must change together.
            m_strLocalUserAppDataPath += "\\LR5000Setings";
            m_strLocalUserAppDataPath += "\\Module\\LR5000";
            // A missing folder is created. A folder made just now cannot already hold the file, so
            // the lock probe is skipped on this branch.
            if (Directory.Exists(m_strLocalUserAppDataPath) == false)
            {
                Directory.CreateDirectory(m_strLocalUserAppDataPath);
                // The file name depends only on the stored serial number, so two devices with the
                // same serial number share one file.
                m_strLocalUserAppDataPath += "\\SET_" + DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber + ".xml";
            }
            else
            {
                // Same file name as the other branch. Only here can an existing file be found and
                // probed.
                m_strLocalUserAppDataPath += "\\SET_" + DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber + ".xml";
                // Only an existing file is probed. If no file exists, control goes straight to
                // creating it below.
                if (File.Exists(m_strLocalUserAppDataPath) == true)
                {
                    // The probe opens the file for reading with no sharing. Any failure to open
                    // it, whether a lock, missing rights or something else, lands in the catch.
                    try
                    {
                        // Opening with FileShare.None fails if any other handle is open on the
                        // file. This catches a locked file before FileMode.OpenOrCreate below
                        // tries to overwrite it.
                        FileStream myFile = new FileStream(m_strLocalUserAppDataPath, FileMode.Open, FileAccess.Read, FileShare.None);
                        // The probe handle is released at once so that it does not block the write
                        // that follows.
                        myFile.Close();
                    }
                    catch(Exception myError)
                    {
                        IMinitypeDataMeterSetReadXmlOrBinFileError myIMinitypeDataMeterSetReadXmlOrBinFileError = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                        // The label shows the path from its last backslash onward, so a path
                        // ending in \SET_123.xml shows "\SET_123.xml", keeping the backslash.
                        myIMinitypeDataMeterSetReadXmlOrBinFileError.m_ShowErrorNewsOneLabel.Text = m_strLocalUserAppDataPath.Substring(m_strLocalUserAppDataPath.LastIndexOf('\\'));
                        myIMinitypeDataMeterSetReadXmlOrBinFileError.m_ShowErrorNewsTwoLabel.Text = myError.Message.ToString();
                        myIMinitypeDataMeterSetReadXmlOrBinFileError.ShowDialog();
                        // Returns before any stream is opened for writing, so the existing file is
                        // left as it was.
                        return false;
                    }
                }
            }

            //设置信息的Set
            MinitypeDataMenterSetXml myMinitypeDataMenterSetXml = new MinitypeDataMenterSetXml();
            // Built for MinitypeDataMenterSetXml, so every public field of that class becomes an
            // element. Fields not assigned below, such as iCHOneUnit and iCHTwoUnit, keep their
            // defaults.
            XmlSerializer xmlSerializer = new XmlSerializer(typeof(MinitypeDataMenterSetXml));
            // FileMode.OpenOrCreate makes a new file or opens an existing one without truncating
            // it. Old content is cut off only after the new settings have been written.
            FileStream fileStream = new FileStream(m_strLocalUserAppDataPath, FileMode.OpenOrCreate);
            // The write stream is opened before this try, so an exception while opening it is not
            // handled by the catch below and passes to the caller.
            try
            {
                //版本号、保存日期与时间
                myMinitypeDataMenterSetXml.EditionNews = "100";
                // Month and day are not zero-padded, and hours use the 24-hour clock. The
                // invariant culture keeps this text fixed whatever the user's regional settings
                // are.
                string formatstr = "yyyy-M-d HH:mm:ss";
                var dt = DateTime.Now;
                myMinitypeDataMenterSetXml.FileDate = dt.ToString(formatstr, CultureInfo.InvariantCulture);

                //设置信息的Set
                //读仪器型名。
                myMinitypeDataMenterSetXml.iEquipmentModelName = EquipmentModelNameStrongToInt(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName);
                //通信号码。
                myMinitypeDataMenterSetXml.EquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber;
                //附加信息。
                myMinitypeDataMenterSetXml.EquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetMachineGenusComment;
                //是否同步数据。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetSaveElectricPowerSet == 0)
                {
                    // A stored 0 maps to true and any other value to false, which is the opposite
                    // of a plain nonzero test.
                    myMinitypeDataMenterSetXml.bSaveElectricPowerSet = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bSaveElectricPowerSet = false;
                }
                //CH1附加信息。
                myMinitypeDataMenterSetXml.CHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneRemark;
                //CH2附加信息。
                myMinitypeDataMenterSetXml.CHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoRemark;
                //CH1是否使用CH1输入范围作为量程范围。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneCHUser == 0)
                {
                    // Uses the same 0-to-true mapping as the sync flag above.
                    myMinitypeDataMenterSetXml.bCHOneCHUser = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHOneCHUser = false;
                }
                //CH1量程范围。bCHOneCHUser为false时。
                myMinitypeDataMenterSetXml.iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneMeterageArea;
                //CH1下限量程切换点。FCHUser:false && bCHOneMeterageArea：FS200mV FS2V FS20V。
                myMinitypeDataMenterSetXml.iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWorryUnnecessarily;
                //CH1预热。
                myMinitypeDataMenterSetXml.iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWarmUpTime;
                //CH1标度变换是否用户设置。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUsrScaling)
                {
                    // Copies the bool through unchanged. The if/else gives the same result as a
                    // direct assignment.
                    myMinitypeDataMenterSetXml.bCHOneIsUsrScaling = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHOneIsUsrScaling = false;
                }
                //CH1标度变换A。
                myMinitypeDataMenterSetXml.dCHOneScalingA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingA);
                //CH1标度变换B。
                myMinitypeDataMenterSetXml.dCHOneScalingB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingB);
                //CH1补助单位。
                myMinitypeDataMenterSetXml.iCHOneAssistantUnit = AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneAssistantUnit);
                //CH1字符列。
                myMinitypeDataMenterSetXml.CHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLetterColumns;

                // This flag chooses between fixed and floating decimals. When it is set, the
                // stored place count, for example 2, is written. When it is clear, -1 is written
                // and the stored count is ignored.
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace)
                {
                    //CH1小数点位数。0或正数：固定小数点位数。
                    myMinitypeDataMenterSetXml.iCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace;
                }
                else
                {
                    //CH1小数点位数。-1：浮动小数点。
                    myMinitypeDataMenterSetXml.iCHOneRadixPointPlace = -1;
                }
                //CH1标度变换用户设置原始数据A、B。
                myMinitypeDataMenterSetXml.dCHOneOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataA); 
                // double.Parse follows the current culture and throws on null, empty or
                // non-numeric text. Any throw jumps to the catch, so no later field is set and the
                // method returns false.
                myMinitypeDataMenterSetXml.dCHOneOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataB); 
                //CH1标度变换用户设置标度变换结果A、B。
                myMinitypeDataMenterSetXml.dCHOneScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultA); 
                // Parsed the same way as the other values, so a bad result string also stops the
                // whole save.
                myMinitypeDataMenterSetXml.dCHOneScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultB); 
                //CH1设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColOne)
                {
                    // Read from m_bIsUserTransformColOne, which is not named like the other CH1
                    // source fields.
                    myMinitypeDataMenterSetXml.bCHOneSpecifyMethod = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHOneSpecifyMethod = false;
                }
                //CH1是否用户设置报警。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUserAlarm)
                {
                    myMinitypeDataMenterSetXml.bCHOneIsUserAlarm = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHOneIsUserAlarm = false;
                }
                //CH1报警上限值。
                myMinitypeDataMenterSetXml.CHOneUpperLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneUpperLimitValue);
                //CH1报警下限值。
                myMinitypeDataMenterSetXml.CHOneLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLowerLimitValue);
                //CH1被输入报警是否有效。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneAlarmInput == 0)
                {
                    // The alarm input uses the opposite mapping to the flags above: 0 gives false
                    // and any nonzero value gives true.
                    myMinitypeDataMenterSetXml.bCHOneAlarmInput = false;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHOneAlarmInput = true;
                }
                //CH2是否使用CH2输入范围作为量程范围。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoCHUser == 0)
                {
                    // CH2 uses the same 0-to-true mapping as CH1.
                    myMinitypeDataMenterSetXml.bCHTwoCHUser = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHTwoCHUser = false;
                }
                //CH2量程范围。bCHTwoCHUser为true时。
                myMinitypeDataMenterSetXml.iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoMeterageArea;
                //CH2下限量程切换点。FCHUser:false && bCHTwoMeterageArea：FS200mV FS2V FS20V。
                myMinitypeDataMenterSetXml.iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoWorryUnnecessarily;
                //CH2标度变换是否用户设置。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUsrScaling)
                {
                    myMinitypeDataMenterSetXml.bCHTwoIsUsrScaling = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHTwoIsUsrScaling = false;
                }
                //CH2标度变换A。
                myMinitypeDataMenterSetXml.dCHTwoScalingA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingA);
                //CH2标度变换B。
                myMinitypeDataMenterSetXml.dCHTwoScalingB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingB);
                //CH2补助单位。
                myMinitypeDataMenterSetXml.iCHTwoAssistantUnit = AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoAssistantUnit);
                //CH2字符列。
                myMinitypeDataMenterSetXml.CHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLetterColumns;
                // Same decimal rule as CH1: when the flag is clear, -1 is written for floating
                // decimals.
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace)
                {
                    //CH2小数点位数。0或正数：固定小数点位数。
                    myMinitypeDataMenterSetXml.iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace;
                }
                else
                {
                    //CH2小数点位数。-1：浮动小数点。
                    myMinitypeDataMenterSetXml.iCHTwoRadixPointPlace = -1;
                }
                //CH2标度变换用户设置原始数据A、B。
                myMinitypeDataMenterSetXml.dCHTwoOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataA); 
                // Parsed like the CH1 values, so a bad string here aborts the save just the same.
                myMinitypeDataMenterSetXml.dCHTwoOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataB); 
                //CH2标度变换用户设置标度变换结果A、B。
                myMinitypeDataMenterSetXml.dCHTwoScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultA); 
                myMinitypeDataMenterSetXml.dCHTwoScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultB); 
                //CH2设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColTwo)
                {
                    // Taken from m_bIsUserTransformColTwo, the CH2 counterpart of the CH1 method
                    // flag.
                    myMinitypeDataMenterSetXml.bCHTwoSpecifyMethod = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHTwoSpecifyMethod = false;
                }
                //CH2是否用户设置报警。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUserAlarm)
                {
                    myMinitypeDataMenterSetXml.bCHTwoIsUserAlarm = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHTwoIsUserAlarm = false;
                }
                //CH2报警上限值。
                myMinitypeDataMenterSetXml.CHTwoUpperLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoUpperLimitValue);
                //CH2报警下限值。
                myMinitypeDataMenterSetXml.CHTwoLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLowerLimitValue);
                //CH2被输入报警是否有效。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoAlarmInput == 0)
                {
                    // Same 0-to-false mapping as the CH1 alarm input.
                    myMinitypeDataMenterSetXml.bCHTwoAlarmInput = false;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bCHTwoAlarmInput = true;
                }
                //记录时间。
                myMinitypeDataMenterSetXml.iRegisterInterval = RegisterIntervalStringToInt(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterInterval);
                //记录时间保存时间。
                myMinitypeDataMenterSetXml.iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iSaveHour;
                //记录开始方式。
                myMinitypeDataMenterSetXml.iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStartMethod; 
                //记录开始时间。
                myMinitypeDataMenterSetXml.RegisterStartTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStartTime,true);
                //记录结束方式。
                myMinitypeDataMenterSetXml.iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStopMethod; 
                //记录结束时间。
                myMinitypeDataMenterSetXml.RegisterStopTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStopTime,true);
                //保存预约时间数据。
                if (DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetSavePrecontractTimeData)
                {
                    myMinitypeDataMenterSetXml.bPrecontractTimeData = true;
                }
                else
                {
                    myMinitypeDataMenterSetXml.bPrecontractTimeData = false;
                }
                //记录模式。
                myMinitypeDataMenterSetXml.iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterMode;
                

                //Write the information to xml.
                xmlSerializer.Serialize(fileStream, myMinitypeDataMenterSetXml);
                // Truncates the file at the end of the new XML. For example, rewriting an old
                // 900-byte file with 700 bytes would otherwise leave 200 stale bytes after the
                // root element, and the file would no longer parse.
                fileStream.SetLength(fileStream.Position);

                // Closing here flushes the data. The finally block closes the stream again, which
                // FileStream permits.
                fileStream.Close();
            }
            catch(Exception myError)
            {
                // Every failure inside the try, parse errors included, is reported here with the
                // full exception text, stack trace included.
                IMinitypeDataMeterSetSaveSetingError myIMinitypeDataMeterSetSaveSetingError = new IMinitypeDataMeterSetSaveSetingError();
                myIMinitypeDataMeterSetSaveSetingError.m_strErrorNews = myError.ToString(); 
                myIMinitypeDataMeterSetSaveSetingError.ShowErrorNews();
                myIMinitypeDataMeterSetSaveSetingError.ShowDialog(); 
                // false tells the caller the settings were not saved completely. The finally block
                // still releases the stream.
                return false;
            }
            finally
            {
                // Runs on both the success and error paths, so the file handle is released even
                // when parsing or serialization throws.
                fileStream.Close();
            }

            // Reached only after serialization, truncation and close have all finished without an
            // exception.
            return true;

        }

        /// <summary>
        /// Reports whether a settings file exists for the given serial number, using the writer's
        /// folder and SET_ naming. It creates nothing and does not check whether the file is
        /// readable or valid XML.
        /// </summary>
        public static bool FindSetXmlFileIsExist(string strSerialNumber)
        {
            //检查本地存放设置的文件夹
            string m_strSetUrl = System.Windows.Forms.Application.LocalUserAppDataPath;
            // The version folder is removed in the same way as in the writer, so both methods look
            // in the same shared folder.
            string m_strLocalUserAppDataPath = m_strSetUrl.Substring(0, m_strSetUrl.LastIndexOf(Path.DirectorySeparatorChar));
            m_strLocalUserAppDataPath += "\\LR5000Setings";
            m_strLocalUserAppDataPath += "\\Module\\LR5000";
            m_strLocalUserAppDataPath += "\\SET_" + strSerialNumber + ".xml";

            // A missing file, or a missing folder, gives false.
            if (File.Exists(m_strLocalUserAppDataPath) == false)
            {
                return false;
            }
            else
            {
                return true;
            }
        }
    }

    /// <summary>
    /// 迷你型仪表设置信息的xml类
    /// </summary>
    public class MinitypeDataMenterSetXml
    {
        //
        //设置信息文件的说明。
        //
        //版本号。
        public string EditionNews;
        //保存日期与时间。
        public string FileDate;
        //
        //设置信息。
        //
        //读仪器型名。
        public int iEquipmentModelName;
        //通信号码。
        public string EquipmentSerialNumber;
        //附加信息。
        public string EquipmentMachineGenusComment;
        //是否同步数据。
        public bool bSaveElectricPowerSet;
        //将通道名和输入范围分开存储
        //CH1附加信息。
        public string CHOneRemark;
        //CH1是否使用CH1输入范围作为量程范围。
        public bool bCHOneCHUser;
        //CH1量程范围。bCHOneCHUser为false时。
        public int iCHOneMeterageArea;
        //CH1下限量程切换点。FCHUser:false && bCHOneMeterageArea：FS200mV FS2V FS20V。
        public int iCHOneWorryUnnecessarily;
        //CH1预热。
        public int iCHOneWarmUpTime;
        //CH1标度变换是否用户设置。
        public bool bCHOneIsUsrScaling;
        //CH1标度变换A。
        public double dCHOneScalingA;
        //CH1标度变换B。
        public double dCHOneScalingB;
        //CH1补助单位。
        public int iCHOneAssistantUnit;
        //CH1字符列。
        public string CHOneLetterColumns;
        //CH1小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
        public int iCHOneRadixPointPlace;
        //CH1标度变换用户设置原始数据A、B。
        public double dCHOneOriginalDataA;
        /// <summary>
        /// The B value paired with dCHOneOriginalDataA. The writer fills A and B from separate
        /// string fields with double.Parse.
        /// </summary>
        public double dCHOneOriginalDataB;
        //CH1标度变换用户设置标度变换结果A、B。
        public double dCHOneScalingResultA;
        /// <summary>
        /// The B value of the CH1 scaling-result pair, filled in the same way.
        /// </summary>
        public double dCHOneScalingResultB;
        //CH1设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
        public bool bCHOneSpecifyMethod;
        //CH1是否用户设置报警。
        public bool bCHOneIsUserAlarm;
        //CH1报警上限值。
        public double CHOneUpperLimitValue;
        //CH1报警下限值。
        public double CHOneLowerLimitValue;
        //CH1被输入报警是否有效。
        public bool bCHOneAlarmInput;
        //CH1测量单位。
        public string iCHOneUnit;
        //CH2附加信息。
        public string CHTwoRemark;
        //CH2是否使用CH2输入范围作为量程范围。
        public bool bCHTwoCHUser;
        //CH2量程范围。bCHTwoCHUser为true时。
        public int iCHTwoMeterageArea;
        //CH2下限量程切换点。FCHUser:false && bCHTwoMeterageArea：FS200mV FS2V FS20V。
        public int iCHTwoWorryUnnecessarily;
        //CH2标度变换是否用户设置。
        public bool bCHTwoIsUsrScaling;
        //CH2标度变换A。
        public double dCHTwoScalingA;
        //CH2标度变换B。
        public double dCHTwoScalingB;
        //CH2补助单位。
        public int iCHTwoAssistantUnit;
        //CH2字符列。
        public string CHTwoLetterColumns;
        //CH2小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
        public int iCHTwoRadixPointPlace;
        //CH2标度变换用户设置原始数据A、B。
        public double dCHTwoOriginalDataA;
        /// <summary>
        /// The B value paired with dCHTwoOriginalDataA, parsed in the same way.
        /// </summary>
        public double dCHTwoOriginalDataB;
        //CH2标度变换用户设置标度变换结果A、B。
        public double dCHTwoScalingResultA;
        /// <summary>
        /// The B value of the CH2 scaling-result pair.
        /// </summary>
        public double dCHTwoScalingResultB;
        //CH2设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
        public bool bCHTwoSpecifyMethod;
        //CH2测量单位。
        public string iCHTwoUnit;
        //CH2是否用户设置报警。
        public bool bCHTwoIsUserAlarm;
        //CH2报警上限值。
        public double CHTwoUpperLimitValue;
        //CH2报警下限值。
        public double CHTwoLowerLimitValue;
        //CH2被输入报警是否有效。
        public bool bCHTwoAlarmInput;
        //记录时间。
        public int iRegisterInterval;
        //记录时间保存时间。
        public int iSaveHour;
        //记录开始方式。
        public int iRegisterStartMethod;
        //记录开始时间。
        public string RegisterStartTime;
        //记录结束方式。
        public int iRegisterStopMethod;
        //记录结束时间。
        public string RegisterStopTime;
        //保存预约时间数据。
        public bool bPrecontractTimeData;
        //记录模式。
        public int iRegisterMode;
    }
}
