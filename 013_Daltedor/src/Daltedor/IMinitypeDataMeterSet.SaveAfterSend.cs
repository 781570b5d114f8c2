/*
 * Saves the meter settings the user has entered and pushes them into the in-memory device lists.
 * SendSetEndSaveSeting first writes the XML settings file. Only if that succeeds does it copy the
 * fields of DataStruct.MinitypeDataMeterSetCurrentInputDataStruct into a fresh
 * MinitypeDataMeterSetEquipmentConnectDataStruct. That record then replaces the first entry with
 * the same model name and serial number in each of three static ArrayLists: the shown devices, the
 * connected devices and the not-connected devices. Finally the parent MainWindow is told the new
 * model, serial and comment, and the two register-time pickers are reloaded from the saved
 * strings.
 */
using System;
using System.Windows.Forms;

using DataStructFile;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : UserControl
    {
        /// <summary>
        /// Returns false only when the XML write fails, and in that case no list, window or control
        /// has been touched. Otherwise it returns true, even if no list held a matching device. The
        /// control must sit on a MainWindow, because ParentForm is cast to that type near the end.
        /// The current input struct must already hold the values to save.
        /// </summary>
        public bool SendSetEndSaveSeting()
        {
            // The file is written before any in-memory change, so a failed save leaves the lists
            // and controls as they were. The caller can then report the failure without undoing
            // anything.
            if (ReadOrWriteXmlFile.ReadWriteXml.WriteMinitypeDataMenterSetXmlFile() == false)
            {
                return false;
            }
            // Holds the record being saved. Its model name and serial number are the search key,
            // and the whole record is the value written into each matching list slot.
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
            // Model name and serial number are copied first; these two fields alone decide which
            // list entries are replaced below.
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentModelName = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentSerialNumber = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentMachineGenusComment = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
            // Input and record fields do not always follow the same naming pattern. Here the
            // Input...SaveElectricPowerSet value goes into m_iSaveElectricPowerSet, and the same
            // applies to m_iSaveHour, m_bPrecontractTimeData and the m_bIsUserTransformCol pair
            // further down. Check both names when adding a field.
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iSaveElectricPowerSet = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneRemark = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoRemark = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneCHUser = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneMeterageArea = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneWorryUnnecessarily = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneWarmUpTime = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
            // Scaling values and limits are held as strings, exactly as entered, and are copied
            // without parsing or range checks.
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneUpperLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneLowerLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneAlarmInput = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHTwoCHUser = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHTwoMeterageArea = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHTwoWorryUnnecessarily = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoUpperLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoLowerLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHTwoAlarmInput = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strRegisterInterval = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iSaveHour = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iRegisterStartMethod = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
            // These start and stop time strings are the ones written back into the two date-time
            // pickers at the end of the method.
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strRegisterStartTime = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iRegisterStopMethod = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strRegisterStopTime = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bPrecontractTimeData = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iRegisterMode = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
            // For each channel, the user-scaling block copies the flag together with its original
            // and result pairs, units, letter columns and decimal-point settings. The saved record
            // therefore carries the full conversion setup for CH one and then for CH two.
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHOneIsUsrScaling = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneOriginalDataA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneOriginalDataB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingResultA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingResultB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneAssistantUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneLetterColumns = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHOneRadixPointPlace = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHOneRadixPointPlace = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneOriginalData = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHOneScalingResult = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bIsUserTransformColOne = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHTwoIsUsrScaling = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoOriginalDataA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoOriginalDataB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingResultA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingResultB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoAssistantUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoLetterColumns = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHTwoRadixPointPlace = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_iCHTwoRadixPointPlace = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoOriginalData = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strCHTwoScalingResult = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bIsUserTransformColTwo = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHOneIsUserAlarm = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
            TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_bCHTwoIsUserAlarm = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
            // Reused as the loop variable: each pass overwrites it with the list element being
            // compared, so the instance created on the next line is only a starting value.
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct TmpMinitypeDataMeterSetEquipmentConnectDataStruct;
            TmpMinitypeDataMeterSetEquipmentConnectDataStruct = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
            // Linear search of the shown-device list. A match needs both model name and serial
            // number to compare as equal with String.CompareTo, which uses the current culture
            // rather than an ordinal comparison. The serial number is only compared when the model
            // names already match. A list entry whose compared field is null would throw on
            // CompareTo.
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
            {
                // ArrayList stores object, so each element is cast back; an element of any other
                // type raises InvalidCastException here.
                TmpMinitypeDataMeterSetEquipmentConnectDataStruct = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                if (TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentModelName) == 0 && TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentSerialNumber) == 0)
                {
                    // Because of the break, only the first match is replaced; a later entry with
                    // the same model and serial keeps its old settings.
                    DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast;
                    break;
                }
            }
            // Same search on the connected-device list. Each list is searched on its own, so a
            // device present in several lists is updated in each of them. For example, if model A,
            // serial 1 sits at index 2 of the shown list and index 0 of this list, both slots
            // receive the new record. The not-connected list stays unchanged if it has no such
            // entry.
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
            {
                TmpMinitypeDataMeterSetEquipmentConnectDataStruct = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                if (TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentModelName) == 0 && TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentSerialNumber) == 0)
                {
                    DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i] = TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast;
                    break;
                }
            }
            // Third and last list, the devices marked as not connected, handled the same way. If
            // no list matches at all, the lists are left unchanged and the method still returns
            // true.
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
            {
                TmpMinitypeDataMeterSetEquipmentConnectDataStruct = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                if (TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentModelName) == 0 && TmpMinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber.CompareTo(TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strEquipmentSerialNumber) == 0)
                {
                    DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i] = TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast;
                    break;
                }
            }
            ((MainWindow)ParentForm).UpdateMinitypeDataMeterSetEquipmentShowNews(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName, DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber, DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment);
            // Runs after the call above has cast ParentForm to MainWindow, which throws if the
            // control is hosted elsewhere. Setting DateTimePicker.Text parses the stored string
            // into the picker's value using the current culture, and an empty string resets the
            // value. A string that cannot be parsed raises an exception after the file and lists
            // have already been updated.
            m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strRegisterStartTime;
            m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text = TmpMinitypeDataMeterSetEquipmentConnectDataStructContrast.m_strRegisterStopTime;
            // True here means the file was written; it says nothing about whether any list entry
            // matched.
            return true;
        }
    }
}
