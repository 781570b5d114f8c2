/*
 * Checks a user control's equipment settings for unsaved changes. When they differ, it notifies
 * the main window with a raw window message, may stop early depending on the register-interval
 * check, and otherwise asks through a dialog whether to save. On confirmation it writes the
 * settings to the XML file and copies the shared current-input values into a fresh equipment
 * record. It then replaces the matching record, keyed on model name plus serial number, in three
 * shared static lists, and has the main window refresh its displayed equipment details. All data
 * passes through static members of DataStructFile.DataStruct, which this method both reads and
 * changes, and it needs the control to be hosted in a MainWindow.
 */
namespace Daltedor
{
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    public partial class IMinitypeDataMeterSet : UserControl
    {
        /// <summary>
        /// Win32 SendMessage imported from User32; it delivers the message to the target window
        /// procedure and returns only after that window has processed it, so the caller blocks
        /// until then. The handle is declared as int here, which is why the caller casts Handle to
        /// int.
        /// </summary>
        [DllImport("User32.dll", EntryPoint = "SendMessage")]
        private static extern int SendMessage(int hWnd, uint Msg, uint wParam, uint lParam);
        /// <summary>
        /// Returns false in only two cases: when RegisterIntervalSelectIsRight reports true after a
        /// detected change, or when the XML write fails. Every other path returns true, including
        /// when no change is detected, when the save dialog ends with anything but OK, and when a
        /// save completes. The lists are changed only after the XML write succeeds, so a failed
        /// write leaves them untouched.
        /// </summary>
        public bool ValidateUserIsChangedSeting()
        {
            // Record that will hold the saved settings; it is created before any check but filled
            // only once the user agrees to save and the XML write has succeeded.
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct structure;
            structure = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
            // Nothing is shown or sent unless UserIsChangedEquipmentSeting reports a change; with
            // no change the method falls through to return true.
            if (UserIsChangedEquipmentSeting())
            {
                // Sends message 0x6a with zero parameters to the hosting window before any check
                // or dialog. The cast needs ParentForm to be a MainWindow: another form type
                // throws InvalidCastException, and a control not placed on any form has a null
                // ParentForm, which gives a NullReferenceException.
                SendMessage((int)((MainWindow)ParentForm).Handle, 0x6a, 0, 0);
                // A true result here ends the method with false before any dialog appears, so
                // nothing is saved and the shared lists stay as they were.
                if (RegisterIntervalSelectIsRight())
                {
                    return false;
                }
                IMinitypeDataMeterSetChengedIsSaveWnd saveWnd = new IMinitypeDataMeterSetChengedIsSaveWnd();
                // Only DialogResult.OK leads on to saving; Cancel, closing the window or any other
                // result skips the save, and the method still returns true.
                if (saveWnd.ShowDialog() == DialogResult.OK)
                {
                    // The file is written before any in-memory list is touched, so a failed write
                    // returns false with the shared lists unchanged.
                    if (!ReadOrWriteXmlFile.ReadWriteXml.WriteMinitypeDataMenterSetXmlFile())
                    {
                        return false;
                    }
                    // Each field of the new record is copied by hand from the matching field of
                    // the shared current-input struct. A few names differ between the two sides,
                    // such as m_iSaveHour and m_bPrecontractTimeData. A field added to one struct
                    // must be mapped here, or the saved record keeps its initial value for it.
                    structure.m_strEquipmentModelName = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
                    structure.m_strEquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                    structure.m_strEquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                    structure.m_iSaveElectricPowerSet = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                    structure.m_strCHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                    structure.m_strCHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    structure.m_iCHOneCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser;
                    structure.m_iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                    structure.m_iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                    structure.m_iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                    structure.m_strCHOneScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
                    structure.m_strCHOneScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
                    structure.m_strCHOneScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit;
                    structure.m_strCHOneUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
                    structure.m_strCHOneLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
                    structure.m_iCHOneAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
                    structure.m_iCHTwoCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser;
                    structure.m_iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                    structure.m_iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                    structure.m_strCHTwoScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
                    structure.m_strCHTwoScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
                    structure.m_strCHTwoScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit;
                    structure.m_strCHTwoUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
                    structure.m_strCHTwoLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
                    structure.m_iCHTwoAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput;
                    structure.m_strRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
                    structure.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                    structure.m_iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                    structure.m_strRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                    structure.m_iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                    structure.m_strRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                    structure.m_bPrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                    structure.m_iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                    structure.m_bCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                    structure.m_strCHOneOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA;
                    structure.m_strCHOneOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB;
                    structure.m_strCHOneScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA;
                    structure.m_strCHOneScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB;
                    structure.m_strCHOneAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
                    structure.m_strCHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                    structure.m_bCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace;
                    structure.m_iCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                    structure.m_strCHOneOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData;
                    structure.m_strCHOneScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult;
                    structure.m_bIsUserTransformColOne = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
                    structure.m_bCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                    structure.m_strCHTwoOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
                    structure.m_strCHTwoOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
                    structure.m_strCHTwoScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
                    structure.m_strCHTwoScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;
                    structure.m_strCHTwoAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
                    structure.m_strCHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                    structure.m_bCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
                    structure.m_iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                    structure.m_strCHTwoOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData;
                    structure.m_strCHTwoScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult;
                    structure.m_bIsUserTransformColTwo = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                    structure.m_bCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                    structure.m_bCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                    DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct structure2;
                    structure2 = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    // Replaces the first entry of the shown-equipment list whose model name and
                    // serial number both compare equal to the new record's; CompareTo compares
                    // under the current culture and returns 0 for equal. Example: with three
                    // entries where index 1 matches, index 1 is overwritten and the break stops
                    // the loop, so a duplicate at index 2 is left as it was. With no match the
                    // list is unchanged, since nothing is appended.
                    for (int i = 0; i < DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                    {
                        // Each entry is cast to the connect-data record type, so every element of
                        // this list must be of that type or the cast throws InvalidCastException.
                        // CompareTo is then called on the entry's own strings, so they must not be
                        // null.
                        structure2 = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                        if ((structure2.m_strEquipmentModelName.CompareTo(structure.m_strEquipmentModelName) == 0) && (structure2.m_strEquipmentSerialNumber.CompareTo(structure.m_strEquipmentSerialNumber) == 0))
                        {
                            DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = structure;
                            break;
                        }
                    }
                    // Same first-match replacement on the connected-equipment list, using the same
                    // model-name and serial-number key.
                    for (int j = 0; j < DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; j++)
                    {
                        structure2 = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[j];
                        if ((structure2.m_strEquipmentModelName.CompareTo(structure.m_strEquipmentModelName) == 0) && (structure2.m_strEquipmentSerialNumber.CompareTo(structure.m_strEquipmentSerialNumber) == 0))
                        {
                            DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[j] = structure;
                            break;
                        }
                    }
                    // Same replacement on the not-connected list. Because all three loops run, a
                    // device present in several lists gets the new settings in each. The main
                    // window's display refresh, with model name, serial number and comment, runs
                    // only after all three lists are updated.
                    for (int k = 0; k < DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; k++)
                    {
                        structure2 = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[k];
                        if ((structure2.m_strEquipmentModelName.CompareTo(structure.m_strEquipmentModelName) == 0) && (structure2.m_strEquipmentSerialNumber.CompareTo(structure.m_strEquipmentSerialNumber) == 0))
                        {
                            DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[k] = structure;
                            break;
                        }
                    }
                    ((MainWindow)ParentForm).UpdateMinitypeDataMeterSetEquipmentShowNews(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName, DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber, DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment);
                }
            }
            // Reached on every path except the two early false returns, so true alone does not
            // mean that a save took place.
            return true;
        }
    }
}
