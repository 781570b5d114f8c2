/*
 * Converts the shared record list
 * ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray to and from the binary
 * settings file LR5000.bin in the d:\LR5000Setings folder. WriteSDCardSetBinFile turns each
 * in-memory record, which holds text, bools and 0/1 codes, into an SDCardSetXml.SDCardSaveMDMSet
 * struct and serializes one SDCardSetXml with BinaryFormatter. ReadSDCardSetBinFile deserializes
 * that container through SDCardSetBinder and rebuilds the shared list from it. The private helper
 * pairs map model names, interval labels and unit prefixes to stored integers and back, so each
 * pair must change together. Both public methods first test the file with an exclusive open and
 * return false if that open fails.
 */
using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Runtime.Serialization;
using System.Collections;

namespace ReadOrWriteSDCardSetBinFile
{
    /// <summary>
    /// Has only static members, so callers use it without an instance; the only in-memory state it
    /// reads or replaces is the shared record list.
    /// </summary>
    class ReadWriteBinFile
    {
        /// <summary>
        /// 写入SDCard设置二进制文件
        /// </summary>
        /// <returns>写入状态（TRUE：成功；FALSE：失败）</returns>
        public static bool WriteSDCardSetBinFile()
        {
            // The drive letter and folder are fixed, so every save and load uses the same location
            // whatever the current directory is.
            string strPath = @"" + 'd' + ":" + @"\LR5000Setings";

            // When the folder is missing it is created and the file cannot exist yet, so the lock
            // test is skipped; on both branches strPath ends with \LR5000.bin before the stream
            // below is opened.
            if (!Directory.Exists(strPath))
            {
                Directory.CreateDirectory(strPath);
                strPath += @"\LR5000.bin";
            }

            else
            {
                strPath += @"\LR5000.bin";

                if (File.Exists(strPath))
                {
                    try
                    {
                        // Opens the existing file with FileShare.None only to test that no other
                        // handle has it open; if the open throws, the method returns false before
                        // any byte is written, and the test handle is closed at once.
                        FileStream newStream = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);

                        newStream.Close();
                    }
                    catch
                    {
                        return false;
                    }
                }
            }

            // The new container starts with an empty SDCardSetSaveMDMSetArray, so the file holds
            // exactly the records the loop below adds.
            SDCardSetXml SDCardSetXmlItem = new SDCardSetXml();

            // BinaryFormatter writes the type and field names of SDCardSetXml and its struct, and
            // these are what SDCardSetBinder checks when the file is read back.
            IFormatter formatter = new BinaryFormatter();

            //序列化当前设置到二进制文件"LR5000.bin"文件中
            // An existing file is opened as it is and emptied only just before serializing, so a
            // shorter new payload leaves no stale bytes behind; the first save creates it.
            FileStream fsSDCardData = new FileStream(strPath, FileMode.OpenOrCreate);

            try
            {
                SDCardSetXmlItem.EditionNews = "100";//版本信息写为100

                // M and d drop leading zeros, while HH, mm and ss always use two digits on a
                // 24-hour clock.
                string strDateTimeRule = "yyyy-M-d HH:mm:ss";

                DateTime dtSDCardSetDateTime = DateTime.Now;

                SDCardSetXmlItem.FileDate = dtSDCardSetDateTime.ToString(strDateTimeRule);

                // Record count stored next to the list; it equals the number of entries the loop
                // below appends.
                SDCardSetXmlItem.iSaveSetNumber = ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray.Count;

                // Each pass converts one shared-list entry, reusing the container's single
                // m_SDCardSaveMDMSet field as scratch space.
                for (int i = 0; i < ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray.Count; i++)
                {
                    //仪表设置参数
                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct SDSaveMinitypeDataMeterSetDataStructItem = new ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct();

                    // The cast unboxes the list entry; an entry of any other type throws
                    // InvalidCastException, which the catch below turns into an error report and a
                    // false result.
                    SDSaveMinitypeDataMeterSetDataStructItem = (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct)ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray[i];

                    // Resets the scratch struct so no field value carries over from the previous
                    // record.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet = new SDCardSetXml.SDCardSaveMDMSet();

                    // Names outside the nine known models are stored as 100, so they read back as
                    // LR5001; a null name throws inside the helper and ends in the catch.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iEquipmentModelName = EquipmentModelNameStrongToInt(SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentModelName);

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.EquipmentSerialNumber = SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentSerialNumber;

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.EquipmentMachineGenusComment = SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentMachineGenusComment;

                    // The power setting is stored inverted: 0 becomes -1 and every other value
                    // becomes 0. The reader maps stored 0 to 1 and anything else to 0, so 0 comes
                    // back as 0 and 1 as 1, but 2 comes back as 1.
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_iSaveElectricPowerSet == 0)
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iSaveElectricPowerSet = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iSaveElectricPowerSet = 0;
                    }

                    //保存1通道设置
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneRemark = SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneRemark;

                    //写1通道采集
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneCHUser == 0)
                    {
                        // Same inverted code as the power setting: a channel-one user value of 0
                        // is stored as -1, and any other value is stored as 0.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneCHUser = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneCHUser = 0;
                    }

                    // Range, noise and warm-up codes are copied unchanged; channel two further
                    // down has no warm-up field to copy.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneMeterageArea = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneMeterageArea;

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneWorryUnnecessarily = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneWorryUnnecessarily;

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneWarmUpTime = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneWarmUpTime;

                    //1通道标度
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingA);

                    // Double.Parse uses the current culture and throws on null, empty or
                    // non-numeric text, which aborts the whole save through the catch; this holds
                    // for every Double.Parse in the loop.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingB);

                    //1通道上下限
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneIsUserAlarm)
                    {
                        // The alarm enable flag is stored as -1 for true and 0 for false; the
                        // reader treats any nonzero value as true.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneIsUserAlarm = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneIsUserAlarm = 0;
                    }

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneUpperLimitValue = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneUpperLimitValue);

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneLowerLimitValue = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneLowerLimitValue);

                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneAlarmInput == 0)
                    {
                        // Unlike the user code above, the alarm input keeps 0 as 0 and stores any
                        // other value as -1; the reader then turns any nonzero value into 1.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAlarmInput = 0;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAlarmInput = -1;
                    }

                    //保存2通道设置
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoRemark = SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoRemark;

                    //写2通道采集
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoCHUser == 0)
                    {
                        // Channel two repeats the channel-one encoding field for field, including
                        // the inverted 0/-1 user code.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoCHUser = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoCHUser = 0;
                    }

                    // Range and noise codes for channel two are copied unchanged, as for channel
                    // one.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoMeterageArea = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoMeterageArea;

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoWorryUnnecessarily = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoWorryUnnecessarily;

                    //2通道标度
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingA);

                    // The channel-two scaling text must parse as a number just like channel one's,
                    // or the save fails.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingB);

                    //2通道上下限
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoIsUserAlarm)
                    {
                        // Same -1/0 flag encoding as the channel-one alarm enable.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoIsUserAlarm = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoIsUserAlarm = 0;
                    }

                    // Limits are parsed from text, so an empty limit field aborts the save.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoUpperLimitValue = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoUpperLimitValue);

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoLowerLimitValue = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoLowerLimitValue);

                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoAlarmInput == 0)
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAlarmInput = 0;
                    }

                    else
                    {
                        // Nonzero channel-two alarm input is stored as -1, and 0 stays 0.
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAlarmInput = -1;
                    }

                    //保存记录设置
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterInterval = RegisterIntervalStringToInt(SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterInterval);

                    // Start and stop method codes are copied as they are; only the times are
                    // converted.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterStartMethod = SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterStartMethod;

                    // Times are stored as text holding a whole-second count relative to the
                    // year-2000 reference in DateTimeTransform. Text that Convert.ToDateTime
                    // cannot parse throws and ends the save in the catch.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.RegisterStartTime = DateTimeTransform(SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterStartTime, true);

                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterStopMethod = SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterStopMethod;

                    // The stop time uses the same second-count form as the start time.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.RegisterStopTime = DateTimeTransform(SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterStopTime, true);

                    // The booking flag is stored as -1 for true and 0 for false.
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_bPrecontractTimeData)
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iPrecontractTimeData = -1;
                    }

                    else
                    {
                        SDCardSetXmlItem.m_SDCardSaveMDMSet.iPrecontractTimeData = 0;
                    }

                    // The record mode code is copied unchanged.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterMode = SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterMode;

                    //保存“1通道用户自定义”
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHOneIsUsrScaling = SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneIsUsrScaling;
                    // The user-scaling reference pairs are parsed from text into doubles; each one
                    // must be numeric for the save to go through.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneOriginalDataA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneOriginalDataA);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneOriginalDataB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneOriginalDataB);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingResultA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingResultA);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingResultB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingResultB);
                    // Prefix text becomes a power-of-ten code, for example k gives 3 and m gives
                    // -3; no prefix and unrecognized text both give 1.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAssistantUnit = AssistantUnitStringToInt(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneAssistantUnit);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneLetterColumns = SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneLetterColumns;

                    // The place count is kept only when its flag is set. The reader treats any
                    // value above -1 as a set flag, so a count of 0 survives as a real setting.
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneRadixPointPlace) SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneRadixPointPlace = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneRadixPointPlace;
                    else SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneRadixPointPlace = -1;//表示无小数点位数


                    //保存“2通道用户自定义”
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHTwoIsUsrScaling = SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoIsUsrScaling;
                    // Channel-two user-scaling values follow the same parse-or-fail rule as
                    // channel one.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoOriginalDataA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoOriginalDataA);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoOriginalDataB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoOriginalDataB);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingResultA = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingResultA);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingResultB = Double.Parse(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingResultB);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAssistantUnit = AssistantUnitStringToInt(SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoAssistantUnit);
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoLetterColumns = SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoLetterColumns;
                    // Same flag-or-minus-one rule as channel one for the decimal place count.
                    if (SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoRadixPointPlace) SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace = SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoRadixPointPlace;
                    else SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace = -1;//表示无小数点位数


                    //保存标度变换为什么类型
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHOneSpecifyMethod = SDSaveMinitypeDataMeterSetDataStructItem.m_bIsUserTransformColOne;
                    // Like the IsUsrScaling flags, these transform-method choices stay bools
                    // rather than being turned into -1/0 integers.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHTwoSpecifyMethod = SDSaveMinitypeDataMeterSetDataStructItem.m_bIsUserTransformColTwo;

                    //添加到ArrayList容器中
                    SDCardSetXmlItem.SDCardSetSaveMDMSetArray.Add(SDCardSetXmlItem.m_SDCardSaveMDMSet);
                }

                // The loop above can throw, so cutting the file here rather than when it is opened
                // means a conversion error leaves the previous settings file readable.
                fsSDCardData.SetLength(0);
                // Each Add boxed a copy of the scratch struct, so the list holds independent
                // records; the scratch field itself is marked NonSerialized and is not written.
                formatter.Serialize(fsSDCardData, SDCardSetXmlItem);

                // Closing here and again in finally does no harm, because closing an already
                // closed FileStream does nothing.
                fsSDCardData.Close();
            }

            catch (Exception ex)
            {
                // Reached for any exception from the conversions or from serialization, including
                // parse failures and bad casts.
                Daltedor.IMinitypeDataMeterSetSaveSetingError imdmssse = new Daltedor.IMinitypeDataMeterSetSaveSetingError();
                // ex.ToString includes the exception type, message and stack trace, and this is
                // the text handed to the error window.
                imdmssse.m_strErrorNews = ex.ToString();
                imdmssse.ShowErrorNews();

                imdmssse.ShowDialog();

                return false;
            }

            finally
            {
                // Runs on both success and failure, so the handle is released on the error path
                // too.
                fsSDCardData.Close();
            }

            // Reached only when serialization finished. Exceptions from creating the folder or
            // opening the stream happen before the try, so they are not caught here and reach the
            // caller.
            return true;
        }

        /// <summary>
        /// 读取SDCard设置二进制文件
        /// </summary>
        /// <returns>读取状态（TRUE：成功；FALSE：失败）</returns>
        public static bool ReadSDCardSetBinFile()
        {
            // Same fixed location as the writer, built as the full file path in one step.
            string strPath = @"" + 'd' + ":" + @"\LR5000Setings\LR5000.bin";

            // With no file present, the shared list is left as it was and the method still returns
            // true.
            if (File.Exists(strPath))
            {
                if (File.Exists(strPath))
                {
                    try
                    {
                        // The same exclusive-open test as in the writer; a file held open
                        // elsewhere makes the load return false with the list untouched.
                        FileStream newStream = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);

                        newStream.Close();
                    }

                    catch
                    {
                        return false;
                    }
                }

                //从"LR5000.bin"文件中反序列化当前设置
                IFormatter formatter = new BinaryFormatter();

                //只允许反序列化设置文件中的类型
                formatter.Binder = new SDCardSetBinder();

                // Opened read-only with FileShare.Read. Exceptions from here through the loop
                // below are not caught in this method and reach the caller.
                Stream stream = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.Read);

                //反序列化数组
                SDCardSetXml SDCardSetXmlItem = (SDCardSetXml)formatter.Deserialize(stream);

                // The whole object graph is already in memory here, so the stream is not needed
                // for the conversion loop.
                stream.Close();


                // The list is cleared only after deserialization succeeded, so an unreadable or
                // rejected file leaves the previous list intact; from here on the list receives
                // exactly the file's records.
                ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray.Clear();

                // The record count comes from the length of the deserialized list.
                for (int i = 0; i < SDCardSetXmlItem.SDCardSetSaveMDMSetArray.Count; i++)
                {
                    SDCardSetXmlItem.m_SDCardSaveMDMSet = new SDCardSetXml.SDCardSaveMDMSet();

                    // Unboxes a copy of the stored struct into the container's scratch field; an
                    // element of another type throws InvalidCastException to the caller.
                    SDCardSetXmlItem.m_SDCardSaveMDMSet = (SDCardSetXml.SDCardSaveMDMSet)SDCardSetXmlItem.SDCardSetSaveMDMSetArray[i];

                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct SDSaveMinitypeDataMeterSetDataStructItem = new ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetDataStruct();

                    // Model codes outside 100 to 108 become an empty name.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentModelName = EquipmentModelNameIntToStrong(SDCardSetXmlItem.m_SDCardSaveMDMSet.iEquipmentModelName);

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentSerialNumber = SDCardSetXmlItem.m_SDCardSaveMDMSet.EquipmentSerialNumber;

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strEquipmentMachineGenusComment = SDCardSetXmlItem.m_SDCardSaveMDMSet.EquipmentMachineGenusComment;

                    // Inverse of the writer's mapping: stored 0 means in-memory 1, and anything
                    // else means 0.
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iSaveElectricPowerSet == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iSaveElectricPowerSet = 1;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iSaveElectricPowerSet = 0;
                    }

                    //保存1通道设置
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneRemark = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneRemark;

                    //写1通道采集
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneCHUser == 0)
                    {
                        // Stored 0, which the writer produces for a nonzero value, becomes 1;
                        // stored -1 becomes 0.
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneCHUser = 1;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneCHUser = 0;
                    }

                    // Range, noise and warm-up codes come back unchanged.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneMeterageArea = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneMeterageArea;

                    SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneWorryUnnecessarily = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneWorryUnnecessarily;

                    SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneWarmUpTime = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneWarmUpTime;

                    //1通道标度
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingA.ToString();

                    // The text comes from double.ToString in the current culture, which is the
                    // culture Double.Parse reads when the settings are saved again.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingB.ToString();

                    // The unit is not stored in the file; it is rebuilt from the model code, and
                    // true selects channel one.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingUnit = GetMinitypeMeterMetadataUnit(SDCardSetXmlItem.m_SDCardSaveMDMSet.iEquipmentModelName, true);
                    //1通道上下限

                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneIsUserAlarm == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneIsUserAlarm = false;
                    }

                    else
                    {
                        // Any nonzero stored value, not only -1, reads as enabled.
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneIsUserAlarm = true;
                    }

                    // Limits return as culture-formatted text, the form the writer parses.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneUpperLimitValue = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneUpperLimitValue.ToString();

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneLowerLimitValue = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneLowerLimitValue.ToString();

                    // Stored 0 is read as 0 and any nonzero as 1.
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAlarmInput == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneAlarmInput = 0;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneAlarmInput = 1;
                    }

                    //保存2通道设置
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoRemark = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoRemark;

                    //写2通道采集
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoCHUser == 0)
                    {
                        // Channel two mirrors channel one: stored 0 gives 1, and anything else
                        // gives 0.
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoCHUser = 1;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoCHUser = 0;
                    }

                    // Channel-two range and noise codes come back unchanged.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoMeterageArea = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoMeterageArea;

                    SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoWorryUnnecessarily = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoWorryUnnecessarily;
                    //2通道标度
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingA.ToString();

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingB.ToString();

                    // false selects the channel-two unit, which differs from the channel-one unit
                    // only for model code 100.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(SDCardSetXmlItem.m_SDCardSaveMDMSet.iEquipmentModelName, false);

                    //2通道上下限

                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoIsUserAlarm == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoIsUserAlarm = false;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoIsUserAlarm = true;
                    }

                    // Channel-two limits are turned back into text the same way as channel one's.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoUpperLimitValue = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoUpperLimitValue.ToString();

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoLowerLimitValue = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoLowerLimitValue.ToString();

                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAlarmInput == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoAlarmInput = 0;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoAlarmInput = 1;
                    }

                    //保存记录设置
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterInterval = RegisterIntervalIntToString(SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterInterval);

                    // Method codes come back unchanged, and only the times need converting.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterStartMethod = SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterStartMethod;

                    // The stored second count is turned back into a date-time string formatted by
                    // the current culture, not the yyyy-M-d pattern used for FileDate.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterStartTime = DateTimeTransform(SDCardSetXmlItem.m_SDCardSaveMDMSet.RegisterStartTime, false);

                    SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterStopMethod = SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterStopMethod;

                    SDSaveMinitypeDataMeterSetDataStructItem.m_strRegisterStopTime = DateTimeTransform(SDCardSetXmlItem.m_SDCardSaveMDMSet.RegisterStopTime, false);

                    // Any nonzero stored value reads as true.
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iPrecontractTimeData == 0)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bPrecontractTimeData = false;
                    }

                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bPrecontractTimeData = true;
                    }

                    // The record mode code comes back unchanged.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_iRegisterMode = SDCardSetXmlItem.m_SDCardSaveMDMSet.iRegisterMode;

                    //读取“1通道用户自定义”设置到ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray容器
                    SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneIsUsrScaling = SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHOneIsUsrScaling;
                    // Reference pairs and scaled results are turned back into culture-formatted
                    // text.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneOriginalDataA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneOriginalDataA.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneOriginalDataB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneOriginalDataB.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingResultA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingResultA.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneScalingResultB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHOneScalingResultB.ToString();
                    // The coefficient-A unit text is derived from the prefix code rather than
                    // stored, so code 3 gives 10E3 and code 1 gives E1.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneCoefficientAUnit = GetCoefficientAUnit(SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAssistantUnit);
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneAssistantUnit = AssistantUnitIntToString(SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneAssistantUnit);
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHOneLetterColumns = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHOneLetterColumns;
                    // The -1 written for a cleared flag fails this test, while values of 0 and
                    // above set the flag and keep the count.
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneRadixPointPlace > -1)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneRadixPointPlace = true;
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneRadixPointPlace = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHOneRadixPointPlace;
                    }
                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHOneRadixPointPlace = false;
                        // With the flag cleared, the count falls back to 1, because the file holds
                        // no count for that case.
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHOneRadixPointPlace = 1;
                    }


                    //读取“2通道用户自定义”设置到ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray容器
                    SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoIsUsrScaling = SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHTwoIsUsrScaling;
                    // Channel-two user-scaling values come back the same way as channel one's.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoOriginalDataA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoOriginalDataA.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoOriginalDataB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoOriginalDataB.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingResultA = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingResultA.ToString();
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoScalingResultB = SDCardSetXmlItem.m_SDCardSaveMDMSet.dCHTwoScalingResultB.ToString();
                    // The channel-two coefficient unit is also derived from the prefix code.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoCoefficientAUnit = GetCoefficientAUnit(SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAssistantUnit);
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoAssistantUnit = AssistantUnitIntToString(SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoAssistantUnit);
                    SDSaveMinitypeDataMeterSetDataStructItem.m_strCHTwoLetterColumns = SDCardSetXmlItem.m_SDCardSaveMDMSet.CHTwoLetterColumns;
                    // Same -1 test as channel one for the channel-two decimal places.
                    if (SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace > -1)
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoRadixPointPlace = true;
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoRadixPointPlace = SDCardSetXmlItem.m_SDCardSaveMDMSet.iCHTwoRadixPointPlace;
                    }
                    else
                    {
                        SDSaveMinitypeDataMeterSetDataStructItem.m_bCHTwoRadixPointPlace = false;
                        // Channel two also falls back to a count of 1 when its flag is cleared.
                        SDSaveMinitypeDataMeterSetDataStructItem.m_iCHTwoRadixPointPlace = 1;
                    }


                    //读取标度变换方法
                    SDSaveMinitypeDataMeterSetDataStructItem.m_bIsUserTransformColOne = SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHOneSpecifyMethod;
                    // The transform-method choices are stored as bools, so they copy across
                    // directly.
                    SDSaveMinitypeDataMeterSetDataStructItem.m_bIsUserTransformColTwo = SDCardSetXmlItem.m_SDCardSaveMDMSet.bCHTwoSpecifyMethod;


                    // Records are appended in file order, so indexes in the shared list match the
                    // order in which they were saved.
                    ISDCardSetDataStructFile.ISDCardDataStruct.m_SDCardSetSaveMDMSetArray.Add(SDSaveMinitypeDataMeterSetDataStructItem);
                }
            }

            // Returns true both after a load and when no file existed.
            return true;
        }

        //保存设置时-将型号名称转换为整形输入框
        private static int EquipmentModelNameStrongToInt(string strModelName)
        {
            // Matching is exact and case-sensitive. The codes run from 100 to 108 in the order
            // listed and must match the switch in EquipmentModelNameIntToStrong.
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

            // Unrecognized names fall back to 100, the LR5001 code.
            return 100;
        }

        //读取设置时-将整形ComboBox转换为型号名称
        private static string EquipmentModelNameIntToStrong(int iModelName)
        {
            // Stays empty for codes outside 100 to 108.
            string strEquipmentModelName = "";

            switch (iModelName)
            {
                case 100:
                    strEquipmentModelName = "LR5001";
                    break;

                case 101:
                    strEquipmentModelName = "LR5011";
                    break;

                case 102:
                    strEquipmentModelName = "LR5021";
                    break;

                case 103:
                    strEquipmentModelName = "LR5031";
                    break;

                case 104:
                    strEquipmentModelName = "LR5041";
                    break;

                case 105:
                    strEquipmentModelName = "LR5042";
                    break;

                case 106:
                    strEquipmentModelName = "LR5043";
                    break;

                case 107:
                    strEquipmentModelName = "LR5051";
                    break;

                case 108:
                    strEquipmentModelName = "LR5061";
                    break;
            }

            return strEquipmentModelName;
        }

        //将DateTime类型时间计算为秒数字符串
        private static string DateTimeTransform(string strTime, bool bTrue)
        {
            // true turns a date-time string into a count of seconds, and false goes the other way.
            if (bTrue == true)
            {
                // Convert.ToDateTime parses with the current culture and throws FormatException on
                // text it cannot read.
                DateTime DateTimeItem = Convert.ToDateTime(strTime);

                // Reference instant for both directions; changing it would shift every time
                // already stored in files.
                DateTime StartetDateTime = new DateTime(2000, 1, 1, 00, 0, 00);

                // TotalSeconds is a double, so the text is a whole number only when the time has
                // no fractional second. An instant one day after the reference gives "86400", and
                // one before it gives a negative count.
                return DateTimeItem.Subtract(StartetDateTime).TotalSeconds.ToString();
            }

            else
            {
                DateTime StartetDateTime = new DateTime(2000, 1, 1, 00, 0, 00);

                // Int64.Parse needs a whole-number string. "86400", for example, becomes the
                // reference plus one day, formatted by DateTime.ToString in the current culture.
                return StartetDateTime.AddSeconds((double)Int64.Parse(strTime)).ToString();
            }
        }

        /// <summary>
        /// Maps an interval label, a number plus a 秒, 分 or 日 suffix, to its 0-based position in a
        /// fixed list of 17 choices. For example, "5秒" gives 3 and "1分" gives 8.
        /// </summary>
        private static int RegisterIntervalStringToInt(string strTime)
        {
            string strS = "秒";
            string strM = "分";
            string strD = "日";

            if (strTime.CompareTo("0.5" + strS) == 0)
            {
                return 0;
            }

            else if (strTime.CompareTo("1" + strS) == 0)
            {
                return 1;
            }

            else if (strTime.CompareTo("2" + strS) == 0)
            {
                return 2;
            }

            else if (strTime.CompareTo("5" + strS) == 0)
            {
                return 3;
            }

            else if (strTime.CompareTo("10" + strS) == 0)
            {
                return 4;
            }

            else if (strTime.CompareTo("15" + strS) == 0)
            {
                return 5;
            }

            else if (strTime.CompareTo("20" + strS) == 0)
            {
                return 6;
            }

            else if (strTime.CompareTo("30" + strS) == 0)
            {
                return 7;
            }

            else if (strTime.CompareTo("1" + strM) == 0)
            {
                return 8;
            }

            else if (strTime.CompareTo("2" + strM) == 0)
            {
                return 9;
            }

            else if (strTime.CompareTo("5" + strM) == 0)
            {
                return 10;
            }

            else if (strTime.CompareTo("10" + strM) == 0)
            {
                return 11;
            }

            else if (strTime.CompareTo("15" + strM) == 0)
            {
                return 12;
            }

            else if (strTime.CompareTo("20" + strM) == 0)
            {
                return 13;
            }

            else if (strTime.CompareTo("30" + strM) == 0)
            {
                return 14;
            }

            else if (strTime.CompareTo("60" + strM) == 0)
            {
                return 15;
            }

            else if (strTime.CompareTo("1" + strD) == 0)
            {
                return 16;
            }

            // Labels not in the list give -1, which has no case in RegisterIntervalIntToString and
            // so reads back as an empty label.
            return -1;
        }

        //读采样间隔
        private static string RegisterIntervalIntToString(int iSelectItem)
        {
            string strS = "秒";
            string strM = "分";
            string strD = "日";

            // Exact inverse of RegisterIntervalStringToInt for indexes 0 to 16.
            switch (iSelectItem)
            {
                case 0:
                    return "0.5" + strS;

                case 1:
                    return "1" + strS;

                case 2:
                    return "2" + strS;

                case 3:
                    return "5" + strS;

                case 4:
                    return "10" + strS;

                case 5:
                    return "15" + strS;

                case 6:
                    return "20" + strS;

                case 7:
                    return "30" + strS;

                case 8:
                    return "1" + strM;

                case 9:
                    return "2" + strM;

                case 10:
                    return "5" + strM;

                case 11:
                    return "10" + strM;

                case 12:
                    return "15" + strM;

                case 13:
                    return "20" + strM;

                case 14:
                    return "30" + strM;

                case 15:
                    return "60" + strM;

                case 16:
                    return "1" + strD;
            }

            // Indexes outside 0 to 16 give an empty string.
            return "";
        }

        //写辅助单位
        private static int AssistantUnitStringToInt(string strSelectItem)
        {
            // Each known SI prefix maps to its power-of-ten exponent: p -12, n -9, μ -6, m -3, k
            // 3, M 6, G 9 and T 12.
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
                // No prefix maps to 1 rather than 0, and GetCoefficientAUnit and
                // AssistantUnitIntToString both use 1 for that case.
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

            // Unrecognized prefixes also fall back to 1, so they read back as no prefix.
            return 1;
        }
        //读辅助单位
        private static string AssistantUnitIntToString(int iSelectItem)
        {
            string strSelectItem = "";

            // Inverse of AssistantUnitStringToInt; the default branch turns any other code into no
            // prefix.
            switch (iSelectItem)
            {
                case -12:
                    strSelectItem = "p";
                    break;

                case -9:
                    strSelectItem = "n";
                    break;

                case -6:
                    strSelectItem = "μ";
                    break;

                case -3:
                    strSelectItem = "m";
                    break;

                case 1:
                    strSelectItem = "";
                    break;

                case 3:
                    strSelectItem = "k";
                    break;

                case 6:
                    strSelectItem = "M";
                    break;

                case 9:
                    strSelectItem = "G";
                    break;

                case 12:
                    strSelectItem = "T";
                    break;

                default:
                    strSelectItem = "";
                    break;
            }

            return strSelectItem;
        }

        //标度计算-获得A系数单位
        private static string GetCoefficientAUnit(int iSelectItem)
        {
            string strScalingAUnit = "";
            // Turns the same exponent code into display text of the form 10E followed by the
            // exponent, such as -6 giving 10E-6; code 1 and unknown codes give E1.
            switch (iSelectItem)
            {
                case -12:
                    strScalingAUnit = "10E-12";
                    break;

                case -9:
                    strScalingAUnit = "10E-9";
                    break;

                case -6:
                    strScalingAUnit = "10E-6";
                    break;

                case -3:
                    strScalingAUnit = "10E-3";
                    break;

                case 1:
                    strScalingAUnit = "E1";
                    break;

                case 3:
                    strScalingAUnit = "10E3";
                    break;

                case 6:
                    strScalingAUnit = "10E6";
                    break;

                case 9:
                    strScalingAUnit = "10E9";
                    break;

                case 12:
                    strScalingAUnit = "10E12";
                    break;

                default:
                    strScalingAUnit = "E1";
                    break;
            }

            return strScalingAUnit;
        }

        //得到当前仪表的测量单位
        private static string GetMinitypeMeterMetadataUnit(int iModelName, bool bIsChOne)
        {
            string strUnit = "";

            // Only model 100 has a different unit for each channel. The other known models return
            // one unit for both channels, 108 returns an empty unit, and unknown codes also leave
            // the unit empty.
            switch (iModelName)
            {
                //LR5001
                case 100:

                    //温度单位为：℃
                    if (bIsChOne)
                    {
                        strUnit = "℃";
                    }

                    //湿度单位为：%
                    else
                    {
                        strUnit = "%";
                    }

                    break;

                case 101://LR5011
                    strUnit = "℃";
                    break;

                case 102://LR5021
                    strUnit = "℃";
                    break;

                case 103://LR5031
                    strUnit = "mA";
                    break;

                case 104://LR5041
                    strUnit = "mV";
                    break;

                case 105://LR5042
                    strUnit = "V";
                    break;

                case 106://LR5043
                    strUnit = "V";
                    break;

                case 107://LR5051
                    strUnit = "A";
                    break;

                case 108://LR5061
                    strUnit = "";
                    break;

                default:
                    break;
            }

            return strUnit;
        }

        //反序列化时只允许设置文件中用到的类型
        private sealed class SDCardSetBinder : SerializationBinder
        {
            /// <summary>
            /// BinaryFormatter calls this for each type named in the stream before that type is
            /// created.
            /// </summary>
            public override Type BindToType(string assemblyName, string typeName)
            {
                // Type.GetType returns null when the name cannot be resolved, and null matches
                // none of the allowed types, so unresolved names are refused as well.
                Type type = Type.GetType(typeName + ", " + assemblyName);

                // Admits only the container, the record struct, ArrayList and object[], which is
                // the array ArrayList uses internally for its items.
                if (type == typeof(SDCardSetXml) || type == typeof(SDCardSetXml.SDCardSaveMDMSet) || type == typeof(ArrayList) || type == typeof(object[]))
                {
                    return type;
                }

                // Throwing makes Deserialize fail, so ReadSDCardSetBinFile exits with the
                // exception before the shared list is cleared.
                throw new SerializationException("Unexpected type in settings file: " + typeName);
            }
        }
    }
}
