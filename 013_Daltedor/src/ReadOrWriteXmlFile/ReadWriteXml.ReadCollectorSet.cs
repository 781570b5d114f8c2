/*
 * Turns saved collector settings files into the shared in-memory lists of DataCollectorDataStruct.
 * Each file is first probed with an exclusive open, then deserialized by XmlSerializer into a
 * DataCollectorSetXml. Its collector header becomes an entry in the connected or the not-connected
 * collector list. Each unit in the file's m_DataCollectSaveMDMSet becomes a
 * SaveMDMESetingDataStruct appended to m_DCSaveAllMDMESetingStructArray, and each unit in
 * m_SDSaveMDMSet becomes one appended to m_SDSaveAllMDMESetingStructArray; helpers such as
 * GetMinitypeMeterMetadataUnit and DateTimeTransform turn the stored codes into display text. The
 * connected pass removes a collector from the not-connected list and the stored pass skips
 * collectors already connected, so each pass reads what the other fills, and since nothing here
 * clears a list, every call adds to what is already there.
 */
using System;

using System.Xml.Serialization;
using System.Windows.Forms;
using System.IO;


using DataCollectorDataStructFile;

namespace ReadOrWriteXmlFile
{
    partial class ReadWriteXml
    {
        /// <summary>
        /// Loads saved collector settings from XML files into the shared lists in
        /// DataCollectorDataStruct. With bIsConnect true it reads one file per connected collector.
        /// With it false it reads every SET_* file in the folder and keeps only collectors not
        /// already in the connected list. On the first file that cannot be opened or parsed it
        /// shows the error dialog and returns false. Entries added from earlier files stay in the
        /// lists. It returns true otherwise, including when there is nothing to read.
        /// </summary>
        public static bool ReadDataCollectSetXmlFile(bool bIsConnect)
        {

            // One path variable serves both branches. The connected branch rebuilds it from the
            // folder for each device, and the stored branch takes each path that GetFiles
            // returned. The error dialogs never show this value.
            string strFileName = "";

                
            

            // The cut below looks for Path.DirectorySeparatorChar, while the folder under it is
            // joined with literal backslashes. On Windows these are the same character, so both
            // pieces join into one path.
            string appcationPath = Application.LocalUserAppDataPath;
            // LocalUserAppDataPath ends in a version folder, so cutting at the last separator
            // gives its parent folder, and the settings tree is built under that.
            string desktoppath = appcationPath.Substring(0, appcationPath.LastIndexOf(Path.DirectorySeparatorChar));
            // Every settings file this method reads lives in this one folder. A change here moves
            // both the connected and the stored lookup.
            string desktopDataBasePath = desktoppath + "\\LR5000Setings\\Module\\LR5092";

            //读取数据采集器中节点已连接的xml

            if (bIsConnect)
            {
                // The list holds untyped items, so each one is cast to the connected-device struct
                // before its serial number is read.
                for (int i = 0; i < DataCollectorDataStructFile.DataCollectorDataStruct.m_ArrayListDataCollectSetConnectToComputerData.Count; i++)
                {
                    // Each pass takes one device record from
                    // m_ArrayListDataCollectSetConnectToComputerData. Only its m_strSerialNumber
                    // is used below, so the file lookup does not depend on any model name the
                    // record may hold.
                    DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectSetConnectToComputerDataStruct DCSetConnectToComputerDataStruct = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectSetConnectToComputerDataStruct();

                    // This cast is outside every try. An item of any other type ends the method
                    // with an InvalidCastException instead of the error dialog, and the caller
                    // gets no return value.
                    DCSetConnectToComputerDataStruct = (DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectSetConnectToComputerDataStruct)DataCollectorDataStructFile.DataCollectorDataStruct.m_ArrayListDataCollectSetConnectToComputerData[i];

                    // The file name is built only from the serial number, e.g. serial "A123" gives
                    // "<folder>\Set_A123.xml". A connected device without such a file is skipped
                    // with no error.
                    strFileName = desktopDataBasePath;
                    strFileName += "\\Set_";
                    // String concatenation treats a null serial as empty. That gives the name
                    // "Set_.xml" instead of an exception, and such a file is looked up like any
                    // other.
                    strFileName += DCSetConnectToComputerDataStruct.m_strSerialNumber;
                    strFileName += ".xml";


                    // File.Exists returns false instead of throwing when the folder is missing or
                    // the path cannot be read. In this branch, a missing settings folder therefore
                    // means nothing is read and the method returns true.
                    if (File.Exists(strFileName))
                    {
                        if (File.Exists(strFileName))
                            try
                            {
                                // Opening with FileShare.None is a probe. It fails if any other
                                // handle is open on the file, and that stops the whole load before
                                // deserializing.
                                FileStream fsRead = new FileStream(strFileName, FileMode.Open, FileAccess.Read, FileShare.None);
                                // The probe stream is closed at once, so its handle does not block
                                // the second open below, which reads the XML.
                                fsRead.Close();
                            }
                            catch (Exception ex1)
                            {
                                // A new error form is built for each failure. ShowDialog below is
                                // modal, so the return of false waits until the user closes the
                                // form.
                                Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError ErrorForm = new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
                                // The first label shows only the last folder segment, backslash
                                // included. For this path that is "\LR5092", not the file name.
                                ErrorForm.m_ShowErrorNewsOneLabel.Text = desktopDataBasePath.Substring(desktopDataBasePath.LastIndexOf('\\'));
                                // The second label shows the framework's own exception text. For
                                // example, when the probe finds the file in use, this is the
                                // sharing-violation message from the IOException.
                                ErrorForm.m_ShowErrorNewsTwoLabel.Text = ex1.Message.ToString();
                                ErrorForm.ShowDialog();
                                // Returning here leaves later connected devices unread.
                                return false;
                            }

                        // Declared outside the search loop, so afterwards the variable holds the
                        // matching entry, or the last entry looked at, or this fresh instance when
                        // the not-connected list is empty. The four assignments after the loop
                        // overwrite only the fields they name before the entry is added to the
                        // connected list.
                        DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct DCSetEquipmentDataStruct = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct();

                        // Deserializing, the list search and both unit loops share this one try. A
                        // throw at any step, including one inside a helper such as
                        // DateTimeTransform, goes straight to the dialog, and every record built
                        // before it stays in the lists.
                        try
                        {
                            //将选择的文件内容保存到对象里
                            XmlSerializer xs = new XmlSerializer(typeof(DataCollectorSetXml));


                            // The two-argument FileStream constructor opens the file for reading
                            // and writing and allows others to read it. The file must therefore
                            // also be writable; a read-only file throws here and is reported
                            // through the catch below.
                            FileStream fs = new FileStream(strFileName, FileMode.Open);


                            // Any malformed XML or type mismatch throws here and ends in the catch
                            // below, which stops the load.
                            DataCollectorSetXml xmlmsg = (DataCollectorSetXml)xs.Deserialize(fs);

                            // The file is closed before the shared lists are touched, so the rest
                            // of the pass works only on the deserialized object.
                            fs.Close();



                            //检查在数据采集器中是否已经存在该仪器的基本信息结构
                            for (int m = 0; m < DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentNoConnectStructArray.Count; m++)
                            {
                                DCSetEquipmentDataStruct = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct();
          
                                DCSetEquipmentDataStruct = (DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct)DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentNoConnectStructArray[m];

                                // string.CompareTo compares by the current culture's rules. A null
                                // model name or serial read from the file throws here and ends in
                                // the dialog. A null on the list entry's side only counts as
                                // unequal, because every string compares greater than null.
                                if ((xmlmsg.DataCollectorSetEquipmentModelName.CompareTo(DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentModelName) == 0) &&
                                   (xmlmsg.DataCollectorSetEquipmentSerialNumber.CompareTo(DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentSerialNumber) == 0)
                                   )
                                {
                                        // Removing inside the loop is only valid because of the
                                        // break right after it, which keeps the shifted indexes
                                        // from being visited.
                                        DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentNoConnectStructArray.RemoveAt(m);
                                   
                                    // Only the first matching entry is removed. A second entry
                                    // with the same model and serial stays in the not-connected
                                    // list.
                                    break;

                                }
                            }
                            //设置该数据的基本信息

                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentModelName = xmlmsg.DataCollectorSetEquipmentModelName;

                            // Model name and serial are taken from the file, not from the
                            // connected-device record that picked the file. The new connected
                            // entry therefore shows what the file says.
                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentSerialNumber = xmlmsg.DataCollectorSetEquipmentSerialNumber;

                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentMachineGenusComment = xmlmsg.DataCollectorSetEquipmentMachineGenusComment;

                            // The stored flag is converted to bool before it goes on the connected
                            // entry.
                            DCSetEquipmentDataStruct.m_bDataCollectorSetAndSytemTimeCconsistent = Convert.ToBoolean(xmlmsg.DataCollectorSetAndSytemTimeCconsistent);

                            // The collector goes into the connected list before its units are
                            // read. If a unit fails later, the collector stays listed.
                            DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentConnectStructArray.Add(DCSetEquipmentDataStruct);



                            //初始化保存测量器的基本信息结构
                            for (int j = 0; j < xmlmsg.m_DataCollectSaveMDMSet.Count; j++)
                            {
                                // A fresh record is made for each unit, so any field that this
                                // pass does not assign keeps the default of the new instance.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct isavemdmstruct = new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
                                // The shared field on xmlmsg is reused as the current unit for
                                // each pass. The new instance is replaced at once by the list
                                // item.
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();

                                // Each item of m_DataCollectSaveMDMSet must be a
                                // DataCollectorSetSaveMDMSetStruct. Any other type throws
                                // InvalidCastException inside the try, and that stops the whole
                                // load.
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = (DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct)xmlmsg.m_DataCollectSaveMDMSet[j];

                                //将保存测量器的基本信息录入到结构体中
                          
                                isavemdmstruct.m_strMDMModelName = EquipmentModelNameIntToStrong(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName);
                                // The model name converted just above must be set before the
                                // decimal-place defaults further down. Those compare against the
                                // name, not against the model code.
                                isavemdmstruct.m_strMDMSerialNumber = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber;
                                isavemdmstruct.m_strMDMMachineGenusComment = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment;

                                //判断数据采集器的些许状态是交流还是电池
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet)
                                {
                                    // The power flag is inverted into an index: true stores 0 and
                                    // false stores 1. The channel-user flags below use the same
                                    // inversion; the alarm-input flags do not.
                                    isavemdmstruct.m_iMDMSaveElectricPowerSet = 0;
                                }
                                else
                                {
                                    isavemdmstruct.m_iMDMSaveElectricPowerSet = 1;
                                }

                                // Both channel remarks are copied as stored text, null included,
                                // with no conversion.
                                isavemdmstruct.m_strMDMCHOneRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark;
                                isavemdmstruct.m_strMDMCHTwoRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark;

                                //保存测量器的电流，温度的通道设置
                               
                                
                                
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser)
                                    {
                                        isavemdmstruct.m_iMDMCHOneCHUser = 0;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHOneCHUser = 1;
                                    }
                                
                         

                              
                                    // Range, the WorryUnnecessarily setting and the warm-up time
                                    // stay ints. Only channel one has a warm-up time; the
                                    // channel-two block below has no such field.
                                    isavemdmstruct.m_iMDMCHOneMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea;
                                    isavemdmstruct.m_iMDMCHOneWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily;
                                    isavemdmstruct.m_iMDMCHOneWarmUpTime = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime;
                                    // Scaling A and B become text through ToString(). For a number
                                    // type this follows the current culture, so the decimal
                                    // separator shown depends on the machine's regional settings.
                                    isavemdmstruct.m_strMDMCHOneScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA.ToString();
                                    isavemdmstruct.m_strMDMCHOneScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB.ToString();

                                    // The unit text comes from the model code, the channel (true
                                    // for channel one) and the channel's range. A change in range
                                    // changes the unit shown.
                                    isavemdmstruct.m_strMDMCHOneScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, true, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea);
                              
                                    // Upper and lower limits are also kept as text, each formatted
                                    // by its own ToString(). Code that compares limits has to
                                    // parse them back.
                                    isavemdmstruct.m_strMDMCHOneUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue.ToString();
                                    isavemdmstruct.m_strMDMCHOneLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue.ToString();

                                    // Alarm input is not inverted: true gives 1 and false gives 0.
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput)
                                    {
                                        isavemdmstruct.m_iMDMCHOneAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHOneAlarmInput = 0;
                                    }
                                


                                //保存测量器的电压、直接通道的设置

                                    
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser)
                                    {
                                        // Channel two's user flag is inverted the same way as
                                        // channel one's: true stores 0 and false stores 1.
                                        isavemdmstruct.m_iMDMCHTwoCHUser = 0;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHTwoCHUser = 1;
                                    }
                                

                              
                                    // Channel two copies its range and WorryUnnecessarily setting
                                    // as ints. The unit text below is looked up from channel two's
                                    // own range, not from channel one's.
                                    isavemdmstruct.m_iMDMCHTwoMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea;
                                    isavemdmstruct.m_iMDMCHTwoWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily;
                                    isavemdmstruct.m_strMDMCHTwoScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA.ToString();
                                    isavemdmstruct.m_strMDMCHTwoScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB.ToString();

                                    // The false argument selects channel two when looking up the
                                    // unit.
                                    isavemdmstruct.m_strMDMCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, false, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea);
                              
                                    // Channel two's limits are turned into text exactly as channel
                                    // one's are.
                                    isavemdmstruct.m_strMDMCHTwoUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue.ToString();
                                    isavemdmstruct.m_strMDMCHTwoLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue.ToString();

                                    // Alarm input for channel two: true gives 1.
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput)
                                    {
                                        isavemdmstruct.m_iMDMCHTwoAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHTwoAlarmInput = 0;
                                    }
                                



                                //保存测量器的自动测量的一些设置

                                isavemdmstruct.m_strMDMRegisterInterval = RegisterIntervalIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval);

                                // Start and stop methods stay numeric. Only the register interval
                                // and the two times are turned into display text.
                                isavemdmstruct.m_iMDMRegisterStartMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod;

                                // Start and stop times go through DateTimeTransform with false.
                                // Both must use the same flag so they display alike.
                                isavemdmstruct.m_strMDMRegisterStartTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime, false);

                                isavemdmstruct.m_iMDMRegisterStopMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod;

                                isavemdmstruct.m_strMDMRegisterStopTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime, false);

                                isavemdmstruct.m_bMDMPrecontractTimeData = Convert.ToBoolean(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData);

                                // The register mode is copied as its stored int with no lookup.
                                isavemdmstruct.m_iMDMRegisterMode = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode;

                                //保存测量器的补偿和标度变换等的设置






                                isavemdmstruct.m_bMDMCHOneIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling;

                                // Original data and scaling results, an A and a B for each, are
                                // turned into text in the same way as the scaling coefficients
                                // above.
                                isavemdmstruct.m_strMDMCHOneOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA.ToString();

                                isavemdmstruct.m_strMDMCHOneOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB.ToString();

                                isavemdmstruct.m_strMDMCHOneScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA.ToString();

                                isavemdmstruct.m_strMDMCHOneScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB.ToString();

                                // The coefficient unit and the assistant unit both come from the
                                // same stored assistant-unit code.
                                isavemdmstruct.m_strMDMCHOneCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                isavemdmstruct.m_strMDMCHOneAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                // Letter columns are already text in the file and are copied as
                                // they are.
                                isavemdmstruct.m_strMDMCHOneLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns;

                                // A negative decimal count means none was saved. The flag is then
                                // false and a per-model default is used. For example, -1 on an
                                // LR5042 gives 3 places with the flag false. LR5031, LR5041 and
                                // LR5043 get 2, LR5061 gets 0, and any other model gets 1.
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace < 0)
                                {
                                    isavemdmstruct.m_bMDMCHOneRadixPointPlace = false;

                                    // This compares against the model name string produced above,
                                    // so the mapping from model code to name must keep these exact
                                    // spellings.
                                    if (isavemdmstruct.m_strMDMModelName == "LR5031" || isavemdmstruct.m_strMDMModelName == "LR5041" || isavemdmstruct.m_strMDMModelName == "LR5043")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 2;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5042")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 3;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5061")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 0;
                                    else
                                    {
                                        // The fallback of 1 covers every model name not listed
                                        // above. A record therefore always ends with some count
                                        // when none was saved.
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    // Zero or more is kept as saved, and the flag records that the
                                    // value came from the file.
                                    isavemdmstruct.m_bMDMCHOneRadixPointPlace = true;
                                    // A saved 0 counts as a value from the file, not as missing.
                                    // It gives 0 places with the flag true, even on a model whose
                                    // default would be 2 or 3.
                                    isavemdmstruct.m_iMDMCHOneRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace;
                                }

                                // The preview input is always reset to "100" with an empty result.
                                // These values are not read from the file.
                                isavemdmstruct.m_strMDMCHOneOriginalData = "100";

                                isavemdmstruct.m_strMDMCHOneScalingResult = "";
                                

                                // From here on, channel two's scaling fields are filled in the
                                // same order and by the same helpers as channel one's.
                                isavemdmstruct.m_bMDMCHTwoIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling;

                                isavemdmstruct.m_strMDMCHTwoOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA.ToString();

                                isavemdmstruct.m_strMDMCHTwoOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB.ToString();

                                isavemdmstruct.m_strMDMCHTwoScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA.ToString();

                                isavemdmstruct.m_strMDMCHTwoScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB.ToString();

                                // As for channel one, both unit texts of channel two come from its
                                // single assistant-unit code.
                                isavemdmstruct.m_strMDMCHTwoCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isavemdmstruct.m_strMDMCHTwoAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isavemdmstruct.m_strMDMCHTwoLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns;

                                // The same default rule as channel one, applied to channel two's
                                // own stored count.
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace < 0)
                                {
                                    isavemdmstruct.m_bMDMCHTwoRadixPointPlace = false;

                                    if (isavemdmstruct.m_strMDMModelName == "LR5031" || isavemdmstruct.m_strMDMModelName == "LR5041" || isavemdmstruct.m_strMDMModelName == "LR5043")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 2;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5042")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 3;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5061")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 0;
                                    else
                                    {
                                        // The same fallback of 1 applies here, for channel two, to
                                        // any model not named above.
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    isavemdmstruct.m_bMDMCHTwoRadixPointPlace = true;
                                    // For example, a saved 4 stays 4 with the flag true, whatever
                                    // the model.
                                    isavemdmstruct.m_iMDMCHTwoRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace;
                                }

                                // Channel two's preview is reset the same way as channel one's.
                                isavemdmstruct.m_strMDMCHTwoOriginalData = "100";

                                isavemdmstruct.m_strMDMCHTwoScalingResult = "";

                                // The two alarm-use flags are copied as stored. With the two
                                // display-method flags below, they are the last fields the record
                                // gets before it is added.
                                isavemdmstruct.m_bMDMCHOneIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm;
                                isavemdmstruct.m_bMDMCHTwoIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm;

                                //判断数据处理功能页面是按AB数还是按常数等选择的显示方式
                                isavemdmstruct.m_bIsUserTransformColOne = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod;

                                // The file's SpecifyMethod flags are stored under the
                                // m_bIsUserTransformCol names, so the value has a different name
                                // on each side.
                                isavemdmstruct.m_bIsUserTransformColTwo = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod;



                                //添加到存储测量器的结构
                                DataCollectorDataStructFile.DataCollectorDataStruct.m_DCSaveAllMDMESetingStructArray.Add(isavemdmstruct);

                            }

                            //初始化显示数据库中的数据测量仪器保存的基本设置（设置界面）

                            for (int m = 0; m < xmlmsg.m_SDSaveMDMSet.Count; m++)
                            {
                                // The second loop builds records of the same type from
                                // m_SDSaveMDMSet and appends them to
                                // m_SDSaveAllMDMESetingStructArray. Its mapping follows the loop
                                // above step for step.
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct isdsavemdmstruct = new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();

                                // Reusing the shared field is harmless here, because the loop
                                // above has finished with it.
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = (DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct)xmlmsg.m_SDSaveMDMSet[m];

                                // All four unit loops in this method, two in each branch, convert
                                // a unit the same way. A change to one mapping has to be repeated
                                // in the other three, or the lists stop matching.
                                isdsavemdmstruct.m_strMDMModelName = EquipmentModelNameIntToStrong(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName);
                                isdsavemdmstruct.m_strMDMSerialNumber = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber;
                                isdsavemdmstruct.m_strMDMMachineGenusComment = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment;

                                //判断测量仪器的节点交流还是电池
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet)
                                {
                                    // The power flag is inverted as above: a true in the file
                                    // gives 0.
                                    isdsavemdmstruct.m_iMDMSaveElectricPowerSet = 0;
                                }
                                else
                                {
                                    isdsavemdmstruct.m_iMDMSaveElectricPowerSet = 1;
                                }

                                isdsavemdmstruct.m_strMDMCHOneRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark;
                                isdsavemdmstruct.m_strMDMCHTwoRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark;

                                //整理测量仪器的通道设置
                                
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser)
                                    {
                                        isdsavemdmstruct.m_iMDMCHOneCHUser = 0;
                                    }
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHOneCHUser = 1;
                                    }
                                

                                
                                    isdsavemdmstruct.m_iMDMCHOneMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea;
                                    isdsavemdmstruct.m_iMDMCHOneWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily;
                                    // Only channel one's warm-up time is carried into the SD
                                    // record; channel two has none here either.
                                    isdsavemdmstruct.m_iMDMCHOneWarmUpTime = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime;
                                    isdsavemdmstruct.m_strMDMCHOneScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA.ToString();
                                    isdsavemdmstruct.m_strMDMCHOneScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB.ToString();

                                    // The unit lookup gets the model code and range from the file,
                                    // not the model name converted above.
                                    isdsavemdmstruct.m_strMDMCHOneScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, true, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea);

                                    isdsavemdmstruct.m_strMDMCHOneUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue.ToString();
                                    isdsavemdmstruct.m_strMDMCHOneLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue.ToString();

                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput)
                                    {
                                        isdsavemdmstruct.m_iMDMCHOneAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHOneAlarmInput = 0;
                                    }
                                

                                
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser)
                                    {
                                        isdsavemdmstruct.m_iMDMCHTwoCHUser = 0;
                                    }
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHTwoCHUser = 1;
                                    }
                                

                                
                                    // Channel two's range is stored here and also drives the unit
                                    // text looked up below.
                                    isdsavemdmstruct.m_iMDMCHTwoMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea;
                                    isdsavemdmstruct.m_iMDMCHTwoWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily;
                                    isdsavemdmstruct.m_strMDMCHTwoScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA.ToString();
                                    isdsavemdmstruct.m_strMDMCHTwoScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB.ToString();

                                    isdsavemdmstruct.m_strMDMCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, false, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea);

                                    isdsavemdmstruct.m_strMDMCHTwoUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue.ToString();
                                    isdsavemdmstruct.m_strMDMCHTwoLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue.ToString();

                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput)
                                    {
                                        isdsavemdmstruct.m_iMDMCHTwoAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHTwoAlarmInput = 0;
                                    }
                               

                                //整理测量仪器的自动测量方面的设置

                                isdsavemdmstruct.m_strMDMRegisterInterval = RegisterIntervalIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval);

                                // The start method, and below it the stop method and register
                                // mode, stay numeric codes.
                                isdsavemdmstruct.m_iMDMRegisterStartMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod;

                                isdsavemdmstruct.m_strMDMRegisterStartTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime, false);

                                isdsavemdmstruct.m_iMDMRegisterStopMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod;

                                // The stop time goes through the same DateTimeTransform call with
                                // false as the start time above.
                                isdsavemdmstruct.m_strMDMRegisterStopTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime, false);

                                // Unlike the other branches, this value is assigned without
                                // Convert.ToBoolean.
                                isdsavemdmstruct.m_bMDMPrecontractTimeData = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData;

                                isdsavemdmstruct.m_iMDMRegisterMode = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode;

                                //整理测量仪器的补偿和标度变换等方面的设置

                                isdsavemdmstruct.m_bMDMCHOneIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling;

                                // Channel one's scaling pairs are made into text the same way as
                                // in the first loop.
                                isdsavemdmstruct.m_strMDMCHOneOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA.ToString();

                                isdsavemdmstruct.m_strMDMCHOneOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB.ToString();

                                isdsavemdmstruct.m_strMDMCHOneScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA.ToString();

                                isdsavemdmstruct.m_strMDMCHOneScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB.ToString();

                                isdsavemdmstruct.m_strMDMCHOneCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                isdsavemdmstruct.m_strMDMCHOneAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                isdsavemdmstruct.m_strMDMCHOneLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns;

                                // Default decimal places follow the same per-model table as the
                                // first list.
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace < 0)
                                {
                                    isdsavemdmstruct.m_bMDMCHOneRadixPointPlace = false;

                                    if (isdsavemdmstruct.m_strMDMModelName == "LR5031" || isdsavemdmstruct.m_strMDMModelName == "LR5041" || isdsavemdmstruct.m_strMDMModelName == "LR5043")
                                        isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 2;
                                    else if (isdsavemdmstruct.m_strMDMModelName == "LR5042")
                                        isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 3;
                                    else if (isdsavemdmstruct.m_strMDMModelName == "LR5061")
                                        isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 0;
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    isdsavemdmstruct.m_bMDMCHOneRadixPointPlace = true;
                                    // A saved count of zero or more is kept and flagged true,
                                    // exactly as in the first loop.
                                    isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace;
                                }

                                // The preview input resets to "100" here too, so every SD record
                                // starts its preview from "100" with no result.
                                isdsavemdmstruct.m_strMDMCHOneOriginalData = "100";

                                isdsavemdmstruct.m_strMDMCHOneScalingResult = "";

                                
                                isdsavemdmstruct.m_bMDMCHTwoIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling;

                                isdsavemdmstruct.m_strMDMCHTwoOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA.ToString();

                                isdsavemdmstruct.m_strMDMCHTwoOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB.ToString();

                                isdsavemdmstruct.m_strMDMCHTwoScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA.ToString();

                                isdsavemdmstruct.m_strMDMCHTwoScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB.ToString();

                                isdsavemdmstruct.m_strMDMCHTwoCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isdsavemdmstruct.m_strMDMCHTwoAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isdsavemdmstruct.m_strMDMCHTwoLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns;

                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace < 0)
                                {
                                    isdsavemdmstruct.m_bMDMCHTwoRadixPointPlace = false;

                                    if (isdsavemdmstruct.m_strMDMModelName == "LR5031" || isdsavemdmstruct.m_strMDMModelName == "LR5041" || isdsavemdmstruct.m_strMDMModelName == "LR5043")
                                        isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 2;
                                    else if (isdsavemdmstruct.m_strMDMModelName == "LR5042")
                                        isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 3;
                                    else if (isdsavemdmstruct.m_strMDMModelName == "LR5061")
                                        isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 0;
                                    else
                                    {
                                        isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    isdsavemdmstruct.m_bMDMCHTwoRadixPointPlace = true;
                                    isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace;
                                }


                                isdsavemdmstruct.m_strMDMCHTwoOriginalData = "100";

                                isdsavemdmstruct.m_strMDMCHTwoScalingResult = "";

                                isdsavemdmstruct.m_bMDMCHOneIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm;
                                isdsavemdmstruct.m_bMDMCHTwoIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm;
                                //判断该数据库的某一通道是按AB显示还是按常数显示
                                isdsavemdmstruct.m_bIsUserTransformColOne = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod;
                                // The display-method flags end the record. The Add below puts it
                                // at the end of the SD list, after the entries from earlier units
                                // and files.
                                isdsavemdmstruct.m_bIsUserTransformColTwo = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod;
                            
                                DataCollectorDataStructFile.DataCollectorDataStruct.m_SDSaveAllMDMESetingStructArray.Add(isdsavemdmstruct);

                            }
                        }
                        catch (Exception ex2)
                        {
                            // When a step after the search fails, the not-connected entry removed
                            // above is not put back.
                            Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError ErrorForm = new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
                            ErrorForm.m_ShowErrorNewsOneLabel.Text = desktopDataBasePath.Substring(desktopDataBasePath.LastIndexOf('\\'));
                            ErrorForm.m_ShowErrorNewsTwoLabel.Text = ex2.Message.ToString();
                            ErrorForm.ShowDialog();
                            // The dialog does not name the failing device. The user sees only the
                            // folder segment and the exception text.
                            return false;
                        }
                    }
                }
                
            }
            else
            {
                // The folder must exist, because this call is outside any try. On Windows the
                // pattern match ignores case, so files named "Set_..." are found.
                string[] stringarray = Directory.GetFiles(desktopDataBasePath, "SET_*");
                // This is reset for every file before the connected list is searched.
                bool bModelisExist = false;

                // GetFiles does not promise any order, so the order of entries in the lists can
                // differ between machines or runs.
                for (int i = 0; i < stringarray.Length; i++)
                {
                    // GetFiles returns each path already joined to desktopDataBasePath, so the
                    // name is a full path that can be opened directly.
                    strFileName = stringarray[i];

                    // GetFiles has just listed this file, so the check fails only if the file
                    // disappears before this point.
                    if (File.Exists(strFileName))
                    {
                        if (File.Exists(strFileName))
                            try
                            {
                                // Same exclusive-open probe as in the connected branch. A locked
                                // file stops the scan of all remaining files.
                                FileStream fsRead = new FileStream(strFileName, FileMode.Open, FileAccess.Read, FileShare.None);
                                // The probe handle is released at once, so the real read below can
                                // open the file.
                                fsRead.Close();
                            }
                            catch (Exception ex1)
                            {
                                // This is the same error form as in the connected branch. The
                                // method returns only after the user closes it.
                                Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError ErrorForm = new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
                                ErrorForm.m_ShowErrorNewsOneLabel.Text = desktopDataBasePath.Substring(desktopDataBasePath.LastIndexOf('\\'));
                                ErrorForm.m_ShowErrorNewsTwoLabel.Text = ex1.Message.ToString();
                                ErrorForm.ShowDialog();
                                // Files later in the array are left unread, and collectors from
                                // earlier files stay listed.
                                return false;
                            }
                    // This try is per file and wraps the deserialize, the connected-list search
                    // and both unit loops.
                    try
                    {
                        //将选择的文件内容保存到对象里
                        XmlSerializer xs = new XmlSerializer(typeof(DataCollectorSetXml));

                        // The file is opened for reading and writing as in the connected branch,
                        // so a read-only SET_ file fails here.
                        FileStream fs = new FileStream(strFileName, FileMode.Open);

                        // A file that matches the pattern but holds other XML throws here, because
                        // its root element must fit DataCollectorSetXml.
                        DataCollectorSetXml xmlmsg = (DataCollectorSetXml)xs.Deserialize(fs);

                        fs.Close();

                        // Without this reset, a match for one file would cause later files to be
                        // skipped.
                        bModelisExist = false;


                        //检查在数据采集器中是否已经存在该仪器的基本信息结构
                        for (int m = 0; m < DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentConnectStructArray.Count; m++)
                        {

                            DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct DCSetEquipmentDataStruct = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct();

                            // Each connected entry is read through a cast. In this branch the
                            // connected list is only searched and never changed.
                            DCSetEquipmentDataStruct = (DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct)DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentConnectStructArray[m];

                            // A match needs both the model name and the serial, so a collector
                            // with the same serial under another model name counts as not
                            // connected. A null name or serial from the file throws inside the
                            // try.
                            if ((xmlmsg.DataCollectorSetEquipmentModelName.CompareTo(DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentModelName) == 0) &&
                               (xmlmsg.DataCollectorSetEquipmentSerialNumber.CompareTo(DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentSerialNumber) == 0)
                               )
                            {

                               

                                // A match skips the whole file, both unit lists included. A
                                // connected collector's units therefore come only from the
                                // connected branch.
                                bModelisExist = true;
                                break;

                            }
                        }

                        // Only collectors with no connected match are added, and only to the
                        // not-connected list.
                        if (bModelisExist == false)
                        {
                            // Built from a new instance, so any fields beyond the four set below
                            // keep their defaults.
                            DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct DCSetEquipmentDataStruct = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct();
                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentModelName = xmlmsg.DataCollectorSetEquipmentModelName;

                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentSerialNumber = xmlmsg.DataCollectorSetEquipmentSerialNumber;

                            DCSetEquipmentDataStruct.m_strDataCollectorSetEquipmentMachineGenusComment = xmlmsg.DataCollectorSetEquipmentMachineGenusComment;

                            DCSetEquipmentDataStruct.m_bDataCollectorSetAndSytemTimeCconsistent = Convert.ToBoolean(xmlmsg.DataCollectorSetAndSytemTimeCconsistent);

                            // The not-connected list is not searched first, so two SET_ files that
                            // name the same collector both add an entry.
                            DataCollectorDataStructFile.DataCollectorDataStruct.m_DataCollectorSetEquipmentNoConnectStructArray.Add(DCSetEquipmentDataStruct);

                            //初始化保存测量器的基本信息结构
                            for (int j = 0; j < xmlmsg.m_DataCollectSaveMDMSet.Count; j++)
                            {
                                DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct isavemdmstruct = new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();

                                // Each item must be the file's unit type. A different item type
                                // throws, and the scan stops at the dialog.
                                xmlmsg.m_DataCollectorSetSaveMDMSetStruct = (DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct)xmlmsg.m_DataCollectSaveMDMSet[j];
                                
                                // In this branch each unit is tagged with its owning collector's
                                // model and serial. The connected branch leaves these fields
                                // unset.
                                isavemdmstruct.m_strDataCollectorModeName = xmlmsg.DataCollectorSetEquipmentModelName;
                                isavemdmstruct.m_strDataCollectorSerialNumber = xmlmsg.DataCollectorSetEquipmentSerialNumber;
                                //将保存测量器的基本信息录入到结构体中
                                isavemdmstruct.m_strMDMModelName = EquipmentModelNameIntToStrong(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName);
                                // This converted model name is also what the decimal-place
                                // defaults below compare against.
                                isavemdmstruct.m_strMDMSerialNumber = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber;
                                isavemdmstruct.m_strMDMMachineGenusComment = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment;

                                //判断数据采集器的些许状态是交流还是电池
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet)
                                {
                                    // The power flag is inverted as in the connected branch: true
                                    // gives 0 and false gives 1.
                                    isavemdmstruct.m_iMDMSaveElectricPowerSet = 0;
                                }
                                else
                                {
                                    isavemdmstruct.m_iMDMSaveElectricPowerSet = 1;
                                }

                                isavemdmstruct.m_strMDMCHOneRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark;
                                isavemdmstruct.m_strMDMCHTwoRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark;

                                //保存测量器的电流，温度的通道设置
                                
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser)
                                    {
                                        isavemdmstruct.m_iMDMCHOneCHUser = 0;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHOneCHUser = 1;
                                    }
                                

                                 
                                    // Channel one's range is stored as read. It is also passed
                                    // below to choose the unit text.
                                    isavemdmstruct.m_iMDMCHOneMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea;
                                    isavemdmstruct.m_iMDMCHOneWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily;
                                    isavemdmstruct.m_iMDMCHOneWarmUpTime = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime;
                                    isavemdmstruct.m_strMDMCHOneScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA.ToString();
                                    isavemdmstruct.m_strMDMCHOneScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB.ToString();

                                    // The true argument selects channel one for the unit lookup.
                                    isavemdmstruct.m_strMDMCHOneScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, true, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea);
                                
                                    isavemdmstruct.m_strMDMCHOneUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue.ToString();
                                    isavemdmstruct.m_strMDMCHOneLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue.ToString();

                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput)
                                    {
                                        isavemdmstruct.m_iMDMCHOneAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHOneAlarmInput = 0;
                                    }
                                



                                //保存测量器的电压、直接通道的设置

                             
                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser)
                                    {
                                        // Channel two's user flag uses the same inversion: true
                                        // gives 0.
                                        isavemdmstruct.m_iMDMCHTwoCHUser = 0;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHTwoCHUser = 1;
                                    }
                                

                              
                                    isavemdmstruct.m_iMDMCHTwoMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea;
                                    isavemdmstruct.m_iMDMCHTwoWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily;
                                    // Channel two's A and B are formatted with ToString(), like
                                    // channel one's.
                                    isavemdmstruct.m_strMDMCHTwoScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA.ToString();
                                    isavemdmstruct.m_strMDMCHTwoScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB.ToString();

                                    isavemdmstruct.m_strMDMCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, false, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea);
                              
                                    isavemdmstruct.m_strMDMCHTwoUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue.ToString();
                                    isavemdmstruct.m_strMDMCHTwoLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue.ToString();

                                    if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput)
                                    {
                                        isavemdmstruct.m_iMDMCHTwoAlarmInput = 1;
                                    }
                                    else
                                    {
                                        isavemdmstruct.m_iMDMCHTwoAlarmInput = 0;
                                    }
                                



                                //保存测量器的自动测量的一些设置

                                isavemdmstruct.m_strMDMRegisterInterval = RegisterIntervalIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval);

                                // The start method is kept as its int. The interval above and the
                                // times below are the only text conversions in this group.
                                isavemdmstruct.m_iMDMRegisterStartMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod;

                                isavemdmstruct.m_strMDMRegisterStartTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime, false);

                                isavemdmstruct.m_iMDMRegisterStopMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod;

                                isavemdmstruct.m_strMDMRegisterStopTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime, false);

                                // The precontract flag goes through Convert.ToBoolean before it is
                                // stored.
                                isavemdmstruct.m_bMDMPrecontractTimeData = Convert.ToBoolean(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData);

                                // The register mode is copied as stored.
                                isavemdmstruct.m_iMDMRegisterMode = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode;

                                //保存测量器的补偿和标度变换等的设置

                                isavemdmstruct.m_bMDMCHOneIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling;

                                // Original data and scaling results become text in pairs, an A and
                                // a B for each channel.
                                isavemdmstruct.m_strMDMCHOneOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA.ToString();

                                isavemdmstruct.m_strMDMCHOneOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB.ToString();

                                isavemdmstruct.m_strMDMCHOneScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA.ToString();

                                isavemdmstruct.m_strMDMCHOneScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB.ToString();

                                // Both channel-one unit texts come from the same assistant-unit
                                // code, as in the connected branch.
                                isavemdmstruct.m_strMDMCHOneCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                isavemdmstruct.m_strMDMCHOneAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                                isavemdmstruct.m_strMDMCHOneLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns;

                                // Default decimal places again: LR5031, LR5041 and LR5043 get 2,
                                // LR5042 gets 3, LR5061 gets 0, and any other model gets 1.
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace < 0)
                                {
                                    isavemdmstruct.m_bMDMCHOneRadixPointPlace = false;

                                    if (isavemdmstruct.m_strMDMModelName == "LR5031" || isavemdmstruct.m_strMDMModelName == "LR5041" || isavemdmstruct.m_strMDMModelName == "LR5043")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 2;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5042")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 3;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5061")
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 0;
                                    else
                                    {
                                        // Any model not named above gets 1 place.
                                        isavemdmstruct.m_iMDMCHOneRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    isavemdmstruct.m_bMDMCHOneRadixPointPlace = true;
                                    // A saved count is kept as it is; for example, 0 stays 0 with
                                    // the flag true.
                                    isavemdmstruct.m_iMDMCHOneRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace;
                                }

                                // The preview is reset to "100" with no result, as in every loop.
                                isavemdmstruct.m_strMDMCHOneOriginalData = "100";

                                isavemdmstruct.m_strMDMCHOneScalingResult = "";

                                

                                // Channel two's scaling block follows, in the same order as
                                // channel one's.
                                isavemdmstruct.m_bMDMCHTwoIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling;

                                isavemdmstruct.m_strMDMCHTwoOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA.ToString();

                                isavemdmstruct.m_strMDMCHTwoOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB.ToString();

                                isavemdmstruct.m_strMDMCHTwoScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA.ToString();

                                isavemdmstruct.m_strMDMCHTwoScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB.ToString();

                                isavemdmstruct.m_strMDMCHTwoCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isavemdmstruct.m_strMDMCHTwoAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                                isavemdmstruct.m_strMDMCHTwoLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns;

                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace < 0)
                                {
                                    isavemdmstruct.m_bMDMCHTwoRadixPointPlace = false;

                                    if (isavemdmstruct.m_strMDMModelName == "LR5031" || isavemdmstruct.m_strMDMModelName == "LR5041" || isavemdmstruct.m_strMDMModelName == "LR5043")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 2;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5042")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 3;
                                    else if (isavemdmstruct.m_strMDMModelName == "LR5061")
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 0;
                                    else
                                    {
                                        // The fallback of 1 applies to channel two as well.
                                        isavemdmstruct.m_iMDMCHTwoRadixPointPlace = 1;
                                    }
                                }
                                else
                                {
                                    isavemdmstruct.m_bMDMCHTwoRadixPointPlace = true;
                                    isavemdmstruct.m_iMDMCHTwoRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace;
                                }

                                isavemdmstruct.m_strMDMCHTwoOriginalData = "100";

                                isavemdmstruct.m_strMDMCHTwoScalingResult = "";

                                // In this list the alarm-use flags are copied without conversion.
                                isavemdmstruct.m_bMDMCHOneIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm;
                                isavemdmstruct.m_bMDMCHTwoIsUserAlarm = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm;

                                //判断数据处理功能页面是按AB数还是按常数等选择的显示方式
                                isavemdmstruct.m_bIsUserTransformColOne = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod;

                                // The display-method flags complete the record before it is
                                // appended to m_DCSaveAllMDMESetingStructArray.
                                isavemdmstruct.m_bIsUserTransformColTwo = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod;

                                //添加到存储测量器的结构
                                DataCollectorDataStructFile.DataCollectorDataStruct.m_DCSaveAllMDMESetingStructArray.Add(isavemdmstruct);

                            }

                        //初始化显示数据库中的数据测量仪器保存的基本设置（设置界面）

                        for (int m = 0; m < xmlmsg.m_SDSaveMDMSet.Count; m++)
                        {
                            // These are the SD records of this file. They are built like the unit
                            // records above and appended to m_SDSaveAllMDMESetingStructArray.
                            DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct isdsavemdmstruct = new DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct();
                            xmlmsg.m_DataCollectorSetSaveMDMSetStruct = new DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct();

                            // Reusing the shared field is harmless, because the collector-unit
                            // loop has finished with it.
                            xmlmsg.m_DataCollectorSetSaveMDMSetStruct = (DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct)xmlmsg.m_SDSaveMDMSet[m];
                            
                            // Stored-database units are also tagged with their collector's model
                            // and serial.
                            isdsavemdmstruct.m_strDataCollectorModeName = xmlmsg.DataCollectorSetEquipmentModelName;
                            isdsavemdmstruct.m_strDataCollectorSerialNumber = xmlmsg.DataCollectorSetEquipmentSerialNumber;
                            // The converted model name is used again by the decimal-place defaults
                            // further down.
                            isdsavemdmstruct.m_strMDMModelName = EquipmentModelNameIntToStrong(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName);
                            isdsavemdmstruct.m_strMDMSerialNumber = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMSerialNumber;
                            isdsavemdmstruct.m_strMDMMachineGenusComment = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMMachineGenusComment;

                            //判断测量仪器的节点交流还是电池
                            if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMSaveElectricPowerSet)
                            {
                                // The power flag is inverted here as well: true gives 0.
                                isdsavemdmstruct.m_iMDMSaveElectricPowerSet = 0;
                            }
                            else
                            {
                                isdsavemdmstruct.m_iMDMSaveElectricPowerSet = 1;
                            }

                            isdsavemdmstruct.m_strMDMCHOneRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneRemark;
                            isdsavemdmstruct.m_strMDMCHTwoRemark = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoRemark;

                            //整理测量仪器的通道设置
                            
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneCHUser)
                                {
                                    isdsavemdmstruct.m_iMDMCHOneCHUser = 0;
                                }
                                else
                                {
                                    isdsavemdmstruct.m_iMDMCHOneCHUser = 1;
                                }
                            


                            

                                // Channel one's range, WorryUnnecessarily setting and warm-up time
                                // are copied as ints.
                                isdsavemdmstruct.m_iMDMCHOneMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea;
                                isdsavemdmstruct.m_iMDMCHOneWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWorryUnnecessarily;
                                isdsavemdmstruct.m_iMDMCHOneWarmUpTime = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneWarmUpTime;
                                isdsavemdmstruct.m_strMDMCHOneScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingA.ToString();
                                isdsavemdmstruct.m_strMDMCHOneScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingB.ToString();

                                // The unit text comes from the model code, channel one and that
                                // channel's range.
                                isdsavemdmstruct.m_strMDMCHOneScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, true, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneMeterageArea);
                               
                                isdsavemdmstruct.m_strMDMCHOneUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneUpperLimitValue.ToString();
                                isdsavemdmstruct.m_strMDMCHOneLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLowerLimitValue.ToString();

                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneAlarmInput)
                                {
                                    isdsavemdmstruct.m_iMDMCHOneAlarmInput = 1;
                                }
                                else
                                {
                                    isdsavemdmstruct.m_iMDMCHOneAlarmInput = 0;
                                }
                            


                           
                                // Channel two's user flag: true gives 0.
                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoCHUser)
                                {
                                    isdsavemdmstruct.m_iMDMCHTwoCHUser = 0;
                                }
                                else
                                {
                                    isdsavemdmstruct.m_iMDMCHTwoCHUser = 1;
                                }
                            

                           

                                // Channel two's range is stored here and used below for its unit
                                // text.
                                isdsavemdmstruct.m_iMDMCHTwoMeterageArea = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea;
                                isdsavemdmstruct.m_iMDMCHTwoWorryUnnecessarily = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoWorryUnnecessarily;
                                isdsavemdmstruct.m_strMDMCHTwoScalingA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingA.ToString();
                                isdsavemdmstruct.m_strMDMCHTwoScalingB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingB.ToString();

                                isdsavemdmstruct.m_strMDMCHTwoScalingUnit = GetMinitypeMeterMetadataUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMModelName, false, xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoMeterageArea);

                                isdsavemdmstruct.m_strMDMCHTwoUpperLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoUpperLimitValue.ToString();
                                isdsavemdmstruct.m_strMDMCHTwoLowerLimitValue = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLowerLimitValue.ToString();

                                if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoAlarmInput)
                                {
                                    isdsavemdmstruct.m_iMDMCHTwoAlarmInput = 1;
                                }
                                else
                                {
                                    isdsavemdmstruct.m_iMDMCHTwoAlarmInput = 0;
                                }
                            


                            //整理测量仪器的自动测量方面的设置

                            isdsavemdmstruct.m_strMDMRegisterInterval = RegisterIntervalIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterInterval);

                            // Method codes stay ints. The times go through DateTimeTransform with
                            // false, as in the other loops.
                            isdsavemdmstruct.m_iMDMRegisterStartMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStartMethod;

                            isdsavemdmstruct.m_strMDMRegisterStartTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStartTime, false);

                            isdsavemdmstruct.m_iMDMRegisterStopMethod = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterStopMethod;

                            isdsavemdmstruct.m_strMDMRegisterStopTime = DateTimeTransform(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMRegisterStopTime, false);

                            isdsavemdmstruct.m_bMDMPrecontractTimeData = Convert.ToBoolean(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMPrecontractTimeData);

                            isdsavemdmstruct.m_iMDMRegisterMode = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMRegisterMode;

                            //整理测量仪器的补偿和标度变换等方面的设置

                            isdsavemdmstruct.m_bMDMCHOneIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUsrScaling;

                            // Channel one's scaling pairs become text, as in the other three
                            // loops.
                            isdsavemdmstruct.m_strMDMCHOneOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataA.ToString();

                            isdsavemdmstruct.m_strMDMCHOneOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneOriginalDataB.ToString();

                            isdsavemdmstruct.m_strMDMCHOneScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultA.ToString();

                            isdsavemdmstruct.m_strMDMCHOneScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHOneScalingResultB.ToString();

                            isdsavemdmstruct.m_strMDMCHOneCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                            isdsavemdmstruct.m_strMDMCHOneAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneAssistantUnit);

                            isdsavemdmstruct.m_strMDMCHOneLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHOneLetterColumns;

                            // When the saved count is negative, the decimal places default by
                            // model, using the same table as the other three loops.
                            if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace < 0)
                            {
                                isdsavemdmstruct.m_bMDMCHOneRadixPointPlace = false;

                                if (isdsavemdmstruct.m_strMDMModelName == "LR5031" || isdsavemdmstruct.m_strMDMModelName == "LR5041" || isdsavemdmstruct.m_strMDMModelName == "LR5043")
                                    isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 2;
                                else if (isdsavemdmstruct.m_strMDMModelName == "LR5042")
                                    isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 3;
                                else if (isdsavemdmstruct.m_strMDMModelName == "LR5061")
                                    isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 0;
                                else
                                {
                                    // Any model not named above gets 1 place.
                                    isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                isdsavemdmstruct.m_bMDMCHOneRadixPointPlace = true;
                                // A count of zero or more is kept, with the flag true.
                                isdsavemdmstruct.m_iMDMCHOneRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHOneRadixPointPlace;
                            }

                            // The preview input resets to "100" with an empty result.
                            isdsavemdmstruct.m_strMDMCHOneOriginalData = "100";

                            isdsavemdmstruct.m_strMDMCHOneScalingResult = "";

                            
                            // Channel two's scaling block mirrors channel one's.
                            isdsavemdmstruct.m_bMDMCHTwoIsUsrScaling = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUsrScaling;

                            isdsavemdmstruct.m_strMDMCHTwoOriginalDataA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataA.ToString();

                            isdsavemdmstruct.m_strMDMCHTwoOriginalDataB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoOriginalDataB.ToString();

                            isdsavemdmstruct.m_strMDMCHTwoScalingResultA = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultA.ToString();

                            isdsavemdmstruct.m_strMDMCHTwoScalingResultB = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.dMDMCHTwoScalingResultB.ToString();

                            isdsavemdmstruct.m_strMDMCHTwoCoefficientAUnit = GetCoefficientAUnit(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                            isdsavemdmstruct.m_strMDMCHTwoAssistantUnit = AssistantUnitIntToString(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoAssistantUnit);

                            isdsavemdmstruct.m_strMDMCHTwoLetterColumns = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.MDMCHTwoLetterColumns;

                            // The same default rule as above, applied to channel two's own stored
                            // count.
                            if (xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace < 0)
                            {
                                isdsavemdmstruct.m_bMDMCHTwoRadixPointPlace = false;

                                if (isdsavemdmstruct.m_strMDMModelName == "LR5031" || isdsavemdmstruct.m_strMDMModelName == "LR5041" || isdsavemdmstruct.m_strMDMModelName == "LR5043")
                                    isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 2;
                                else if (isdsavemdmstruct.m_strMDMModelName == "LR5042")
                                    isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 3;
                                else if (isdsavemdmstruct.m_strMDMModelName == "LR5061")
                                    isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 0;
                                else
                                {
                                    // Channel two's fallback is also 1.
                                    isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = 1;
                                }
                            }
                            else
                            {
                                isdsavemdmstruct.m_bMDMCHTwoRadixPointPlace = true;
                                isdsavemdmstruct.m_iMDMCHTwoRadixPointPlace = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.iMDMCHTwoRadixPointPlace;
                            }


                            // Channel two's preview is reset the same way.
                            isdsavemdmstruct.m_strMDMCHTwoOriginalData = "100";

                            isdsavemdmstruct.m_strMDMCHTwoScalingResult = "";

                            // The alarm-use flags are converted to bool before they are stored.
                            isdsavemdmstruct.m_bMDMCHOneIsUserAlarm = Convert.ToBoolean(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneIsUserAlarm);
                            isdsavemdmstruct.m_bMDMCHTwoIsUserAlarm = Convert.ToBoolean(xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoIsUserAlarm);
                            //判断该数据库的某一通道是按AB显示还是按常数显示
                            isdsavemdmstruct.m_bIsUserTransformColOne = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHOneSpecifyMethod;
                            // The SpecifyMethod flags are stored under the m_bIsUserTransformCol
                            // names, as in every loop.
                            isdsavemdmstruct.m_bIsUserTransformColTwo = xmlmsg.m_DataCollectorSetSaveMDMSetStruct.bMDMCHTwoSpecifyMethod;

                            // The record is appended after any SD records from earlier files;
                            // nothing removes older records first.
                            DataCollectorDataStructFile.DataCollectorDataStruct.m_SDSaveAllMDMESetingStructArray.Add(isdsavemdmstruct);



                        }
                        }
                    }
                    catch (Exception ex2)
                    {
                        // A failure in any file ends the whole scan after the dialog closes.
                        Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError ErrorForm = new Daltedor.IMinitypeDataMeterSetReadXmlOrBinFileError();
                        // Only the last folder segment goes in the first label, as in every error
                        // path here.
                        ErrorForm.m_ShowErrorNewsOneLabel.Text = desktopDataBasePath.Substring(desktopDataBasePath.LastIndexOf('\\'));
                        ErrorForm.m_ShowErrorNewsTwoLabel.Text = ex2.Message.ToString();
                        // The dialog is modal, so the method returns false only after the user
                        // closes it.
                        ErrorForm.ShowDialog();
                        // Entries from earlier files stay in the lists, and so does anything this
                        // file added before the throw.
                        return false;
                    }
                    }

                }
            
            }

            // This is also reached when the connected list is empty or no SET_* file exists.
            return true;
        }

    }
}
