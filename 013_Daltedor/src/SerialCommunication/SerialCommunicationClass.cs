/*
 * Core of the serial communication wrapper. The constructor loads localized interval suffixes and
 * creates and starts the ClassCommManager that every device call goes through, and the finalizer
 * stops it. The fields hold the shared last status plus per-operation reading, cancel and result
 * state: the asynchronous callbacks update them and callers poll them. The rest are synchronous
 * device requests and lookup tables that translate between device codes and the strings used in
 * the form structs, such as module kind to model name, interval index to label and power of ten to
 * SI prefix.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000;
    using Brilavel.LR5000.Comm;
    using Brilavel.LR5000.Lib;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Resources;
    using System.Runtime.CompilerServices;

    internal partial class SerialCommunicationClass
    {
        /// <summary>
        /// Created and started by the path constructor; the parameterless constructor leaves it
        /// null.
        /// </summary>
        public ClassCommManager CommManager;
        /// <summary>
        /// Last status from any device call on this instance. The callbacks also pass it by ref to
        /// the analyze methods, so it can change during an asynchronous read.
        /// </summary>
        public ClassCommManager.CommStatus CommStatus;
        /// <summary>
        /// Chooses how the data-info callback reads its payload: one InfoLR5092RecData when true, a
        /// list of them when false.
        /// </summary>
        private bool Receive_LR5092DataInfo_IsReadingSDCard;
        /// <summary>
        /// Shows whether the data-info transfer is still running; both the callback and the cancel
        /// poll write it.
        /// </summary>
        public bool Receive_LR5092DataInfo_IsReading;
        public bool Receive_LR5092DataInfo_FunctionCancel;
        /// <summary>
        /// Filled by the data-info callback and emptied on failure or by
        /// Receive_LR5092DataInfo_ClearArrayList.
        /// </summary>
        public ArrayList Receive_LR5092DataInfo_List = new ArrayList();
        public ClassCommManager.CommStatus Receive_LR5092DataInfo_LastCommStatus;
        /// <summary>
        /// Set by the folder-count callback only on OK; otherwise it keeps its previous value.
        /// </summary>
        public int Receive_LR5092RecordDataFolderCount_Count;
        public bool Receive_LR5092RecordDataFolderCount_IsReading;
        public bool Receive_LR5092RecordDataFolderCount_Cancel;
        /// <summary>
        /// True after a successful start of Receive_LR5092RecordData. The callback clears it on OK
        /// or failure, and the cancel poll sets it from the cancel flag.
        /// </summary>
        public bool Receive_LR5092RecordData_IsReading;
        public bool Receive_LR5092RecordData_Cancel;
        public bool Receive_LR5092RecordData_IsSDCard;
        /// <summary>
        /// True for the first packet after Receive_LR5092RecordData starts; the callback clears it
        /// after any OK or NG delivery.
        /// </summary>
        public bool Receive_LR5092RecordData_IsFirstPacket;
        /// <summary>
        /// Running total of RecordData elements across packets, reset to 0 at start and set to -1
        /// when the read fails.
        /// </summary>
        public int Receive_LR5092RecordData_ReadNum;
        public List<ClassLR5000Info.ClassRecvedRecordData> Receive_LR5092RecordData_List = new List<ClassLR5000Info.ClassRecvedRecordData>();
        public ClassCommManager.CommStatus Receive_LR5092RecordData_LastCommStatus;
        /// <summary>
        /// Set true only when the start call returns OK, and cleared by the setting callback on OK
        /// or failure.
        /// </summary>
        public bool Receive_LR5092_LR5000Setting_IsReading;
        public bool Receive_LR5092_LR5000Setting_Cancel;
        /// <summary>
        /// -1 until Receive_LR5092_LR5000Setting stores the module kind used to parse setting
        /// packets.
        /// </summary>
        public int Receive_LR5092_LR5000Setting_ModuleKind = -1;
        public ArrayList Receive_LR5092_LR5000Setting_List = new ArrayList();
        public ClassCommManager.CommStatus Receive_LR5092_LR5000Setting_LastCommStatus;

        /// <summary>
        /// The three resource strings are the unit suffixes appended to interval numbers. Both
        /// interval conversions compare against them, so they must be loaded before any interval is
        /// converted.
        /// </summary>
        public SerialCommunicationClass(string a_AppPath)
        {
            // The resource name is passed as is to the lookup. ResourceManager.GetString returns
            // null for a missing key, which would leave a suffix null.
            ResourceManager manager = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SerialCommunication.Res_SerialCommunication");
            this.RegisterIntervalStringDay = manager.GetString("Res_RegisterIntervalStringDay");
            this.RegisterIntervalStringMin = manager.GetString("Res_RegisterIntervalStringMin");
            this.RegisterIntervalStringSec = manager.GetString("Res_RegisterIntervalStringSec");
            Process.GetProcesses();
            this.CommManager = new ClassCommManager(a_AppPath, true);
            // The manager is started here once per instance, and the finalizer stops it.
            this.CommManager.StartManager();
        }

        /// <summary>
        /// Leaves CommManager and the interval suffixes unset, so device calls need the path
        /// constructor.
        /// </summary>
        public SerialCommunicationClass()
        {
        }

        /// <summary>
        /// StopManager is called from the finalizer, so the manager is stopped when the garbage
        /// collector finalizes the instance.
        /// </summary>
        ~SerialCommunicationClass()
        {
            if (this.CommManager != null)
            {
                this.CommManager.StopManager();
            }
        }

        /// <summary>
        /// Checks only the manager's DeviceList for a device whose serial matches. No request is
        /// sent, so the answer is only as current as that list.
        /// </summary>
        public bool Receive_ConnectedStatus(string ModuleName, string SerialNumber)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            // The loop stops at the first match; an empty list gives false.
            for (int i = 0; i < this.CommManager.DeviceList.Count; i++)
            {
                if (this.CommManager.DeviceList[i].SerialNumber == result)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Asks the device to clear its recorded data; the result is true only on an OK status.
        /// </summary>
        public bool Send_ClearRecordData(string ModuleName, string SerialNumber)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Send_LR5000ClearRecordData(ad_serialNumber, true, null);
            if (this.CommStatus == ClassCommManager.CommStatus.OK)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Reads the setting stored with record a_recID into recSetting through ref.
        /// </summary>
        public bool Receive_LR5000DataSetting(string SerialNumber, int a_recID, ref ClassLR5000Info.LR5000Settings recSetting)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5000RecordDataSetting(ad_serialNumber, a_recID, ref recSetting, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reads all settings and spreads them over the form struct, the reverse of
        /// Send_LR5000Setting. Booleans the form keeps inverted go through BoolToInt(!x), floats
        /// become text with the current culture, and the interval index and SI exponent become
        /// labels.
        /// </summary>
        public bool Receive_LR5000Setting(string ModuleName, string SerialNumber, ref DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct m_MinitypeDataMeterSetEquipmentConnectDataStruct)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
            // A non-OK read returns before any form field is touched, so the struct keeps its
            // previous values.
            this.CommStatus = this.CommManager.Recv_LR5000AllSetting(ad_serialNumber, ref setting, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            // The model name comes from ModuleNameIntToString, and the decimal-place defaults
            // below compare against it, so an unknown module kind gives an empty name and the
            // default of 1.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName = this.ModuleNameIntToString(setting.ModuleKind);
            int serialNumber = setting.SerialNumber;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveHour = setting.SaveHour;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber = serialNumber.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = setting.ModuleComment;
            // The form keeps several flags as inverted 0/1 ints. m_iSaveElectricPowerSet is 1 when
            // AutoDispOff is false, and the channel-user and filter ints are 1 when the channel or
            // the filter is off.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveElectricPowerSet = this.BoolToInt(!setting.AutoDispOff);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneRemark = setting.CH1_Comment;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoRemark = setting.CH2_Comment;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneCHUser = this.BoolToInt(!setting.CH1.Enabled);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneMeterageArea = setting.CH1.Range;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWorryUnnecessarily = this.BoolToInt(!setting.CH1.Filter);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWarmUpTime = setting.CH1.PreheatSec;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingA = setting.CH1.Scaling.A.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingB = setting.CH1.Scaling.B.ToString();
            if ((setting.ModuleKind == 0x67) || (setting.ModuleKind == 0x68))
            {
                // Module kinds 0x67 and 0x68, which ModuleNameIntToString names LR5031 and LR5041,
                // get an m prefix on the channel unit, so a unit string of V would show as mV.
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingUnit = "m" + setting.CH1.UnitString;
            }
            else
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingUnit = setting.CH1.UnitString;
            }
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneUpperLimitValue = setting.CH1.Alarm.HiLimt.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLowerLimitValue = setting.CH1.Alarm.LoLimit.ToString();
            // Alarm output is the one int flag kept in direct sense.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneAlarmInput = this.BoolToInt(setting.CH1.Alarm.Output);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoCHUser = this.BoolToInt(!setting.CH2.Enabled);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoMeterageArea = setting.CH2.Range;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoWorryUnnecessarily = this.BoolToInt(!setting.CH2.Filter);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingA = setting.CH2.Scaling.A.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingB = setting.CH2.Scaling.B.ToString();
            if ((setting.ModuleKind == 0x67) || (setting.ModuleKind == 0x68))
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingUnit = "m" + setting.CH2.UnitString;
            }
            else
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingUnit = setting.CH2.UnitString;
            }
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoUpperLimitValue = setting.CH2.Alarm.HiLimt.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLowerLimitValue = setting.CH2.Alarm.LoLimit.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoAlarmInput = this.BoolToInt(setting.CH2.Alarm.Output);
            // The label is built from IntervalIndex, for example index 10 gives 5 plus the minute
            // suffix.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterInterval = this.RegisterIntervalIntToString(setting.IntervalIndex);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStartMethod = setting.RecStartMethod;
            // Start and stop times go through Tool.ToDate and DateTime.ToString with the current
            // culture, which is the text StringTransformDateTime parses back when sending.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStartTime = this.IntTransformString(setting.RecStartTime);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod = setting.RecStopMethod;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStopTime = this.IntTransformString(setting.RecStopTime);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bPrecontractTimeData = setting.SaveLastData;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterMode = setting.RecMode;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUsrScaling = setting.CH1.Scaling.Enabeled;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataA = setting.CH1.Scaling.SourceData1.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataB = setting.CH1.Scaling.SourceData2.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultA = setting.CH1.Scaling.DestinationData1.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultB = setting.CH1.Scaling.DestinationData2.ToString();
            // The SI exponent from the device becomes a prefix letter for the form, for example -3
            // to m.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneAssistantUnit = this.AssistantUnitIntToString(setting.CH1.Scaling.Exp);
            // The letter-columns field takes Scaling.UnitString, while the scaling unit above
            // takes the channel's own UnitString.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLetterColumns = setting.CH1.Scaling.UnitString;
            // A negative DpPoint means no explicit decimal places: the checkbox is cleared and a
            // per-model default is shown, 2 for LR5031, LR5041 and LR5043, 3 for LR5042, 0 for
            // LR5061 and 1 for every other name.
            if (setting.CH1.Scaling.DpPoint < 0)
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace = false;
                if (((m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5031") && (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5041")) && (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5043"))
                {
                    if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName == "LR5042")
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = 3;
                    }
                    else if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName == "LR5061")
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = 0;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = 1;
                    }
                }
                else
                {
                    m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = 2;
                }
            }
            else
            {
                // A non-negative DpPoint is taken as the explicit decimal-place count and ticks
                // the checkbox.
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace = true;
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = setting.CH1.Scaling.DpPoint;
            }
            // The preview fields are reset to a sample original value of 100 and an empty result
            // on every read.
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalData = "100";
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResult = "";
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColOne = setting.CH1.Scaling.SettingMethod_Example;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUsrScaling = setting.CH2.Scaling.Enabeled;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataA = setting.CH2.Scaling.SourceData1.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataB = setting.CH2.Scaling.SourceData2.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultA = setting.CH2.Scaling.DestinationData1.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultB = setting.CH2.Scaling.DestinationData2.ToString();
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoAssistantUnit = this.AssistantUnitIntToString(setting.CH2.Scaling.Exp);
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLetterColumns = setting.CH2.Scaling.UnitString;
            // CH2 uses the same default rule as CH1, keyed by the same model name.
            if (setting.CH2.Scaling.DpPoint < 0)
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoRadixPointPlace = false;
                if (((m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5031") && (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5041")) && (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName != "LR5043"))
                {
                    if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName == "LR5042")
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = 3;
                    }
                    else if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName == "LR5061")
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = 0;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = 1;
                    }
                }
                else
                {
                    m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = 2;
                }
            }
            else
            {
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoRadixPointPlace = true;
                m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = setting.CH2.Scaling.DpPoint;
            }
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalData = "100";
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResult = "";
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColTwo = setting.CH2.Scaling.SettingMethod_Example;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUserAlarm = setting.CH1.Alarm.Enabled;
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUserAlarm = setting.CH2.Alarm.Enabled;
            // Returns true once all fields are copied; the values are not checked here.
            return true;
        }

        /// <summary>
        /// Overload that returns the raw settings object instead of filling the form struct.
        /// </summary>
        public bool Receive_LR5000Setting(string SerialNumber, ref ClassLR5000Info.LR5000Settings setting)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5000AllSetting(ad_serialNumber, ref setting, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Maps a module kind and a channel to a default unit. Only iCH equal to 1 selects the
        /// first channel; any other value selects the second, which is % for kind 100 and empty for
        /// the rest. Kind 0x6c and unknown kinds return an empty string for both channels.
        /// </summary>
        public string GetEquipmentUnit(int iModeName, int iCH)
        {
            string str = "";
            switch (iModeName)
            {
                // 100 is the only kind with a second-channel unit.
                case 100:
                    if (iCH != 1)
                    {
                        return "%";
                    }
                    return "℃";

                case 0x65:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "℃";

                case 0x66:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "℃";

                case 0x67:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "mA";

                case 0x68:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "mV";

                case 0x69:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "V";

                case 0x6a:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "V";

                case 0x6b:
                    if (iCH != 1)
                    {
                        return "";
                    }
                    return "A";

                case 0x6c:
                    return str;
            }
            return str;
        }

        /// <summary>
        /// Module kinds 100 through 0x6c (108) map in order to model names. Anything else returns
        /// an empty string, which the decimal-place rules in Receive_LR5000Setting treat with the
        /// default of 1.
        /// </summary>
        public string ModuleNameIntToString(int iModuleName)
        {
            string str = "";
            switch (iModuleName)
            {
                case 100:
                    return "LR5001";

                case 0x65:
                    return "LR5011";

                case 0x66:
                    return "LR5021";

                case 0x67:
                    return "LR5031";

                case 0x68:
                    return "LR5041";

                case 0x69:
                    return "LR5042";

                case 0x6a:
                    return "LR5043";

                case 0x6b:
                    return "LR5051";

                case 0x6c:
                    return "LR5061";
            }
            return str;
        }

        /// <summary>
        /// Indexes 0 to 7 are seconds, 8 to 15 are minutes and 0x10 (16) is one day, each number
        /// followed by the localized suffix; for example, 9 gives 2 plus the minute suffix.
        /// Out-of-range indexes return an empty string.
        /// </summary>
        public string RegisterIntervalIntToString(int iSelectItem)
        {
            int num = iSelectItem;
            switch (num)
            {
                case 0:
                    return ("0.5" + this.RegisterIntervalStringSec);

                case 1:
                    return ("1" + this.RegisterIntervalStringSec);

                case 2:
                    return ("2" + this.RegisterIntervalStringSec);

                case 3:
                    return ("5" + this.RegisterIntervalStringSec);

                case 4:
                    return ("10" + this.RegisterIntervalStringSec);

                case 5:
                    return ("15" + this.RegisterIntervalStringSec);

                case 6:
                    return ("20" + this.RegisterIntervalStringSec);

                case 7:
                    return ("30" + this.RegisterIntervalStringSec);

                case 8:
                    return ("1" + this.RegisterIntervalStringMin);

                case 9:
                    return ("2" + this.RegisterIntervalStringMin);

                case 10:
                    return ("5" + this.RegisterIntervalStringMin);

                case 11:
                    return ("10" + this.RegisterIntervalStringMin);

                case 12:
                    return ("15" + this.RegisterIntervalStringMin);

                case 13:
                    return ("20" + this.RegisterIntervalStringMin);

                case 14:
                    return ("30" + this.RegisterIntervalStringMin);

                case 15:
                    return ("60" + this.RegisterIntervalStringMin);

                case 0x10:
                    return ("1" + this.RegisterIntervalStringDay);
            }
            return "";
        }

        /// <summary>
        /// Inverse of RegisterIntervalIntToString: the text must match a label exactly, suffix
        /// included, or -1 is returned. A null string throws because CompareTo is called on it.
        /// </summary>
        public int RegisterIntervalStringToInt(string strTime)
        {
            // CompareTo uses a culture-sensitive comparison, and a result of 0 counts as a match.
            if (strTime.CompareTo("0.5" + this.RegisterIntervalStringSec) == 0)
            {
                return 0;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringSec) == 0)
            {
                return 1;
            }
            if (strTime.CompareTo("2" + this.RegisterIntervalStringSec) == 0)
            {
                return 2;
            }
            if (strTime.CompareTo("5" + this.RegisterIntervalStringSec) == 0)
            {
                return 3;
            }
            if (strTime.CompareTo("10" + this.RegisterIntervalStringSec) == 0)
            {
                return 4;
            }
            if (strTime.CompareTo("15" + this.RegisterIntervalStringSec) == 0)
            {
                return 5;
            }
            if (strTime.CompareTo("20" + this.RegisterIntervalStringSec) == 0)
            {
                return 6;
            }
            if (strTime.CompareTo("30" + this.RegisterIntervalStringSec) == 0)
            {
                return 7;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringMin) == 0)
            {
                return 8;
            }
            if (strTime.CompareTo("2" + this.RegisterIntervalStringMin) == 0)
            {
                return 9;
            }
            if (strTime.CompareTo("5" + this.RegisterIntervalStringMin) == 0)
            {
                return 10;
            }
            if (strTime.CompareTo("10" + this.RegisterIntervalStringMin) == 0)
            {
                return 11;
            }
            if (strTime.CompareTo("15" + this.RegisterIntervalStringMin) == 0)
            {
                return 12;
            }
            if (strTime.CompareTo("20" + this.RegisterIntervalStringMin) == 0)
            {
                return 13;
            }
            if (strTime.CompareTo("30" + this.RegisterIntervalStringMin) == 0)
            {
                return 14;
            }
            if (strTime.CompareTo("60" + this.RegisterIntervalStringMin) == 0)
            {
                return 15;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringDay) == 0)
            {
                return 0x10;
            }
            return -1;
        }

        /// <summary>
        /// Uses the same label list as RegisterIntervalStringToInt but returns the interval in
        /// seconds: 0x4b0 is 1200 for 20 minutes, 0xe10 is 3600 for 60 minutes and 0x15180 is 86400
        /// for one day. The half-second label returns 0 because an int cannot hold 0.5, and unknown
        /// text returns -1.
        /// </summary>
        public int RegisterIntervalSecStringToInt(string strTime)
        {
            if (strTime.CompareTo("0.5" + this.RegisterIntervalStringSec) == 0)
            {
                return 0;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringSec) == 0)
            {
                return 1;
            }
            if (strTime.CompareTo("2" + this.RegisterIntervalStringSec) == 0)
            {
                return 2;
            }
            if (strTime.CompareTo("5" + this.RegisterIntervalStringSec) == 0)
            {
                return 5;
            }
            if (strTime.CompareTo("10" + this.RegisterIntervalStringSec) == 0)
            {
                return 10;
            }
            if (strTime.CompareTo("15" + this.RegisterIntervalStringSec) == 0)
            {
                return 15;
            }
            if (strTime.CompareTo("20" + this.RegisterIntervalStringSec) == 0)
            {
                return 20;
            }
            if (strTime.CompareTo("30" + this.RegisterIntervalStringSec) == 0)
            {
                return 30;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringMin) == 0)
            {
                return 60;
            }
            if (strTime.CompareTo("2" + this.RegisterIntervalStringMin) == 0)
            {
                return 120;
            }
            if (strTime.CompareTo("5" + this.RegisterIntervalStringMin) == 0)
            {
                return 300;
            }
            if (strTime.CompareTo("10" + this.RegisterIntervalStringMin) == 0)
            {
                return 600;
            }
            if (strTime.CompareTo("15" + this.RegisterIntervalStringMin) == 0)
            {
                return 900;
            }
            if (strTime.CompareTo("20" + this.RegisterIntervalStringMin) == 0)
            {
                return 0x4b0;
            }
            if (strTime.CompareTo("30" + this.RegisterIntervalStringMin) == 0)
            {
                return 0x708;
            }
            if (strTime.CompareTo("60" + this.RegisterIntervalStringMin) == 0)
            {
                return 0xe10;
            }
            if (strTime.CompareTo("1" + this.RegisterIntervalStringDay) == 0)
            {
                return 0x15180;
            }
            return -1;
        }

        /// <summary>
        /// Convert.ToDateTime parses with the current culture; null gives DateTime.MinValue and
        /// unparseable text throws FormatException.
        /// </summary>
        public DateTime StringTransformDateTime(string strTime) => 
            Convert.ToDateTime(strTime);

        /// <summary>
        /// Converts a device time value to DateTime through Tool.ToDate and formats it with the
        /// current culture, the form that StringTransformDateTime reads back.
        /// </summary>
        public string IntTransformString(int iTime) => 
            Tool.ToDate(iTime).ToString();

        /// <summary>
        /// Turns a power-of-ten exponent into a coefficient label, such as 10E3 for 3 or 10E-6 for
        /// -6. The exponents 1 and 0 and any unlisted exponent all give E1.
        /// </summary>
        public string GetCoefficientAUnit(int iSelectItem)
        {
            int num = iSelectItem;
            // Negative exponents are split by range first: -12 and -9 are handled in the lower
            // branch, -6 and -3 in the upper one, and other negatives fall back to E1.
            if (num <= -3)
            {
                if (num <= -9)
                {
                    if (num == -12)
                    {
                        return "10E-12";
                    }
                    if (num == -9)
                    {
                        return "10E-9";
                    }
                    return "E1";
                }
                if (num == -6)
                {
                    return "10E-6";
                }
                if (num == -3)
                {
                    return "10E-3";
                }
                return "E1";
            }
            switch (num)
            {
                case 1:
                    return "E1";

                case 3:
                    return "10E3";

                case 6:
                    return "10E6";

                case 9:
                    return "10E9";

                case 12:
                    return "10E12";
            }
            return "E1";
        }

        /// <summary>
        /// Turns a power-of-ten exponent into an SI prefix letter, for example -3 to m and 6 to M.
        /// The exponent 0 and every unlisted exponent give an empty string.
        /// </summary>
        public string AssistantUnitIntToString(int iSelectItem)
        {
            int num = iSelectItem;
            if (num <= -3)
            {
                if (num <= -9)
                {
                    if (num == -12)
                    {
                        return "p";
                    }
                    if (num == -9)
                    {
                        return "n";
                    }
                    return "";
                }
                if (num == -6)
                {
                    return "μ";
                }
                if (num == -3)
                {
                    return "m";
                }
                return "";
            }
            switch (num)
            {
                case 0:
                    return "";

                case 3:
                    return "k";

                case 6:
                    return "M";

                case 9:
                    return "G";

                case 12:
                    return "T";
            }
            return "";
        }

        /// <summary>
        /// Inverse of AssistantUnitIntToString for the listed letters, so -3 goes to m and back to
        /// -3. An unrecognized string returns 1, not 0, while an empty string returns 0, and a null
        /// string throws.
        /// </summary>
        public int AssistantUnitStringToInt(string strSelectItem)
        {
            if (strSelectItem.CompareTo("p") == 0)
            {
                return -12;
            }
            if (strSelectItem.CompareTo("n") == 0)
            {
                return -9;
            }
            if (strSelectItem.CompareTo("μ") == 0)
            {
                return -6;
            }
            if (strSelectItem.CompareTo("m") == 0)
            {
                return -3;
            }
            if (strSelectItem.CompareTo("") == 0)
            {
                return 0;
            }
            if (strSelectItem.CompareTo("k") == 0)
            {
                return 3;
            }
            if (strSelectItem.CompareTo("M") == 0)
            {
                return 6;
            }
            if (strSelectItem.CompareTo("G") == 0)
            {
                return 9;
            }
            if (strSelectItem.CompareTo("T") == 0)
            {
                return 12;
            }
            return 1;
        }

        /// <summary>
        /// Starts the LR5092 receive-info request and, if that start reports success, runs
        /// Recv_InfoLR5092RecData for the same device; the return value reflects only the start
        /// call.
        /// </summary>
        public bool Receive_LR5092Setting(string ModuleName, string SerialNumber, ref DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct m_DataCollectorSetEquipmentDataStruct, ref DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct m_SaveMDMESetingDataStruct, ref ArrayList m_SDCardSetingDataList)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            // The start is checked first so Recv_InfoLR5092RecData runs only for a request that
            // began.
            if (this.CommManager.Start_ReceiveInfoLR5092RecData(result))
            {
                this.CommManager.Recv_InfoLR5092RecData(result);
                return true;
            }
            return false;
        }
    }
}
