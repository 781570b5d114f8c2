/*
 * Decides whether the meter settings the user has entered differ from the stored record of the
 * same device. It reads three static members of DataStructFile.DataStruct: the current input
 * struct, the checked selection struct and the ArrayList of stored equipment records. Control
 * first checks the entered model name, then requires the selection and the input to name the same
 * model and serial, then scans the records for that device. The selected model name chooses which
 * fields are compared, and the first unequal field returns true. All three members must already be
 * filled before the call, because nothing here loads or changes them.
 */
using System;
using System.Windows.Forms;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : UserControl
    {
        /// <summary>
        /// Returns true only when a stored record matches both the entered model name and the
        /// entered serial number, and at least one field compared by the selected model's branch
        /// differs between that record and the input. Every other path returns false: an empty
        /// model name, a selection naming another device, an empty record list, no record with that
        /// model and serial, or a model name outside the nine handled ones. The method only reads
        /// shared state and writes nothing, so repeated calls give the same answer until the input,
        /// the selection or the record list changes.
        /// </summary>
        public bool EquipmentSetingIsChanged()
        {
            // An entered model name of zero length leaves nothing to identify the device, so the
            // method answers false at once without touching the selection or the record list. The
            // field must be non-null at this point, because its Length is read directly and a null
            // string would throw a NullReferenceException. For example, an input whose model name
            // has just been set to an empty string yields false here, whatever values the other
            // input fields hold. Callers therefore see false both for "nothing entered" and for
            // "entered and unchanged".
            if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName.Length < 1)
                return false;

            // The checked selection and the input must name the same device: model name and serial
            // number must each compare equal through String.CompareTo, which returns 0 for equal
            // strings under a culture-sensitive comparison. If either part differs, the whole scan
            // is skipped and control falls through to the final return false, so a mismatch here
            // is never reported as a change. The branch tests below read the model name from the
            // selection, not from the record, so this step also ensures that the branch chosen
            // belongs to the same model as the record being compared.
            if ((DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName)) == 0 
                && (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber)) == 0)
            {
                // Holds each record while the loop examines it. The value created here is replaced
                // by the cast on the first pass; when the list is empty the loop body never runs,
                // this value is never read, and the method goes straight to its final return
                // false. Because the variable lives outside the loop, it keeps the last record
                // examined, but nothing after the loop reads it.
                DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct data = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                // Walks the stored records in list order, reading Count again on each pass. The
                // loop does not stop at the first record with the right model and serial: if that
                // record shows no difference, later records are still examined, and any one of
                // them that matches and differs makes the method return true. For example, with
                // three records where only the third matches the input and its CH1 upper limit
                // differs, the first two fail the identity test and are skipped, and the third
                // returns true. Only after the last record does the loop end and false follow.
                for (int i = 0; i < DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                {
                    // The list is a non-generic ArrayList, so each element comes out as object and
                    // must be cast back to the connect-data type before its fields can be read. An
                    // element of any other type would make this cast throw InvalidCastException
                    // instead of being skipped, so the method relies on every element of the list
                    // being this record type. A null element would also fail here or at the first
                    // field access, depending on whether the type is a struct or a class, so the
                    // list is expected to hold only filled records.
                    data = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                    // Only a record whose model name and serial number both equal the input takes
                    // part; every other record is passed over without comparing any settings. This
                    // pairs the input with its stored counterpart, so the field comparisons below
                    // always measure one device against itself rather than against a neighbour of
                    // the same model. The record's strings are the receivers of CompareTo and must
                    // be non-null, or a NullReferenceException is thrown; a null string on the
                    // input side is the argument and simply compares as unequal, because CompareTo
                    // returns a positive value for a null argument.
                    if (data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) == 0
                        && data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) == 0)
                    {
                        // The selected model name picks which field set is compared. The nine
                        // names are tested in a fixed order through else-if, so at most one branch
                        // runs per record. This branch covers the two-channel set: general fields,
                        // both channel remarks, scaling A and B, assistant unit, letter columns,
                        // upper and lower limits and alarm input for CH1 and CH2, the recording
                        // schedule, then user scaling, original data, scaling results, radix point
                        // place, transform and user-alarm flags for both channels. A name equal to
                        // none of the nine runs no branch, so that record can never produce true.
                        if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)
                        {
                            // The terms are joined with ||, so evaluation stops at the first field
                            // that differs and later fields are not read. Strings are compared by
                            // testing CompareTo against zero; integers and booleans use !=. For
                            // example, a stored CH2 lower limit of "0" against an input of "5"
                            // makes that term true, and the method answers true. The save-hour
                            // term reads the input's m_iSaveHour and the precontract term reads
                            // the input's SavePrecontractTimeData flag, so the names on the two
                            // sides do not always follow the same pattern; a new term must pair
                            // the fields by meaning, not by spelling.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_strCHTwoRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strCHTwoScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0)
                                || (data.m_strCHTwoScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_strCHTwoUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0)
                                || (data.m_strCHTwoLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0)
                                || (data.m_iCHTwoAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling) 
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHTwoIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling)
                                || (data.m_strCHTwoOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0)
                                || (data.m_strCHTwoOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0)
                                || (data.m_strCHTwoScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0)
                                || (data.m_strCHTwoScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_iCHTwoRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace)
                                || (data.m_bIsUserTransformColTwo != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo) 
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
                                || (data.m_bCHTwoIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm)) 
                            {
                                // One differing field among those listed is enough to report the
                                // settings as changed, and the method exits here without looking
                                // at any further records. If every listed field is equal, control
                                // leaves the branch, the else-if chain ends, and the loop goes on
                                // to the next record instead of returning false immediately. So
                                // for LR5001 the result depends on every record that matches the
                                // input's model and serial, not only on the first one found in the
                                // list.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)
                        {
                            // This branch and the LR5031 branch compare the same one-channel field
                            // set: general fields, the CH1 remark, CH1 scaling A and B, unit,
                            // letter columns, limits and alarm input, the recording schedule, and
                            // the CH1 user scaling, original data, scaling results, radix point
                            // place, transform and user-alarm fields. No CH2 field is read, so for
                            // LR5011 an edit that touches only CH2 values, such as a CH2 remark or
                            // CH2 upper limit in the input, leaves the result false. Short-circuit
                            // evaluation still applies, and the first differing field decides the
                            // outcome.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm))
                            {
                                // Reached when any CH1 or shared field differs for an LR5011
                                // record. For instance, with a stored register interval of "10"
                                // and an input interval of "60", the interval term is true, the
                                // method returns here, and the remaining CH1 scaling and flag
                                // terms after it are never evaluated. Records later in the list
                                // are not examined once this return is taken.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)
                        {
                            // Same field list as the LR5011 branch, term for term, so both models
                            // are treated alike: one channel of settings plus the shared recording
                            // schedule. The two conditions are written out separately rather than
                            // shared, so a field added to or removed from one of them changes only
                            // that model's behaviour; keeping LR5011 and LR5031 in step means
                            // editing both conditions the same way. As with every branch, the
                            // model name and serial terms at the head of the list were already
                            // confirmed equal before this branch was entered.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm))
                            {
                                // Returns true on the first differing field for an LR5031 record.
                                // If the stored register mode and the input register mode hold
                                // different integers, for instance 0 against 1, the != term is
                                // true and the result is true even when every string field on both
                                // sides is equal. When all the listed fields agree, this record
                                // contributes nothing and the loop continues with the next record
                                // in the list.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)
                        {
                            // LR5041 compares the one-channel set plus one integer, the CH1
                            // warm-up time, placed directly after the CH1 remark. This is the only
                            // field that separates the LR5041, LR5042 and LR5043 branches from the
                            // LR5011 and LR5031 ones. An input that differs from its record only
                            // in warm-up time therefore counts as a change for these three models
                            // and as no change for LR5011 or LR5031, where that field is never
                            // read. As elsewhere, the comparison uses the input's
                            // m_iInputEquipmentSetCHOneWarmUpTime against the record's
                            // m_iCHOneWarmUpTime.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_iCHOneWarmUpTime != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)) 
                            {
                                // Exits with true for an LR5041 record. For example, a stored
                                // warm-up time of 10 and an input warm-up time of 30 differ, so
                                // the warm-up term, sixth in the list, is true and evaluation
                                // stops there, before any scaling, limit or schedule field is
                                // read. If the warm-up times were equal, the later terms would be
                                // checked in order until one differed or the list ran out.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)
                        {
                            // LR5042 repeats the LR5041 field list exactly, including the CH1
                            // warm-up time, so both models report a change under the same
                            // conditions. The branch runs only when the selected model name
                            // compares equal to the literal LR5042 through CompareTo; a name
                            // carrying extra spaces or other characters matches none of the nine
                            // literals, runs no branch, and leaves that record unable to produce
                            // true. Since the earlier else-if tests failed to reach here, the
                            // selected name is known not to be LR5001, LR5011, LR5031 or LR5041.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_iCHOneWarmUpTime != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm))
                            {
                                // Returns true for an LR5042 record as soon as one field differs.
                                // When all listed fields agree, the loop moves on; if no later
                                // record shares the input's model and serial, the method ends with
                                // false, meaning the entered settings match the stored ones for
                                // every field this model compares.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)
                        {
                            // LR5043 again uses the warm-up-time field set shared with LR5041 and
                            // LR5042. Because the three branches hold separate but identical
                            // conditions, adding or removing a field in one of them changes only
                            // that model's result; keeping all three aligned means editing each
                            // condition. The order of terms is also the same, so for any input the
                            // first differing field, and thus the point where evaluation stops, is
                            // the same for these three models.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_iCHOneWarmUpTime != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm))
                            {
                                // Exit with true for an LR5043 record. For example, a stored CH1
                                // user-alarm flag of true against an input flag of false makes the
                                // last term true, so the method answers true even though that flag
                                // is checked only after every scaling and schedule field has
                                // compared equal.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)
                        {
                            // LR5061 uses the one-channel set but, instead of the warm-up time,
                            // compares the integer m_iCHOneWorryUnnecessarily against the input
                            // field of the same name, placed after the CH1 remark. An input that
                            // differs only in warm-up time therefore produces no change for
                            // LR5061, while a difference in this field does; for LR5041 to LR5043
                            // the reverse holds. Apart from that one term, the list matches LR5011
                            // and LR5031 exactly, so all other CH1 and schedule fields behave the
                            // same way for this model.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_iCHOneWorryUnnecessarily != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm))
                            {
                                // Returns true for an LR5061 record on the first differing field.
                                // If only the CH1 original data A string differs, every earlier
                                // term is false, that term is true, and the remaining original
                                // data B, scaling-result and flag terms are not evaluated. When
                                // nothing differs, this record is left behind and the scan
                                // continues.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)
                        {
                            // LR5021 uses the two-channel set of LR5001 and adds four integers:
                            // the CHUser and MeterageArea values of CH1 and of CH2, each pair
                            // placed just before that channel's scaling A term. A change to a
                            // channel's MeterageArea therefore counts for LR5021 but is ignored
                            // for LR5001, whose condition never reads it. Both channels' remarks,
                            // limits, alarm inputs, scaling data, radix point places, transform
                            // flags and user-alarm flags are compared, together with the shared
                            // recording schedule, so this branch reads every field the LR5001
                            // branch does plus these four.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_strCHTwoRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0)
                                || (data.m_iCHOneCHUser != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser)
                                || (data.m_iCHOneMeterageArea != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_iCHTwoCHUser != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser)
                                || (data.m_iCHTwoMeterageArea != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea)
                                || (data.m_strCHTwoScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0)
                                || (data.m_strCHTwoScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_strCHTwoUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0)
                                || (data.m_strCHTwoLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0)
                                || (data.m_iCHTwoAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHTwoIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling)
                                || (data.m_strCHTwoOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0)
                                || (data.m_strCHTwoOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0)
                                || (data.m_strCHTwoScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0)
                                || (data.m_strCHTwoScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_iCHTwoRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace)
                                || (data.m_bIsUserTransformColTwo != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo) 
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
                                || (data.m_bCHTwoIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm)) 
                            {
                                // Exit with true for an LR5021 record. With both channels
                                // compared, a difference on either side decides: a stored CH2
                                // scaling B of "1" against an input of "2" makes that term true
                                // even if every CH1 field is equal. Likewise a stored CH2 CHUser
                                // of 0 against an input of 1 returns true here before any CH2
                                // scaling string is compared.
                                return true;
                            }
                        }

                        else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
                        {
                            // LR5051 is the widest condition: the LR5021 two-channel set,
                            // including both channels' CHUser and MeterageArea, plus the CH1
                            // m_iCHOneWorryUnnecessarily integer placed after CH1 MeterageArea. No
                            // CH2 counterpart of that field is read, so only CH1's value of it can
                            // signal a change for this model. It is also the last name tested in
                            // the chain; a selected model name that gets past this test runs no
                            // comparison for the record, and the loop simply advances to the next
                            // one.
                            if ((data.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName) != 0)
                                || (data.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber) != 0)
                                || (data.m_strEquipmentMachineGenusComment.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment) != 0)
                                || (data.m_iSaveElectricPowerSet != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet)
                                || (data.m_strCHOneRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark) != 0)
                                || (data.m_strCHTwoRemark.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark) != 0)
                                || (data.m_iCHOneCHUser != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser)
                                || (data.m_iCHOneMeterageArea != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea)
                                || (data.m_iCHOneWorryUnnecessarily != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily)
                                || (data.m_strCHOneScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA) != 0)
                                || (data.m_strCHOneScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_strCHOneUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue) != 0)
                                || (data.m_strCHOneLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue) != 0)
                                || (data.m_iCHOneAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput)
                                || (data.m_iCHTwoCHUser != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser)
                                || (data.m_iCHTwoMeterageArea != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea)
                                || (data.m_strCHTwoScalingA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA) != 0)
                                || (data.m_strCHTwoScalingB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_strCHTwoUpperLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue) != 0)
                                || (data.m_strCHTwoLowerLimitValue.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue) != 0)
                                || (data.m_iCHTwoAlarmInput != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput)
                                || (data.m_strRegisterInterval.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval) != 0)
                                || (data.m_iSaveHour != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour)
                                || (data.m_iRegisterStartMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod)
                                || (data.m_strRegisterStartTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime) != 0)
                                || (data.m_iRegisterStopMethod != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod)
                                || (data.m_strRegisterStopTime.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime) != 0)
                                || (data.m_bPrecontractTimeData != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData)
                                || (data.m_iRegisterMode != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode)
                                || (data.m_bCHOneIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
                                || (data.m_strCHOneOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA) != 0)
                                || (data.m_strCHOneOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB) != 0)
                                || (data.m_strCHOneScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA) != 0)
                                || (data.m_strCHOneScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB) != 0)
                                || (data.m_strCHOneAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit) != 0)
                                || (data.m_strCHOneLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns) != 0)
                                || (data.m_iCHOneRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace)
                                || (data.m_bIsUserTransformColOne != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne)
                                || (data.m_bCHTwoIsUsrScaling != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling)
                                || (data.m_strCHTwoOriginalDataA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA) != 0)
                                || (data.m_strCHTwoOriginalDataB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB) != 0)
                                || (data.m_strCHTwoScalingResultA.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA) != 0)
                                || (data.m_strCHTwoScalingResultB.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB) != 0)
                                || (data.m_strCHTwoAssistantUnit.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit) != 0)
                                || (data.m_strCHTwoLetterColumns.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns) != 0)
                                || (data.m_iCHTwoRadixPointPlace != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace)
                                || (data.m_bIsUserTransformColTwo != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo) 
                                || (data.m_bCHOneIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
                                || (data.m_bCHTwoIsUserAlarm != DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm))
                            {
                                // Returns true for an LR5051 record at the first unequal field.
                                // Given the term order, general fields and CH1 settings are
                                // checked before CH2 settings, the recording schedule after both
                                // channels' limits, and the user-alarm flags last; for example, an
                                // input differing only in the CH2 user-alarm flag is found only
                                // after every other term has compared equal.
                                return true;
                            }
                        }
                    }
                }
            }
            // Reached when the selection and input name different devices, when no stored record
            // shares the input's model and serial, when the selected model name is none of the
            // nine handled, or when every matching record agreed with the input on all fields its
            // branch compares. The empty-model case returns earlier and never gets here. Callers
            // receive the same false in all these cases and cannot tell them apart from the result
            // alone, so a false answer does not by itself show that a stored record exists for the
            // entered device.
            return false;
        }
    }
}
