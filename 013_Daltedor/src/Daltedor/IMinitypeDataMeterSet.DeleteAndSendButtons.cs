/*
 * Button handlers for the selected data meter that delete its recorded data, set its clock, or
 * send it a full settings block, each through the serial communication object owned by the parent
 * MainWindow. The three handlers share one pattern: ask the device whether it is currently
 * recording, and if so show a warning dialog and send a stop-recording command before the real
 * command is sent. The target model name and serial number are read from static data structs that
 * other code fills. The settings handler validates the input, copies the static input struct field
 * by field into a new connect struct, and sends that struct. Two helpers compare the measurement
 * interval with the CH1 warm-up time and turn a warm-up index into display text.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Resources;
using DataStructFile;
using SerialCommunication;
using System.Drawing.Imaging;
using System.Drawing.Design;
using System.Data;
using System.Xml.XPath;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : UserControl
    {
        /// <summary>
        /// Deletes the recorded data on the device chosen in the selection struct. Each step runs
        /// only if the one before it succeeded or the user pressed OK, so cancelling a dialog or
        /// any failed send ends the handler silently with nothing further sent.
        /// </summary>
        private void MinitypeDataMeterSetDeltedDataButton_Click(object sender, EventArgs e)
        {
            // Asks the device whether it is recording. The answer picks the branch: a recording
            // device must first be stopped, and an idle one goes straight to the delete
            // confirmation.
            if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Receive_Minitype_IsReading(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
            {
                // Warns that the device is recording; only OK lets the handler go on and stop the
                // recording.
                IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications = new IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications();

                if (DialogResult.OK == IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications.ShowDialog())
                {
                    // The final false argument is passed to the start/stop command. A true result
                    // lets the delete confirmation follow, and a false result ends the handler
                    // without deleting.
                    if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_Minitype_RecordStartStop(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber,false))
                    {
                        IMinitypeDataMeterSetDeleteDataIsDelete IMinitypeDataMeterSetDeleteDataIsDelete = new IMinitypeDataMeterSetDeleteDataIsDelete();

                        if (DialogResult.OK == IMinitypeDataMeterSetDeleteDataIsDelete.ShowDialog())
                        {
                            // The clear command goes to the same model and serial number as the
                            // earlier reading check, because both read them from the same static
                            // selection struct.
                            if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_ClearRecordData(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
                            {
                                IMinitypeDataMeterSetDeleteDataEnd IMinitypeDataMeterSetDeleteDataEnd = new IMinitypeDataMeterSetDeleteDataEnd();
                                // The end dialog only reports success; its result is ignored
                                // because nothing follows it.
                                IMinitypeDataMeterSetDeleteDataEnd.ShowDialog();
                            }
                        }
                    }
                }
            }
            else
            {
                // Idle branch: no stop command is needed, so the flow starts at the same delete
                // confirmation used after a successful stop above.
                IMinitypeDataMeterSetDeleteDataIsDelete IMinitypeDataMeterSetDeleteDataIsDelete = new IMinitypeDataMeterSetDeleteDataIsDelete();

                if (DialogResult.OK == IMinitypeDataMeterSetDeleteDataIsDelete.ShowDialog())
                {
                    if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_ClearRecordData(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
                    {
                        IMinitypeDataMeterSetDeleteDataEnd IMinitypeDataMeterSetDeleteDataEnd = new IMinitypeDataMeterSetDeleteDataEnd();
                        IMinitypeDataMeterSetDeleteDataEnd.ShowDialog();
                    }
                }
            }

        }

        /// <summary>
        /// Sets the device clock to the PC's local time. It uses the same stop-recording-first
        /// pattern as the delete handler, but the idle branch sends the clock with no confirmation
        /// dialog at all.
        /// </summary>
        private void MinitypeDataMeterSetSendMachineryTimeButton_Click(object sender, EventArgs e)
        {
            // Same recording check as the delete handler, against the same selected model and
            // serial number.
            if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Receive_Minitype_IsReading(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
            {
                IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications = new IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications();

                if (DialogResult.OK == IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications.ShowDialog())
                {
                    if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_Minitype_RecordStartStop(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber,false))
                    {
                        // The time is read only after the stop command has returned, so the value
                        // sent does not include time spent in the warning dialog.
                        DateTime CurrentDateTime = DateTime.Now;

                        if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_Clock(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber, CurrentDateTime))
                        {
                            IMinitypeDataMeterSetSendMachineryTime IMinitypeDataMeterSetSendMachineryTime = new IMinitypeDataMeterSetSendMachineryTime();
                            IMinitypeDataMeterSetSendMachineryTime.ShowDialog();
                        }
                    }
                }
            }
            else
            {
                // Idle branch: the time is read just before sending, and the result dialog is
                // shown only when Send_Clock reports success.
                DateTime CurrentDateTime = DateTime.Now;

                if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_Clock(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber, CurrentDateTime))
                {
                    IMinitypeDataMeterSetSendMachineryTime IMinitypeDataMeterSetSendMachineryTime = new IMinitypeDataMeterSetSendMachineryTime();
                    IMinitypeDataMeterSetSendMachineryTime.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Validates the user's settings, builds a connect struct from the static current-input
        /// struct, and sends it with Send_LR5000Setting. Any failed check returns before anything
        /// is sent to the device.
        /// </summary>
        private void MinitypeDataMeterSetSendSetingButton_Click(object sender, EventArgs e)
        {
            // Stops when the CH1 warm-up time is not shorter than the measurement interval, for
            // the models checked inside that method, which shows its own error dialog.
            if (!RegisterIntervalIsMaxWarmUpTime())                return;
            // Start/stop time check, with the same convention: false means stop.
            if (!RegisterStartTimeAndStopTimeIsReght())                return;
            // Unlike the two checks above, this one stops the send when it returns true.
            if (RegisterIntervalSelectIsRight())                return;

            // The picker comparison below runs only when both the start method and the stop method
            // are greater than 1. For other method values the picker contents are not checked
            // here.
            if ((DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod > 1) && (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod > 1))
            {
                // The times are taken from the two date-time pickers, not from the start/stop time
                // strings copied into the connect struct further down.
                DateTime dt_start = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value;
                DateTime dt_stop = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value;

                // Equal times also count as an error. For example, start 10:00 and stop 10:00
                // shows the error dialog and returns.
                if (dt_stop <= dt_start)
                {
                    IMinitypeDataMeterSetTimeInputError IMinitypeDataMeterSetTimeInputError = new IMinitypeDataMeterSetTimeInputError();
                    IMinitypeDataMeterSetTimeInputError.ShowDialog();
                    return;
                }

                // The start time must not already be in the past when the user presses the button.
                DateTime CurrentDateTime = DateTime.Now;

                // A start time earlier than now, or one whose year is later than 2039, reuses the
                // same time input error dialog and ends the send.
                if ((dt_start < CurrentDateTime) || (dt_start.Year > 2039))
                {
                    IMinitypeDataMeterSetTimeInputError IMinitypeDataMeterSetTimeInputError = new IMinitypeDataMeterSetTimeInputError();
                    IMinitypeDataMeterSetTimeInputError.ShowDialog();
                    return;
                }
            }

            // A new connect struct is built on each click, so no values carry over from an earlier
            // send.
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct MinitypeDataMeterSetEquipmentConnectDataStruct;
            MinitypeDataMeterSetEquipmentConnectDataStruct = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();

            // Fields are copied only when both the model name and the serial number are non-empty.
            // Otherwise the struct keeps whatever its constructor gave it, and those values are
            // still passed to the reading check and the send below.
            if ((DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.Length > 0) && (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber.Length > 0))
            {
                //机器设置

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
                // The model name and serial number copied here are the ones the device commands
                // below address, not the ones in the selection struct used by the other two
                // handlers.
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;

                //CH1CH2选定
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveElectricPowerSet = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                //CH1
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
                //CH2
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput;
                //记录
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
                // Recording block: the interval string, save hour, start/stop methods and times,
                // the saved-time flag and the record mode are copied unchanged from the input
                // struct.
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bPrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                //CH1
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace;
                // When the CH1 decimal-point flag is off, the place is sent as -1 instead of the
                // input value; for example, flag false with an input place of 2 still sends -1.
                if (MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneRadixPointPlace)
                    MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                else MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHOneRadixPointPlace = -1;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHOneScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColOne = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne;
                //CH2
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
                // For CH2 the decimal-point place is copied as it is, whatever the CH2 flag says.
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_iCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_strCHTwoScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult;

                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bIsUserTransformColTwo = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                MinitypeDataMeterSetEquipmentConnectDataStruct.m_bCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
           }

            // The device is contacted only when this character check returns false, after the
            // struct is fully built.
            if (!UserInputIsLawlessCharacter())
            {
                // The reading check uses the model and serial from the just-built connect struct.
                if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Receive_Minitype_IsReading(MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName, MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber))
                {
                    IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications = new IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications();

                    if (DialogResult.OK == IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications.ShowDialog())
                    {
                        // Recording must be stopped (false argument) before the settings
                        // confirmation is shown; if the stop fails, nothing more happens.
                        if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_Minitype_RecordStartStop(MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName, MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber, false))
                        {
                            IMinitypeDataMeterSetSendSeting IMinitypeDataMeterSetSendSeting = new IMinitypeDataMeterSetSendSeting();

                            if (DialogResult.OK == IMinitypeDataMeterSetSendSeting.ShowDialog())
                            {
                                // The connect struct is passed whole, together with its own model
                                // name and serial number as the address.
                                if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_LR5000Setting(MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName, MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber, MinitypeDataMeterSetEquipmentConnectDataStruct))
                                {
                                    IMinitypeDataMeterSetSendSetingEnd IMinitypeDataMeterSetSendSetingEnd = new IMinitypeDataMeterSetSendSetingEnd();
                                    IMinitypeDataMeterSetSendSetingEnd.ShowDialog();
                                    // SendSetEndSaveSeting runs only after a successful send and
                                    // only after the user has closed the end dialog, so a failed
                                    // send saves nothing.
                                    SendSetEndSaveSeting();
                                }
                            }
                        }
                    }
                }
                else
                {
                    // Idle branch: it skips the warning and stop command and goes straight to the
                    // same confirm, send and save sequence.
                    IMinitypeDataMeterSetSendSeting IMinitypeDataMeterSetSendSeting = new IMinitypeDataMeterSetSendSeting();

                    if (DialogResult.OK == IMinitypeDataMeterSetSendSeting.ShowDialog())
                    {
                        if (((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Send_LR5000Setting(MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentModelName, MinitypeDataMeterSetEquipmentConnectDataStruct.m_strEquipmentSerialNumber, MinitypeDataMeterSetEquipmentConnectDataStruct))
                        {
                            IMinitypeDataMeterSetSendSetingEnd IMinitypeDataMeterSetSendSetingEnd = new IMinitypeDataMeterSetSendSetingEnd();
                            IMinitypeDataMeterSetSendSetingEnd.ShowDialog();
                            SendSetEndSaveSeting();
                        }
                    }
                }
            }
        }


        //True为最大预热时间已经小于计测间隔，反之为小
        public bool RegisterIntervalIsMaxWarmUpTime()
        {
            // Applies only when the selected model is LR5041, LR5042 or LR5043; every other model
            // returns true at once. The interval string and the CH1 warm-up text are each split
            // into a number part and a one-character unit. If the units match, the numbers are
            // compared; for example, "10s" against a "5s" warm-up gives 5 < 10, so it returns
            // true. If the units differ, no comparison is made and the method returns true.
            if ((DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0) ||
                (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0) ||
                (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0))
            {
                string lst_Left_RegisterIntervalSelect;
                string lst_Right_RegisterIntervalSelect;
                string lst_Left_WarmUpTime;
                string lst_Right_WarmUpTime;

                // One character is split off the end as the unit. An interval string shorter than
                // one character makes Substring throw ArgumentOutOfRangeException.
                int ThanCompareData = 1;

                //间隔时间
                lst_Left_RegisterIntervalSelect = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval.Substring(0,
                                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval.Length - ThanCompareData);

                // The unit is the last character, taken from Length - 1 with a length of 1.
                lst_Right_RegisterIntervalSelect = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval.Substring(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval.Length - ThanCompareData,
                                                ThanCompareData);

                //预热时间
                lst_Left_WarmUpTime = GetWarmUpTimeText(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime).Substring(0,
                                                        GetWarmUpTimeText(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime).Length - ThanCompareData);

                lst_Right_WarmUpTime = GetWarmUpTimeText(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime).Substring(GetWarmUpTimeText(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime).Length - ThanCompareData,
                                                       ThanCompareData);

                // For an "OFF" warm-up text the split gives "OF" and "F". A number is parsed only
                // when this unit equals the interval's unit.
                if (lst_Right_RegisterIntervalSelect.CompareTo(lst_Right_WarmUpTime) == 0)   //时间单位一样，比较数值大小
                {
                    // float.Parse uses the current culture and throws FormatException if either
                    // left part is not a number. Equal values fail the check, because the warm-up
                    // time must be strictly smaller.
                    if (float.Parse(lst_Left_WarmUpTime) < float.Parse(lst_Left_RegisterIntervalSelect))
                    {
                        return true;
                    }
                    else
                    {
                        // The error is shown here, so callers only need to stop on false.
                        IWarmUpTimeSelectError IWarmUpTimeSelectError = new IWarmUpTimeSelectError();
                        IWarmUpTimeSelectError.ShowDialog();
                        return false;
                    }
                }
            }
            // Reached when the model is not in the list or the two units differ.
            return true ;
        }

        /// <summary>
        /// Turns a warm-up selection index into its display text, using the resource strings looked
        /// up through controlManager.
        /// </summary>
        private string GetWarmUpTimeText(int iSelectItem)
        {
            string lst_SelectText = "";

            // Indexes 1 to 5 map to Res_recordSec0 through Res_recordSec4. Index 6 maps to
            // Res_recordSec7 and index 7 to Res_recordSec8, so Res_recordSec5 and Res_recordSec6
            // are never used here.
            switch (iSelectItem)
            {
                // Index 0 gives the fixed text "OFF", not a resource string.
                case 0:
                    lst_SelectText = "OFF";
                    break;
                case 1:
                    lst_SelectText = controlManager.GetString("Res_recordSec0");
                    break;
                case 2:
                    lst_SelectText = controlManager.GetString("Res_recordSec1");
                    break;
                case 3:
                    lst_SelectText = controlManager.GetString("Res_recordSec2");
                    break;
                case 4:
                    lst_SelectText = controlManager.GetString("Res_recordSec3");
                    break;
                case 5:
                    lst_SelectText = controlManager.GetString("Res_recordSec4");
                    break;
                case 6:
                    lst_SelectText = controlManager.GetString("Res_recordSec7");
                    break;
                case 7:
                    lst_SelectText = controlManager.GetString("Res_recordSec8");
                    break;
                // Any index outside 0 to 7, negative ones included, also gives "OFF".
                default:
                    lst_SelectText = "OFF";
                    break;
            }
            return lst_SelectText;
        }
    }
}
