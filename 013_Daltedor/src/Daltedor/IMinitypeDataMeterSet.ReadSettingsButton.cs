/*
 * Reads the settings stored in the selected logger over the serial link and lets the user accept
 * or reject them. The click handler fills a local struct through Receive_LR5000Setting, stages
 * every field in the shared read struct, and copies the shared working settings into a second
 * local struct as a backup. A confirmation dialog then decides the outcome. On OK, the staged
 * values replace the working settings, the timing controls are reloaded with m_bIsOperation off,
 * OperationTimet runs, and the panels for the selected model are refreshed. On any other result,
 * the backup is copied back and no control changes; apart from the two locals, every write goes to
 * structs reached through DataStructFile.DataStruct.
 */
using System;
using System.Windows.Forms;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : UserControl
    {
        /// <summary>
        /// Handles the read-settings button. It reads the logger chosen in the selection struct,
        /// copies the result into the shared read struct, and backs up the current working
        /// settings. It then asks the user to confirm. On OK the read values become the working
        /// settings and the controls are reloaded. On any other result the backup is written back
        /// and the controls are left unchanged.
        /// </summary>
        private void MinitypeDataMeterSetSetingRead_Click(object sender, EventArgs e)
        {
            // Filled by reference from the logger. It starts as the default value, so every string
            // field is null and every number and flag is zero or false until the read writes to
            // it.
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct minitypeDataMeterSetEquipmentConnectDataStruct = default(DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct);
            // The logger is read only when both the selected model name and the serial number are
            // longer than one character. If either is shorter, the read is skipped, no error
            // dialog is shown, and the default-valued struct is copied on as though it had been
            // received. The call also expects the parent form to be a MainWindow. A control hosted
            // in any other form fails at the cast, and a control with no parent form fails at the
            // call.
            if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length > 1 && DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber.Length > 1 && !((SerialCommunication.SerialCommunicationClass)((MainWindow)base.ParentForm).GetCommunicationObject()).Receive_LR5000Setting(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber, ref minitypeDataMeterSetEquipmentConnectDataStruct))
            {
                // A failed read ends the handler here. Neither the read struct nor the working
                // settings have been touched yet, so the previous state stays intact.
                IMinitypeDataMeterSetCommunicateError communicateErrorDialog = new IMinitypeDataMeterSetCommunicateError();
                // The error dialog is shown modally and its result is not checked, so every way of
                // closing it leads straight to the return below.
                communicateErrorDialog.ShowDialog();
                // The return comes before the confirmation dialog, so a failed read reaches
                // neither the accept path nor the restore path, and the controls keep whatever
                // they showed.
                return;
            }
            // The received values are staged in the shared read struct, not written straight into
            // the working settings. The confirmation dialog opens only after this block, so the
            // whole set is in place before the user is asked.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetModelName = minitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName;
            // The serial number staged here comes from the logger's reply. The request was made
            // with the serial number from the selection struct, and this handler never compares
            // the two.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetSerialNumber = minitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
            // The machine comment is the first value the accept path writes to a control, the
            // device remark box, once it has been copied into the working settings.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetMachineGenusComment = minitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
            // This integer later becomes the SelectedIndex of the save power combo box on the
            // accept path. It passes through staging and the working settings unchanged.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetSaveElectricPowerSet = minitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveElectricPowerSet;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneRemark = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneRemark;
            // The channel two remark is staged whatever the model is, so the read struct always
            // holds both remarks after a successful read.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoRemark = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoRemark;
            // The channel one group runs from the user setting here to the alarm input, ten fields
            // in all. The channel two group that follows has the same fields except warm-up time,
            // which exists for channel one only in all four copy lists.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneCHUser = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneCHUser;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneMeterageArea = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneMeterageArea;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWorryUnnecessarily = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWorryUnnecessarily;
            // Warm-up time is the one channel one field with no channel two counterpart. Adding
            // one would take a line in each of the staging, backup, accept and restore lists.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWarmUpTime = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWarmUpTime;
            // The scaling values A and B and their unit are strings in both structs, so they pass
            // through unparsed, in whatever format the logger sent them.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingB;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingUnit = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingUnit;
            // The upper and lower limits are also copied as strings, so no numeric comparison
            // between them happens in this handler.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneUpperLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneUpperLimitValue;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneLowerLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLowerLimitValue;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneAlarmInput = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneAlarmInput;
            // Channel two's group starts here. It lists the same fields as channel one in the same
            // order, minus warm-up time.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoCHUser = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoCHUser;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoMeterageArea = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoMeterageArea;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoWorryUnnecessarily = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoWorryUnnecessarily;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingB;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingUnit = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingUnit;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoUpperLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoUpperLimitValue;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoLowerLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLowerLimitValue;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoAlarmInput = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoAlarmInput;
            // The register interval is a string. On accept it is put into the interval combo box
            // through Text, so it must match an item's text for that box to select an item.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterInterval = minitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterInterval;
            // m_iSaveHour has the same name in the read struct and in the working settings. The
            // neighbouring fields swap a Read prefix for an Input prefix instead.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iSaveHour = minitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveHour;
            // The start and stop methods are integers that the accept path uses directly as combo
            // box indices. They also feed the label visibility test there, which reads them from
            // the received local struct rather than from this staged copy.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStartMethod = minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStartMethod;
            // Start and stop times are staged as text and later assigned to the date pickers'
            // Text. They are not parsed here.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStartTime = minitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStartTime;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStopMethod = minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStopTime = minitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStopTime;
            // The source field and the target field have different names here
            // (m_bPrecontractTimeData and m_bReadEquipmentSetSavePrecontractTimeData), so this
            // line is easy to miss when adding fields.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetSavePrecontractTimeData = minitypeDataMeterSetEquipmentConnectDataStruct.m_bPrecontractTimeData;
            // The register mode is another value that the accept path uses as a SelectedIndex. It
            // is the last index set before OperationTimet runs.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterMode = minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterMode;
            // From here each channel has twelve scaling fields in a fixed order: the user-scaling
            // flag, original data A and B, scaling results A and B, the assistant unit, letter
            // columns, the radix point flag and number, the single original data and scaling
            // result, and the user-transform flag.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUsrScaling = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUsrScaling;
            // Original data A and B and scaling results A and B are strings, carried through all
            // four lists without conversion.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalDataA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalDataB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataB;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResultA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResultB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultB;
            // The assistant unit and letter columns are strings and are staged as received.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneAssistantUnit = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneAssistantUnit;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneLetterColumns = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLetterColumns;
            // The radix point has both a bool and an int field under the same stem. Each is copied
            // on its own line, and neither is derived from the other here.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalData = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalData;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResult = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResult;
            // The user-transform flag breaks the naming pattern. The read field is
            // m_bReadIsUserTransformColOne and the source is m_bIsUserTransformColOne, so a search
            // on the EquipmentSet stem misses it.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadIsUserTransformColOne = minitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColOne;
            // Channel two's scaling group begins here and mirrors channel one's twelve fields in
            // the same order.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoIsUsrScaling = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUsrScaling;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalDataA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalDataB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataB;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResultA = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultA;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResultB = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultB;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoAssistantUnit = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoAssistantUnit;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoLetterColumns = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLetterColumns;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoRadixPointPlace;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalData = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalData;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResult = minitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResult;
            // The channel two user-transform flag closes the scaling groups. Its name follows the
            // same irregular pattern as channel one's.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadIsUserTransformColTwo = minitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColTwo;
            // The two alarm flags end the staging list, as they end the backup, accept and restore
            // lists. All four lists share one order, so they can be compared line by line.
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUserAlarm = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUserAlarm;
            DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoIsUserAlarm = minitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUserAlarm;
            // Backup of the working settings, used if the user does not confirm. It starts as the
            // default value for the same reason as the received struct.
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct minitypeDataMeterSetEquipmentConnectDataStruct2 = default(DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct);
            // The backup is taken only when a working model name and serial number already exist.
            // Otherwise it stays at its defaults, and a cancel then resets the working settings to
            // nulls and zeros rather than leaving them as they were.
            if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.Length > 0 && DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber.Length > 0)
            {
                // This list must cover the same fields as the restore list in the else branch. A
                // field that is copied here but not restored, or restored but not copied here,
                // keeps the read value after a cancel.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentModelName = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
                // The backup uses the received-data struct type, so the restore list copies its
                // fields back under the same names that the staging list read from the logger.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                // The machine comment is backed up so that a cancel gives the working settings
                // back the device comment they held before the read.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                // Integers and booleans are copied by value, and each string field copies a
                // reference to an immutable string. Later assignments to the working settings
                // therefore cannot alter what this backup holds.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iSaveElectricPowerSet = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                // Channel one's warm-up time is backed up here; channel two has no warm-up field
                // to back up.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
                // Channel two's backup starts here and leaves out warm-up time, matching the
                // staging list.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput;
                // The register timing fields are backed up in the order they were staged:
                // interval, save hour, start method and time, stop method and time, the
                // pre-contract flag, and the mode.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                // The name mismatch from the staging list recurs here the other way round. The
                // working field m_bInputEquipmentSetSavePrecontractTimeData goes into
                // m_bPrecontractTimeData.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bPrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                // Channel one's twelve scaling fields are backed up from here, in the staging
                // order.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult;
                // The working-side name is m_bInputIsUserTransformColOne, which also lacks the
                // EquipmentSet stem.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bIsUserTransformColOne = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bIsUserTransformColTwo = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                // The alarm flags close the backup, so every field staged from the logger has a
                // backup slot, and the restore list reads each one.
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
            }
            // The dialog result alone decides whether the read values are accepted. Any result
            // other than OK, including closing the window, takes the restore path.
            IMinitypeDataMeterSetReadEquipmentSet iminitypeDataMeterSetReadEquipmentSet = new IMinitypeDataMeterSetReadEquipmentSet();
            // Only DialogResult.OK accepts the read values. Cancel, No, Abort or closing the
            // window all reach the restore branch with the same effect. A new dialog instance is
            // created on each button press.
            if (iminitypeDataMeterSetReadEquipmentSet.ShowDialog() == DialogResult.OK)
            {
                // This copies the staged values into the working settings. The control updates
                // that follow read from the working settings, so this copy must come first.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetModelName;
                // The accept list starts with the model name and serial number from the logger's
                // reply. After OK, the working settings name the device that answered, while the
                // panel choice below still uses the selection struct.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetSerialNumber;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetMachineGenusComment;
                // The save power value copied here is read back a few steps later as a combo box
                // index.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetSaveElectricPowerSet;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneRemark;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoRemark;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWorryUnnecessarily;
                // Warm-up time enters the working settings for channel one only.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWarmUpTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneAlarmInput;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoWorryUnnecessarily;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoAlarmInput;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterInterval;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iSaveHour;
                // The start method written here is the value the start-picker test reads later.
                // That test reads the working settings, not the received struct.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStartMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStartTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStopMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStopTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetSavePrecontractTimeData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterMode;
                // Channel one's scaling group is applied from here. No line in this handler writes
                // these fields to a control directly; any display of them goes through the panel
                // refresh methods chosen by model name.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneLetterColumns;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingResult;
                // m_bInputIsUserTransformColOne keeps the irregular naming on the working side as
                // well.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadIsUserTransformColOne;
                // Channel two's scaling group follows with the same twelve fields.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoLetterColumns;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHTwoScalingResult;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadIsUserTransformColTwo;
                // The alarm flags are the last distinct fields copied; after them, only the timing
                // group is written again.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUserAlarm;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHTwoIsUserAlarm;
                // These fields were already assigned earlier in this block, and this second
                // assignment gives them the same values.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterInterval;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iSaveHour;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStartMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStartTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterStopMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetRegisterStopTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetSavePrecontractTimeData;
                // The repeated run ends with the register mode, so only the eight timing fields
                // are assigned twice.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetRegisterMode;
                // The controls are loaded from the working settings, which now hold the read
                // values.
                this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                // Setting SelectedIndex to a stored value throws if the value is outside the
                // list's range, so the value read from the logger must be a valid index for this
                // combo box. The same applies to the other SelectedIndex assignments below.
                this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                // The device comment, the save power setting and the channel one remark are set
                // before the flag is cleared, so only the register timing controls fall inside the
                // flag-off span.
                this.m_MinitypeDataMeterSetCHOneRemarkEidt.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                // The flag is false while the controls below are set and becomes true again after
                // OperationTimet, so it marks the span in which the controls are changed from code
                // rather than by the user.
                this.m_bIsOperation = false;
                // The interval is set by Text rather than by index. The check that follows uses
                // the SelectedIndex that results from matching this text against the list items.
                this.m_MinitypeDataMeterSetRegisterIntervalComboBox.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
                // The save hour index is set before the box's Enabled state is decided, so the
                // stored hour is shown even when the box ends up disabled.
                this.m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                // The save-hour box is enabled only when the interval matches the item at index
                // 15. It is disabled for every other item, and also when the text matches no item.
                if (this.m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
                {
                    // For example, an interval whose text matches the sixteenth item, index 15,
                    // makes the save hour editable.
                    this.m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
                }
                else
                {
                    // An interval at index 3, for example, disables the box, and the loaded hour
                    // stays selected in it.
                    this.m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
                }
                // The start method was just copied from the read struct, so this index and the one
                // tested below hold the same value.
                this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                // The start-time picker is editable only when the start method is 2.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod != 2)
                {
                    // Start methods 0, 1 and 3, for example, all take this branch, because the
                    // test checks for inequality with 2.
                    this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                }
                else
                {
                    // Start method 2 is the only value that reaches this branch.
                    this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
                }
                // The picker's text is assigned after its enabled state is set, and it is assigned
                // whether the picker is enabled or not, so a disabled picker still shows the
                // stored time.
                this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                // The stop method index is set before the stop-time picker is enabled or disabled,
                // in the same order used for the start method.
                this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                // The stop method is tested on the received struct rather than on the working
                // settings. After the copy above the two values are equal. Stop methods 0 and 1
                // disable the stop-time picker and hide the pre-contract data check box. Stop
                // method 2 and higher enable the picker and show the check box.
                if (minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod < 2)
                {
                    // For example, stop method 0 or 1 lands here.
                    this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                    // Visible and Enabled are set as a pair, so the check box is shown only while
                    // the stop time can be edited.
                    this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;
                }
                else
                {
                    // Stop methods 2, 3 and above all reach this branch, because the test is a
                    // lower bound rather than an exact match.
                    this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                    this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
                }
                // The stop time is assigned after the enabled state, as the start time is, so a
                // disabled picker still shows it.
                this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                // The check state is set even when the box is hidden, so it shows the stored value
                // once a later stop method makes it visible.
                this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                // Like the other SelectedIndex assignments, this uses the working-settings value
                // copied from the logger, with no range check in this handler.
                this.m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                // This runs while the flag is still false, after every register-timing control has
                // been loaded.
                this.OperationTimet();
                // The flag comes back on only after OperationTimet returns, so that call, and
                // anything it triggers, sees the flag as false.
                this.m_bIsOperation = true;
                // The "to" label and the stop-time label are hidden only when the start method is
                // 0 and the stop method is below 2. Every other combination shows them. Like the
                // stop-method test above, this reads the received struct.
                if (minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStartMethod == 0 && minitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod < 2)
                {
                    // Example: start method 0 with stop method 1 hides both labels.
                    this.m_MinitypeDataMeterToLabel.Visible = false;
                    this.m_MinitypeDataMeterSetStopTimeLabel.Visible = false;
                }
                else
                {
                    // Example: start method 0 with stop method 2, or start method 1 with stop
                    // method 0, shows both labels, because one failing condition is enough.
                    this.m_MinitypeDataMeterToLabel.Visible = true;
                    this.m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                }
                // The panel to refresh is chosen by the model name from the selection struct, not
                // by the name returned from the logger. CompareTo is a culture-sensitive
                // comparison, and a result of 0 means the two names match. A model that matches
                // none of the names below gets no channel panel refresh and no channel-two remark.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)
                {
                    // Only LR5001, LR5021 and LR5051 write the channel-two remark to its box and
                    // refresh a channel-two panel. The single-channel models below leave that box
                    // as it was.
                    this.m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    // Each model refreshes its own pair of panels. These panels read their values
                    // from the working settings, which were updated above.
                    this.m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                    // The channel two panel is refreshed after the channel one panel. The remark
                    // box was filled before either of them.
                    this.m_MeterageMethodCHTwoOne.CHTwoOneShowCurrentSelectEquipmentSetData();
                    // Each branch returns at once, so at most one model's panels are refreshed.
                    // The names are all different, so the order of the tests does not change the
                    // outcome.
                    return;
                }
                // LR5011 and LR5031 use the same channel-one panel as LR5001 but have no
                // channel-two panel.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)
                {
                    // For LR5011 only the shared channel one panel is refreshed, and the channel
                    // two remark box keeps its old text.
                    this.m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                    return;
                }
                // LR5031 has its own test but makes the same call as LR5011. CompareTo returns 0
                // only for a matching name.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)
                {
                    this.m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                    return;
                }
                // LR5041, LR5042 and LR5043 share one channel-one panel.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)
                {
                    // LR5041, LR5042 and LR5043 each have a separate test, and all three call the
                    // same CHOneTwo refresh.
                    this.m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    return;
                }
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)
                {
                    this.m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    return;
                }
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)
                {
                    this.m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    return;
                }
                // LR5061 has a channel-one panel of its own.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)
                {
                    // The CHOneThree panel is used only by LR5061.
                    this.m_MeterageMethodCHOneThree.CHOneThreeShowCurrentSelectEquipmentSetData();
                    return;
                }
                // LR5021 uses its own channel-one and channel-two panels, different from those of
                // LR5001.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)
                {
                    // As in the LR5001 branch, the channel two remark is written before the panels
                    // are refreshed.
                    this.m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    // LR5021 uses the CHOneFour and CHTwoTwo pair, which no other model shares.
                    this.m_MeterageMethodCHOneFour.CHOneFourShowCurrentSelectEquipmentSetData();
                    this.m_MeterageMethodCHTwoTwo.CHTwoTwoShowCurrentSelectEquipmentSetData();
                    return;
                }
                // LR5051 likewise has its own pair of panels.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
                {
                    // The remark assignment for LR5051 matches the other two-channel branches.
                    this.m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    // The CHOneFive and CHTwoThree pair is reached only for LR5051.
                    this.m_MeterageMethodCHOneFive.CHOneFiveShowCurrentSelectEquipmentSetData();
                    this.m_MeterageMethodCHTwoThree.CHTwoThreeShowCurrentSelectEquipmentSetData();
                    // This is the last model test. By the time a name that matches no test falls
                    // out of the accept branch, the timing controls and the to/stop labels have
                    // already been updated.
                    return;
                }
            }
            else
            {
                // The working settings are restored from the backup, and the values just read stay
                // only in the read struct. No control is updated on this path, so the form still
                // shows what it showed before the button was pressed. If the backup was never
                // filled, this resets the working settings to nulls and zeros.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentModelName;
                // The serial number is restored alongside the model name, so after a cancel the
                // working settings pair the same two values they held before the button was
                // pressed.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentSerialNumber;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strEquipmentMachineGenusComment;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iSaveElectricPowerSet;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneRemark;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoRemark;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneWorryUnnecessarily;
                // Warm-up time is restored for channel one only, in step with the backup.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneWarmUpTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneAlarmInput;
                // Channel two's restore begins here with the same nine fields that the backup
                // saved.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoWorryUnnecessarily;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoAlarmInput;
                // The register timing group is restored once. Unlike the accept list, the restore
                // list has no repeated writes.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterInterval;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iSaveHour;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterStartMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterStartTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterStopMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strRegisterStopTime;
                // The pre-contract flag is read back from m_bPrecontractTimeData, the backup's
                // name for it.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bPrecontractTimeData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iRegisterMode;
                // Channel one's twelve scaling fields are restored from here, in the order they
                // were backed up.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneLetterColumns;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHOneScalingResult;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bIsUserTransformColOne;
                // Channel two's scaling fields follow, again twelve of them in the backup order.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoLetterColumns;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = minitypeDataMeterSetEquipmentConnectDataStruct2.m_iCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = minitypeDataMeterSetEquipmentConnectDataStruct2.m_strCHTwoScalingResult;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bIsUserTransformColTwo;
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHOneIsUserAlarm;
                // After the last restore the handler ends without calling OperationTimet or
                // changing m_bIsOperation, and no control is touched on this path.
                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = minitypeDataMeterSetEquipmentConnectDataStruct2.m_bCHTwoIsUserAlarm;
            }
        }
    }
}
