/*
 * Saves and loads a list of two-channel settings records between the shared list
 * ISDCardDataStruct.m_PCCardsetSaveMDMSetArray and a SET.xml file in an SD folder under the user's
 * local application-data path. The write method converts each in-memory record into an
 * SDCardSetXml entry and serializes the whole set with XmlSerializer. In memory, numbers are held
 * as strings and switches as integers compared with 0; in the file they become doubles, booleans
 * and coded integers. The read method deserializes the file, runs the inverse conversion and
 * appends the rebuilt records to that same list. The private helpers are paired lookup tables for
 * model name, logging interval and unit prefix, plus a date converter; write uses one direction of
 * each and read the other. Both public methods first test the file with an exclusive open, show a
 * modal dialog and return false on any failure, and otherwise return true.
 */
using System;
using System.Xml.Serialization;
using System.IO;
using System.Windows.Forms;
using System.Globalization;
using Daltedor;
using ISDCardSetDataStructFile;

namespace ReadOrWriteXmlFile
{
    partial class ReadWriteXml
    {
        /// <summary>
        /// 写保存的记录仪设置到SET.xml文件
        /// </summary>
        public static bool WriteSDCardSaveMDMSetXmlFile()
        {
            // Cutting at the last backslash drops the final folder of LocalUserAppDataPath, which
            // WinForms fills with the product version. The SD settings folder therefore sits one
            // level up and is the same for every version.
            string strPath = Application.LocalUserAppDataPath;
            string strXMLFilePathFrist = strPath.Substring(0, strPath.LastIndexOf("\\"));

            //文件夹目录结构=====LocalUserAppDataPath\LR5000Setings\SD
            strXMLFilePathFrist += "\\LR5000Setings\\SD";

            //文件夹不存在则创建
            if (!Directory.Exists(strXMLFilePathFrist))
            {
                // A folder that was just created cannot already hold SET.xml, so the open test in
                // the else branch is not needed on this path.
                Directory.CreateDirectory(strXMLFilePathFrist);
                strXMLFilePathFrist += "\\SET.xml";
            }
            else
            {
                strXMLFilePathFrist += "\\SET.xml";
                if (File.Exists(strXMLFilePathFrist))//SET.xml文件存在，查看是否可打开
                {
                    #region try to open the set file
                    // Opening with FileShare.None and closing at once only checks that no other
                    // handle holds the file. If the open fails, nothing has been written and the
                    // existing file is left as it was.
                    try
                    {
                        FileStream file = new FileStream(strXMLFilePathFrist,
                        FileMode.Open, FileAccess.Read, FileShare.None);
                        file.Close();
                    }
                    catch (System.Exception error)
                    {
                        IMinitypeDataMeterSetReadXmlOrBinFileError m_FileReadOrWriteError = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                        // The first label gets the text from the last backslash onward, so it
                        // shows "\SET.xml" with its leading backslash.
                        m_FileReadOrWriteError.m_ShowErrorNewsOneLabel.Text = strXMLFilePathFrist.Substring(strXMLFilePathFrist.LastIndexOf('\\'));
                        m_FileReadOrWriteError.m_ShowErrorNewsTwoLabel.Text = error.Message.ToString();
                        m_FileReadOrWriteError.ShowDialog();

                        return false;
                    }
                    #endregion
                }
            }

            // One container for the whole file: its header fields are set once, and
            // SDCardSetSaveMDMSetArray collects one entry per in-memory record.
            SDCardSetXml stuWriteXmlArray = new SDCardSetXml();
            //得到一个序列化的类
            XmlSerializer sreamWrite = new XmlSerializer(typeof(SDCardSetXml));
            //打开流
            FileStream fsWrite;

            // An existing SET.xml is opened without emptying it, and is emptied only after every
            // record has converted. A new file goes through FileMode.Create.
            if (File.Exists(strXMLFilePathFrist))
            {
                //打开流
                fsWrite = new FileStream(strXMLFilePathFrist, FileMode.Open);
            }
            else
            {
                //打开流
                fsWrite = new FileStream(strXMLFilePathFrist, FileMode.Create);
            }

            #region write set file
            try
            {
                // FileDate uses the invariant culture, so the stamp has the same shape on any
                // locale: month and day without leading zeros and a 24-hour clock.
                stuWriteXmlArray.EditionNews = "100";
                string format = "yyyy-M-d HH:mm:ss"; ;
                stuWriteXmlArray.FileDate = System.DateTime.Now.ToString(format, CultureInfo.InvariantCulture);
                // The stored count is taken from the same list the loop walks, so it always equals
                // the number of entries added to SDCardSetSaveMDMSetArray.
                stuWriteXmlArray.iSaveSetNumber = ISDCardDataStruct.m_PCCardsetSaveMDMSetArray.Count;
                for (int i = 0; i < ISDCardDataStruct.m_PCCardsetSaveMDMSetArray.Count; i++)
                {
                    ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct mySDSetSaveMDMSet = new ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct();
                    // The element is cast from the shared list, so the list must hold only
                    // SDSaveMinitypeDataMeterSetDataStruct items; any other item throws here and
                    // the catch below reports it.
                    mySDSetSaveMDMSet = (ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct)ISDCardDataStruct.m_PCCardsetSaveMDMSetArray[i];

                    // m_SDCardSaveMDMSet serves as a scratch slot. A fresh instance each pass is
                    // what keeps the entries added below distinct instead of all pointing to the
                    // last record.
                    stuWriteXmlArray.m_SDCardSaveMDMSet = new SDCardSetXml.SDCardSaveMDMSet();
                    //保存在SD卡文件夹下的设置文件不包含这三个字段，但是应该保存它们，与PC上区别是:SD卡没有保存他们，PC上保存了
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iEquipmentModelName = EquipmentModelNameStrongToInt(mySDSetSaveMDMSet.m_strEquipmentModelName);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.EquipmentSerialNumber = mySDSetSaveMDMSet.m_strEquipmentSerialNumber;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.EquipmentMachineGenusComment = mySDSetSaveMDMSet.m_strEquipmentMachineGenusComment;

                    // The integer flag is inverted into a bool: 0 becomes true and any other value
                    // becomes false. On read, true comes back as 0 and false as 1, so a stored 2
                    // reads back as 1.
                    if (mySDSetSaveMDMSet.m_iSaveElectricPowerSet == 0)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bSaveElectricPowerSet = true;
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bSaveElectricPowerSet = false;
                    }

                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneRemark = mySDSetSaveMDMSet.m_strCHOneRemark;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoRemark = mySDSetSaveMDMSet.m_strCHTwoRemark;

                    // Channel use follows the same inverted rule: 0 (channel on) is written as
                    // true. Alarm input below uses the opposite sense, where 0 becomes false.
                    if (mySDSetSaveMDMSet.m_iCHOneCHUser == 0)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneCHUser = true;//打开OneChannel
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneCHUser = false;//关闭OneChannel
                    }

                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneMeterageArea = mySDSetSaveMDMSet.m_iCHOneMeterageArea;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneWorryUnnecessarily = mySDSetSaveMDMSet.m_iCHOneWorryUnnecessarily;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneWarmUpTime = mySDSetSaveMDMSet.m_iCHOneWarmUpTime;
                    // Double.Parse uses the current culture and throws on empty or non-numeric
                    // text. Because SetLength(0) has not run yet, such a failure leaves an
                    // existing SET.xml unchanged.
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingA = Double.Parse(mySDSetSaveMDMSet.m_strCHOneScalingA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingB = Double.Parse(mySDSetSaveMDMSet.m_strCHOneScalingB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneIsUserAlarm = mySDSetSaveMDMSet.m_bCHOneIsUserAlarm;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneUpperLimitValue = Double.Parse(mySDSetSaveMDMSet.m_strCHOneUpperLimitValue);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneLowerLimitValue = Double.Parse(mySDSetSaveMDMSet.m_strCHOneLowerLimitValue);

                    // Any non-zero alarm-input value is stored as true, and read writes true back
                    // as 1, so only 0 and 1 survive a save-and-load unchanged.
                    if (mySDSetSaveMDMSet.m_iCHOneAlarmInput == 0)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneAlarmInput = false;
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneAlarmInput = true;
                    }

                    if (mySDSetSaveMDMSet.m_iCHTwoCHUser == 0)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoCHUser = true;//打开TwoChannel
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoCHUser = false;//关闭TwoChannel
                    }

                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoMeterageArea = mySDSetSaveMDMSet.m_iCHTwoMeterageArea;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoWorryUnnecessarily = mySDSetSaveMDMSet.m_iCHTwoWorryUnnecessarily;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingA = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoScalingA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingB = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoScalingB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoIsUserAlarm = mySDSetSaveMDMSet.m_bCHTwoIsUserAlarm;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoUpperLimitValue = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoUpperLimitValue);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoLowerLimitValue = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoLowerLimitValue);

                    if (mySDSetSaveMDMSet.m_iCHTwoAlarmInput == 0)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoAlarmInput = false;
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoAlarmInput = true;
                    }

                    //Register
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterInterval = RegisterIntervalStringToInt(mySDSetSaveMDMSet.m_strRegisterInterval);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iSaveHour = mySDSetSaveMDMSet.m_iSaveHour;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterStartMethod = mySDSetSaveMDMSet.m_iRegisterStartMethod;
                    // The start and stop times go to the file as seconds counted from 2000-01-01
                    // 00:00:00, as text. An unparsable time string throws in Convert.ToDateTime
                    // and is caught below.
                    stuWriteXmlArray.m_SDCardSaveMDMSet.RegisterStartTime = DateTimeTransform(mySDSetSaveMDMSet.m_strRegisterStartTime, true);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterStopMethod = mySDSetSaveMDMSet.m_iRegisterStopMethod;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.RegisterStopTime = DateTimeTransform(mySDSetSaveMDMSet.m_strRegisterStopTime, true);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bPrecontractTimeData = mySDSetSaveMDMSet.m_bPrecontractTimeData;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterMode = mySDSetSaveMDMSet.m_iRegisterMode;

                    //User transform
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneIsUsrScaling = mySDSetSaveMDMSet.m_bCHOneIsUsrScaling;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneOriginalDataA = Double.Parse(mySDSetSaveMDMSet.m_strCHOneOriginalDataA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneOriginalDataB = Double.Parse(mySDSetSaveMDMSet.m_strCHOneOriginalDataB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingResultA = Double.Parse(mySDSetSaveMDMSet.m_strCHOneScalingResultA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingResultB = Double.Parse(mySDSetSaveMDMSet.m_strCHOneScalingResultB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneAssistantUnit = AssistantUnitStringToInt(mySDSetSaveMDMSet.m_strCHOneAssistantUnit);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneLetterColumns = mySDSetSaveMDMSet.m_strCHOneLetterColumns;
                    // When the decimal-place option is off, -1 is stored in place of the count.
                    // The read method treats any negative value as "off" and fills in a default
                    // that depends on the model.
                    if (mySDSetSaveMDMSet.m_bCHOneRadixPointPlace == true)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneRadixPointPlace = mySDSetSaveMDMSet.m_iCHOneRadixPointPlace;
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneRadixPointPlace = -1;
                    }

                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoIsUsrScaling = mySDSetSaveMDMSet.m_bCHTwoIsUsrScaling;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoOriginalDataA = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoOriginalDataA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoOriginalDataB = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoOriginalDataB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingResultA = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoScalingResultA);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingResultB = Double.Parse(mySDSetSaveMDMSet.m_strCHTwoScalingResultB);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoAssistantUnit = AssistantUnitStringToInt(mySDSetSaveMDMSet.m_strCHTwoAssistantUnit);
                    stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoLetterColumns = mySDSetSaveMDMSet.m_strCHTwoLetterColumns;
                    if (mySDSetSaveMDMSet.m_bCHTwoRadixPointPlace == true)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace = mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace;
                    }
                    else
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace = -1;
                    }

                    // The file names these fields SpecifyMethod, and the in-memory record names
                    // them IsUserTransformCol; read copies them back the same way.
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneSpecifyMethod = mySDSetSaveMDMSet.m_bIsUserTransformColOne;
                    stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoSpecifyMethod = mySDSetSaveMDMSet.m_bIsUserTransformColTwo;

                    // Only the in-memory list order decides the entry order in the file. Read
                    // appends the entries in that same order.
                    stuWriteXmlArray.SDCardSetSaveMDMSetArray.Add(stuWriteXmlArray.m_SDCardSaveMDMSet);

                }

                // The stream is emptied just before Serialize, so an exception part way
                // through serializing can leave a partial file.
                fsWrite.SetLength(0);
                // The record count and the entries are written in one Serialize call, so the file
                // holds either the old contents or a full new set unless serializing itself fails.
                sreamWrite.Serialize(fsWrite, stuWriteXmlArray);
                fsWrite.Close();
            }
            #endregion
            #region write set file error
            catch (System.Exception error)
            {
                // The full exception text, including the stack trace, goes to the dialog, unlike
                // the read errors, which show only Message.
                IMinitypeDataMeterSetSaveSetingError m_SaveSetingError = new IMinitypeDataMeterSetSaveSetingError();
                m_SaveSetingError.m_strErrorNews = error.ToString();
                m_SaveSetingError.ShowErrorNews();
                m_SaveSetingError.ShowDialog();

                return false;
            }
            finally
            {
                // The finally block closes the stream on both the success and the error path. The
                // try already closed it on success, and closing a FileStream again does nothing
                // more.
                fsWrite.Close();
            }
            #endregion

            // Reached only when every record converted and serialization finished.
            return true;
        }//end func

        //从SET.xml文件中读取保存的记录仪设置
        public static bool ReadSDCardSaveMDMSetXmlFile()
        {
            // The folder is built the same way as in the write method, so both methods point at
            // the same SET.xml.
            string strPath = Application.LocalUserAppDataPath;
            string strXMLFilePathFrist = strPath.Substring(0, strPath.LastIndexOf("\\"));

            //文件夹目录结构=====LocalUserAppDataPath\LR5000Setings\SD
            strXMLFilePathFrist += "\\LR5000Setings\\SD";
            string tmp = strXMLFilePathFrist;
            tmp += "\\SET.xml";

            // With no SET.xml the method returns true and adds nothing, so a missing file counts
            // as an empty set rather than an error.
            if (File.Exists(tmp))//SET.xml文件存在，查看是否可打开
            {
                if (File.Exists(tmp))//SET.xml文件存在，查看是否可打开
                {
                    #region try to open the set file
                    try
                    {
                        // This is the same exclusive-open test as in the write method: a file held
                        // open elsewhere is reported before deserializing is tried.
                        FileStream file = new FileStream(tmp, FileMode.Open, FileAccess.Read, FileShare.None);
                        file.Close();
                    }
                    catch (System.Exception error)
                    {
                        IMinitypeDataMeterSetReadXmlOrBinFileError m_FileReadOrWriteError = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                        // The label is cut from the folder path, not the file path, so it shows
                        // "\SD".
                        m_FileReadOrWriteError.m_ShowErrorNewsOneLabel.Text = strXMLFilePathFrist.Substring(strXMLFilePathFrist.LastIndexOf('\\'));
                        m_FileReadOrWriteError.m_ShowErrorNewsTwoLabel.Text = error.Message.ToString();
                        m_FileReadOrWriteError.ShowDialog();

                        return false;
                    }
                    #endregion
                }

                #region read set file
                try
                {
                    //得到一个序列化的类
                    XmlSerializer sreamRead = new XmlSerializer(typeof(SDCardSetXml));
                    //打开流
                    FileStream fsRead = new FileStream(tmp, FileMode.Open);//打开文件
                    SDCardSetXml stuWriteXmlArray;
                    //反序列化
                    stuWriteXmlArray = (SDCardSetXml)sreamRead.Deserialize(fsRead);
                    fsRead.Close();//关闭文件

                    // The loop walks the deserialized list itself and ignores the stored
                    // iSaveSetNumber, so a hand-edited count has no effect.
                    for (int i = 0; i < stuWriteXmlArray.SDCardSetSaveMDMSetArray.Count; i++)
                    {
                        stuWriteXmlArray.m_SDCardSaveMDMSet = new SDCardSetXml.SDCardSaveMDMSet();
                        // The new instance on the line above is replaced at once by the element
                        // from the list; each pass works on the stored entry itself.
                        stuWriteXmlArray.m_SDCardSaveMDMSet = (SDCardSetXml.SDCardSaveMDMSet)stuWriteXmlArray.SDCardSetSaveMDMSetArray[i];
                        ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct mySDSetSaveMDMSet = new ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct();

                        //保存在SD卡文件夹下的设置文件不包含这三个字段，但是应该保存它们，与PC上区别是:SD卡没有保存他们，PC上保存了
                        mySDSetSaveMDMSet.m_strEquipmentModelName = EquipmentModelNameIntToStrong(stuWriteXmlArray.m_SDCardSaveMDMSet.iEquipmentModelName);
                        mySDSetSaveMDMSet.m_strEquipmentSerialNumber = stuWriteXmlArray.m_SDCardSaveMDMSet.EquipmentSerialNumber;
                        mySDSetSaveMDMSet.m_strEquipmentMachineGenusComment = stuWriteXmlArray.m_SDCardSaveMDMSet.EquipmentMachineGenusComment;

                        // This inverts the write mapping: true gives 0 and false gives 1.
                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.bSaveElectricPowerSet == true)
                        {
                            mySDSetSaveMDMSet.m_iSaveElectricPowerSet = 0;
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_iSaveElectricPowerSet = 1;
                        }

                        mySDSetSaveMDMSet.m_strCHOneRemark = stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneRemark;
                        mySDSetSaveMDMSet.m_strCHTwoRemark = stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoRemark;

                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneCHUser == true)
                        {
                            mySDSetSaveMDMSet.m_iCHOneCHUser = 0;//打开OneChannel
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_iCHOneCHUser = 1;//关闭OneChannel
                        }

                        mySDSetSaveMDMSet.m_iCHOneMeterageArea = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneMeterageArea;
                        mySDSetSaveMDMSet.m_iCHOneWorryUnnecessarily = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneWorryUnnecessarily;
                        mySDSetSaveMDMSet.m_iCHOneWarmUpTime = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneWarmUpTime;
                        mySDSetSaveMDMSet.m_strCHOneScalingA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingA.ToString();
                        mySDSetSaveMDMSet.m_strCHOneScalingB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingB.ToString();
                        // Nothing in the file stores the scaling unit. It is derived from the
                        // model code and the metering-area index, and the bool argument selects
                        // channel one (true) or channel two (false).
                        mySDSetSaveMDMSet.m_strCHOneScalingUnit = GetMinitypeMeterMetadataUnit(stuWriteXmlArray.m_SDCardSaveMDMSet.iEquipmentModelName, true, stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneMeterageArea);
                        mySDSetSaveMDMSet.m_strCHOneUpperLimitValue = stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneUpperLimitValue.ToString();
                        mySDSetSaveMDMSet.m_strCHOneLowerLimitValue = stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneLowerLimitValue.ToString();

                        // Alarm input maps true to 1 and false to 0, which is the reverse sense of
                        // the channel-use and power flags.
                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneAlarmInput == true)
                        {
                            mySDSetSaveMDMSet.m_iCHOneAlarmInput = 1;
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_iCHOneAlarmInput = 0;
                        }

                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoCHUser == true)
                        {
                            mySDSetSaveMDMSet.m_iCHTwoCHUser = 0;//打开TwoChannel
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_iCHTwoCHUser = 1;//关闭TwoChannel
                        }

                        mySDSetSaveMDMSet.m_iCHTwoMeterageArea = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoMeterageArea;
                        mySDSetSaveMDMSet.m_iCHTwoWorryUnnecessarily = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoWorryUnnecessarily;
                        mySDSetSaveMDMSet.m_strCHTwoScalingA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingA.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoScalingB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingB.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(stuWriteXmlArray.m_SDCardSaveMDMSet.iEquipmentModelName, false, stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoMeterageArea);
                        mySDSetSaveMDMSet.m_strCHTwoUpperLimitValue = stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoUpperLimitValue.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoLowerLimitValue = stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoLowerLimitValue.ToString();

                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoAlarmInput == true)
                        {
                            mySDSetSaveMDMSet.m_iCHTwoAlarmInput = 1;
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_iCHTwoAlarmInput = 0;
                        }

                        //Register
                        mySDSetSaveMDMSet.m_strRegisterInterval = RegisterIntervalIntToString(stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterInterval);
                        mySDSetSaveMDMSet.m_iSaveHour = stuWriteXmlArray.m_SDCardSaveMDMSet.iSaveHour;
                        mySDSetSaveMDMSet.m_iRegisterStartMethod = stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterStartMethod;
                        // DateTimeTransform turns the stored seconds back into a date-time string
                        // in the current culture. A stored value of 86400, one day past the base,
                        // gives midnight of the next day.
                        mySDSetSaveMDMSet.m_strRegisterStartTime = DateTimeTransform(stuWriteXmlArray.m_SDCardSaveMDMSet.RegisterStartTime, false);
                        mySDSetSaveMDMSet.m_iRegisterStopMethod = stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterStopMethod;
                        mySDSetSaveMDMSet.m_strRegisterStopTime = DateTimeTransform(stuWriteXmlArray.m_SDCardSaveMDMSet.RegisterStopTime, false);
                        mySDSetSaveMDMSet.m_bPrecontractTimeData = stuWriteXmlArray.m_SDCardSaveMDMSet.bPrecontractTimeData;
                        mySDSetSaveMDMSet.m_iRegisterMode = stuWriteXmlArray.m_SDCardSaveMDMSet.iRegisterMode;

                        //User transform
                        mySDSetSaveMDMSet.m_bCHOneIsUsrScaling = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneIsUsrScaling;
                        mySDSetSaveMDMSet.m_strCHOneOriginalDataA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneOriginalDataA.ToString();
                        mySDSetSaveMDMSet.m_strCHOneOriginalDataB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneOriginalDataB.ToString();
                        mySDSetSaveMDMSet.m_strCHOneScalingResultA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingResultA.ToString();
                        mySDSetSaveMDMSet.m_strCHOneScalingResultB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHOneScalingResultB.ToString();
                        mySDSetSaveMDMSet.m_strCHOneCoefficientAUnit = GetCoefficientAUnit(stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneAssistantUnit);
                        mySDSetSaveMDMSet.m_strCHOneAssistantUnit = AssistantUnitIntToString(stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneAssistantUnit);
                        mySDSetSaveMDMSet.m_strCHOneLetterColumns = stuWriteXmlArray.m_SDCardSaveMDMSet.CHOneLetterColumns;
                        // A negative stored value means the option was off when saved. The flag is
                        // cleared and a model default is filled in; otherwise the stored count is
                        // restored and the flag is set.
                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneRadixPointPlace < 0)
                        {
                            mySDSetSaveMDMSet.m_bCHOneRadixPointPlace = false;
                            // The defaults are: LR5031, LR5041 and LR5043 give 2; LR5042 gives 3;
                            // LR5061 gives 0; any other name, including the empty name from an
                            // unknown code, gives 1.
                            if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5031" || mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5041" || mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5043")
                            {
                                mySDSetSaveMDMSet.m_iCHOneRadixPointPlace = 2;
                            }
                            else if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5042")
                            {
                                mySDSetSaveMDMSet.m_iCHOneRadixPointPlace = 3;
                            }
                            else if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5061")
                            {
                                mySDSetSaveMDMSet.m_iCHOneRadixPointPlace = 0;
                            }
                            else
                            {
                                mySDSetSaveMDMSet.m_iCHOneRadixPointPlace = 1;
                            }
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_bCHOneRadixPointPlace = true;
                            mySDSetSaveMDMSet.m_iCHOneRadixPointPlace = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHOneRadixPointPlace;
                        }
                        // OriginalData and ScalingResult are not stored in the file. Each load
                        // resets them to "100" and "" instead of restoring earlier values.
                        mySDSetSaveMDMSet.m_strCHOneOriginalData = 100.ToString();
                        mySDSetSaveMDMSet.m_strCHOneScalingResult = "";

                        mySDSetSaveMDMSet.m_bCHTwoIsUsrScaling = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoIsUsrScaling;
                        mySDSetSaveMDMSet.m_strCHTwoOriginalDataA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoOriginalDataA.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoOriginalDataB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoOriginalDataB.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoScalingResultA = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingResultA.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoScalingResultB = stuWriteXmlArray.m_SDCardSaveMDMSet.dCHTwoScalingResultB.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoCoefficientAUnit = GetCoefficientAUnit(stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoAssistantUnit);
                        mySDSetSaveMDMSet.m_strCHTwoAssistantUnit = AssistantUnitIntToString(stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoAssistantUnit);
                        mySDSetSaveMDMSet.m_strCHTwoLetterColumns = stuWriteXmlArray.m_SDCardSaveMDMSet.CHTwoLetterColumns;
                        if (stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace < 0)
                        {
                            mySDSetSaveMDMSet.m_bCHTwoRadixPointPlace = false;
                            if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5031" || mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5041" || mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5043")
                            {
                                mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace = 2;
                            }
                            else if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5042")
                            {
                                mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace = 3;
                            }
                            else if (mySDSetSaveMDMSet.m_strEquipmentModelName == "LR5061")
                            {
                                mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace = 0;
                            }
                            else
                            {
                                mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace = 1;
                            }
                        }
                        else
                        {
                            mySDSetSaveMDMSet.m_bCHTwoRadixPointPlace = true;
                            mySDSetSaveMDMSet.m_iCHTwoRadixPointPlace = stuWriteXmlArray.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace;
                        }
                        mySDSetSaveMDMSet.m_strCHTwoOriginalData = 100.ToString();
                        mySDSetSaveMDMSet.m_strCHTwoScalingResult = "";

                        // The user-alarm flags are copied after the transform block, so on read
                        // they sit apart from the limits they go with; this order has no effect on
                        // the result.
                        mySDSetSaveMDMSet.m_bCHOneIsUserAlarm = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneIsUserAlarm;
                        mySDSetSaveMDMSet.m_bCHTwoIsUserAlarm = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoIsUserAlarm;

                        mySDSetSaveMDMSet.m_bIsUserTransformColOne = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHOneSpecifyMethod;
                        mySDSetSaveMDMSet.m_bIsUserTransformColTwo = stuWriteXmlArray.m_SDCardSaveMDMSet.bCHTwoSpecifyMethod;

                        // Records are appended and the list is not cleared here. Loading twice
                        // doubles the entries, and if an entry fails part way, the entries added
                        // before it stay in the list.
                        ISDCardDataStruct.m_PCCardsetSaveMDMSetArray.Add(mySDSetSaveMDMSet);

                    }//End for
                }
                #endregion
                #region read set file error
                catch (System.Exception error)
                {
                    // Any read or conversion error ends the load with false. The records already
                    // appended stay in the shared list.
                    IMinitypeDataMeterSetReadXmlOrBinFileError m_FileReadOrWriteError = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                    m_FileReadOrWriteError.m_ShowErrorNewsOneLabel.Text = strXMLFilePathFrist.Substring(strXMLFilePathFrist.LastIndexOf('\\'));
                    m_FileReadOrWriteError.m_ShowErrorNewsTwoLabel.Text = error.Message.ToString();
                    m_FileReadOrWriteError.ShowDialog();

                    return false;
                }
                #endregion
            }
            // Reached both when the file was missing and when every entry loaded.
            return true;
        }//End Func
        //设备型号名称String==>int
        private static int EquipmentModelNameStrongToInt(string strModelName)
        {
            // The nine known model names map to 100 through 108, in the same order as the switch
            // in EquipmentModelNameIntToStrong. CompareTo needs a non-null string.
            if (strModelName.CompareTo("LR5001") == 0)
            {
                return 100;
            }
            else if (strModelName.CompareTo("LR5011") == 0)
            {
                return 101;
            }
            else if (strModelName.CompareTo("LR5021") == 0)
            {
                return 102;
            }
            else if (strModelName.CompareTo("LR5031") == 0)
            {
                return 103;
            }
            else if (strModelName.CompareTo("LR5041") == 0)
            {
                return 104;
            }
            else if (strModelName.CompareTo("LR5042") == 0)
            {
                return 105;
            }
            else if (strModelName.CompareTo("LR5043") == 0)
            {
                return 106;
            }
            else if (strModelName.CompareTo("LR5051") == 0)
            {
                return 107;
            }
            else if (strModelName.CompareTo("LR5061") == 0)
            {
                return 108;
            }

            // Every unmatched name falls back to 100, the same code as LR5001, so the name cannot
            // be told apart after a round trip.
            return 100;
        }

        //设备型号名称int==>String
        private static string EquipmentModelNameIntToStrong(int iModelName)
        {
            // This is the inverse of EquipmentModelNameStrongToInt for codes 100 to 108; any other
            // code gives an empty string.
            string strModelName = "";

            switch (iModelName)
            {
                case 100:
                    strModelName = "LR5001";
                    break;
                case 101:
                    strModelName = "LR5011";
                    break;
                case 102:
                    strModelName = "LR5021";
                    break;
                case 103:
                    strModelName = "LR5031";
                    break;
                case 104:
                    strModelName = "LR5041";
                    break;
                case 105:
                    strModelName = "LR5042";
                    break;
                case 106:
                    strModelName = "LR5043";
                    break;
                case 107:
                    strModelName = "LR5051";
                    break;
                case 108:
                    strModelName = "LR5061";
                    break;
                default:
                    break;
            }

            return strModelName;
        }

        /// <summary>
        /// When bTrue is set, a date-time text becomes the number of seconds since 2000-01-01
        /// 00:00:00. When it is clear, a seconds text becomes a date-time string. Both directions
        /// use the current culture, and a time before the base gives a negative count.
        /// </summary>
        private static string DateTimeTransform(string strTime, bool bTrue)
        {
            System.DateTime dtTime;
            if (bTrue)
            {
                //从界面上时间到SD卡上时间
                dtTime = System.Convert.ToDateTime(strTime);

                DateTime dtCompTime = new DateTime(2000, 1, 1, 0, 0, 0);
                // TotalSeconds is a double, so whole-second times print as integers, for example
                // one hour past the base gives "3600". The reverse branch parses with long.Parse.
                return dtTime.Subtract(dtCompTime).TotalSeconds.ToString();
            }
            else
            {
                //从SD卡上时间到界面上时间
                DateTime dtCompTime = new DateTime(2000, 1, 1, 0, 0, 0);
                // long.Parse accepts only integer text and AddSeconds counts from the same base,
                // so "3600" gives 01:00:00 on the base day in the current culture's format.
                return dtCompTime.AddSeconds(long.Parse(strTime)).ToString();
            }
        }//End Func

        /// <summary>
        /// The seventeen interval labels map to indexes 0 through 16, in the order 0.5 s, 1, 2, 5,
        /// 10, 15, 20 and 30 s, then 1, 2, 5, 10, 15, 20, 30 and 60 minutes, then 1 day. The labels
        /// must match exactly, suffix characters included.
        /// </summary>
        private static int RegisterIntervalStringToInt(string strTime)
        {
            string strSecond = "秒";
            string strMinute = "分";
            string strDay = "日";

            if (strTime.CompareTo("0.5" + strSecond) == 0)
            {
                return 0;
            }
            else if (strTime.CompareTo("1" + strSecond) == 0)
            {
                return 1;
            }
            else if (strTime.CompareTo("2" + strSecond) == 0)
            {
                return 2;
            }
            else if (strTime.CompareTo("5" + strSecond) == 0)
            {
                return 3;
            }
            else if (strTime.CompareTo("10" + strSecond) == 0)
            {
                return 4;
            }
            else if (strTime.CompareTo("15" + strSecond) == 0)
            {
                return 5;
            }
            else if (strTime.CompareTo("20" + strSecond) == 0)
            {
                return 6;
            }
            else if (strTime.CompareTo("30" + strSecond) == 0)
            {
                return 7;
            }
            else if (strTime.CompareTo("1" + strMinute) == 0)
            {
                return 8;
            }
            else if (strTime.CompareTo("2" + strMinute) == 0)
            {
                return 9;
            }
            else if (strTime.CompareTo("5" + strMinute) == 0)
            {
                return 10;
            }
            else if (strTime.CompareTo("10" + strMinute) == 0)
            {
                return 11;
            }
            else if (strTime.CompareTo("15" + strMinute) == 0)
            {
                return 12;
            }
            else if (strTime.CompareTo("20" + strMinute) == 0)
            {
                return 13;
            }
            else if (strTime.CompareTo("30" + strMinute) == 0)
            {
                return 14;
            }
            else if (strTime.CompareTo("60" + strMinute) == 0)
            {
                return 15;
            }
            else if (strTime.CompareTo("1" + strDay) == 0)
            {
                return 16;
            }

            // An unmatched label gives -1. RegisterIntervalIntToString turns -1 into an empty
            // string, so an unknown interval reads back as blank.
            return -1;
        }
        /// <summary>
        /// This is the inverse table of RegisterIntervalStringToInt: index 10 gives "5" followed by
        /// the minute suffix, which maps back to 10.
        /// </summary>
        private static string RegisterIntervalIntToString(int iSelectItem)
        {
            string strSecond = "秒";
            string strMinute = "分";
            string strDay = "日";

            switch (iSelectItem)
            {
                case 0:
                    return "0.5" + strSecond;
                case 1:
                    return "1" + strSecond;
                case 2:
                    return "2" + strSecond;
                case 3:
                    return "5" + strSecond;
                case 4:
                    return "10" + strSecond;
                case 5:
                    return "15" + strSecond;
                case 6:
                    return "20" + strSecond;
                case 7:
                    return "30" + strSecond;
                case 8:
                    return "1" + strMinute;
                case 9:
                    return "2" + strMinute;
                case 10:
                    return "5" + strMinute;
                case 11:
                    return "10" + strMinute;
                case 12:
                    return "15" + strMinute;
                case 13:
                    return "20" + strMinute;
                case 14:
                    return "30" + strMinute;
                case 15:
                    return "60" + strMinute;
                case 16:
                    return "1" + strDay;
                default:
                    // Any index outside 0 to 16, including the -1 from an unknown label, gives an
                    // empty string.
                    return "";
            }
        }

        /// <summary>
        /// Unit prefixes map to powers of ten, from "p" as -12 to "T" as 12 in steps of three. An
        /// empty prefix maps to 1 rather than 0.
        /// </summary>
        private static int AssistantUnitStringToInt(string strSelectItem)
        {
            if (strSelectItem.CompareTo("p") == 0)
            {
                return -12;
            }
            else if (strSelectItem.CompareTo("n") == 0)
            {
                return -9;
            }
            else if (strSelectItem.CompareTo("μ") == 0)
            {
                return -6;
            }
            else if (strSelectItem.CompareTo("m") == 0)
            {
                return -3;
            }
            else if (strSelectItem.CompareTo("") == 0)
            {
                // An empty prefix gets 1, and AssistantUnitIntToString and GetCoefficientAUnit
                // both treat 1 as "no prefix", so 1 and not 0 is the no-prefix code.
                return 1;
            }
            else if (strSelectItem.CompareTo("k") == 0)
            {
                return 3;
            }
            else if (strSelectItem.CompareTo("M") == 0)
            {
                return 6;
            }
            else if (strSelectItem.CompareTo("G") == 0)
            {
                return 9;
            }
            else if (strSelectItem.CompareTo("T") == 0)
            {
                return 12;
            }
            // An unknown prefix also gives 1, so after a round trip it reads back as no prefix.
            return 1;
        }//End Func
        /// <summary>
        /// This is the inverse of AssistantUnitStringToInt. Code 1 and any unknown code both give
        /// an empty prefix, so "x" → 1 → "".
        /// </summary>
        private static string AssistantUnitIntToString(int iSelectItem)
        {
            string strAssistantUnit = "";
            switch (iSelectItem)
            {
                case -12: strAssistantUnit = "p"; break;
                case -9: strAssistantUnit = "n"; break;
                case -6: strAssistantUnit = "μ"; break;
                case -3: strAssistantUnit = "m"; break;
                case 1: strAssistantUnit = "";  break;
                case 3: strAssistantUnit = "k"; break;
                case 6: strAssistantUnit = "M"; break;
                case 9: strAssistantUnit = "G"; break;
                case 12: strAssistantUnit = "T"; break;
                // Any code outside the nine listed ones, 0 included, gives an empty prefix.
                default: strAssistantUnit = ""; break;
            }
            return strAssistantUnit;
        }//End Func

        //获得系数A，用于在界面上显示
        private static string GetCoefficientAUnit(int iSelectItem)
        {
            // The stored prefix code becomes the text of the A coefficient shown in the interface.
            // For example, 3 gives "10E3" and -6 gives "10E-6", while 1 and any unlisted code give
            // "E1".
            string strCoefficientAUnit = "";
            switch (iSelectItem)
            {
                case -12: strCoefficientAUnit = "10E-12"; break;
                case -9: strCoefficientAUnit = "10E-9"; break;
                case -6: strCoefficientAUnit = "10E-6"; break;
                case -3: strCoefficientAUnit = "10E-3"; break;
                case 1: strCoefficientAUnit = "E1"; break;
                case 3: strCoefficientAUnit = "10E3"; break;
                case 6: strCoefficientAUnit = "10E6"; break;
                case 9: strCoefficientAUnit = "10E9"; break;
                case 12: strCoefficientAUnit = "10E12"; break;
                default: strCoefficientAUnit = "E1"; break;
            }
            return strCoefficientAUnit;
        }

    }
}
