using System;

using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Runtime.Serialization;
using System.Globalization;

using Daltedor;
using DataStructFile;
using ISDCardSetDataStructFile;
using DataCollectorDataStructFile;

namespace ReadOrWriteConfFile
{
    /// <summary>
    /// Holds only static members and keeps no state of its own between calls; the static setting
    /// holders it reads and writes are the only shared state. Each public method shows its own
    /// modal error form on failure and returns false, so a caller only needs to check the bool
    /// result.
    /// </summary>
    class ReadWriteConf
    {
        //============================*************This is write configuration file methodfunction*************============================//
        /***********************************************************************/
        /*                                  CN ：写配置文件                      */
        /*                                  EN ：Write configuration file        */
        /***********************************************************************/
        public static bool WriteConfFile(String strPath)
        {            
            // Result flag for WriteConfFile. It becomes true only after Serialize has returned, so
            // every early return and every caught exception leaves it false. The struct built
            // below is filled from DataStruct.MinitypeDataMeterSetCurrentInputDataStruct, the same
            // holder that ReadConfFile fills.
            bool bIsTemp = false;

            // The probe runs only for a path that already exists. A new path skips it and is
            // created by the OpenOrCreate open further down, so this method never reports a
            // missing file.
            if ( File.Exists(strPath) )
            {
                // Any exception from the probe, such as denied access, a sharing violation or a
                // malformed path, ends the method before a write handle exists, so the file is
                // left untouched.
                try
                {
                    // FileShare.None makes this open fail while any other handle on the file is
                    // open, even a read-only one, so a file held elsewhere is reported before
                    // anything is written. Only whether the open succeeds matters here.
                    FileStream fsTemp = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);
                    // The probe handle is released at once, so it cannot block the real open that
                    // follows.
                    fsTemp.Close();
                }
                catch (System.Exception err)
                {
                    // Probe failures reuse the save-error form. Only err.Message is passed here,
                    // while the catch after serialization passes err.ToString(), which also
                    // carries the exception type and stack trace.
                    IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                    Msg.m_strErrorNews = err.Message.ToString();

                    Msg.ShowErrorNews();
                    // ShowDialog is modal, so the method returns only after the user has closed
                    // the form.
                    Msg.ShowDialog();
                    // Returning here leaves an existing file exactly as it was, because no write
                    // handle was ever opened.
                    return false;
                }
            }

            // FileMode.OpenOrCreate keeps an existing file intact; it is emptied only after every
            // field below has converted.
            FileStream fs = new FileStream(strPath, FileMode.OpenOrCreate);
            // Every conversion below can throw. double.Parse rejects empty or non-numeric text and
            // reads the decimal separator of the current thread culture, and the name converters
            // dereference their argument, so a null name throws. Each such exception lands in the
            // catch below, which shows the text and returns false.
            try
            {
                // A new struct starts with default fields: null strings, zero numbers and false
                // flags. The whole struct is serialized, including any field this method does not
                // assign.
                MinitypeDataMeterSetDataStruct  structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();

                // Fixed tag written by every writer in this class. None of the readers here
                // inspect it, so it does not decide whether a file loads.
                structMinitypeDataMeterSetDataStructData.EditionNews = "100";
                // Stamps the save moment using the invariant culture, so the text does not follow
                // the user's regional settings. Month and day carry no leading zero, while hours
                // (24-hour clock), minutes and seconds always have two digits. None of the readers
                // here read it back.
                structMinitypeDataMeterSetDataStructData.FileDate = System.DateTime.Now.ToString("yyyy-M-d HH:mm:ss", CultureInfo.InvariantCulture);
                // The model name becomes a code from 100 to 108 through
                // EquipmentModelNameStrongToInt. Any other name, including an empty one, is stored
                // as 100, the same code as the first known name. The readers compare this code
                // with their holder's model name to decide whether to load.
                structMinitypeDataMeterSetDataStructData.iEquipmentModelName = EquipmentModelNameStrongToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct .m_strInputEquipmentSetModelName);
                // Serial number stored as text. ReadConfFile does not copy it back, whereas
                // ReadDCConfFile restores it into its holder.
                structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                // Comment text is stored unchanged and read back unchanged.
                structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                // The holder keeps this setting as an int while the file keeps a bool: 0 is stored
                // as true and every other value as false. The readers write true back as 0 and
                // false as 1, so a holder value of 2 returns as 1.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet == 0)
                {
                    // Holder value 0 maps to true.
                    structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = true ; 
                }
                else
                {
                    // Any nonzero holder value maps to false.
                    structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = false; 
                }
                // Both channel remarks are copied before the channel blocks; a null remark is
                // stored as null without error.
                structMinitypeDataMeterSetDataStructData.CHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                structMinitypeDataMeterSetDataStructData.CHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                // Channel-use setting, same sense as the power flag: int 0 becomes true and
                // anything else becomes false.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser == 0)
                {
                    structMinitypeDataMeterSetDataStructData.bCHOneCHUser = true ; 
                }
                else
                {
                    structMinitypeDataMeterSetDataStructData.bCHOneCHUser = false; 
                }
                // The range index is copied with no range check. On read it feeds
                // GetMinitypeMeterMetadataUnit, where only model code 107 looks at it: 0 gives one
                // unit and any other value gives another.
                structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                // Noise-handling index, copied unchanged.
                structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                // The struct has a warm-up time for channel one only, so the channel-two block
                // below has no counterpart to this line.
                structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                // Coefficients arrive as text and are stored as doubles. The readers write them
                // back with double.ToString, so the text can change form: for example "2.50"
                // returns as "2.5".
                structMinitypeDataMeterSetDataStructData.dCHOneScalingA = double.Parse  (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA);
                // Second coefficient of the same scaling. An empty box makes double.Parse throw,
                // and the whole save is abandoned.
                structMinitypeDataMeterSetDataStructData.dCHOneScalingB = double.Parse (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB);
                // Already a bool in the holder, so it is copied straight across.
                structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                // Upper and lower alarm limits are parsed independently. Nothing here checks that
                // the upper limit lies above the lower one.
                structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue = double.Parse (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue);
                // Lower limit; a parse failure here also aborts the save.
                structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue);
                // Alarm input uses the opposite sense to the other int-to-bool settings: 0 becomes
                // false and any other value true. The readers write true back as 1 and false as 0.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput == 0)
                {
                    // Holder value 0 maps to false for this setting only.
                    structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = false; 
                }
                else
                {
                    // Any nonzero value maps to true.
                    structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = true ; 
                }

                // Channel two's use setting follows channel one's rule: 0 becomes true.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser == 0)
                {
                    // 0 maps to true.
                    structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = true ; 
                }
                else
                {
                    // Nonzero maps to false.
                    structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = false; 
                }
                // Channel two's range index. On read its unit is derived with the channel-one flag
                // set to false.
                structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                // Channel two's noise index, copied unchanged.
                structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                // Channel two's coefficients, parsed under the same culture rules as channel
                // one's.
                structMinitypeDataMeterSetDataStructData.dCHTwoScalingA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA);
                // Second coefficient for channel two; empty text aborts the save.
                structMinitypeDataMeterSetDataStructData.dCHTwoScalingB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB);
                // Channel two's user-alarm flag, a plain bool copy.
                structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                // Channel two's limits, each parsed separately with no ordering check.
                structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue);
                // Lower limit for channel two.
                structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue);
                // Same inverted sense as channel one's alarm input: 0 stores false.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput == 0)
                {
                    // 0 maps to false.
                    structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = false; 
                }
                else
                {
                    // Nonzero maps to true.
                    structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = true; 
                }

                // The interval text is matched against seventeen fixed strings and stored as an
                // index from 0 to 16. Text that matches none is stored as -1 without an error, and
                // reads back as an empty string. Example: "10" followed by the first unit suffix
                // gives index 4.
                structMinitypeDataMeterSetDataStructData.iRegisterInterval = RegisterIntervalStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval);
                // Hour count, copied as an int and restored unchanged.
                structMinitypeDataMeterSetDataStructData.iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                // Start-method code, copied unchanged. The start time on the next line is
                // converted whatever this code is.
                structMinitypeDataMeterSetDataStructData.iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                // DateTimeTransform with true turns the time text into a count of seconds after a
                // fixed base instant, stored as text. A time one hour after the base becomes
                // "3600". Text that Convert.ToDateTime cannot parse throws and aborts the save.
                structMinitypeDataMeterSetDataStructData.RegisterStartTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime, true);
                // Stop-method code, copied unchanged.
                structMinitypeDataMeterSetDataStructData.iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                // Stop time uses the same seconds encoding. Both times are converted
                // unconditionally, so both boxes must hold parseable dates whatever the start and
                // stop methods are.
                structMinitypeDataMeterSetDataStructData.RegisterStopTime = DateTimeTransform(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime, true);
                // Pre-record data flag, a plain bool.
                structMinitypeDataMeterSetDataStructData.bPrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                // Record-mode code, copied unchanged.
                structMinitypeDataMeterSetDataStructData.iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                //写入用户换算状态-----................
                structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                // Four user-scaling values follow: two raw points and their scaled results, each
                // parsed from text. All four must be numeric even when user scaling is off, or the
                // save fails.
                structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA);
                // Second raw point.
                structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB);
                // Scaled value for the first raw point.
                structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA);
                // Scaled value for the second raw point.
                structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB);
                
                // The prefix text becomes a power-of-ten exponent: "k" gives 3 and "μ" gives -6.
                // The empty string and any unknown text both give 1, not 0.
                structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit =  AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit);
               
      
                // Custom unit text, stored unchanged.
                structMinitypeDataMeterSetDataStructData.CHOneLetterColumns =  DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                //小数点位置
                if(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace == false)
                {
                    // -1 is the file's marker for an unset decimal place. Every reader turns a
                    // negative value back into a cleared flag plus a default place chosen by
                    // model.
                    structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace =  -1;
                }
                else
                {
                    // When the flag is set, the chosen place is stored as is. It must be zero or
                    // more, because a reader treats any negative value as the unset marker and
                    // discards it.
                    structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace =  DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                }
                
                // Channel two's user-scaling flag and points, handled exactly as channel one's.
                structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                // Channel two's first raw point.
                structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA);
                // Channel two's second raw point.
                structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB);
                // Scaled value for channel two's first point.
                structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA);
                // Scaled value for channel two's second point.
                structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB = double.Parse(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB);
                
                // Channel two's prefix, mapped through the same table, where unknown text becomes
                // 1.
                structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit =  AssistantUnitStringToInt(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit);
               
       
                // Channel two's custom unit text, stored unchanged.
                structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns =  DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                //小数点位置
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace == false)
                {
                    // Same unset marker as channel one.
                    structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = -1;
                }
                else
                {
                    // Channel two's chosen place. A negative value here would read back as unset.
                    structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                }
                //换算指定方法
                structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
                // Channel two's specify-method flag comes from the holder's second transform flag,
                // matching the channel-one assignment above.
                structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                //装载配置文件
                IFormatter Formatter = new BinaryFormatter();
                // OpenOrCreate does not truncate, so without this a new payload shorter than the
                // old file would leave stale bytes after it. The stream is still at position 0,
                // because nothing has been read or written on this handle.
                fs.SetLength(0);
                // BinaryFormatter records the struct's type name and each field by name. On load,
                // ConfFileBinder matches that type name alone and ignores the recorded assembly
                // name.
                Formatter.Serialize(fs, structMinitypeDataMeterSetDataStructData);
                // Closing flushes the data to disk. The finally block closes the same stream
                // again, which FileStream accepts without error.
                fs.Close();
                
                // Reached only after Serialize returned, so true means the struct was written in
                // full.
                bIsTemp = true;
            }
            catch (System.Exception  err)
            {
                // Conversion and write errors show err.ToString(), which includes the exception
                // type and stack trace.
                IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                Msg.m_strErrorNews = err.ToString();

                Msg.ShowErrorNews();
                // Modal; control comes back here only after the form is closed.
                Msg.ShowDialog();
                // Marks failure so that the caller receives false after the dialog.
                bIsTemp = false;
            }
            finally
            {
                // Runs on both paths, so the write handle is released even when a parse throws
                // before the Close above.
                fs.Close();
            }

            // True only after a completed serialization; false after a probe failure, a conversion
            // error or a write error.
            return bIsTemp;
        }

        //============================*************This is read configuration file methodfunction*************============================//
        /***********************************************************************/
        /*                                  CN ：读配置文件                      */
        /*                                  EN ：Read configuration file         */
        /***********************************************************************/
        public static bool ReadConfFile(String strPath)
        {
            
            // Result flag for ReadConfFile. It becomes true only after every field has been copied
            // into DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.
            bool bIsTemp = false;

            // The probe also reports a missing path, and returns false.
            try
            {
                // Unlike in the writers, this probe runs without a File.Exists check.
                // FileShare.None also makes it fail while another handle on the file is open.
                FileStream fsTemp = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);
                // Released at once; only the success of the open matters.
                fsTemp.Close();
            }
            catch (System.Exception err)
            {
                // Probe failures reuse the save-error form and pass only the exception message.
                IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                Msg.m_strErrorNews = err.Message.ToString();

                Msg.ShowErrorNews();
                Msg.ShowDialog();
                // No load stream exists yet, so nothing needs closing on this path.
                return false;
            }
    
            // Opened for reading only, as the probe was.
            FileStream fs = new FileStream(strPath, FileMode.Open, FileAccess.Read);
            // Deserialization, the model check and all copying run inside one try. If an exception
            // is thrown part-way through the copying, the fields already copied keep their new
            // values, and the method still returns false after the dialog.
            try
            {
                //反序列化,读入配置文件
                MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();
                // A new formatter for each call, so no state carries over between reads.
                IFormatter Formatter = new BinaryFormatter();
                // ConfFileBinder resolves only the struct's own full type name and throws
                // SerializationException for any other, so a file that names any other type ends
                // in the catch.
                Formatter.Binder = new ConfFileBinder();
                // Deserialize reads from the start of the stream. An empty, truncated or foreign
                // file throws, and the catch reports it.
                structMinitypeDataMeterSetDataStructData = (MinitypeDataMeterSetDataStruct)Formatter.Deserialize(fs);
                // Closed early because the rest of the method works on the in-memory copy; the
                // second Close in finally does no harm.
                fs.Close();

                // Load gate. The stored code is turned back into a name and compared with the
                // holder's model name, and only a result of 0 loads. Example: file code 105 while
                // the holder names the model coded 103 gives a nonzero result, so the warning
                // shows and nothing is copied. An unknown code yields an empty name, and a null
                // holder name throws into the catch.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.CompareTo(EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName)) == 0)
                {
                    // Copying starts here. The model name is not reassigned because it already
                    // matches, and this reader leaves the serial number as it was.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment;
                    // Inverse of the writer's mapping: true becomes 0 and false becomes 1.
                    if (structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet == true)
                    {
                        // true maps back to 0.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = 0;
                    }
                    else
                    {
                        // false maps back to 1.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = 1;
                    }
                    //通道一备注信息

                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = structMinitypeDataMeterSetDataStructData.CHOneRemark;
                    //通道二备注信息
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = structMinitypeDataMeterSetDataStructData.CHTwoRemark;

                    // Channel-one use setting restored with the same mapping: true becomes 0.
                    if (structMinitypeDataMeterSetDataStructData.bCHOneCHUser == true)
                    {
                        // true maps back to 0.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = 0;
                    }
                    else
                    {
                        // false maps back to 1.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = 1;
                    }
                    // Range, noise and warm-up indexes return unchanged.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime;
                    // Coefficients return as text through double.ToString in the current culture,
                    // so the writer's double.Parse can read them again under the same culture.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = structMinitypeDataMeterSetDataStructData.dCHOneScalingA.ToString();
                    // Second coefficient back to text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = structMinitypeDataMeterSetDataStructData.dCHOneScalingB.ToString();
                    // The unit label is not stored in the file. It is derived from the stored
                    // model code, the channel (true means channel one) and the channel's range.
                    // Example: code 107 with range 0 gives "mA", and any other range gives "A".
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, true, structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea);
                    // The limits return as text and are parsed again on the next save.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue.ToString();
                    // Lower limit back to text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue =structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue.ToString();
                    // Alarm input restored with the writer's inverted sense: true becomes 1.
                    if (structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput == true)
                    {
                        // true maps back to 1.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = 1;
                    }
                    else
                    {
                        // false maps back to 0.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = 0;
                    }
                    // Channel-two use setting: true becomes 0.
                    if (structMinitypeDataMeterSetDataStructData.bCHTwoCHUser == true)
                    {
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = 0;
                    }
                    else
                    {
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = 1;
                    }
                    // Channel two's range and noise indexes return unchanged.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily;
                    // Channel two's coefficients back to text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingA.ToString();
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingB.ToString();
                    // Channel two's unit, derived with the channel-one flag false. For code 100
                    // this gives "%", while channel one gets "℃".
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, false, structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea);
                    // Channel two's limits back to text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue.ToString();
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue.ToString();
                    // Channel two's alarm input: true becomes 1.
                    if (structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput == true)
                    {
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = 1;
                    }
                    else
                    {
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = 0;
                    }

                    // Index back to interval text. -1, or any code outside 0 to 16, gives an empty
                    // string.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = RegisterIntervalIntToString (structMinitypeDataMeterSetDataStructData.iRegisterInterval);
                    // Hour count restored unchanged.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = structMinitypeDataMeterSetDataStructData.iSaveHour;
                    // Start-method code restored.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = structMinitypeDataMeterSetDataStructData.iRegisterStartMethod;
                    // DateTimeTransform with false adds the stored seconds to the base instant and
                    // formats the result in the current culture's default date-and-time pattern.
                    // "3600" becomes the base plus one hour. long.Parse throws on text that is not
                    // a whole number, and the catch reports it.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStartTime, false);
                    // Stop-method code restored.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = structMinitypeDataMeterSetDataStructData.iRegisterStopMethod;
                    // Stop time decoded the same way as the start time.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStopTime, false);
                    // Pre-record flag restored.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = structMinitypeDataMeterSetDataStructData.bPrecontractTimeData;
                    // Record-mode code restored.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = structMinitypeDataMeterSetDataStructData.iRegisterMode;
                    //用户换算------------------
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling;
                    
                    // The calibration points return as text through double.ToString.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA.ToString();
                    // Second raw point.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB.ToString();
                    // First scaled value.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA.ToString();
                    // Second scaled value.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB.ToString();
                  
                    // Exponent back to prefix text. Both 1 and any unlisted value give an empty
                    // string.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                   
                    // Custom unit text restored.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = structMinitypeDataMeterSetDataStructData.CHOneLetterColumns;
                    // A negative stored place is the writer's unset marker. The flag is cleared,
                    // and the place is filled with a model default rather than a value from the
                    // file.
                    if (structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace < 0)
                    {
                        // Cleared flag, matching what the writer saw.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = false;
                        // The default depends on the holder's model name, which here equals the
                        // file's model because of the gate. The names coded 103, 104 and 106 get
                        // place 2.
                        if ((DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5031")
                                || (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5041")
                                || (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5043"))
                        {
                            // Place 2 for those three names.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 2;
                        }
                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5042")
                        {
                            // The name coded 105 gets place 3.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 3;
                        }
                        else if(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5061")//对于LR5061为0
                        {
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace  = 0;
                        }
                        else
                        {
                            // Every other name, including those coded 100, 101, 102 and 107, gets
                            // place 1.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 1;
                        }
                    }
                    else
                    {
                        // A stored place of zero or more means one was chosen, so the flag is set
                        // and the value is used as is.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = true;
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace;
                    
                    }
                    // Not read from the file; reset on every successful load.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = "100";//原始数据初始值为100
                    // The scaling result has no field in the file, so each load clears it.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = "";

                    // Channel two's user-scaling state, handled as channel one's.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling;
                    // Channel two's first raw point back to text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA.ToString();
                    // Channel two's second raw point.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB.ToString();
                    // Channel two's first scaled value.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA.ToString();
                    // Channel two's second scaled value.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB.ToString();

                    // Channel two's exponent back to prefix text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);
                 
                    // Channel two's custom unit text.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns;
                    // Channel two's unset-marker handling mirrors channel one's, with the same
                    // per-model defaults.
                    if (structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace < 0)
                    {
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = false;
                        if ((DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5031")
                                || (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5041")
                                || (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5043"))
                        {
                            // Place 2 for the names coded 103, 104 and 106.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 2;
                        }
                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5042")
                        {
                            // Place 3 for the name coded 105.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 3;
                        }
                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5061")//对于LR5061为0
                        {
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 0;
                        }
                        else
                        {
                            // Place 1 for all other names.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 1;
                        }
                    }
                    else
                    {
                        // Chosen place restored with its flag set.
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = true;
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace;
                    }
                    // The same two resets as channel one; neither value comes from the file.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = "100";//原始数据初始值为100
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = "";
                    // Alarm and specify-method flags are restored last. They are plain bools and
                    // need no mapping.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod;

                    // Success only after every field has been copied.
                    bIsTemp = true;
                }
                else 
                {
                    // Model mismatch. Nothing from the file has been copied, because all copying
                    // sits inside the if.
                    bIsTemp = false;

                    // This warning's label shows the holder's current model name, whereas
                    // ReadDCConfFile's warning shows the file's model label.
                    IMinitypeDataMeterSetOpenConfFileError  iCWarn = new IMinitypeDataMeterSetOpenConfFileError();
                    iCWarn.m_ModeNmaeLabel.Text  = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
                    // Modal; false is returned after the user closes it.
                    iCWarn.ShowDialog();
                }
            }
            catch (System.Exception err)
            {
                // Deserialization and conversion errors show the full exception text.
                IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                Msg.m_strErrorNews = err.ToString();

                Msg.ShowErrorNews();
                Msg.ShowDialog();
                bIsTemp = false;
            }
            finally
            {
                // Releases the read handle on every path after the probe.
                fs.Close();
            }


            // True only on a model match with all fields copied.
            return bIsTemp;
        }


        //============================*************This is write Data collector configuration file methodfunction*************============================//
        /***********************************************************************/
        /*                                  CN ：写数据采集器配置文件                      */
        /*                                  EN ：Write Data collector configuration file        */
        /***********************************************************************/
        public static bool WriteDCConfFile(String strPath,int iSelectType)
        {
            // Result flag for WriteDCConfFile. It stays false for a selector other than 1, 2 or 3.
            bool bIsTemp = false;

            // Same existence-gated probe as in WriteConfFile, so a missing file is created rather
            // than reported.
            if (File.Exists(strPath))
            {
                try
                {
                    // Exclusive open used only as a lock test.
                    FileStream fsTemp = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);
                    fsTemp.Close();
                }
                catch (System.Exception err)
                {
                    // Probe failures show the message only.
                    IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                    Msg.m_strErrorNews = err.Message.ToString();

                    Msg.ShowErrorNews();
                    Msg.ShowDialog();
                    // Returns before any write handle exists.
                    return false;
                }
            }

            // The target file is opened or created before the selector is looked at; it is
            // emptied only just before a case serializes.
            FileStream fs = new FileStream(strPath, FileMode.OpenOrCreate);

            // The selector picks the source holder: 1 is
            // DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct, 2 is
            // DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct and 3 is
            // ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct. All three cases
            // fill the struct with the same conversions as WriteConfFile, so every writer produces
            // the same layout.
            switch (iSelectType)
            {
                // Case 1 reads the collector holder, whose field names carry the MDM prefix.
                case 1:
                    // Any conversion failure in this case reaches this case's catch before the
                    // file is truncated.
                    try
                    {
                        // New struct with default fields.
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();

                        // Same version tag as WriteConfFile.
                        structMinitypeDataMeterSetDataStructData.EditionNews = "100";
                        // Same invariant-culture time stamp.
                        structMinitypeDataMeterSetDataStructData.FileDate = System.DateTime.Now.ToString("yyyy-M-d HH:mm:ss", CultureInfo.InvariantCulture);
                        //测量记录设置
                        structMinitypeDataMeterSetDataStructData.iEquipmentModelName = EquipmentModelNameStrongToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName);
                        // Serial number and comment are stored unchanged, and ReadDCConfFile
                        // restores both.
                        structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetSerialNumber;
                        structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetMachineGenusComment;
                        // 0 becomes true, as in WriteConfFile.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = false;
                        }

                        // Both remarks copied unchanged.
                        structMinitypeDataMeterSetDataStructData.CHOneRemark = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneRemark;
                        structMinitypeDataMeterSetDataStructData.CHTwoRemark = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoRemark;
                        // Channel-one use setting: 0 becomes true.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = false;
                        }
                        // Range, noise and warm-up indexes copied unchanged.
                        structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
                        structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWarmUpTime;
                        // Coefficients parsed in the current culture; empty text aborts this case.
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB);
                        // In this holder the alarm flag's name lacks the "Set" part of its
                        // neighbours; it is still a plain bool copy.
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm;
                        // Limits parsed separately, with no ordering check.
                        structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneLowerLimitValue);
                        // Inverted sense: 0 stores false.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = true;
                        }

                        // Channel-two use setting: 0 becomes true.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = false;
                        }
                        // Channel two's indexes copied unchanged.
                        structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoWorryUnnecessarily;
                        // Channel two's coefficients parsed.
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingB);
                        // Channel two's alarm flag, a plain bool copy.
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUserAlarm;
                        // Channel two's limits parsed.
                        structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoLowerLimitValue);
                        // Channel two's alarm input: 0 stores false.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = true;
                        }

                        // Interval text becomes an index, or -1 when unmatched.
                        structMinitypeDataMeterSetDataStructData.iRegisterInterval = RegisterIntervalStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterInterval);
                        // Hour count copied.
                        structMinitypeDataMeterSetDataStructData.iSaveHour = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iSaveHour;
                        // Start-method code copied.
                        structMinitypeDataMeterSetDataStructData.iRegisterStartMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStartMethod;
                        // Start time becomes seconds after the base instant; unparseable text
                        // aborts this case.
                        structMinitypeDataMeterSetDataStructData.RegisterStartTime = DateTimeTransform(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStartTime, true);
                        structMinitypeDataMeterSetDataStructData.iRegisterStopMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStopMethod;
                        // Stop time, encoded the same way.
                        structMinitypeDataMeterSetDataStructData.RegisterStopTime = DateTimeTransform(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStopTime, true);
                        // Pre-record flag copied.
                        structMinitypeDataMeterSetDataStructData.bPrecontractTimeData = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMSetSavePrecontractTimeData;
                        // Record-mode code copied.
                        structMinitypeDataMeterSetDataStructData.iRegisterMode = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterMode;
                        //写入用户换算状态-----................
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling;
                        // Four calibration values are parsed, so all four boxes must be numeric.
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultB);

                        // Prefix becomes an exponent, with 1 for empty or unknown text.
                        structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit = AssistantUnitStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit);
                        
                        // Custom unit text copied.
                        structMinitypeDataMeterSetDataStructData.CHOneLetterColumns = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
                        //小数点位置
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace == false)
                        {
                            // -1 marks an unset decimal place.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = -1;
                        }
                        else
                        {
                            // Chosen place; it must be non-negative to survive a read.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace;
                        }

                        // Channel two's user-scaling state.
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUsrScaling;
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultB);
                     
                        // Channel two's prefix exponent.
                        structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit = AssistantUnitStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoAssistantUnit);
                      
                        // Channel two's custom unit.
                        structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoLetterColumns;
                        //小数点位置
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace == false)
                        {
                            // Unset marker for channel two.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = -1;
                        }
                        else
                        {
                            // Channel two's chosen place.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace;
                        }
                        //换算指定方法
                        structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColOne ;
                        // In this holder the transform flags are named m_bIsUserTransformColOne
                        // and m_bIsUserTransformColTwo, without the "Input" part used in
                        // DataStruct and in the SD-card holder.
                        structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColTwo;
                        //装载配置文件
                        IFormatter Formatter = new BinaryFormatter();
                        // Truncate just before serializing, so stale bytes cannot trail a shorter
                        // payload.
                        fs.SetLength(0);
                        // Writes the complete struct.
                        Formatter.Serialize(fs, structMinitypeDataMeterSetDataStructData);
                        // Flushes the data; finally closes the handle again without harm.
                        fs.Close();
                        //序列化完成
                        bIsTemp = true;
                    }
                    catch (System.Exception err)
                    {
                        // Errors from this case show the full exception text.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        // Failure result for case 1.
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the handle shared by all cases.
                        fs.Close();
                    }
                    // Leaves the switch with case 1's result.
                    break;
                // Case 2 draws from the collector's SD holder. Apart from the source object, its
                // code is the same as case 1's.
                case 2:
                    // Conversion failures stop before truncation.
                    try
                    {
                        // New struct with default fields.
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();

                        // Same version tag.
                        structMinitypeDataMeterSetDataStructData.EditionNews = "100";
                        // Same invariant-culture stamp.
                        structMinitypeDataMeterSetDataStructData.FileDate = System.DateTime.Now.ToString("yyyy-M-d HH:mm:ss", CultureInfo.InvariantCulture);
                        //测量记录设置

            

                        structMinitypeDataMeterSetDataStructData.iEquipmentModelName = EquipmentModelNameStrongToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName);
                        // Serial number and comment copied unchanged.
                        structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetSerialNumber;
                        structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetMachineGenusComment;
                        // 0 becomes true.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = false;
                        }

                        // Remarks copied.
                        structMinitypeDataMeterSetDataStructData.CHOneRemark = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneRemark;
                        structMinitypeDataMeterSetDataStructData.CHTwoRemark = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoRemark;
                        // Channel-one use setting: 0 becomes true.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = false;
                        }
                        // Range, noise and warm-up copied.
                        structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
                        structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWarmUpTime;
                        // Coefficients parsed.
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB);
                        // Alarm flag copied.
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm;
                        // Limits parsed.
                        structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneLowerLimitValue);
                        // Alarm input: 0 stores false.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = true;
                        }

                        // Channel-two use setting: 0 becomes true.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = false;
                        }
                        // Channel two's indexes copied.
                        structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoWorryUnnecessarily;
                        // Channel two's coefficients parsed.
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingB);
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUserAlarm;
                        // Channel two's limits parsed.
                        structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoLowerLimitValue);
                        // Channel two's alarm input: 0 stores false.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = true;
                        }

                        // Interval index, or -1 when unmatched.
                        structMinitypeDataMeterSetDataStructData.iRegisterInterval = RegisterIntervalStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterInterval);
                        // Hour count.
                        structMinitypeDataMeterSetDataStructData.iSaveHour = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iSaveHour;
                        structMinitypeDataMeterSetDataStructData.iRegisterStartMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStartMethod;
                        // Start time as seconds after the base instant.
                        structMinitypeDataMeterSetDataStructData.RegisterStartTime = DateTimeTransform(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStartTime, true);
                        structMinitypeDataMeterSetDataStructData.iRegisterStopMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStopMethod;
                        // Stop time, same encoding.
                        structMinitypeDataMeterSetDataStructData.RegisterStopTime = DateTimeTransform(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStopTime, true);
                        structMinitypeDataMeterSetDataStructData.bPrecontractTimeData = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMSetSavePrecontractTimeData;
                        // Record-mode code.
                        structMinitypeDataMeterSetDataStructData.iRegisterMode = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterMode;
                        //写入用户换算状态-----................
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling;
                        // Channel one's calibration points parsed.
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultB);

                        // Prefix exponent.
                        structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit = AssistantUnitStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit);
                        
                        // Custom unit text.
                        structMinitypeDataMeterSetDataStructData.CHOneLetterColumns = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
                        //小数点位置
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace == false)
                        {
                            // Unset marker.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = -1;
                        }
                        else
                        {
                            // Chosen place, non-negative.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace;
                        }

                        // Channel two's scaling state and points.
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUsrScaling;
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB = double.Parse(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultB);
                     
                        // Channel two's prefix exponent.
                        structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit = AssistantUnitStringToInt(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoAssistantUnit);
                        
                        // Channel two's custom unit.
                        structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoLetterColumns;
                        //小数点位置
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace == false)
                        {
                            // Unset marker for channel two.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = -1;
                        }
                        else
                        {
                            // Channel two's chosen place.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace;
                        }
                        //换算指定方法
                        structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColOne;
                        // Transform flags for channel two, using the same field names as case 1.
                        structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColTwo;
                        //装载配置文件
                        IFormatter Formatter = new BinaryFormatter();
                        // Truncate only after every conversion has succeeded.
                        fs.SetLength(0);
                        // Serialize the completed struct.
                        Formatter.Serialize(fs, structMinitypeDataMeterSetDataStructData);
                        // Flush and close.
                        fs.Close();
                        //序列化完成
                        bIsTemp = true;
                    }
                    catch (System.Exception err)
                    {
                        // Full exception text for case 2's errors.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the shared handle.
                        fs.Close();
                    }
                    // Leaves the switch with case 2's result.
                    break;
                // Case 3 reads the SD-card holder in ISDCardDataStruct, whose field names follow
                // DataStruct's m_strInputEquipmentSet pattern rather than the MDM pattern.
                case 3:
                    // Conversion failures stop before truncation.
                    try
                    {
                        // New struct with default fields.
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();

                        // Same version tag.
                        structMinitypeDataMeterSetDataStructData.EditionNews = "100";
                        // Same invariant-culture stamp.
                        structMinitypeDataMeterSetDataStructData.FileDate = System.DateTime.Now.ToString("yyyy-M-d HH:mm:ss", CultureInfo.InvariantCulture);
                        //测量记录设置
                        structMinitypeDataMeterSetDataStructData.iEquipmentModelName = EquipmentModelNameStrongToInt(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName);
                        // Serial number and comment copied.
                        structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                        structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                        // 0 becomes true.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet = false;
                        }

                        // Remarks copied.
                        structMinitypeDataMeterSetDataStructData.CHOneRemark = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                        structMinitypeDataMeterSetDataStructData.CHTwoRemark = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                        // Channel-one use setting: 0 becomes true.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneCHUser = false;
                        }
                        // Range, noise and warm-up copied.
                        structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                        structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                        // Coefficients parsed.
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB);
                        // Alarm flag copied.
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                        // Limits parsed.
                        structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue);
                        // Alarm input: 0 stores false.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput = true;
                        }

                        // Channel-two use setting: 0 becomes true.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = true;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoCHUser = false;
                        }
                        // Channel two's indexes copied.
                        structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                        structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                        // Channel two's coefficients parsed.
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB);
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                        // Channel two's limits parsed.
                        structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue);
                        structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue);
                        // Channel two's alarm input: 0 stores false.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput == 0)
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = false;
                        }
                        else
                        {
                            structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput = true;
                        }

                        // Interval index, or -1 when unmatched.
                        structMinitypeDataMeterSetDataStructData.iRegisterInterval = RegisterIntervalStringToInt(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval);
                        structMinitypeDataMeterSetDataStructData.iSaveHour = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                        structMinitypeDataMeterSetDataStructData.iRegisterStartMethod = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                        // Start time as seconds after the base instant.
                        structMinitypeDataMeterSetDataStructData.RegisterStartTime = DateTimeTransform(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime, true);
                        structMinitypeDataMeterSetDataStructData.iRegisterStopMethod = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                        // Stop time, same encoding.
                        structMinitypeDataMeterSetDataStructData.RegisterStopTime = DateTimeTransform(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime, true);
                        structMinitypeDataMeterSetDataStructData.bPrecontractTimeData = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                        // Record-mode code.
                        structMinitypeDataMeterSetDataStructData.iRegisterMode = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                        //写入用户换算状态-----................
                        structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                        // Channel one's calibration points parsed.
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB);

                        // Prefix exponent.
                        structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit = AssistantUnitStringToInt(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit);
                       
                        // Custom unit text.
                        structMinitypeDataMeterSetDataStructData.CHOneLetterColumns = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                        //小数点位置
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace == false)
                        {
                            // Unset marker.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = -1;
                        }
                        else
                        {
                            // Chosen place.
                            structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                        }

                        // Channel two's scaling state and points.
                        structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA);
                        structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB = double.Parse(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB);
                    
                        // Channel two's prefix exponent.
                        structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit = AssistantUnitStringToInt(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit);
                        
                        // Channel two's custom unit.
                        structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                        //小数点位置
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace == false)
                        {
                            // Unset marker for channel two.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = -1;
                        }
                        else
                        {
                            // Channel two's chosen place.
                            structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                        }
                        //换算指定方法
                        structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne ;
                        // Transform flags taken from the SD-card holder's Input-named fields.
                        structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                        //装载配置文件
                        IFormatter Formatter = new BinaryFormatter();
                        // Truncate just before writing.
                        fs.SetLength(0);
                        // Serialize the struct.
                        Formatter.Serialize(fs, structMinitypeDataMeterSetDataStructData);
                        // Flush and close.
                        fs.Close();
                        //序列化完成
                        bIsTemp = true;
                    }
                    catch (System.Exception err)
                    {
                        // Full exception text for case 3's errors.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the shared handle.
                        fs.Close();
                    }
                    // Leaves the switch with case 3's result.
                    break;
                // Any other selector writes nothing, so the method returns false with no dialog.
                default :
                    break;
            }
                        
            // Each case sets this flag; the default case leaves its initial false.
            return bIsTemp;
        }

        /// <summary>
        /// Loads a file into the holder chosen by iSelectType, with the same numbering as
        /// WriteDCConfFile. Besides the fields ReadConfFile restores, it restores the serial number
        /// and the coefficient-prefix text. On a model mismatch its warning shows the file's model
        /// label rather than the holder's.
        /// </summary>
        public static bool ReadDCConfFile(String strPath, int iSelectType)
        {

            // Result flag; it stays false for an unknown selector.
            bool bIsTemp = false;

            // The probe also reports a missing path, and returns false.
            try
            {
                // Unconditional exclusive probe, so a missing file is reported here.
                FileStream fsTemp = new FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.None);
                // Probe handle released at once.
                fsTemp.Close();
            }
            catch (System.Exception err)
            {
                // Message-only error text.
                IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                Msg.m_strErrorNews = err.Message.ToString();

                Msg.ShowErrorNews();
                Msg.ShowDialog();
                // Returns before the load stream is opened.
                return false;
            }

            // The read handle is opened before the selector is examined.
            FileStream fs = new FileStream(strPath, FileMode.Open, FileAccess.Read);

            // Each case reads the same file format and differs only in which holder receives the
            // values.
            switch (iSelectType)
            {
                // Case 1 fills DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.
                case 1:
                    // A bad file, a type refusal or a conversion error ends in this case's catch.
                    try
                    {
                        //反序列化,读入配置文件
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();
                        // A new formatter for each call.
                        IFormatter Formatter = new BinaryFormatter();
                        // Only the struct's full type name is accepted.
                        Formatter.Binder = new ConfFileBinder();
                        // Reads the whole struct from the start of the stream.
                        structMinitypeDataMeterSetDataStructData = (MinitypeDataMeterSetDataStruct)Formatter.Deserialize(fs);
                        // Closed early; the copying works in memory.
                        fs.Close();

                        // Gate: the holder's model name must equal the name behind the stored
                        // code, or nothing is copied.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName.CompareTo(EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName)) == 0)
                        {
                            //测量机种
                             DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName = EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            // Unlike ReadConfFile, this reader restores the serial number.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetSerialNumber = structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber;
                            // Comment restored.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetMachineGenusComment = structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment;
                            // true becomes 0 and false becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet = 1;
                            }
                            //通道一备注信息

                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneRemark = structMinitypeDataMeterSetDataStructData.CHOneRemark;
                            //通道二备注信息
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoRemark = structMinitypeDataMeterSetDataStructData.CHTwoRemark;

                            // Channel-one use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneCHUser == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser = 1;
                            }
                            // Indexes restored unchanged.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneMeterageArea = structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWarmUpTime = structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime;
                            // Coefficients back to text in the current culture.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA = structMinitypeDataMeterSetDataStructData.dCHOneScalingA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB = structMinitypeDataMeterSetDataStructData.dCHOneScalingB.ToString();
                            // Unit derived from model code, channel and range; it is not stored in
                            // the file.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, true, structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea);
                            // Limits back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue.ToString();
                            // Alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = 1;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = 0;
                            }
                            // Channel-two use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoCHUser == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser = 1;
                            }
                            // Channel two's indexes restored.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoMeterageArea = structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily;
                            // Channel two's coefficients back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingB.ToString();
                            // Channel two's unit, derived with the channel-one flag false.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, false, structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea);
                            // Channel two's limits back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue.ToString();
                            // Channel two's alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput = 1;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput = 0;
                            }

                            // Index back to interval text; unknown codes give an empty string.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterInterval = RegisterIntervalIntToString(structMinitypeDataMeterSetDataStructData.iRegisterInterval);
                            // Hour count.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iSaveHour = structMinitypeDataMeterSetDataStructData.iSaveHour;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStartMethod = structMinitypeDataMeterSetDataStructData.iRegisterStartMethod;
                            // Seconds back to date text in the current culture; non-integer text
                            // throws into the catch.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStartTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStartTime, false);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStopMethod = structMinitypeDataMeterSetDataStructData.iRegisterStopMethod;
                            // Stop time, decoded the same way.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStopTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStopTime, false);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMSetSavePrecontractTimeData = structMinitypeDataMeterSetDataStructData.bPrecontractTimeData;
                            // Record-mode code.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterMode = structMinitypeDataMeterSetDataStructData.iRegisterMode;
                            //用户换算------------------
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling;

                            // Calibration points back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultA = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultB = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB.ToString();
                            // Coefficient-prefix text that only the readers for selectors 1 to 3
                            // set. Examples: exponent 3 gives "10E3", -6 gives "10E-6", and 1 or
                            // any unlisted value gives "E1".
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneCoefficientAUnit  =
                          GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                            // Exponent back to prefix text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                
                            // Custom unit text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns = structMinitypeDataMeterSetDataStructData.CHOneLetterColumns;
                            
                            // A negative place is the unset marker: the flag is cleared and a
                            // model default is chosen.
                            if (structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace < 0)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace = false;
                                // The default is chosen by the holder's model name, which equals
                                // the file's model after the gate; the names coded 103, 104 and
                                // 106 get 2.
                                if ((DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5031")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5041")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5043"))
                                {
                                    // Place 2.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 2;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5042")
                                {
                                    // Place 3 for the name coded 105.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 3;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5061")//对于LR5061为0
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 0;
                                }
                                else
                                {
                                    // Place 1 for all remaining names.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place restored with its flag set.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace = true;
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace;

                            }
                            // Reset on each load; the value does not come from the file.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalData = "100";//原始数据初始值为100
                            // Scaling result cleared.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResult = "";

                            // Channel two's user-scaling state and points.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB.ToString();
                            // Channel two's coefficient-prefix text, from the same table as
                            // channel one's.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoCoefficientAUnit =
                              GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);
                            // Channel two's prefix text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);

                            // Channel two's custom unit.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoLetterColumns = structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns;
                            
                            // Channel two's unset marker, with the same defaults.
                            if (structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace < 0)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace = false;
                                if ((DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5031")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5041")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5043"))
                                {
                                    // Place 2 for the names coded 103, 104 and 106.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 2;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5042")
                                {
                                    // Place 3 for the name coded 105.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 3;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5061")//对于LR5061为0
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 0;
                                }
                                else
                                {
                                    // Place 1 otherwise.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place with its flag set.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace = true;
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace;
                            }
                            // Channel two gets the same resets as channel one.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalData = "100";//原始数据初始值为100
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResult = "";
                            // Alarm and transform flags restored last.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColOne = structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColTwo = structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod;

                            // Success after a full copy.
                            bIsTemp = true;
                        }
                        else
                        {
                            // Model mismatch: nothing from the file has been copied.
                            bIsTemp = false;

                            // Warning form for a model mismatch.
                            IMinitypeDataMeterSetOpenConfFileError iCWarn = new IMinitypeDataMeterSetOpenConfFileError();
                            // The label shows the file's model through
                            // ShowEquipmentModelNameIntToStrong; an unknown code shows an empty
                            // label.
                            iCWarn.m_ModeNmaeLabel.Text = ShowEquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            // Modal; false is returned after the user closes it.
                            iCWarn.ShowDialog();
                        }
                    }
                    catch (System.Exception err)
                    {
                        // Full exception text.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the read handle.
                        fs.Close();
                    }
                    // Leaves the switch with case 1's result.
                    break;
                // Case 2 fills DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct;
                // otherwise its code is the same as case 1's.
                case 2:
                    // Errors end in this case's catch.
                    try
                    {
                        //反序列化,读入配置文件
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();
                        IFormatter Formatter = new BinaryFormatter();
                        // Same single-type binder.
                        Formatter.Binder = new ConfFileBinder();
                        // Reads the struct.
                        structMinitypeDataMeterSetDataStructData = (MinitypeDataMeterSetDataStruct)Formatter.Deserialize(fs);
                        fs.Close();

                        // Gate against the SD holder's model name.
                        if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName.CompareTo(EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName)) == 0)
                        {
                            //测量机种
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName = EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            // Serial number restored.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetSerialNumber = structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetMachineGenusComment = structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment;
                            // true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetSaveElectricPowerSet = 1;
                            }
                            //通道一备注信息

                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneRemark = structMinitypeDataMeterSetDataStructData.CHOneRemark;
                            //通道二备注信息
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoRemark = structMinitypeDataMeterSetDataStructData.CHTwoRemark;

                            // Channel-one use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneCHUser == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneCHUser = 1;
                            }
                            // Indexes restored.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneMeterageArea = structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWarmUpTime = structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime;
                            // Coefficients back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA = structMinitypeDataMeterSetDataStructData.dCHOneScalingA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB = structMinitypeDataMeterSetDataStructData.dCHOneScalingB.ToString();
                            // Derived channel-one unit.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, true, structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue.ToString();
                            // Alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = 1;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = 0;
                            }
                            // Channel-two use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoCHUser == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser = 0;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoCHUser = 1;
                            }
                            // Channel two's indexes restored.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoMeterageArea = structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingB.ToString();
                            // Derived channel-two unit.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, false, structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHTwoLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue.ToString();
                            // Channel two's alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput == true)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput = 1;
                            }
                            else
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHTwoAlarmInput = 0;
                            }

                            // Interval text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterInterval = RegisterIntervalIntToString(structMinitypeDataMeterSetDataStructData.iRegisterInterval);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iSaveHour = structMinitypeDataMeterSetDataStructData.iSaveHour;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStartMethod = structMinitypeDataMeterSetDataStructData.iRegisterStartMethod;
                            // Start time decoded.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStartTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStartTime, false);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterStopMethod = structMinitypeDataMeterSetDataStructData.iRegisterStopMethod;
                            // Stop time decoded.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetRegisterStopTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStopTime, false);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMSetSavePrecontractTimeData = structMinitypeDataMeterSetDataStructData.bPrecontractTimeData;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetRegisterMode = structMinitypeDataMeterSetDataStructData.iRegisterMode;
                            //用户换算------------------
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling;

                            // Calibration points back to text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultA = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResultB = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB.ToString();
                            // Coefficient-prefix text for channel one.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneCoefficientAUnit  =
                        GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                            // Prefix text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
       
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns = structMinitypeDataMeterSetDataStructData.CHOneLetterColumns;
                            
                            // Unset-marker handling with per-model defaults.
                            if (structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace < 0)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace = false;
                                if ((DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5031")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5041")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5043"))
                                {
                                    // Place 2.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 2;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5042")
                                {
                                    // Place 3.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 3;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5061")//对于LR5061为0
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 0;
                                }
                                else
                                {
                                    // Place 1.
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place with its flag set.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneRadixPointPlace = true;
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHOneRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace;

                            }
                            // Reset on load.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneOriginalData = "100";//原始数据初始值为100
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneScalingResult = "";

                            // Channel two's scaling state.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA.ToString();
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResultB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB.ToString();
                            // Channel two's coefficient-prefix text.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoCoefficientAUnit =
                              GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);
                         
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoLetterColumns = structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns;
                 
                            // Channel two's unset-marker handling.
                            if (structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace < 0)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace = false;
                                if ((DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5031")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5041")
                                        || (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5043"))
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 2;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5042")
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 3;
                                }
                                else if (DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetModelName == "LR5061")//对于LR5061为0
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 0;
                                }
                                else
                                {
                                    DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place for channel two.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoRadixPointPlace = true;
                                DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMCHTwoRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace;
                            }
                            // Channel two's resets.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoOriginalData = "100";//原始数据初始值为100
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHTwoScalingResult = "";
                            // Flags restored last.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHTwoIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColOne = structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod;
                            DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bIsUserTransformColTwo = structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod;

                            // Success after a full copy.
                            bIsTemp = true;
                        }
                        else
                        {
                            // Mismatch: nothing is copied.
                            bIsTemp = false;

                            IMinitypeDataMeterSetOpenConfFileError iCWarn = new IMinitypeDataMeterSetOpenConfFileError();
                            // Shows the file's model label.
                            iCWarn.m_ModeNmaeLabel.Text = ShowEquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            iCWarn.ShowDialog();
                        }
                    }
                    catch (System.Exception err)
                    {
                        // Full exception text.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the read handle.
                        fs.Close();
                    }
                    // Leaves the switch with case 2's result.
                    break;
                // Case 3 fills ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct,
                // whose field names follow the DataStruct pattern.
                case 3:
                    // Errors end in this case's catch.
                    try
                    {
                        //反序列化,读入配置文件
                        MinitypeDataMeterSetDataStruct structMinitypeDataMeterSetDataStructData = new MinitypeDataMeterSetDataStruct();
                        IFormatter Formatter = new BinaryFormatter();
                        // Same single-type binder.
                        Formatter.Binder = new ConfFileBinder();
                        // Reads the struct.
                        structMinitypeDataMeterSetDataStructData = (MinitypeDataMeterSetDataStruct)Formatter.Deserialize(fs);
                        fs.Close();

                        // Gate against the SD-card holder's model name.
                        if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.CompareTo(EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName)) == 0)
                        {
                            //测量机种
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = EquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            // Serial number restored.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = structMinitypeDataMeterSetDataStructData.EquipmentSerialNumber;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = structMinitypeDataMeterSetDataStructData.EquipmentMachineGenusComment;
                            // true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bSaveElectricPowerSet == true)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = 0;
                            }
                            else
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = 1;
                            }
                            //通道一备注信息

                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = structMinitypeDataMeterSetDataStructData.CHOneRemark;
                            //通道二备注信息
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = structMinitypeDataMeterSetDataStructData.CHTwoRemark;

                            // Channel-one use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneCHUser == true)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = 0;
                            }
                            else
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = 1;
                            }
                            // Indexes restored.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHOneWorryUnnecessarily;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = structMinitypeDataMeterSetDataStructData.iCHOneWarmUpTime;
                            // Coefficients back to text.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = structMinitypeDataMeterSetDataStructData.dCHOneScalingA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = structMinitypeDataMeterSetDataStructData.dCHOneScalingB.ToString();
                            // Derived channel-one unit.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, true, structMinitypeDataMeterSetDataStructData.iCHOneMeterageArea);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHOneUpperLimitValue.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHOneLowerLimitValue.ToString();
                            // Alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHOneAlarmInput == true)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = 1;
                            }
                            else
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = 0;
                            }
                            // Channel-two use setting: true becomes 0.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoCHUser == true)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = 0;
                            }
                            else
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = 1;
                            }
                            // Channel two's indexes restored.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = structMinitypeDataMeterSetDataStructData.iCHTwoWorryUnnecessarily;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingB.ToString();
                            // Derived channel-two unit.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(structMinitypeDataMeterSetDataStructData.iEquipmentModelName, false, structMinitypeDataMeterSetDataStructData.iCHTwoMeterageArea);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoUpperLimitValue.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = structMinitypeDataMeterSetDataStructData.CHTwoLowerLimitValue.ToString();
                            // Channel two's alarm input: true becomes 1.
                            if (structMinitypeDataMeterSetDataStructData.bCHTwoAlarmInput == true)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = 1;
                            }
                            else
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = 0;
                            }

                            // Interval text.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = RegisterIntervalIntToString(structMinitypeDataMeterSetDataStructData.iRegisterInterval);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = structMinitypeDataMeterSetDataStructData.iSaveHour;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = structMinitypeDataMeterSetDataStructData.iRegisterStartMethod;
                            // Start time decoded.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStartTime, false);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = structMinitypeDataMeterSetDataStructData.iRegisterStopMethod;
                            // Stop time decoded.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = DateTimeTransform(structMinitypeDataMeterSetDataStructData.RegisterStopTime, false);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = structMinitypeDataMeterSetDataStructData.bPrecontractTimeData;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = structMinitypeDataMeterSetDataStructData.iRegisterMode;
                            //用户换算------------------
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHOneIsUsrScaling;

                            // Calibration points back to text.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHOneOriginalDataB.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = structMinitypeDataMeterSetDataStructData.dCHOneScalingResultB.ToString();
                            // Coefficient-prefix text for channel one.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneCoefficientAUnit  =
                          GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                            // Prefix text.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHOneAssistantUnit);
                         
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = structMinitypeDataMeterSetDataStructData.CHOneLetterColumns;
                            
                            // Unset-marker handling with per-model defaults.
                            if (structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace < 0)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = false;
                                if ((ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5031")
                                        || (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5041")
                                        || (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5043"))
                                {
                                    // Place 2.
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 2;
                                }
                                else if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5042")
                                {
                                    // Place 3.
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 3;
                                }
                                else if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5061")//对于LR5061为0
                                {
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 0;
                                }
                                else
                                {
                                    // Place 1.
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place with its flag set.
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = true;
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHOneRadixPointPlace;

                            }
                            // Reset on load.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = "100";//原始数据初始值为100
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = "";

                            // Channel two's scaling state.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = structMinitypeDataMeterSetDataStructData.bCHTwoIsUsrScaling;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = structMinitypeDataMeterSetDataStructData.dCHTwoOriginalDataB.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultA.ToString();
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = structMinitypeDataMeterSetDataStructData.dCHTwoScalingResultB.ToString();
                            // Channel two's coefficient-prefix text.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoCoefficientAUnit =
                              GetCoefficientAUnit(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = AssistantUnitIntToString(structMinitypeDataMeterSetDataStructData.iCHTwoAssistantUnit);

                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = structMinitypeDataMeterSetDataStructData.CHTwoLetterColumns;
                           
                            // Channel two's unset-marker handling.
                            if (structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace < 0)
                            {
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = false;
                                if ((ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5031")
                                        || (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5041")
                                        || (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5043"))
                                {
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 2;
                                }
                                else if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5042")
                                {
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 3;
                                }
                                else if (ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName == "LR5061")//对于LR5061为0
                                {
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 0;
                                }
                                else
                                {
                                    ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Chosen place for channel two.
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = true;
                                ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = structMinitypeDataMeterSetDataStructData.iCHTwoRadixPointPlace;
                            }
                            // Channel two's resets.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = "100";//原始数据初始值为100
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = "";
                            // Flags restored last.
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHOneIsUserAlarm;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = structMinitypeDataMeterSetDataStructData.bCHTwoIsUserAlarm;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = structMinitypeDataMeterSetDataStructData.bCHOneSpecifyMethod;
                            ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = structMinitypeDataMeterSetDataStructData.bCHTwoSpecifyMethod;

                            // Success after a full copy.
                            bIsTemp = true;
                        }
                        else
                        {
                            // Mismatch: nothing is copied.
                            bIsTemp = false;

                            IMinitypeDataMeterSetOpenConfFileError iCWarn = new IMinitypeDataMeterSetOpenConfFileError();
                            // Shows the file's model label.
                            iCWarn.m_ModeNmaeLabel.Text = ShowEquipmentModelNameIntToStrong(structMinitypeDataMeterSetDataStructData.iEquipmentModelName);
                            iCWarn.ShowDialog();
                        }
                    }
                    catch (System.Exception err)
                    {
                        // Full exception text.
                        IMinitypeDataMeterSetSaveSetingError Msg = new IMinitypeDataMeterSetSaveSetingError();
                        Msg.m_strErrorNews = err.ToString();

                        Msg.ShowErrorNews();
                        Msg.ShowDialog();
                        bIsTemp = false;
                    }
                    finally
                    {
                        // Releases the read handle.
                        fs.Close();
                    }
                    // Leaves the switch with case 3's result.
                    break;
                // An unknown selector loads nothing and returns false with no dialog.
                default :
                    break;

            }

            // Each case sets this flag; the default case leaves false.
            return bIsTemp;
        }
        /***********************************************************************/
        /*                                  CN ：機種名轉換                      */
        /*                                  EN ：機種名          */
        /***********************************************************************/
        private static int EquipmentModelNameStrongToInt(String strModelName)
        {
            // The nine known names map to 100 to 108 in order. CompareTo on a null argument
            // throws, and every caller catches it. Example: the fourth name in the list gives 103.
            if ( strModelName.CompareTo ("LR5001") == 0)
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
             
            // Any other name, including an empty one, falls back to 100, so a name-to-code-to-name
            // round trip returns the first known name instead of the original.
            return 100;
        }
        /***********************************************************************/
        /*                                  CN ：機種名轉換                      */
        /*                                  EN ：機種名          */
        /***********************************************************************/
        private static String EquipmentModelNameIntToStrong(int iModelName)
        {
            // Holds the model name despite its variable name; it stays empty for an unlisted code.
            String strAssistantUnit = "";
            // Inverse of EquipmentModelNameStrongToInt for 100 to 108. The read gate compares its
            // result, so an unknown code gives "" and matches no real model name.
            switch (iModelName)
            {
                case 100:
                    strAssistantUnit = "LR5001";
                    break;
                case 101:
                    strAssistantUnit = "LR5011";
                    break;
                case 102:
                    strAssistantUnit = "LR5021";
                    break;
                case 103:
                    strAssistantUnit = "LR5031";
                    break;
                case 104:
                    strAssistantUnit = "LR5041";
                    break;
                case 105:
                    strAssistantUnit = "LR5042";
                    break;
                case 106:
                    strAssistantUnit = "LR5043";
                    break;
                case 107:
                    strAssistantUnit = "LR5051";
                    break;
                case 108:
                    strAssistantUnit = "LR5061";
                    break;
                default :
                    break;
            }
            // Returns "" for any code outside 100 to 108.
            return strAssistantUnit;
        }
        /***********************************************************************/
        /*                                  CN ：日期時間轉換                   */
        /*                                  EN ：日期時間轉換               */
        /***********************************************************************/
        private static String DateTimeTransform(String strTime, bool bTrue)
        {
            // bTrue chooses the direction: true turns date text into seconds after the base
            // instant, and false turns seconds back into date text.
            if (bTrue == true)
            {
                // Parses with the current culture, so the text must follow the same culture that
                // produced it. Unparseable text throws, and the calling method's catch reports it.
                System.DateTime tmpTimeData = System.Convert.ToDateTime(strTime);
                // Fixed base instant, kind unspecified; subtraction ignores kind.
                System.DateTime tmpEquipmentSetDataInitTime = new System.DateTime(2000, 1, 1, 0, 0, 0);
                // TotalSeconds as text. Example: a time one day after the base gives "86400", and
                // a time one minute before it gives "-60".
                return ((tmpTimeData.Subtract (tmpEquipmentSetDataInitTime)).TotalSeconds).ToString();
            }
            else
            {
                // Same base instant as the encoding branch.
                System.DateTime tmpEquipmentSetDataInitTime = new System.DateTime(2000, 1, 1, 0, 0, 0);
                // long.Parse requires whole-number text. The result is formatted with the current
                // culture's default pattern, which Convert.ToDateTime on the write path reads back
                // under that culture.
                return tmpEquipmentSetDataInitTime.AddSeconds(long.Parse (strTime)).ToString();
            }
            
        }
        /***********************************************************************/
        /*                                  CN ：记录间隔转换                   */
        /*                                  EN ：记录间隔转换               */
        /***********************************************************************/
        private static int RegisterIntervalStringToInt(String strTime)
        {
            // Unit suffixes for interval texts. Indexes 0 to 7 use the first, 8 to 15 the second
            // and 16 the third.
            String strRecordIntervalOne = "秒";
            String strRecordIntervalTwo = "分";
            String strRecordIntervalThree = "日";

            // The matches are exact: no trimming or case folding, so a number followed by a space
            // and then the suffix is not recognised.
            if (strTime.CompareTo("0.5" + strRecordIntervalOne) == 0)
            {
                // Index 0 for the smallest interval.
                return 0;
            }
            else if (strTime.CompareTo("1" + strRecordIntervalOne) == 0)
            {
                return 1;
            }
            else if (strTime.CompareTo("2" + strRecordIntervalOne) == 0)
            {
                return 2;
            }
            else if (strTime.CompareTo("5" + strRecordIntervalOne) == 0)
            {
                // The index follows list order, not the number's value: "5" with the first suffix
                // gives 3.
                return 3;
            }
            else if (strTime.CompareTo("10" + strRecordIntervalOne) == 0)
            {
                return 4;
            }
            else if (strTime.CompareTo("15" + strRecordIntervalOne) == 0)
            {
                return 5;
            }
            else if (strTime.CompareTo("20" + strRecordIntervalOne) == 0)
            {
                return 6;
            }
            else if (strTime.CompareTo("30" + strRecordIntervalOne) == 0)
            {
                return 7;
            }
            else if (strTime.CompareTo("1" + strRecordIntervalTwo) == 0)
            {
                // The second suffix starts at index 8.
                return 8;
            }
            else if (strTime.CompareTo("2" + strRecordIntervalTwo) == 0)
            {
                return 9;
            }
            else if (strTime.CompareTo("5" + strRecordIntervalTwo) == 0)
            {
                return 10;
            }
            else if (strTime.CompareTo("10" + strRecordIntervalTwo) == 0)
            {
                return 11;
            }
            else if (strTime.CompareTo("15" + strRecordIntervalTwo) == 0)
            {
                return 12;
            }
            else if (strTime.CompareTo("20" + strRecordIntervalTwo) == 0)
            {
                return 13;
            }
            else if (strTime.CompareTo("30" + strRecordIntervalTwo) == 0)
            {
                return 14;
            }
            else if (strTime.CompareTo("60" + strRecordIntervalTwo) == 0)
            {
                // "60" with the second suffix gives 15.
                return 15;
            }
            else if (strTime.CompareTo("1" + strRecordIntervalThree) == 0)
            {
                // Index 16 is the only entry with the third suffix.
                return 16;
            }
            

            // -1 marks unmatched text. It is stored as is, and RegisterIntervalIntToString turns
            // it into "".
            return -1;
        }
        /***********************************************************************/
        /*                                  CN ：记录间隔转换                   */
        /*                                  EN ：记录间隔转换               */
        /***********************************************************************/
        private static String RegisterIntervalIntToString(int iSelectItem)
        {
            // Same three suffixes as the encoder, so the two tables have to stay in step.
            String strRecordIntervalOne = "秒";
            String strRecordIntervalTwo = "分";
            String strRecordIntervalThree = "日";
            
            // Index to text, inverse of RegisterIntervalStringToInt for 0 to 16.
            switch (iSelectItem)
            {
                case 0:
                    // Index 0.
                    return "0.5" + strRecordIntervalOne;
                case 1:
                    return "1" + strRecordIntervalOne;
                case 2:
                    return "2" + strRecordIntervalOne;
                case 3:
                    return "5" + strRecordIntervalOne;
                case 4:
                    return "10" + strRecordIntervalOne;
                case 5:
                    return "15" + strRecordIntervalOne;
                case 6:
                    return "20" + strRecordIntervalOne;
                case 7:
                    return "30" + strRecordIntervalOne;
                case 8:
                    // Index 8, the first entry with the second suffix.
                    return "1" + strRecordIntervalTwo;
                case 9:
                    return "2" + strRecordIntervalTwo;
                case 10:
                    return "5" + strRecordIntervalTwo;
                case 11:
                    return "10" + strRecordIntervalTwo;
                case 12:
                    return "15" + strRecordIntervalTwo;
                case 13:
                    return "20" + strRecordIntervalTwo;
                case 14:
                    return "30" + strRecordIntervalTwo;
                case 15:
                    return "60" + strRecordIntervalTwo;
                case 16:
                    // Index 16.
                    return "1" + strRecordIntervalThree;
                default:
                    // Any other index, including -1, gives an empty string.
                    return "";
            }
            
        }
        /***********************************************************************/
        /*                                  CN ：单位转换                         */
        /*                                  EN ：单位              */
        /***********************************************************************/
        private static int AssistantUnitStringToInt(String strSelectItem)
        {
            // Prefix text to power-of-ten exponent, matched exactly; "m" and "M" differ, giving -3
            // and 6.
            if (strSelectItem.CompareTo("p") == 0)
            {
                // pico is -12.
                return -12;
            }
            else if (strSelectItem.CompareTo("n") == 0)
            {
                return -9;
            }
            else if (strSelectItem.CompareTo("μ") == 0)
            {
                // The micro prefix is matched as the Greek letter mu.
                return -6;
            }
            else if (strSelectItem.CompareTo("m") == 0)
            {
                return -3;
            }
            else if (strSelectItem.CompareTo("") == 0)
            {
                // The empty prefix maps to 1 rather than 0, and the decoders treat 1 as "no
                // prefix".
                return 1;
            }
            else if (strSelectItem.CompareTo("k") == 0)
            {
                // kilo is 3.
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

            // Unknown text also maps to 1, so it reads back as an empty prefix.
            return 1;
        }
        /// <summary>
        /// 辅助单位
        /// </summary>
        /// <param name="iSelectItem"></param>
        /// <returns></returns>
        ///
        private static String AssistantUnitIntToString(int iSelectItem)
        {
            // Exponent to prefix text, inverse of AssistantUnitStringToInt.
            switch (iSelectItem)
            {
                case -12:
                    return "p";
                case -9:
                    return "n";
                case -6:
                    return "μ";
                case -3:
                    return "m";
                case 1:
                    // 1 gives the empty prefix.
                    return "";
                case 3:
                    return "k";
                case 6:
                    return "M";
                case 9:
                    return "G";
                case 12:
                    return "T";
                default:
                    // Any unlisted value, including 0, gives an empty prefix.
                    return "";
            }
        }
        /***********************************************************************/
        /*                                  CN ：显示功能函数公式                */
        /*                                  EN ：Show Function Formula           */
        /***********************************************************************/
        private static String GetCoefficientAUnit(int iSelectItem)
        {
            // Exponent to the coefficient text shown next to the prefix; used only by
            // ReadDCConfFile.
            switch (iSelectItem)
            {
                case -12:
                    // -12 gives "10E-12".
                    return "10E-12";
                case -9:
                    return "10E-9";
                case -6:
                    return "10E-6";
                case -3:
                    return "10E-3";
                case 1:
                    // 1 gives "E1", with no "10" in front.
                    return "E1";
                case 3:
                    // 3 gives "10E3".
                    return "10E3";
                case 6:
                    return "10E6";
                case 9:
                    return "10E9";
                case 12:
                    return "10E12";
                default:
                    // Unlisted values give the same text as 1.
                    return "E1";
            }
        }

        /***********************************************************************/
        /*                                  CN ：显示设备的单位信息                       */
        /*                                  EN ：Show equipment unit           */
        /***********************************************************************/
        private static String GetMinitypeMeterMetadataUnit(int iModelName, bool bIsChOne, int iMeterageArea)
        {
            // Unit label for a channel, derived from the model code, the channel and the range
            // index; it stays empty for an unlisted code.
            String strAssistantUnit = "";
            switch (iModelName)
            {
                // Code 100 is the only one whose unit depends on the channel.
                case 100:
                    {
                        if (bIsChOne == true)
                        {
                            // Channel one gets "℃".
                            strAssistantUnit = "℃";
                        }
                        else
                        {
                            // Channel two gets "%".
                            strAssistantUnit = "%";
                        }
                    }
                    break;
                // Codes 101 and 102 give "℃" on both channels.
                case 101:
                    strAssistantUnit = "℃";
                    break;
                case 102:
                    strAssistantUnit = "℃";
                    break;
                // Code 103 gives "mA".
                case 103:
                    strAssistantUnit = "mA";
                    break;
                // Code 104 gives "mV".
                case 104:
                    strAssistantUnit = "mV";
                    break;
                // Codes 105 and 106 give "V".
                case 105:
                    strAssistantUnit = "V";
                    break;
                case 106:
                    strAssistantUnit = "V";
                    break;
                // Code 107 is the only one whose unit depends on the range index.
                case 107:
                    {
                        if (iMeterageArea == 0)
                        {
                            // Range 0 gives "mA".
                            strAssistantUnit = "mA";
                        }
                        else
                        {
                            // Any other range gives "A".
                            strAssistantUnit = "A";
                        }
                    }
                    break;
                // Code 108 has no unit label.
                case 108:
                    strAssistantUnit = "";
                    break;
                default:
                    break;
            }
            // "" for unlisted codes.
            return strAssistantUnit;
        }
        /***********************************************************************/
        /*                                  CN ：机种名转换                            */
        /*                                  EN ：EquipmentMachineGenusName                */
        /***********************************************************************/
        internal static String ShowEquipmentModelNameIntToStrong(int iModelName)
        {
            // Display label for the mismatch warning in ReadDCConfFile; it stays empty for an
            // unlisted code.
            String strAssistantUnit = "";
            // Each label begins with the same name that EquipmentModelNameIntToStrong returns for
            // the code, followed by descriptive text.
            switch (iModelName)
            {
                case 100:
                    strAssistantUnit = "LR5001 温湿度ロガー";
                    break;
                case 101:
                    strAssistantUnit = "LR5011 温度ロガー(サーミスタ)";
                    break;
                case 102:
                    strAssistantUnit = "LR5021 温度ロガー(熱電対)";
                    break;
                case 103:
                    strAssistantUnit = "LR5031 計装ロガー";
                    break;
                case 104:
                    strAssistantUnit = "LR5041 DC電圧ロガー(50mV)";
                    break;
                case 105:
                    strAssistantUnit = "LR5042 DC電圧ロガー(5V)";
                    break;
                case 106:
                    strAssistantUnit = "LR5043 DC電圧ロガー(50V)";
                    break;
                
                case 107:
                    strAssistantUnit = "LR5051 クランプロガー";
                    break;
                     
                case 108:
                    strAssistantUnit = "LR5061 パルスロガー";
                    break;

                default:
                    break;
            }
            // "" for codes outside 100 to 108.
            return strAssistantUnit;
        }

        /// <summary>
        /// Type filter plugged into the formatter by every reader.
        /// </summary>
        private sealed class ConfFileBinder : SerializationBinder
        {
            /// <summary>
            /// BinaryFormatter calls this for the type names recorded in the stream. The assembly
            /// name is ignored, so a file saved by another build of this assembly still resolves.
            /// </summary>
            public override Type BindToType(string assemblyName, string typeName)
            {
                // The nested struct's full name is
                // "ReadOrWriteConfFile.ReadWriteConf+MinitypeDataMeterSetDataStruct", so renaming
                // the struct, the class or the namespace stops existing files from loading.
                if (typeName == typeof(MinitypeDataMeterSetDataStruct).FullName)
                {
                    // The only type that can be produced.
                    return typeof(MinitypeDataMeterSetDataStruct);
                }
                // Any other type name throws with that name as the message; the readers' catch
                // shows it.
                throw new SerializationException(typeName);
            }
        }

        /// <summary>
        /// Required for BinaryFormatter. The field names and types make up the file layout, so
        /// renaming, retyping or removing a field can stop existing files from loading.
        /// </summary>
        [Serializable]
        public struct MinitypeDataMeterSetDataStruct
        {
            //============================*************This is Data file header data struct*************============================//
            /***********************************************************************/
            /*                                  CN ：版本标记                      */
            /*                                  EN ：Edition                      */
            /***********************************************************************/
            public string  EditionNews;
            /***********************************************************************/
            /*                                  CN ：文件日期                      */
            /*                                  EN ：File date                      */
            /***********************************************************************/
            public string  FileDate;
            //==========================================================================================================================//
            //====================================*************EquipmentDataSaveSet Data *************============================//
            /***********************************************************************/
            /*                                  CN ：机种名称                      */
            /*                                  EN ：Equipment model name            */
            /***********************************************************************/
            public int  iEquipmentModelName;
            /***********************************************************************/
            /*                                  CN ：产品序列号                    */
            /*                                  EN ：Equipment serial number         */
            /***********************************************************************/
            public String  EquipmentSerialNumber;
            /***********************************************************************/
            /*                                  CN ：型号属性备注信息                */
            /*                                  EN ：Equipment machine genus comment */
            /***********************************************************************/
            public String  EquipmentMachineGenusComment;
            /***********************************************************************/
            /*                                  CN ：储存完毕自动关机                */
            /*                                  EN ：Save eletric power set          */
            /***********************************************************************/
            public bool bSaveElectricPowerSet;
            //==========================================================================================================================//
            //====================================*************CHOne  Data *************============================//
            /***********************************************************************/
            /*                                  CN ：通道一备注信息                  */
            /*                                  EN ：Channnel remark                 */
            /***********************************************************************/
            public String CHOneRemark;
            /***********************************************************************/
            /*                                  CN ：通道使用方式                    */
            /*                                  EN ：Channel method                  */
            /***********************************************************************/
            public bool bCHOneCHUser;
            /***********************************************************************/
            /*                                  CN ：测量范围                        */
            /*                                  EN ：Meterage area                   */
            /***********************************************************************/
            public int  iCHOneMeterageArea;
            /***********************************************************************/
            /*                                  CN ：噪音处理                        */
            /*                                  EN ：Worry unnecessarily             */
            /***********************************************************************/
            public int iCHOneWorryUnnecessarily;
            /***********************************************************************/
            /*                                  CN ：预热时间（设备表带线性温度补偿）*/
            /*                                  EN ：Warm up time                    */
            /***********************************************************************/
            public int  iCHOneWarmUpTime;
            /***********************************************************************/
            /*                                  CN ：用户自定义缩放                 */
            /*                                  EN ：Scaling                         */
            /***********************************************************************/
            public bool  bCHOneIsUsrScaling;           //用户自定义缩放 标志                     
            /// <summary>
            /// Parsed from the holder's coefficient text on save and turned back into text on load.
            /// </summary>
            public double dCHOneScalingA;              //Y=aX+b中a的值
            /// <summary>
            /// Round-trips through text the same way as the coefficient above.
            /// </summary>
            public double dCHOneScalingB;              //Y=aX+b中b的值
            /// <summary>
            /// Stores the exponent from AssistantUnitStringToInt (-12 to 12, with 1 for no prefix),
            /// not the prefix text.
            /// </summary>
            public int  iCHOneAssistantUnit;
            //单位： p, n, μ, m, -, k, M, G, T (默认为-,即10^1)    平常时为 -  10^1 
            public String CHOneLetterColumns;          //自定义单位
            /// <summary>
            /// -1 when no place was chosen; readers replace a negative value with a model default.
            /// </summary>
            public int  iCHOneRadixPointPlace;         //辅助单位小数点位置
            /// <summary>
            /// Parsed from the holder's first raw point text.
            /// </summary>
            public double dCHOneOriginalDataA;         //第1个坐标点的采集数据值
            /// <summary>
            /// Parsed from the second raw point text.
            /// </summary>
            public double dCHOneOriginalDataB;         //第2个坐标点的采集数据值
            /// <summary>
            /// Parsed from the first scaled-value text.
            /// </summary>
            public double dCHOneScalingResultA;        //第1个坐标点的换算值
            /// <summary>
            /// Parsed from the second scaled-value text.
            /// </summary>
            public double dCHOneScalingResultB;        //第2个坐标点的换算值
            /***********************************************************************/
            /*                                 换算指定方式                         */
            /*                                                                      */
            /***********************************************************************/
            public bool  bCHOneSpecifyMethod;   //true 为x(y), false 为A(y)       /* 1. x(y) y1,x1 y2,x2
                                                                             
                                                                                   /* 2. A(y) y1,x1 y2, x1+x2
                                                                                    **/
            public String  iCHOneUnit;
            /***********************************************************************/
            /*                                  CN ：是否自定义报警输入            */
            /*                                  EN ：Is user alarm input            */
            /***********************************************************************/
            public bool bCHOneIsUserAlarm;
            /***********************************************************************/
            /*                                  CN ：自定义报警输入最高值          */
            /*                                  EN ：User alarm upper limit value    */
            /***********************************************************************/
            public double CHOneUpperLimitValue;
            /***********************************************************************/
            /*                                  CN ：自定义报警输入最低值          */
            /*                                  EN ：User alarm lower limit value    */
            /***********************************************************************/
            public double CHOneLowerLimitValue;
            /***********************************************************************/
            /*                                  CN ：报警输入状态        */
            /*                                  EN ：Alarm input     */
            /***********************************************************************/
            public bool bCHOneAlarmInput;
            //==========================================================================================================================//
            //====================================*************CHTWO  Data *************============================//
            /***********************************************************************/
            /*                                  CN ：通道二备注信息                  */
            /*                                  EN ：Channnel remark                 */
            /***********************************************************************/
            public String CHTwoRemark;
            /***********************************************************************/
            /*                                  CN ：通道使用方式                    */
            /*                                  EN ：Channel method                  */
            /***********************************************************************/
            public bool bCHTwoCHUser;
            /***********************************************************************/
            /*                                  CN ：测量范围                        */
            /*                                  EN ：Meterage area                   */
            /***********************************************************************/
            public int iCHTwoMeterageArea;
            /***********************************************************************/
            /*                                  CN ：噪音处理                        */
            /*                                  EN ：Worry unnecessarily             */
            /***********************************************************************/
            public int  iCHTwoWorryUnnecessarily;
            /***********************************************************************/
            /*                                  CN ：用户自定义缩放                 */
            /*                                  EN ：Scaling                         */
            /***********************************************************************/
            public bool  bCHTwoIsUsrScaling;           //用户自定义缩放 标志                     
            /// <summary>
            /// Channel two's coefficient, stored and restored like channel one's.
            /// </summary>
            public double dCHTwoScalingA;              //Y=aX+b中a的值
            /// <summary>
            /// Channel two's second coefficient.
            /// </summary>
            public double dCHTwoScalingB;              //Y=aX+b中b的值
            /// <summary>
            /// Channel two's prefix exponent, with 1 for no prefix.
            /// </summary>
            public int  iCHTwoAssistantUnit;
            //单位： p, n, μ, m, -, k, M, G, T (默认为-,即10^1)    平常时为 -  10^1 
            public String CHTwoLetterColumns;          //自定义单位
            /// <summary>
            /// -1 when unset, as for channel one.
            /// </summary>
            public int  iCHTwoRadixPointPlace;         //辅助单位小数点位置
            /// <summary>
            /// Channel two's first raw point.
            /// </summary>
            public double dCHTwoOriginalDataA;         //第1个坐标点的采集数据值
            /// <summary>
            /// Channel two's second raw point.
            /// </summary>
            public double dCHTwoOriginalDataB;         //第2个坐标点的采集数据值
            /// <summary>
            /// Channel two's first scaled value.
            /// </summary>
            public double  dCHTwoScalingResultA;       //第1个坐标点的换算值
            /// <summary>
            /// Channel two's second scaled value.
            /// </summary>
            public double  dCHTwoScalingResultB;       //第2个坐标点的换算值
            /***********************************************************************/
            /*                                 换算指定方式                         */
            /*                                                                      */
            /***********************************************************************/
            public bool bCHTwoSpecifyMethod;   //true 为x(y), false 为A(y)       /* 1. x(y) y1,x1 y2,x2
                                                                             
                                                                                   /* 2. A(y) y1,x1 y2, x1+x2
                                                                                    **/
            public String iCHOTwoUnit;
            /***********************************************************************/
            /*                                  CN ：是否自定义报警输入            */
            /*                                  EN ：Is user alarm input            */
            /***********************************************************************/
            public bool bCHTwoIsUserAlarm;
            /***********************************************************************/
            /*                                  CN ：自定义报警输入最高值          */
            /*                                  EN ：User alarm upper limit value    */
            /***********************************************************************/
            public double CHTwoUpperLimitValue;
            /***********************************************************************/
            /*                                  CN ：自定义报警输入最低值          */
            /*                                  EN ：User alarm lower limit value    */
            /***********************************************************************/
            public double CHTwoLowerLimitValue;
            /***********************************************************************/
            /*                                  CN ：报警输入状态        */
            /*                                  EN ：Alarm input     */
            /***********************************************************************/
            public bool bCHTwoAlarmInput;
            //==========================================================================================================================//
            //====================================*************Register  Data *************============================//
            /***********************************************************************/
            /*                                  CN ：记录间隔               */
            /*                                  EN ：RegisterInterval               */
            /***********************************************************************/
            public int iRegisterInterval;
            /***********************************************************************/
            /*                                  CN ：一次保存数据的最多记录时间               */
            /*                                  EN ：SaveHour               */
            /***********************************************************************/
            public int iSaveHour;
            /***********************************************************************/
            /*                                  CN ：记录开始方式               */
            /*                                  EN ：Register start method               */
            /***********************************************************************/
            public int iRegisterStartMethod;
            /***********************************************************************/
            /*                                  CN ：记录开始时刻               */
            /*                                  EN ：Register start time               */
            /***********************************************************************/
            public String RegisterStartTime;
            /***********************************************************************/
            /*                                  CN ：记录结束方式               */
            /*                                  EN ：Register stop method               */
            /***********************************************************************/
            public int iRegisterStopMethod;
            /***********************************************************************/
            /*                                  CN ：记录结束时刻               */
            /*                                  EN ：Register stop time               */
            /***********************************************************************/
            public String RegisterStopTime;
            /***********************************************************************/
            /*                                  CN ：保存记录开始时刻以前的数据     */
            /*                                  EN ：Precontract time data          */
            /***********************************************************************/
            public bool bPrecontractTimeData;
            /***********************************************************************/
            /*                                  CN ：记录模式                       */
            /*                                  EN ：Register mode                  */
            /***********************************************************************/
            public int iRegisterMode;

        }
    }
}
