/*
 * Writes settings, recording commands and the clock to a device identified by a numeric serial
 * string, and reads back the recording status and the clock. Send_LR5000Setting is the reverse of
 * Receive_LR5000Setting: it rebuilds an LR5000Settings object from the form struct field by field,
 * using the same inverted 0/1 encodings and the same interval and unit-prefix converters, then
 * sends it in one call. Each method stores the last status in CommStatus and returns false on a
 * bad serial or a non-OK status.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000;
    using Brilavel.LR5000.Comm;
    using Brilavel.LR5000.Lib;
    using System;
    using System.Collections;
    using System.Resources;
    using System.Runtime.CompilerServices;

    internal partial class SerialCommunicationClass
    {
        /// <summary>
        /// Init with the kind that Define.GetModuleKind derives from ModuleName prepares the
        /// settings object before the form values overwrite its fields.
        /// </summary>
        public bool Send_LR5000Setting(string ModuleName, string SerialNumber, DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct m_MinitypeDataMeterSetEquipmentConnectDataStruct)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
            setting.Init(Define.GetModuleKind(ModuleName));
            m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName = ModuleName;
            setting.SaveHour = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveHour;
            setting.ModuleComment = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
            // The form encodes several flags as inverted ints. A value above 0 makes AutoDispOff
            // false, so 0 or a negative value turns it on.
            setting.AutoDispOff = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveElectricPowerSet > 0) ? false : true;
            setting.CH1_Comment = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneRemark;
            setting.CH2_Comment = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoRemark;
            // Channel Enabled and Filter follow the same inverted rule: m_iCHOneCHUser of 0
            // enables the channel and 1 disables it, matching BoolToInt(!Enabled) in
            // Receive_LR5000Setting. Alarm.Output is the direct exception and is true above 0.
            setting.CH1.Enabled = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneCHUser > 0) ? false : true;
            setting.CH1.Range = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneMeterageArea;
            setting.CH1.Filter = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWorryUnnecessarily > 0) ? false : true;
            setting.CH1.PreheatSec = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWarmUpTime;
            // StringToFloat turns text that does not parse into 0, so a blank scaling or limit
            // field is sent as 0.
            setting.CH1.Scaling.A = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingA);
            setting.CH1.Scaling.B = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingB);
            setting.CH1.Scaling.UnitString = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingUnit;
            setting.CH1.Alarm.HiLimt = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneUpperLimitValue);
            setting.CH1.Alarm.LoLimit = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLowerLimitValue);
            setting.CH1.Alarm.Output = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneAlarmInput > 0) ? true : false;
            setting.CH2.Enabled = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoCHUser > 0) ? false : true;
            setting.CH2.Range = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoMeterageArea;
            setting.CH2.Filter = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoWorryUnnecessarily > 0) ? false : true;
            setting.CH2.Scaling.A = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingA);
            setting.CH2.Scaling.B = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingB);
            setting.CH2.Scaling.UnitString = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingUnit;
            setting.CH2.Alarm.HiLimt = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoUpperLimitValue);
            setting.CH2.Alarm.LoLimit = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLowerLimitValue);
            setting.CH2.Alarm.Output = (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoAlarmInput > 0) ? true : false;
            // The same interval label feeds two fields: RegisterIntervalSecStringToInt gives
            // seconds and RegisterIntervalStringToInt gives the list index. A label of 5 plus the
            // minute suffix gives IntervalSec 300 and IntervalIndex 10, and an unknown label gives
            // -1 for both.
            setting.IntervalSec = this.RegisterIntervalSecStringToInt(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterInterval);
            setting.IntervalIndex = this.RegisterIntervalStringToInt(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterInterval);
            setting.RecStartMethod = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStartMethod;
            // Convert.ToDateTime parses with the current culture and throws on unparseable text,
            // so a bad start or stop time raises an exception instead of returning false.
            setting.RecStartTime = (int) Tool.To2300Time(this.StringTransformDateTime(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStartTime));
            setting.RecStopMethod = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod;
            setting.RecStopTime = (int) Tool.To2300Time(this.StringTransformDateTime(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStopTime));
            setting.SaveLastData = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bPrecontractTimeData;
            setting.RecMode = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterMode;
            // The user-scaling part of the form supplies source and destination points, parsed by
            // StringToFloat so that bad text becomes 0.
            setting.CH1.Scaling.Enabeled = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUsrScaling;
            setting.CH1.Scaling.SourceData1 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataA);
            setting.CH1.Scaling.SourceData2 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataB);
            setting.CH1.Scaling.DestinationData1 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultA);
            setting.CH1.Scaling.DestinationData2 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultB);
            // The SI prefix letter becomes a power of ten, for example k to 3 and μ to -6; an
            // unrecognized letter becomes 1.
            setting.CH1.Scaling.Exp = this.AssistantUnitStringToInt(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneAssistantUnit);
            // This overwrites the UnitString set from m_strCHOneScalingUnit above, so the
            // letter-columns field is what is sent.
            setting.CH1.Scaling.UnitString = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLetterColumns;
            // When the decimal-place checkbox is off, DpPoint is sent as -1; Receive_LR5000Setting
            // treats a negative DpPoint as unset and shows a per-model default.
            if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace)
            {
                setting.CH1.Scaling.DpPoint = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace;
            }
            else
            {
                setting.CH1.Scaling.DpPoint = -1;
            }
            // SettingMethod_Example is copied straight from the form's user-transform flag for
            // each channel.
            setting.CH1.Scaling.SettingMethod_Example = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColOne;
            setting.CH2.Scaling.Enabeled = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUsrScaling;
            setting.CH2.Scaling.SourceData1 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataA);
            setting.CH2.Scaling.SourceData2 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataB);
            setting.CH2.Scaling.DestinationData1 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultA);
            setting.CH2.Scaling.DestinationData2 = this.StringToFloat(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultB);
            setting.CH2.Scaling.Exp = this.AssistantUnitStringToInt(m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoAssistantUnit);
            setting.CH2.Scaling.UnitString = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLetterColumns;
            if (m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoRadixPointPlace)
            {
                setting.CH2.Scaling.DpPoint = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace;
            }
            else
            {
                setting.CH2.Scaling.DpPoint = -1;
            }
            setting.CH2.Scaling.SettingMethod_Example = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColTwo;
            // Alarm enable flags are plain booleans, set apart from the inverted ints above.
            setting.CH1.Alarm.Enabled = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUserAlarm;
            setting.CH2.Alarm.Enabled = m_MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUserAlarm;
            // Everything goes out in one Send_LR5000AllSetting call after all fields are filled.
            this.CommStatus = this.CommManager.Send_LR5000AllSetting(ad_serialNumber, setting);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        public bool Send_LR5092NOSDCardSetting(string ModuleName, string SerialNumber, DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct m_DataCollectorSetEquipmentDataStruct, DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct m_SaveMDMESetingDataStruct) => 
            true;

        public bool Send_LR5092AndSDCardSetting(string ModuleName, string SerialNumber, DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetEquipmentDataStruct m_DataCollectorSetEquipmentDataStruct, DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMESetingDataStruct m_SaveMDMESetingDataStruct, ArrayList m_SDCardSetingDataList) => 
            true;

        /// <summary>
        /// Returns true only when the recording status read succeeds and the status is Standby or
        /// WaitStart. Any other status, a bad serial or a failed read returns false.
        /// </summary>
        public bool Receive_Minitype_IsReading(string ModuleName, string SerialNumber)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            // status starts as enum value 0 and is filled through ref by Recv_LR5000RecordStatus.
            ClassLR5000Info.enumRecStatus status = 0;
            this.CommStatus = this.CommManager.Recv_LR5000RecordStatus(ad_serialNumber, ref status, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            if ((status != ClassLR5000Info.enumRecStatus.Standby) && (status != ClassLR5000Info.enumRecStatus.WaitStart))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// a_fStart is passed straight to the manager to choose between start and stop.
        /// </summary>
        public bool Send_Minitype_RecordStartStop(string ModuleName, string SerialNumber, bool a_fStart)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Send_LR5000RecordStartStop(ad_serialNumber, a_fStart, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// ModuleDate is both input and output. It must already hold text that DateTime.TryParse
        /// accepts, or the call fails before contacting the device; on success it is replaced by
        /// the device clock formatted with the current culture.
        /// </summary>
        public bool Receive_Clock(string ModuleName, string SerialNumber, ref string ModuleDate)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            DateTime time = new DateTime();
            if (!DateTime.TryParse(ModuleDate, out time))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Recv_LR5000Clock(ad_serialNumber, ref time, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            ModuleDate = time.ToString();
            return true;
        }

        /// <summary>
        /// Sends ModuleDate as a DateTime, so unlike Receive_Clock no text parsing is involved.
        /// </summary>
        public bool Send_Clock(string ModuleName, string SerialNumber, DateTime ModuleDate)
        {
            int ad_serialNumber = 0;
            if (!int.TryParse(SerialNumber, out ad_serialNumber))
            {
                return false;
            }
            this.CommStatus = this.CommManager.Send_LR5000Clock(ad_serialNumber, ModuleDate, true, null);
            if (this.CommStatus != ClassCommManager.CommStatus.OK)
            {
                return false;
            }
            return true;
        }
    }
}
