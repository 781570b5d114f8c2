/*
 * Loads saved measuring-device settings from XML files in a per-user folder and turns each file
 * into an entry in the shared static lists on DataStruct. With bIsConnect true, the method walks
 * the connected-to-computer list and reads the file named after each serial number. It adds the
 * result to the connected equipment list and removes the same device from the offline list. With
 * bIsConnect false, it reads every matching file in the folder and adds to the offline list only
 * devices absent from both equipment lists. Both paths run the same access probe, deserialize step
 * and field conversion, and any error shows a modal dialog and ends the call with false.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;

using DataStructFile;
using Daltedor;

namespace ReadOrWriteXmlFile
{
    partial class ReadWriteXml
    {
        /// <summary>
        /// 读取微型数据测量仪XML配置文件
        /// </summary>
        /// <param name="bIsConnect">是否读取XML文件配置机器 true-与机器连接状态下读取XML文件配置  false-与机器非连接状态下读取XML文件配置</param>
        /// <returns>成功返回true 失败返回false</returns>
        public static bool ReadMinitypeDataMenterSetXmlFile(bool bIsConnect)
        {

            // LocalUserAppDataPath ends in a version folder. Cutting at the last separator climbs
            // one level, so settings are shared across versions of the program.
            string rootdir = Application.LocalUserAppDataPath;
            // Example: for a path ending in \A\B\1.0, LastIndexOf finds the separator just before
            // 1.0, and Substring keeps everything up to \A\B. The version folder and its separator
            // are dropped, and the fixed subfolder is then appended to what remains.
            string configpath = rootdir.Substring(0, rootdir.LastIndexOf(
                Path.DirectorySeparatorChar));
            // The subfolder is joined with literal backslashes, not through Path.Combine. Later,
            // the dialog label cuts this string at its last backslash, and that backslash comes
            // from this literal. Changing the literal therefore also changes what every error
            // dialog shows.
            configpath += "\\LR5000Setings\\Module\\LR5000";


            // The two branches share no code, and each builds its entries on its own. Only
            // connected mode reads m_ArrayListMinitypeDataMeterSetConnectToComputerData. Neither
            // branch clears a list before filling it, so calling the method again adds to whatever
            // earlier calls left there, limited only by the duplicate checks.
            if (bIsConnect)
            {
                // In connected mode, only devices already in the connected-to-computer list are
                // looked up, each by its own SET_<serial>.xml file. A device with no such file is
                // skipped silently.
                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData.Count; i++)
                {
                    DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct connectcomputerdatastruct = new DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct();
                    // The cast is outside every try block in this method. An element of another
                    // type in the connected-to-computer list throws InvalidCastException straight
                    // to the caller, with no dialog and no false return.
                    connectcomputerdatastruct = (DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData[i];
                    string xmlfile = configpath;
                    // Example: a serial number of A123 gives the settings folder followed by
                    // \SET_A123.xml. The serial is inserted as it stands, so it must be text that
                    // can form part of a file name.
                    xmlfile = xmlfile + "\\" + "SET_" + connectcomputerdatastruct.m_strSerialNumber + ".xml";
                    // Connected mode never checks Directory.Exists. With no settings folder, every
                    // File.Exists here is false, no device is read, and the method still reaches
                    // the final return true.
                    if (File.Exists(xmlfile))
                    {
                       if (File.Exists(xmlfile))
                        {
                            try
                            {
                                // The file is opened with FileShare.None and closed at once, which
                                // only probes access. If another process holds the file, the error
                                // dialog is shown here and the method returns false before any
                                // deserializing starts.
                                FileStream file = new FileStream(xmlfile, FileMode.Open, FileAccess.Read, FileShare.None);
                                // Close releases the exclusive handle at once. The deserializing
                                // open below needs it released, because a handle still held with
                                // FileShare.None would make that second open fail with a sharing
                                // error.
                                file.Close();
                            }
                            catch (Exception ex)
                            {
                                // ShowDialog blocks until the user closes the dialog. Only after
                                // that does the method return false to its caller, so the caller
                                // cannot react to the failure while the dialog is open.
                                IMinitypeDataMeterSetReadXmlOrBinFileError error = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                                // The dialog shows only the last folder of the settings path,
                                // starting with the backslash, plus the exception message, not the
                                // full file name.
                                error.m_ShowErrorNewsOneLabel.Text = configpath.Substring(configpath.LastIndexOf('\\'));
                                // The second label gets only the exception's message text. The
                                // exception type and stack are not shown, and the file name
                                // appears only if the message itself includes it.
                                error.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
                                error.ShowDialog();
                                // Returning here does not undo earlier work. Entries added, and
                                // offline entries removed, for devices earlier in the loop stay as
                                // they are, so on a false result the lists can be partly updated.
                                return false;
                            }
                        }
                        // A fresh entry is created per file, so fields not set below keep the
                        // struct's default values.
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        // This try covers building the serializer, the read, both duplicate
                        // searches and every conversion helper. A failure in
                        // EquipmentModelNameIntToStrong, GetMinitypeMeterMetadataUnit,
                        // RegisterIntervalIntToString, AssistantUnitIntToString or
                        // DateTimeTransform therefore reaches the same dialog and false return as
                        // a bad file.
                        try
                        {
                            // XmlSerializer caches the generated serializer for this constructor
                            // overload, so building one per file costs most on the first call
                            // only.
                            XmlSerializer xmlSerializer1 = new XmlSerializer(typeof(MinitypeDataMenterSetXml));
                            // FileMode.Open with default sharing is used for the real read. The
                            // stream is closed only on success, and an exception in Deserialize
                            // skips the Close call.
                            FileStream fileStream = new FileStream(xmlfile, FileMode.Open);
                            // Deserialize throws InvalidOperationException for malformed XML or
                            // for a root element that does not match MinitypeDataMenterSetXml. XML
                            // elements missing from the file do not fail: their members keep the
                            // values a new MinitypeDataMenterSetXml has before reading.
                            MinitypeDataMenterSetXml _MinitypeDataMenterSetXml = (MinitypeDataMenterSetXml)xmlSerializer1.Deserialize(fileStream);
                            fileStream.Close();
                            // Matching needs both the model name and the serial number to be equal
                            // using ordinal-style CompareTo. A device with the same serial but a
                            // different model counts as a different device.
                            bool bisexist = false;
                            // The match key comes from the file's content, not from the serial
                            // used to build the file name. A file whose stored serial differs from
                            // its name is matched, and later stored, under the serial it contains.
                            for (int j = 0; j < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; j++)
                            {
                                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct_temp = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                equipmentconnectdatastruct_temp = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[j];
                                // CompareTo is called on the list entry's stored strings. A null
                                // model name or serial in a list entry throws
                                // NullReferenceException, which the catch turns into a dialog and
                                // false. A null value from the file on the right side compares as
                                // greater and so never matches.
                                if ((equipmentconnectdatastruct_temp.m_strEquipmentModelName.CompareTo(
                                    EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName)) == 0)
                                    && (equipmentconnectdatastruct_temp.m_strEquipmentSerialNumber.CompareTo(
                                    _MinitypeDataMenterSetXml.EquipmentSerialNumber) == 0))
                                {
                                    // A match in the connected list skips this file only, and
                                    // reading goes on with the next entry in
                                    // m_ArrayListMinitypeDataMeterSetConnectToComputerData.
                                    bisexist = true;
                                    break;
                                }
                            }
                            // Skipping here also skips the Add at the end of the try. A second
                            // read of an already connected device never replaces the earlier entry
                            // with the file's current content.
                            if (bisexist)
                            {
                                continue;
                            }
                            // This search must run before the new entry is added to the connected
                            // list. The entry is moved from offline to connected, not copied.
                            for (int k = 0; k < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; k++)
                            {
                                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct_temp = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                equipmentconnectdatastruct_temp = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[k];
                                if ((equipmentconnectdatastruct_temp.m_strEquipmentModelName.CompareTo(
                                    EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName)) == 0)
                                    && (equipmentconnectdatastruct_temp.m_strEquipmentSerialNumber.CompareTo(
                                    _MinitypeDataMenterSetXml.EquipmentSerialNumber) == 0))
                                {
                                    // A device read in connected mode is taken out of the offline
                                    // list, so one model name and serial number pair never sits in
                                    // both lists after this step. Only the first match is removed,
                                    // because the loop breaks straight after RemoveAt.
                                    DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.RemoveAt(k);
                                    break;
                                }
                            }

                            // Model name and serial are stored in the same form the duplicate
                            // searches compare, so a later read of the same file finds this entry
                            // as a match.
                            equipmentconnectdatastruct.m_strEquipmentModelName =
                                EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName);
                            equipmentconnectdatastruct.m_strEquipmentSerialNumber =
                                _MinitypeDataMenterSetXml.EquipmentSerialNumber;
                            // The machine comment is copied as a plain string assignment, with no
                            // conversion.
                            equipmentconnectdatastruct.m_strEquipmentMachineGenusComment =
                                _MinitypeDataMenterSetXml.EquipmentMachineGenusComment;
                            // The stored flags are inverted here. A true bSaveElectricPowerSet
                            // becomes 0 and false becomes 1. The same inversion applies to
                            // bCHOneCHUser and bCHTwoCHUser, while the alarm input flags map true
                            // to 1 without inversion.
                            if (_MinitypeDataMenterSetXml.bSaveElectricPowerSet)
                            {
                                equipmentconnectdatastruct.m_iSaveElectricPowerSet = 0;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_iSaveElectricPowerSet = 1;
                            }

                            // Remarks are copied as they are. A remark element absent from the
                            // file leaves the value a new MinitypeDataMenterSetXml starts with,
                            // and that value reaches the entry unchanged.
                            equipmentconnectdatastruct.m_strCHOneRemark =
                                _MinitypeDataMenterSetXml.CHOneRemark;
                            equipmentconnectdatastruct.m_strCHTwoRemark =
                                _MinitypeDataMenterSetXml.CHTwoRemark;
                            if (_MinitypeDataMenterSetXml.bCHOneCHUser)
                            {
                                // Example: a file with bCHOneCHUser true stores m_iCHOneCHUser as
                                // 0. Any reader of this integer must treat 0 as the true case, and
                                // through this method it only ever holds 0 or 1.
                                equipmentconnectdatastruct.m_iCHOneCHUser = 0;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_iCHOneCHUser = 1;
                            }

                            // The channel-one range is stored unchanged and is also passed to
                            // GetMinitypeMeterMetadataUnit below. The stored range and the derived
                            // unit therefore always come from the same saved number.
                            equipmentconnectdatastruct.m_iCHOneMeterageArea =
                                _MinitypeDataMenterSetXml.iCHOneMeterageArea;
                            equipmentconnectdatastruct.m_iCHOneWorryUnnecessarily =
                                _MinitypeDataMenterSetXml.iCHOneWorryUnnecessarily;
                            // Only channel one has a warm-up time in this mapping. No channel-two
                            // warm-up value is read from the file here.
                            equipmentconnectdatastruct.m_iCHOneWarmUpTime =
                                _MinitypeDataMenterSetXml.iCHOneWarmUpTime;
                            // The double values are turned into text with ToString() under the
                            // current culture, so the decimal separator in these strings follows
                            // the user's regional settings.
                            equipmentconnectdatastruct.m_strCHOneScalingA =
                                _MinitypeDataMenterSetXml.dCHOneScalingA.ToString();
                            // Example: 1.5 becomes "1.5" under an English culture and "1,5" under
                            // a German one. Code that parses these strings back must use the
                            // culture that was current when they were made.
                            equipmentconnectdatastruct.m_strCHOneScalingB =
                                _MinitypeDataMenterSetXml.dCHOneScalingB.ToString();
                            // The unit is rebuilt from the model number, the channel flag (true
                            // for channel one) and the measuring range, and is never taken from a
                            // saved unit string.
                            equipmentconnectdatastruct.m_strCHOneScalingUnit =
                                GetMinitypeMeterMetadataUnit(_MinitypeDataMenterSetXml.iEquipmentModelName,
                                true,
                                _MinitypeDataMenterSetXml.iCHOneMeterageArea);
                            // The limits are stored as text too, so any numeric comparison of
                            // upper against lower limit elsewhere has to parse them first, with
                            // the same culture caveat as the scaling values.
                            equipmentconnectdatastruct.m_strCHOneUpperLimitValue =
                                _MinitypeDataMenterSetXml.CHOneUpperLimitValue.ToString();
                            equipmentconnectdatastruct.m_strCHOneLowerLimitValue =
                                _MinitypeDataMenterSetXml.CHOneLowerLimitValue.ToString();
                            // Alarm input is not inverted: true gives 1 and false gives 0, unlike
                            // the CH user and power-save fields above.
                            if (_MinitypeDataMenterSetXml.bCHOneAlarmInput)
                            {
                                // Example: a file with bCHOneAlarmInput true and bCHOneCHUser true
                                // gives m_iCHOneAlarmInput 1 but m_iCHOneCHUser 0. The two integer
                                // fields use opposite encodings.
                                equipmentconnectdatastruct.m_iCHOneAlarmInput = 1;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_iCHOneAlarmInput = 0;
                            }
                            if (_MinitypeDataMenterSetXml.bCHTwoCHUser)
                            {
                                // Channel two follows the channel-one encoding: a true
                                // bCHTwoCHUser gives 0, and false gives 1.
                                equipmentconnectdatastruct.m_iCHTwoCHUser = 0;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_iCHTwoCHUser = 1;
                            }
                            // The channel-two range feeds the channel-two unit below, just as the
                            // channel-one range feeds its unit.
                            equipmentconnectdatastruct.m_iCHTwoMeterageArea =
                               _MinitypeDataMenterSetXml.iCHTwoMeterageArea;
                            equipmentconnectdatastruct.m_iCHTwoWorryUnnecessarily =
                               _MinitypeDataMenterSetXml.iCHTwoWorryUnnecessarily;
                            equipmentconnectdatastruct.m_strCHTwoScalingA =
                                _MinitypeDataMenterSetXml.dCHTwoScalingA.ToString();
                            equipmentconnectdatastruct.m_strCHTwoScalingB =
                                _MinitypeDataMenterSetXml.dCHTwoScalingB.ToString();
                            // The false flag selects channel two in GetMinitypeMeterMetadataUnit
                            // and is paired with the channel-two range. Swapping either argument
                            // would give this channel a unit computed from the other channel's
                            // settings.
                            equipmentconnectdatastruct.m_strCHTwoScalingUnit =
                                GetMinitypeMeterMetadataUnit(_MinitypeDataMenterSetXml.iEquipmentModelName,
                                false,
                                _MinitypeDataMenterSetXml.iCHTwoMeterageArea);
                            equipmentconnectdatastruct.m_strCHTwoUpperLimitValue =
                               _MinitypeDataMenterSetXml.CHTwoUpperLimitValue.ToString();
                            equipmentconnectdatastruct.m_strCHTwoLowerLimitValue =
                               _MinitypeDataMenterSetXml.CHTwoLowerLimitValue.ToString();
                            if (_MinitypeDataMenterSetXml.bCHTwoAlarmInput)
                            {
                                equipmentconnectdatastruct.m_iCHTwoAlarmInput = 1;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_iCHTwoAlarmInput = 0;
                            }
                            // The interval integer from the file is not kept in the entry. Only
                            // the display text from RegisterIntervalIntToString is stored, so code
                            // that needs the number must map the text back.
                            equipmentconnectdatastruct.m_strRegisterInterval =
                                RegisterIntervalIntToString(
                                _MinitypeDataMenterSetXml.iRegisterInterval);
                            // Save hour, start method and stop method stay integers, copied
                            // without any range check, while the start and stop times beside them
                            // become text.
                            equipmentconnectdatastruct.m_iSaveHour =
                               _MinitypeDataMenterSetXml.iSaveHour;
                            equipmentconnectdatastruct.m_iRegisterStartMethod =
                               _MinitypeDataMenterSetXml.iRegisterStartMethod;
                            // The false argument is passed to DateTimeTransform for both start and
                            // stop times, and the two must stay consistent with each other.
                            equipmentconnectdatastruct.m_strRegisterStartTime =
                               DateTimeTransform(_MinitypeDataMenterSetXml.RegisterStartTime, false);
                            // The stop method is copied as a plain integer, like the start method.
                            equipmentconnectdatastruct.m_iRegisterStopMethod =
                               _MinitypeDataMenterSetXml.iRegisterStopMethod;
                            equipmentconnectdatastruct.m_strRegisterStopTime =
                                DateTimeTransform(_MinitypeDataMenterSetXml.RegisterStopTime, false);
                            // bPrecontractTimeData keeps its bool type. The power-save,
                            // channel-use and alarm-input flags, by contrast, become integers.
                            equipmentconnectdatastruct.m_bPrecontractTimeData =
                               _MinitypeDataMenterSetXml.bPrecontractTimeData;
                            // Register mode is copied unchanged, and no range check is made, so
                            // any value stored in the file reaches the entry.
                            equipmentconnectdatastruct.m_iRegisterMode =
                                _MinitypeDataMenterSetXml.iRegisterMode;
                            // The user-scaling flag and its A/B pairs are copied whatever the
                            // flag's value. The pairs therefore survive in the entry even when
                            // user scaling is off for this channel.
                            equipmentconnectdatastruct.m_bCHOneIsUsrScaling =
                               _MinitypeDataMenterSetXml.bCHOneIsUsrScaling;
                            // The original and result pairs become text through the same
                            // current-culture ToString as the scaling values.
                            equipmentconnectdatastruct.m_strCHOneOriginalDataA =
                               _MinitypeDataMenterSetXml.dCHOneOriginalDataA.ToString();
                            equipmentconnectdatastruct.m_strCHOneOriginalDataB =
                               _MinitypeDataMenterSetXml.dCHOneOriginalDataB.ToString();
                            equipmentconnectdatastruct.m_strCHOneScalingResultA =
                               _MinitypeDataMenterSetXml.dCHOneScalingResultA.ToString();
                            equipmentconnectdatastruct.m_strCHOneScalingResultB =
                               _MinitypeDataMenterSetXml.dCHOneScalingResultB.ToString();
                            // Assistant units are stored only as the text returned by
                            // AssistantUnitIntToString. The saved integer is not kept in the
                            // entry.
                            equipmentconnectdatastruct.m_strCHOneAssistantUnit =
                                AssistantUnitIntToString(
                                _MinitypeDataMenterSetXml.iCHOneAssistantUnit);
                            // Letter columns are copied as strings with no conversion.
                            equipmentconnectdatastruct.m_strCHOneLetterColumns =
                                _MinitypeDataMenterSetXml.CHOneLetterColumns;
                            // A negative saved place count means no decimal places were stored.
                            // m_bCHOneRadixPointPlace then records false and the places come from
                            // the model name. For example, LR5042 gives 3 places, LR5061 gives 0,
                            // LR5031, LR5041 and LR5043 give 2, and any other model gives 1.
                            if (_MinitypeDataMenterSetXml.iCHOneRadixPointPlace < 0)
                            {
                                equipmentconnectdatastruct.m_bCHOneRadixPointPlace = false;
                                // The model name compared here is the string set earlier from
                                // EquipmentModelNameIntToStrong, so m_strEquipmentModelName must
                                // already be assigned before this branch runs.
                                if ((equipmentconnectdatastruct.m_strEquipmentModelName == "LR5031") ||
                                    (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5041") ||
                                    (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5043"))
                                {
                                    // Example: a stored -1 on one of these three models gives 2
                                    // places with m_bCHOneRadixPointPlace false. A stored -1 on a
                                    // model outside the table gives 1 place.
                                    equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 2;
                                }
                                else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5042")
                                {
                                    equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 3;
                                }
                                else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5061")
                                {
                                    equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 0;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                // Zero or any positive stored count is kept exactly as saved and
                                // is flagged as user-set.
                                equipmentconnectdatastruct.m_bCHOneRadixPointPlace = true;
                                // Example: on the model whose default is zero, a stored 0 and a
                                // stored -1 both give 0 places. Only the flag, true for the stored
                                // 0 and false for the stored -1, shows which case applied.
                                equipmentconnectdatastruct.m_iCHOneRadixPointPlace =
                                    _MinitypeDataMenterSetXml.iCHOneRadixPointPlace;
                            }
                            // The original data and scaling result are not read from the file.
                            // Every load resets them to "100" and an empty string.
                            equipmentconnectdatastruct.m_strCHOneOriginalData = "100";
                            // The A/B pairs above are kept, but the single preview values start
                            // fresh on each load.
                            equipmentconnectdatastruct.m_strCHOneScalingResult = "";
                            // Channel-two scaling fields mirror channel one. They are copied
                            // whatever bCHTwoIsUsrScaling holds, and the doubles become
                            // current-culture text.
                            equipmentconnectdatastruct.m_bCHTwoIsUsrScaling =
                               _MinitypeDataMenterSetXml.bCHTwoIsUsrScaling;
                            equipmentconnectdatastruct.m_strCHTwoOriginalDataA =
                               _MinitypeDataMenterSetXml.dCHTwoOriginalDataA.ToString();
                            equipmentconnectdatastruct.m_strCHTwoOriginalDataB =
                               _MinitypeDataMenterSetXml.dCHTwoOriginalDataB.ToString();
                            equipmentconnectdatastruct.m_strCHTwoScalingResultA =
                               _MinitypeDataMenterSetXml.dCHTwoScalingResultA.ToString();
                            equipmentconnectdatastruct.m_strCHTwoScalingResultB =
                               _MinitypeDataMenterSetXml.dCHTwoScalingResultB.ToString();
                            // Channel two's assistant unit goes through the same converter as
                            // channel one.
                            equipmentconnectdatastruct.m_strCHTwoAssistantUnit =
                                AssistantUnitIntToString(
                                _MinitypeDataMenterSetXml.iCHTwoAssistantUnit);
                            equipmentconnectdatastruct.m_strCHTwoLetterColumns =
                                _MinitypeDataMenterSetXml.CHTwoLetterColumns;
                            // Channel two uses the same model table as channel one. The two
                            // channels resolve their places independently, so one may be saved
                            // while the other is defaulted.
                            if (_MinitypeDataMenterSetXml.iCHTwoRadixPointPlace < 0)
                            {
                                equipmentconnectdatastruct.m_bCHTwoRadixPointPlace = false;
                                // These literals are compared with ==, which is ordinal and
                                // case-sensitive. A model string that differs only in case falls
                                // through to the default of 1 place.
                                if ((equipmentconnectdatastruct.m_strEquipmentModelName == "LR5031") ||
                                    (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5041") ||
                                    (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5043"))
                                {
                                    equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 2;
                                }
                                else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5042")
                                {
                                    equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 3;
                                }
                                else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5061")
                                {
                                    equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 0;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_bCHTwoRadixPointPlace = true;
                                equipmentconnectdatastruct.m_iCHTwoRadixPointPlace =
                                    _MinitypeDataMenterSetXml.iCHTwoRadixPointPlace;
                            }
                            // Channel two's preview fields are reset the same way as channel
                            // one's.
                            equipmentconnectdatastruct.m_strCHTwoOriginalData = "100";
                            equipmentconnectdatastruct.m_strCHTwoScalingResult = "";
                            // The alarm-use flags are copied straight as bools. The alarm-input
                            // flags above, by contrast, become 0 or 1 integers.
                            equipmentconnectdatastruct.m_bCHOneIsUserAlarm =
                                _MinitypeDataMenterSetXml.bCHOneIsUserAlarm;
                            equipmentconnectdatastruct.m_bCHTwoIsUserAlarm =
                                _MinitypeDataMenterSetXml.bCHTwoIsUserAlarm;

                            // Each specify-method flag is stored under another name,
                            // m_bIsUserTransformColOne or m_bIsUserTransformColTwo, with the same
                            // true or false value.
                            if (_MinitypeDataMenterSetXml.bCHOneSpecifyMethod)
                            {
                                equipmentconnectdatastruct.m_bIsUserTransformColOne = true;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_bIsUserTransformColOne = false;
                            }
                            if (_MinitypeDataMenterSetXml.bCHTwoSpecifyMethod)
                            {
                                equipmentconnectdatastruct.m_bIsUserTransformColTwo = true;
                            }
                            else
                            {
                                equipmentconnectdatastruct.m_bIsUserTransformColTwo = false;
                            }
                            // Only a fully built entry is appended. If any conversion above
                            // throws, the catch block returns false and nothing for this file
                            // reaches the connected list.
                            DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Add(equipmentconnectdatastruct);
                        }
                        catch (Exception ex)
                        {
                            // This catch also covers the duplicate searches. A bad entry already
                            // in either list can make reading a well-formed file end with the
                            // dialog and false.
                            IMinitypeDataMeterSetReadXmlOrBinFileError error = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                            error.m_ShowErrorNewsOneLabel.Text =
                                configpath.Substring(configpath.LastIndexOf('\\'));
                            error.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
                            error.ShowDialog();
                            // Offline entries removed earlier in this pass for this same device
                            // are not restored. The removal comes before the conversions, so a
                            // later conversion failure leaves the device in neither list.
                            return false;
                        }
                    }
                }
            }
            else
            {
                // In offline mode a missing settings folder is reported as failure, with no
                // dialog.
                if (!Directory.Exists(configpath))
                {
                    // This false comes before any list is touched, unlike failures later in the
                    // scan, which leave earlier additions in place.
                    return false;
                }
                // Every file starting with SET_ is read, whatever its extension. Files that fail
                // to deserialize stop the whole scan with false.
                string[] allfile = Directory.GetFiles(configpath, "SET_*");
                foreach (string xmlfile in allfile)
                {
                    // The name was just listed, so this check is false only if the file vanished
                    // between the listing and now. In that case the file is passed over with no
                    // dialog.
                    if (File.Exists(xmlfile))
                    {
                        if (File.Exists(xmlfile))
                        {
                            try
                            {
                                // The same exclusive-open probe as in connected mode. The first
                                // locked file aborts the scan, and files already added stay in the
                                // offline list.
                                FileStream file = new FileStream(xmlfile, FileMode.Open, FileAccess.Read, FileShare.None);
                                file.Close();
                            }
                            catch (Exception ex)
                            {
                                IMinitypeDataMeterSetReadXmlOrBinFileError error = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                                error.m_ShowErrorNewsOneLabel.Text = configpath.Substring(configpath.LastIndexOf('\\'));
                                error.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
                                error.ShowDialog();
                                // On this return, offline entries added for earlier files in the
                                // scan stay in the list.
                                return false;
                            }
                        }
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        try
                        {
                            XmlSerializer xmlSerializer1 = new XmlSerializer(typeof(MinitypeDataMenterSetXml));
                            // The FileMode-only constructor asks for read and write access. A
                            // read-only settings file therefore fails here, and its access error
                            // ends the whole scan with false.
                            FileStream fileStream = new FileStream(xmlfile, FileMode.Open);
                            MinitypeDataMenterSetXml _MinitypeDataMenterSetXml = (MinitypeDataMenterSetXml)xmlSerializer1.Deserialize(fileStream);
                            fileStream.Close();
                            // In offline mode an existing entry in either list is never replaced
                            // or moved. The file is read but ignored when the device is already
                            // known.
                            bool bisexist = false;

                            // The connected list is searched first and the offline list second. A
                            // match in either list sets bisexist. Nothing is removed in this mode,
                            // whichever list matched.
                            for (int j = 0; j < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; j++)
                            {
                                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct_temp = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                equipmentconnectdatastruct_temp = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[j];
                                if ((equipmentconnectdatastruct_temp.m_strEquipmentModelName.CompareTo(
                                    EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName)) == 0)
                                    && (equipmentconnectdatastruct_temp.m_strEquipmentSerialNumber.CompareTo(
                                    _MinitypeDataMenterSetXml.EquipmentSerialNumber) == 0))
                                {
                                    bisexist = true;
                                    break;
                                }
                            }
                            // The offline list is checked as well, so running this scan twice does
                            // not add a device a second time.
                            for (int k = 0; k < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; k++)
                            {
                                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipmentconnectdatastruct_temp = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                equipmentconnectdatastruct_temp = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[k];
                                if ((equipmentconnectdatastruct_temp.m_strEquipmentModelName.CompareTo(
                                    EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName)) == 0)
                                    && (equipmentconnectdatastruct_temp.m_strEquipmentSerialNumber.CompareTo(
                                    _MinitypeDataMenterSetXml.EquipmentSerialNumber) == 0))
                                {
                                    bisexist = true;
                                    break;
                                }
                            }
                            // All field conversion below mirrors the connected branch and must be
                            // kept in step with it. Only the target list differs.
                            if (!bisexist)
                            {
                                // Model name and serial stored here are the keys a later
                                // connected-mode read uses to find this offline entry and remove
                                // it.
                                equipmentconnectdatastruct.m_strEquipmentModelName =
                                    EquipmentModelNameIntToStrong(_MinitypeDataMenterSetXml.iEquipmentModelName);
                                equipmentconnectdatastruct.m_strEquipmentSerialNumber =
                                    _MinitypeDataMenterSetXml.EquipmentSerialNumber;
                                equipmentconnectdatastruct.m_strEquipmentMachineGenusComment =
                                    _MinitypeDataMenterSetXml.EquipmentMachineGenusComment;
                                // Power-save uses the same inverted encoding as in connected mode:
                                // true gives 0, and false gives 1.
                                if (_MinitypeDataMenterSetXml.bSaveElectricPowerSet)
                                {
                                    equipmentconnectdatastruct.m_iSaveElectricPowerSet = 0;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iSaveElectricPowerSet = 1;
                                }

                                equipmentconnectdatastruct.m_strCHOneRemark =
                                    _MinitypeDataMenterSetXml.CHOneRemark;
                                equipmentconnectdatastruct.m_strCHTwoRemark =
                                    _MinitypeDataMenterSetXml.CHTwoRemark;
                                if (_MinitypeDataMenterSetXml.bCHOneCHUser)
                                {
                                    equipmentconnectdatastruct.m_iCHOneCHUser = 0;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHOneCHUser = 1;
                                }

                                equipmentconnectdatastruct.m_iCHOneMeterageArea =
                                    _MinitypeDataMenterSetXml.iCHOneMeterageArea;
                                equipmentconnectdatastruct.m_iCHOneWorryUnnecessarily =
                                    _MinitypeDataMenterSetXml.iCHOneWorryUnnecessarily;
                                equipmentconnectdatastruct.m_iCHOneWarmUpTime =
                                    _MinitypeDataMenterSetXml.iCHOneWarmUpTime;
                                equipmentconnectdatastruct.m_strCHOneScalingA =
                                    _MinitypeDataMenterSetXml.dCHOneScalingA.ToString();
                                equipmentconnectdatastruct.m_strCHOneScalingB =
                                    _MinitypeDataMenterSetXml.dCHOneScalingB.ToString();
                                // Channel one's unit is again derived from the model and range,
                                // with true selecting channel one.
                                equipmentconnectdatastruct.m_strCHOneScalingUnit =
                                    GetMinitypeMeterMetadataUnit(_MinitypeDataMenterSetXml.iEquipmentModelName,
                                    true,
                                    _MinitypeDataMenterSetXml.iCHOneMeterageArea);
                                equipmentconnectdatastruct.m_strCHOneUpperLimitValue =
                                    _MinitypeDataMenterSetXml.CHOneUpperLimitValue.ToString();
                                equipmentconnectdatastruct.m_strCHOneLowerLimitValue =
                                    _MinitypeDataMenterSetXml.CHOneLowerLimitValue.ToString();
                                if (_MinitypeDataMenterSetXml.bCHOneAlarmInput)
                                {
                                    equipmentconnectdatastruct.m_iCHOneAlarmInput = 1;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHOneAlarmInput = 0;
                                }
                                if (_MinitypeDataMenterSetXml.bCHTwoCHUser)
                                {
                                    equipmentconnectdatastruct.m_iCHTwoCHUser = 0;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHTwoCHUser = 1;
                                }
                                equipmentconnectdatastruct.m_iCHTwoMeterageArea =
                                   _MinitypeDataMenterSetXml.iCHTwoMeterageArea;
                                equipmentconnectdatastruct.m_iCHTwoWorryUnnecessarily =
                                   _MinitypeDataMenterSetXml.iCHTwoWorryUnnecessarily;
                                equipmentconnectdatastruct.m_strCHTwoScalingA =
                                    _MinitypeDataMenterSetXml.dCHTwoScalingA.ToString();
                                equipmentconnectdatastruct.m_strCHTwoScalingB =
                                    _MinitypeDataMenterSetXml.dCHTwoScalingB.ToString();
                                equipmentconnectdatastruct.m_strCHTwoScalingUnit =
                                    GetMinitypeMeterMetadataUnit(_MinitypeDataMenterSetXml.iEquipmentModelName,
                                    false,
                                    _MinitypeDataMenterSetXml.iCHTwoMeterageArea);
                                equipmentconnectdatastruct.m_strCHTwoUpperLimitValue =
                                   _MinitypeDataMenterSetXml.CHTwoUpperLimitValue.ToString();
                                equipmentconnectdatastruct.m_strCHTwoLowerLimitValue =
                                   _MinitypeDataMenterSetXml.CHTwoLowerLimitValue.ToString();
                                if (_MinitypeDataMenterSetXml.bCHTwoAlarmInput)
                                {
                                    equipmentconnectdatastruct.m_iCHTwoAlarmInput = 1;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_iCHTwoAlarmInput = 0;
                                }
                                // The interval, start time and stop time go through the same
                                // converters and arguments as in the connected branch, so entries
                                // from both modes hold text in the same form.
                                equipmentconnectdatastruct.m_strRegisterInterval =
                                    RegisterIntervalIntToString(
                                    _MinitypeDataMenterSetXml.iRegisterInterval);
                                equipmentconnectdatastruct.m_iSaveHour =
                                   _MinitypeDataMenterSetXml.iSaveHour;
                                equipmentconnectdatastruct.m_iRegisterStartMethod =
                                   _MinitypeDataMenterSetXml.iRegisterStartMethod;
                                equipmentconnectdatastruct.m_strRegisterStartTime =
                                   DateTimeTransform(_MinitypeDataMenterSetXml.RegisterStartTime, false);
                                equipmentconnectdatastruct.m_iRegisterStopMethod =
                                   _MinitypeDataMenterSetXml.iRegisterStopMethod;
                                equipmentconnectdatastruct.m_strRegisterStopTime =
                                    DateTimeTransform(_MinitypeDataMenterSetXml.RegisterStopTime, false);
                                equipmentconnectdatastruct.m_bPrecontractTimeData =
                                   _MinitypeDataMenterSetXml.bPrecontractTimeData;
                                equipmentconnectdatastruct.m_iRegisterMode =
                                    _MinitypeDataMenterSetXml.iRegisterMode;
                                // The user-scaling flags and pairs are copied whatever their flag
                                // says, as in connected mode.
                                equipmentconnectdatastruct.m_bCHOneIsUsrScaling =
                                   _MinitypeDataMenterSetXml.bCHOneIsUsrScaling;
                                equipmentconnectdatastruct.m_strCHOneOriginalDataA =
                                   _MinitypeDataMenterSetXml.dCHOneOriginalDataA.ToString();
                                equipmentconnectdatastruct.m_strCHOneOriginalDataB =
                                   _MinitypeDataMenterSetXml.dCHOneOriginalDataB.ToString();
                                equipmentconnectdatastruct.m_strCHOneScalingResultA =
                                   _MinitypeDataMenterSetXml.dCHOneScalingResultA.ToString();
                                equipmentconnectdatastruct.m_strCHOneScalingResultB =
                                   _MinitypeDataMenterSetXml.dCHOneScalingResultB.ToString();
                                equipmentconnectdatastruct.m_strCHOneAssistantUnit =
                                    AssistantUnitIntToString(
                                    _MinitypeDataMenterSetXml.iCHOneAssistantUnit);
                                equipmentconnectdatastruct.m_strCHOneLetterColumns =
                                    _MinitypeDataMenterSetXml.CHOneLetterColumns;
                                // The same model-based decimal place defaults as the connected
                                // branch apply here: LR5042 gives 3, LR5061 gives 0, LR5031,
                                // LR5041 and LR5043 give 2, and others give 1.
                                if (_MinitypeDataMenterSetXml.iCHOneRadixPointPlace < 0)
                                {
                                    // A negative stored count selects the model-based default, and
                                    // the flag records that the count was not saved.
                                    equipmentconnectdatastruct.m_bCHOneRadixPointPlace = false;
                                    if ((equipmentconnectdatastruct.m_strEquipmentModelName == "LR5031") ||
                                        (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5041") ||
                                        (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5043"))
                                    {
                                        equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 2;
                                    }
                                    else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5042")
                                    {
                                        equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 3;
                                    }
                                    else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5061")
                                    {
                                        equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 0;
                                    }
                                    else
                                    {
                                        equipmentconnectdatastruct.m_iCHOneRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_bCHOneRadixPointPlace = true;
                                    equipmentconnectdatastruct.m_iCHOneRadixPointPlace =
                                        _MinitypeDataMenterSetXml.iCHOneRadixPointPlace;
                                }
                                // The scaling preview fields are reset to "100" and an empty
                                // string here too, as in the connected branch.
                                equipmentconnectdatastruct.m_strCHOneOriginalData = "100";
                                equipmentconnectdatastruct.m_strCHOneScalingResult = "";
                                equipmentconnectdatastruct.m_bCHTwoIsUsrScaling =
                                   _MinitypeDataMenterSetXml.bCHTwoIsUsrScaling;
                                equipmentconnectdatastruct.m_strCHTwoOriginalDataA =
                                   _MinitypeDataMenterSetXml.dCHTwoOriginalDataA.ToString();
                                equipmentconnectdatastruct.m_strCHTwoOriginalDataB =
                                   _MinitypeDataMenterSetXml.dCHTwoOriginalDataB.ToString();
                                equipmentconnectdatastruct.m_strCHTwoScalingResultA =
                                   _MinitypeDataMenterSetXml.dCHTwoScalingResultA.ToString();
                                equipmentconnectdatastruct.m_strCHTwoScalingResultB =
                                   _MinitypeDataMenterSetXml.dCHTwoScalingResultB.ToString();
                                equipmentconnectdatastruct.m_strCHTwoAssistantUnit =
                                    AssistantUnitIntToString(
                                    _MinitypeDataMenterSetXml.iCHTwoAssistantUnit);
                                equipmentconnectdatastruct.m_strCHTwoLetterColumns =
                                    _MinitypeDataMenterSetXml.CHTwoLetterColumns;
                                // Channel two resolves its places on its own here too, from the
                                // same model string.
                                if (_MinitypeDataMenterSetXml.iCHTwoRadixPointPlace < 0)
                                {
                                    equipmentconnectdatastruct.m_bCHTwoRadixPointPlace = false;
                                    if ((equipmentconnectdatastruct.m_strEquipmentModelName == "LR5031") ||
                                        (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5041") ||
                                        (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5043"))
                                    {
                                        equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 2;
                                    }
                                    else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5042")
                                    {
                                        equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 3;
                                    }
                                    else if (equipmentconnectdatastruct.m_strEquipmentModelName == "LR5061")
                                    {
                                        equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 0;
                                    }
                                    else
                                    {
                                        equipmentconnectdatastruct.m_iCHTwoRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_bCHTwoRadixPointPlace = true;
                                    equipmentconnectdatastruct.m_iCHTwoRadixPointPlace =
                                        _MinitypeDataMenterSetXml.iCHTwoRadixPointPlace;
                                }
                                equipmentconnectdatastruct.m_strCHTwoOriginalData = "100";
                                equipmentconnectdatastruct.m_strCHTwoScalingResult = "";
                                // The alarm-use and specify-method flags are copied as bools, the
                                // last fields before the entry is added.
                                equipmentconnectdatastruct.m_bCHOneIsUserAlarm =
                                    _MinitypeDataMenterSetXml.bCHOneIsUserAlarm;
                                equipmentconnectdatastruct.m_bCHTwoIsUserAlarm =
                                    _MinitypeDataMenterSetXml.bCHTwoIsUserAlarm;
                                if (_MinitypeDataMenterSetXml.bCHOneSpecifyMethod)
                                {
                                    equipmentconnectdatastruct.m_bIsUserTransformColOne = true;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_bIsUserTransformColOne = false;
                                }
                                if (_MinitypeDataMenterSetXml.bCHTwoSpecifyMethod)
                                {
                                    equipmentconnectdatastruct.m_bIsUserTransformColTwo = true;
                                }
                                else
                                {
                                    equipmentconnectdatastruct.m_bIsUserTransformColTwo = false;
                                }
                                // Offline devices are appended in Directory.GetFiles order, which
                                // is not guaranteed to be sorted.
                                DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Add(equipmentconnectdatastruct);
                            }
                        }
                        catch (Exception ex)
                        {
                            // Any failure while reading or converting shows the dialog and returns
                            // false at once, leaving files later in the scan unread.
                            IMinitypeDataMeterSetReadXmlOrBinFileError error = new IMinitypeDataMeterSetReadXmlOrBinFileError();
                            // Only the text from the last backslash of the settings path on is
                            // shown, so the dialog names the settings folder, not the file being
                            // scanned.
                            error.m_ShowErrorNewsOneLabel.Text = configpath.Substring(configpath.LastIndexOf('\\'));
                            error.m_ShowErrorNewsTwoLabel.Text = ex.Message.ToString();
                            error.ShowDialog();
                            // Returning ends the foreach at once. Files later in the GetFiles
                            // order are never read in this call.
                            return false;
                        }
                    }

                }
            }
            // True is reached when every listed file was handled without error, and also when
            // there was nothing to read.
            return true;
        }
    }
}
