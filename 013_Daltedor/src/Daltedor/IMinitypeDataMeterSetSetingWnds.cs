/*
 * Two editor windows copy one channel's scaling and alarm settings between the static
 * MinitypeDataMeterSetCurrentInputDataStruct and the controls inherited from their base windows.
 * Each class loads the controls in ShowMinitypeMeterCurrentSelctCompileData and writes them back
 * in its overridden save method, pairing each control with the same field both ways. Both methods
 * read m_iSelectMode and m_iCompilationType, so the caller must set these fields before showing or
 * saving. Any m_iSelectMode other than 2 selects channel one. Any m_iCompilationType other than 1
 * makes both methods do nothing.
 */
using System;
using System.Windows.Forms;
using DataStructFile;

namespace Daltedor
{
    /// <summary>
    /// The scaling of a channel of a small data meter (IMeterageMethodCHOneThree). m_iSelectMode is
    /// the channel (1, 2); m_iCompilationType the settings edited: 1 those of the meter
    /// (MinitypeDataMeterSetCurrentInputDataStruct).
    /// </summary>
    public class IMinitypeDataMeterSetScalingSeting : IScalingSetingWnd
    {
        /// <summary>
        /// Only the value 2 selects channel two; 0, 1, 3 or any other value edits channel one
        /// rather than being rejected.
        /// </summary>
        public int m_iSelectMode = 1;
        /// <summary>
        /// Any value but 1 makes both the show and the save method return at once, leaving the
        /// controls and the struct as they are.
        /// </summary>
        public int m_iCompilationType = 1;

        public IMinitypeDataMeterSetScalingSeting() : base(1)
        {
        }

        /// <summary>
        /// Shows the scaling of the channel and settings chosen.
        /// </summary>
        public void ShowMinitypeMeterCurrentSelctCompileData()
        {
            if (m_iCompilationType != 1)
            {
                return;
            }
            // The flag chooses between the CHOne and CHTwo field of each pair below, so an unknown
            // channel number silently falls back to the CHOne fields.
            bool bIsCHOne = (m_iSelectMode != 2);
            ChkIsUseScaling.Checked = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
            // A true transform flag opens tab page 0 and false opens page 1; ScalingSave turns
            // this back with SelectedIndex == 0, so both methods depend on the same page order.
            TbcScaling.SelectedIndex = (bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo) ? 0 : 1;
            TxtScalingOriginalDataA.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA;
            TxtScalingOriginalDataB.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB;
            TxtScalingResultA.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA;
            TxtScalingResultB.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB;
            TxtScalingCoefficientA.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
            TxtScalingCoefficientB.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
            CboExp.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
            TxtExpStr.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
            ChkPoint.Checked = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace;
            // ScalingSave stores -1 when the decimal-point box is unchecked, and any negative
            // place is shown as 0 here; e.g. a stored -1 puts 0 in the combo while ChkPoint stays
            // unchecked.
            CboPoint.SelectedValue = Math.Max(0, bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace);
            // The place combo can only be edited while the point box is checked, which matches the
            // save, where the combo is ignored when the box is unchecked.
            CboPoint.Enabled = ChkPoint.Checked;
        }

        protected override void ScalingSave()
        {
            if (m_iCompilationType != 1)
            {
                return;
            }
            // An unchecked box stores -1 whatever the combo shows. A checked box converts
            // SelectedValue, so a null selection is stored as 0 and a non-numeric value throws
            // before any field is written.
            int iRadixPointPlace = ChkPoint.Checked ? Convert.ToInt32(CboPoint.SelectedValue) : -1;
            // Each line below writes a control back into the field it was loaded from in the show
            // method, so a field added to one method must also be added to the other, or it will
            // not round-trip.
            if (m_iSelectMode != 2)
            {
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = ChkIsUseScaling.Checked;
                // Tab page 0 stores true and any other page stores false, the reverse of the
                // mapping used on load.
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = TbcScaling.SelectedIndex == 0;
                // The texts are stored as typed, with no parsing, so empty or non-numeric entries
                // reach the struct unchanged.
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = TxtScalingOriginalDataA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = TxtScalingOriginalDataB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = TxtScalingResultA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = TxtScalingResultB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = TxtScalingCoefficientA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = TxtScalingCoefficientB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = CboExp.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = TxtExpStr.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = ChkPoint.Checked;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = iRadixPointPlace;
            }
            else
            {
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = ChkIsUseScaling.Checked;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = TbcScaling.SelectedIndex == 0;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = TxtScalingOriginalDataA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = TxtScalingOriginalDataB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = TxtScalingResultA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = TxtScalingResultB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = TxtScalingCoefficientA.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = TxtScalingCoefficientB.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = CboExp.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = TxtExpStr.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = ChkPoint.Checked;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = iRadixPointPlace;
            }
        }
    }

    /// <summary>
    /// The alarm of a channel of a small data meter (IMeterageMethodCHOneThree). m_iSelectMode is
    /// the channel (1, 2); m_iCompilationType the settings edited: 1 those of the meter
    /// (MinitypeDataMeterSetCurrentInputDataStruct). Without m_bLowerLimitEnable only the upper
    /// limit is set.
    /// </summary>
    public class IMinitypeDataMeterSetAlarmDeterminantSeting : IAlarmSetingWnd
    {
        public int m_iSelectMode = 1;
        public int m_iCompilationType = 1;
        /// <summary>
        /// When this is false, EnableInputControl greys out the lower-limit box and its label;
        /// AlarmSave still stores TxtLimit's text either way.
        /// </summary>
        public bool m_bLowerLimitEnable = true;

        public IMinitypeDataMeterSetAlarmDeterminantSeting() : base(1)
        {
        }

        /// <summary>
        /// Setting m_bLowerLimitEnable on its own does not change the controls; this method must be
        /// called afterwards for the new value to take effect.
        /// </summary>
        public void EnableInputControl()
        {
            TxtLimit.Enabled = m_bLowerLimitEnable;
            label3.Enabled = m_bLowerLimitEnable;
        }

        /// <summary>
        /// Shows the alarm of the channel and settings chosen.
        /// </summary>
        public void ShowMinitypeMeterCurrentSelctCompileData()
        {
            if (m_iCompilationType != 1)
            {
                return;
            }
            // Same channel rule as the scaling window: only 2 selects channel two.
            bool bIsCHOne = (m_iSelectMode != 2);
            ChkIsUse.Checked = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
            TxtHiLimt.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
            // The lower limit is loaded even when its box is disabled, so the stored value stays
            // visible in grey and is saved back unchanged.
            TxtLimit.Text = bIsCHOne ? DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue : DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
        }

        /// <summary>
        /// The limits are saved as raw text with no check that the upper limit lies above the lower
        /// one or that either is a number.
        /// </summary>
        protected override void AlarmSave()
        {
            if (m_iCompilationType != 1)
            {
                return;
            }
            if (m_iSelectMode != 2)
            {
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = ChkIsUse.Checked;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = TxtHiLimt.Text;
                // TxtLimit is written even while it is disabled; because the user could not edit
                // it, the lower limit that was loaded is stored again.
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = TxtLimit.Text;
            }
            else
            {
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = ChkIsUse.Checked;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = TxtHiLimt.Text;
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = TxtLimit.Text;
            }
        }
    }
}
