/*
 * Takes a snapshot of the settings currently entered for a Minitype data recorder so they can
 * later be applied elsewhere. When the copy button is clicked, the handler first runs an input
 * check and then asks for confirmation in a modal dialog. On confirmation it copies every field of
 * the shared current-input structure into the shared copy structure, both reached through the
 * static DataStructFile.DataStruct. It then sets the copy flag, shows a completion dialog and
 * enables the affix button, so the affix step is only reachable after a snapshot exists. Because
 * both structures are shared state, the snapshot keeps whatever values the input structure held at
 * the moment of confirmation.
 */
using System;
using System.Windows.Forms;
using System.IO.Ports;

namespace Daltedor
{
	/// <summary>
	/// Minitype 数据记录仪的设置界面
	/// </summary>
    public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Set to true only after the user has confirmed and every field has been copied; nothing
        /// in this file sets it back to false, so once true it stays true for the life of the
        /// control.
        /// </summary>
        bool m_bIsCopy = false;

        /// <summary>
        /// Enabled only at the end of a confirmed copy. That order means the paste step cannot
        /// start before the copy structure has been filled by this handler.
        /// </summary>
        private System.Windows.Forms.Button m_MinitypeDataMeterSetAffixSetingButton;

        /// <summary>
        /// Copy button handler. It validates, confirms, copies, marks and enables, in that order.
        /// Returning early at either of the first two steps leaves the copy structure, the flag and
        /// the affix button exactly as they were, so an earlier snapshot survives.
        /// </summary>
        private void MinitypeDataMeterSetCopySetingButton_Click(object sender, System.EventArgs e)
        {
            // When the input check reports a problem, the handler stops before any dialog opens.
            // As a result, invalid input is never copied into the snapshot.
            if (UserInputIsLawlessCharacter() == true)
            {
                return;
            }
            // A new confirmation dialog is created on each click, so it carries no state between
            // clicks.
            IMinitypeDataMeterSetCopySeting MinitypeDataMeterSetCopySeting = new IMinitypeDataMeterSetCopySeting();
            // Only an OK result proceeds. Cancel or closing the dialog writes nothing, and the
            // previous snapshot, if any, stays untouched.
            if (MinitypeDataMeterSetCopySeting.ShowDialog() == DialogResult.OK)
            {
                // Begins a field-by-field copy from the current-input structure to the copy
                // structure. Each line pairs m_strInput…/m_iInput…/m_bInput… with the matching
                // m_strCopy…/m_iCopy…/m_bCopy… field. A field added to the input structure is left
                // out of the snapshot unless a matching line is added here and in the copy
                // structure. Order among these assignments does not matter, since none reads a
                // value written earlier in the list.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetModelName = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetSerialNumber = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetMachineGenusComment = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                // The power-saving setting is held as an int on both sides and copied unchanged.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetSaveElectricPowerSet = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoRemark = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                // Channel one settings start here: user selection, measuring range, the
                // WorryUnnecessarily value, warm-up time, scaling A/B and unit, upper and lower
                // limits, and alarm input.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
                // Warm-up time is copied for channel one only. The channel two block that follows
                // has no warm-up line.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWarmUpTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit;
                // Limits are kept as strings, so they are copied as text without any parsing or
                // range check at this point.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
                // Channel two settings mirror channel one field for field, apart from the warm-up
                // time.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoCHUser = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoMeterageArea = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoWorryUnnecessarily = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoUpperLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoLowerLimitValue = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoAlarmInput = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput;
                // Recording settings follow: interval, save hour, start and stop methods with
                // their times, the flag for saving preset-time data, and the recording mode.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterInterval = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;
                // This field carries the same name m_iSaveHour in both structures, unlike the
                // prefixed names around it.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iSaveHour = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterStartMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                // Start and stop times are copied as strings together with their method values.
                // The pairing stays consistent because both halves come from the same input
                // snapshot.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterStartTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterStopMethod = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterStopTime = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetSavePrecontractTimeData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterMode = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                // Channel one user-scaling details start here: the scaling flag, original data
                // A/B, scaling results A/B, assistant unit, letter columns, decimal-point
                // settings, and single original and result values.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                // RadixPointPlace exists as both a bool and an int. Both are copied, so neither is
                // lost when the snapshot is taken.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult;
                // Channel two user-scaling details mirror the channel one block above field for
                // field.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoIsUsrScaling = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalDataA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalDataB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResultA = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResultB = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoAssistantUnit = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoLetterColumns = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoRadixPointPlace = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalData = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResult = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult;
                // The per-channel user alarm flags are the last values copied, one each for
                // channel one and channel two.
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoIsUserAlarm = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                // The flag is set only after all assignments above have run, so a true value means
                // the snapshot was fully written in this handler.
                m_bIsCopy = true;
                // The completion dialog is modal, and its result is ignored; whatever button
                // closes it, the affix button is still enabled afterwards.
                IMinitypeDataMeterSetCopySetingEnd MinitypeDataMeterSetCopySetingEnd = new IMinitypeDataMeterSetCopySetingEnd();
                MinitypeDataMeterSetCopySetingEnd.ShowDialog();
                // Enabling the affix button here makes the paste step available only after at
                // least one confirmed copy. Nothing in this file disables it again.
                m_MinitypeDataMeterSetAffixSetingButton.Enabled = true;
            }
        }
    }
}
