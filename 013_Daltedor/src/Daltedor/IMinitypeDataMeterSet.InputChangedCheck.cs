/*
 * Decides whether the equipment settings the user has entered differ from the stored settings of
 * the same device in the shown-equipment list. The single method reads static members reached
 * through DataStruct: the current input struct, the list of shown equipment entries, and a
 * selected-mode struct whose mode name decides which fields count. It first looks for list entries
 * whose model name and serial number equal the input. For each such entry it runs the comparison
 * branch for one of nine model literals and reports true at the first field that differs. The
 * method assigns none of that state itself; it only reads it.
 */
using System;
using System.Windows.Forms;
using DataStructFile;

namespace Daltedor
{
	/// <summary>
	/// IMinitypeDataMeterSet에 대한 요약 설명입니다.
	/// </summary>
	public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Returns true when the user's input differs from the stored settings of a matching
        /// device, and false otherwise. An empty input model name gives false at once. Otherwise
        /// each list entry is matched on model name and serial number. For a match, the branch for
        /// the selected mode name compares that model's fields, and the first differing field
        /// returns true. A matching entry with no differences does not stop the loop, so later
        /// entries with the same model and serial are also checked. A result of false therefore
        /// means no matching entry differs on any field its branch compares.
        /// </summary>
        private bool UserIsChangedEquipmentSeting()
        {
            // An empty input model name is taken as no change, and the list is not scanned at all.
            // Example: model name "" has Length 0, and 0 < 1, so the result is false even when the
            // serial number and every channel field hold values. Only the empty string takes this
            // exit, since Length is below one for no other string. The field must not be null,
            // because Length is read on it directly and a null reference would throw here instead
            // of producing a bool.
            if (DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.Length < 1)
            {
                // Returning here also skips the serial-number check, so a serial number entered
                // together with an empty model name is never compared. A caller that receives
                // false cannot tell this case apart from the one where a matching device exists
                // and nothing differs, or from the one where no device matches. All three give the
                // same value, so code that needs to tell them apart has to test the model name and
                // the list itself.
                return false;
            }

            // The loop walks the shown-equipment list by index from 0 to Count - 1 and re-reads
            // Count before each pass. An empty list means the body never runs, and the method
            // falls through to the final false. Entries are tested in list order. When more than
            // one entry carries the same model name and serial number, the first one that shows a
            // difference decides the result, and entries after it are not examined. A matching
            // entry with no difference lets the scan go on.
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
            {
                // oEquipment is declared inside the loop body, so each pass works with its own
                // variable and no reference or field value carries over from the entry examined on
                // the previous pass.
                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct oEquipment = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                // Each element is cast to MinitypeDataMeterSetEquipmentConnectDataStruct. The cast
                // needs every element to be of that type; an element of any other type makes it
                // throw InvalidCastException, and the method then ends with that exception instead
                // of a bool. After this line oEquipment refers to the i-th list entry, and every
                // comparison below reads its fields against the input struct. A null element would
                // pass the cast for a reference type but would then fail on the first field access
                // in the next test.
                oEquipment = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                // An entry is a candidate only when both its model name and its serial number
                // equal the input, each tested with String.CompareTo == 0. That call compares
                // under the current culture's rules, not ordinally. Example: list entries (LR5001,
                // A1) and (LR5021, B2), with input LR5021 and B2. The first entry fails on the
                // model name and is skipped, while the second passes and goes on to the field
                // checks. CompareTo is called on the entry's own strings, so those must not be
                // null.
                if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) == 0 && oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) == 0)
                {
                    // 기기가 이전것과 같이  때는 내용이 변하지 않는다.
                    if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)  // LR5001
                    {
                        // The branch is chosen by the mode name in the selected-mode struct, not
                        // by the matched entry's model name, so the two can differ. With LR5001
                        // selected, both channels are compared: for each channel the remark,
                        // scaling values, unit, letter columns, limits, alarm input, user-scaling
                        // data, radix place, user-transform flag and user-alarm flag. The shared
                        // recording settings are compared as well. Strings count as changed when
                        // CompareTo is non-zero, which includes a null input against a non-null
                        // stored value, because any string compares greater than null. Integers
                        // and booleans use !=.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_strCHTwoRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strCHTwoScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0
                            || oEquipment.m_strCHTwoScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_strCHTwoUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0
                            || oEquipment.m_strCHTwoLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0
                            || oEquipment.m_iCHTwoAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHTwoIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling
                            || oEquipment.m_strCHTwoOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0
                            || oEquipment.m_strCHTwoOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0
                            || oEquipment.m_strCHTwoScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0
                            || oEquipment.m_strCHTwoScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_iCHTwoRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace
                            || oEquipment.m_bIsUserTransformColTwo != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm
                            || oEquipment.m_bCHTwoIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm // 2006.07.28 추가함.
                            )
                        {
                            // Returning here ends both the branch and the loop, so no later list
                            // entry is examined. Example with LR5001 selected: the stored channel
                            // two upper limit is "50" and the input is "60", with all earlier
                            // terms equal. The chain reaches the CHTwoUpperLimitValue term,
                            // CompareTo gives a non-zero result, and the method returns true. If
                            // every term is equal instead, control leaves this if, skips the
                            // remaining else-if branches because one has already been taken, and
                            // goes on to the next list entry.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)  // LR5011
                    {
                        // With LR5011 selected, only channel one is compared, together with the
                        // device and recording settings. No channel two term appears, so editing a
                        // channel two remark, scaling, limit or alarm field cannot make this
                        // branch return true. There is no warm-up time term either. The start and
                        // stop time strings are both passed through StringTransformDateTime and
                        // the two results are compared with !=. Whether two differently written
                        // times count as a change therefore depends on what that helper returns
                        // and on how != treats its type.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5011 selected: the stored register interval is "10"
                            // and the input is "20", with all earlier terms equal. CompareTo is
                            // non-zero and true is returned here. Now take the same data, except
                            // that only channel two's remark differs. No term in this branch is
                            // true, so the loop moves on. The method then ends with false, unless
                            // another entry with the same model name and serial number differs on
                            // one of this branch's fields.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)  // LR5031
                    {
                        // The LR5031 branch tests exactly the same terms, in the same order, as
                        // the LR5011 branch: device, recording and channel-one fields, with no
                        // warm-up, CHUser, MeterageArea or channel two terms. An edit meant to
                        // apply to both models therefore has to be made in both branches. Because
                        // || stops at the first true term, StringTransformDateTime runs for the
                        // start time only when every earlier term is equal. It runs for the stop
                        // time only when the stop method matches as well.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5031 selected: the stored save hour is 1 and the
                            // input is 0. m_iSaveHour is compared with !=, so this term is true
                            // and the method returns here. On the input side this term reads
                            // m_iSaveHour on the input struct, not a field with the
                            // m_iInputEquipmentSet prefix that most other input fields carry.
                            // Anyone renaming or adding input fields has to match that name
                            // exactly, or this term will compare the wrong value.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)  // LR5041
                    {
                        // LR5041 adds an m_iCHOneWarmUpTime term to the LR5011 set, placed right
                        // after the channel one remark, and it still compares channel one only.
                        // Example: the stored warm-up is 5 and the input is 10, with everything
                        // else equal. With LR5041 selected the warm-up term is true and the method
                        // returns true. The same data with LR5011 or LR5031 selected skips that
                        // field, so the loop finishes and the method returns false.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_iCHOneWarmUpTime != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Returning on the first difference means the bool says nothing about
                            // which field changed or how many did. Example with LR5041 selected:
                            // the stored precontract flag is false and the input is true. That
                            // term is true, so the method returns true here even though no channel
                            // field changed. Terms placed after the precontract term are never
                            // evaluated in that case, so any StringTransformDateTime call further
                            // down the chain is skipped as well.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)  // LR5042
                    {
                        // The LR5042 branch repeats the LR5041 terms exactly, warm-up time
                        // included. Boolean terms such as m_bCHOneIsUsrScaling,
                        // m_bPrecontractTimeData and m_bIsUserTransformColOne are compared by
                        // value with !=. Turning one of these flags on and then off again before
                        // the call leaves it equal to the stored value, so it counts as no change.
                        // Turning it only once counts as a change, and this branch then returns
                        // true.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_iCHOneWarmUpTime != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5042 selected: the stored channel one radix place is
                            // 2 and the input is 3. That int term sits near the end of the chain,
                            // so it is reached only when every earlier term is equal, and then
                            // true is returned here. Any earlier difference would already have
                            // returned true from this same statement, so the result is identical
                            // either way. Only the terms actually evaluated differ.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)  // LR5043
                    {
                        // LR5043 is the third model that shares the warm-up term set with LR5041
                        // and LR5042, so all three react to the same fields. The mode name is
                        // matched with CompareTo against the literal "LR5043", a culture-aware and
                        // case-sensitive test. A mode name such as "lr5043" does not select this
                        // branch and matches no other literal either. For that entry nothing is
                        // compared, and the method falls through to false.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_iCHOneWarmUpTime != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5043 selected: the stored channel one lower limit is
                            // "-10" and the input is "-5". CompareTo returns non-zero, and the
                            // method returns true. Limits, scaling values and the register
                            // interval are held as strings here, so the comparison is on text and
                            // not on numeric value. "5" and "5.0" therefore count as different,
                            // and so do values that differ only in leading zeros or spacing.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)  // LR5061
                    {
                        // LR5061 uses the channel-one set with m_iCHOneWorryUnnecessarily in place
                        // of the warm-up term, so warm-up time is not compared for this model.
                        // Example: the stored m_iCHOneWorryUnnecessarily is 0 and the input is 1.
                        // With LR5061 selected that term is true and the method returns true. With
                        // LR5041 selected the same difference is ignored, because that branch
                        // reads warm-up time instead.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_iCHOneWorryUnnecessarily != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm  // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5061 selected: the stored register start method is 0
                            // and the input is 1. The != term is true, and the method returns here
                            // before the StringTransformDateTime call for the start time, because
                            // that call comes later in the chain and || stops at the first true
                            // term. Edits to the start time alone reach this return only when the
                            // start method and every earlier term are equal.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)  // LR5021
                    {
                        // LR5021 compares both channels, as LR5001 does. It adds m_iCHOneCHUser
                        // and m_iCHOneMeterageArea ahead of channel one's scaling fields, and
                        // m_iCHTwoCHUser and m_iCHTwoMeterageArea ahead of channel two's. It has
                        // no warm-up or WorryUnnecessarily term. The position of these terms
                        // changes only which term stops the chain, not the bool that is returned,
                        // since every term is an independent inequality.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_strCHTwoRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0
                            || oEquipment.m_iCHOneCHUser != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser
                            || oEquipment.m_iCHOneMeterageArea != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_iCHTwoCHUser != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser
                            || oEquipment.m_iCHTwoMeterageArea != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea
                            || oEquipment.m_strCHTwoScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0
                            || oEquipment.m_strCHTwoScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_strCHTwoUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0
                            || oEquipment.m_strCHTwoLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0
                            || oEquipment.m_iCHTwoAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHTwoIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling
                            || oEquipment.m_strCHTwoOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0
                            || oEquipment.m_strCHTwoOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0
                            || oEquipment.m_strCHTwoScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0
                            || oEquipment.m_strCHTwoScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_iCHTwoRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace
                            || oEquipment.m_bIsUserTransformColTwo != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm
                            || oEquipment.m_bCHTwoIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5021 selected: the stored m_iCHTwoMeterageArea is 1
                            // and the input is 2, with all earlier terms equal. The != term is
                            // true, and the method returns true. With LR5001 selected the same
                            // difference would not be seen, because that branch has no
                            // MeterageArea term. The loop would then finish and the method would
                            // return false.
                            return true;
                        }
                    }
                    else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)  // LR5051
                    {
                        // LR5051 has the widest term set: all LR5021 terms plus
                        // m_iCHOneWorryUnnecessarily and m_iCHTwoWorryUnnecessarily, each placed
                        // right after its channel's MeterageArea term. Every field compared by the
                        // LR5001 or LR5021 branches is compared here as well, so any change those
                        // branches would report is also reported under LR5051. Warm-up time is not
                        // among these terms.
                        if (oEquipment.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0
                            || oEquipment.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0
                            || oEquipment.m_strEquipmentMachineGenusComment.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0
                            || oEquipment.m_iSaveElectricPowerSet != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet
                            || oEquipment.m_strCHOneRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0
                            || oEquipment.m_strCHTwoRemark.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0
                            || oEquipment.m_iCHOneCHUser != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser
                            || oEquipment.m_iCHOneMeterageArea != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea
                            || oEquipment.m_iCHOneWorryUnnecessarily != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily
                            || oEquipment.m_strCHOneScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0
                            || oEquipment.m_strCHOneScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_strCHOneUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0
                            || oEquipment.m_strCHOneLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0
                            || oEquipment.m_iCHOneAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput
                            || oEquipment.m_iCHTwoCHUser != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser
                            || oEquipment.m_iCHTwoMeterageArea != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea
                            || oEquipment.m_iCHTwoWorryUnnecessarily != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily
                            || oEquipment.m_strCHTwoScalingA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0
                            || oEquipment.m_strCHTwoScalingB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_strCHTwoUpperLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0
                            || oEquipment.m_strCHTwoLowerLimitValue.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0
                            || oEquipment.m_iCHTwoAlarmInput != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput
                            || oEquipment.m_strRegisterInterval.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0
                            || oEquipment.m_iSaveHour != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour
                            || oEquipment.m_iRegisterStartMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStartTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime)
                            || oEquipment.m_iRegisterStopMethod != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod
                            || StringTransformDateTime(oEquipment.m_strRegisterStopTime) != StringTransformDateTime(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime)
                            || oEquipment.m_bPrecontractTimeData != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData
                            || oEquipment.m_iRegisterMode != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode
                            || oEquipment.m_bCHOneIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling
                            || oEquipment.m_strCHOneOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0
                            || oEquipment.m_strCHOneOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0
                            || oEquipment.m_strCHOneScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0
                            || oEquipment.m_strCHOneScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0
                            || oEquipment.m_strCHOneAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0
                            || oEquipment.m_strCHOneLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0
                            || oEquipment.m_iCHOneRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace
                            || oEquipment.m_bIsUserTransformColOne != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne
                            || oEquipment.m_bCHTwoIsUsrScaling != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling
                            || oEquipment.m_strCHTwoOriginalDataA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0
                            || oEquipment.m_strCHTwoOriginalDataB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0
                            || oEquipment.m_strCHTwoScalingResultA.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0
                            || oEquipment.m_strCHTwoScalingResultB.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0
                            || oEquipment.m_strCHTwoAssistantUnit.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0
                            || oEquipment.m_strCHTwoLetterColumns.CompareTo(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0
                            || oEquipment.m_iCHTwoRadixPointPlace != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace
                            || oEquipment.m_bIsUserTransformColTwo != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo
                            || oEquipment.m_bCHOneIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm
                            || oEquipment.m_bCHTwoIsUserAlarm != DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm // 2006.07.28 추가함.
                            )
                        {
                            // Example with LR5051 selected: the stored m_iCHTwoWorryUnnecessarily
                            // is 0 and the input is 1, so true is returned here. If every term is
                            // equal, control falls out of the whole else-if chain. No other branch
                            // runs for this entry, because an else-if chain enters at most one
                            // branch, and the scan goes on to the next list entry.
                            return true;
                        }
                    }

                }
            }
            // Reached when no return true has fired. That happens when the list is empty, or no
            // entry has both the input model name and the input serial number, or the selected
            // mode name is none of LR5001, LR5011, LR5031, LR5041, LR5042, LR5043, LR5061, LR5021
            // and LR5051. It also happens when every matching entry equals the input on all terms
            // of the chosen branch. Example: one matching entry with mode name LR5099 gives false
            // without comparing any field.
            return false;
        }
    }
}
