/*
 * Opens modal per-channel editors for the scaling and alarm settings of the collector model picked
 * in CboModelKind. Each method first sets DataStructFile.DataStruct.subWindowOn to true. It then
 * looks up the model's LR5000Settings object on LR5092CollectorSet and builds the dialog, storing
 * it in a field of this form (SetScalingSeting or SetAlarm). Next it copies channel 1's or channel
 * 2's values into the dialog's controls and shows it modally. A channel number of 1 selects CH1,
 * and any other number selects CH2.
 */
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using LR5092;

namespace Daltedor
{
    public partial class IDataCollectorSetEdit: Form
	{
        /// <summary>
        /// Prefills the scaling dialog with the channel's stored values: two source/destination
        /// pairs, coefficients A and B, exponent, unit strings, decimal-point choice and the active
        /// tab. The dialog then opens showing the current configuration.
        /// </summary>
        public void ShowScaling(int CHNum)
        {
            DataStructFile.DataStruct.subWindowOn = true;
            LR5000Settings inforValue = null;
            // Each of the nine listed model kinds maps to its own settings object on
            // LR5092CollectorSet. Everything after the switch reads that object's CH1 or CH2, so
            // the combo is expected to hold one of these kinds.
            switch ((LR500ModelKind)this.CboModelKind.SelectedValue)
            {
                case LR500ModelKind.LR5001:
                    inforValue = LR5092CollectorSet.LR5001;
                    break;

                case LR500ModelKind.LR5011:
                    inforValue = LR5092CollectorSet.LR5011;
                    break;

                case LR500ModelKind.LR5021:
                    inforValue = LR5092CollectorSet.LR5021;
                    break;

                case LR500ModelKind.LR5031:
                    inforValue = LR5092CollectorSet.LR5031;
                    break;

                case LR500ModelKind.LR5041:
                    inforValue = LR5092CollectorSet.LR5041;
                    break;

                case LR500ModelKind.LR5042:
                    inforValue = LR5092CollectorSet.LR5042;
                    break;

                case LR500ModelKind.LR5043:
                    inforValue = LR5092CollectorSet.LR5043;
                    break;

                case LR500ModelKind.LR5051:
                    inforValue = LR5092CollectorSet.LR5051;
                    break;

                case LR500ModelKind.LR5061:
                    inforValue = LR5092CollectorSet.LR5061;
                    break;
            }

            // The dialog is built only after the lookup because its constructor needs the model's
            // ModuleKind. Moving this line above the switch would leave no settings object to read
            // that from.
            this.SetScalingSeting = new IDataCollectorSeScalingSeting(CHNum, this, inforValue.ModuleKind);
            if (CHNum == 1)
            {
                this.SetScalingSeting.ChkIsUseScaling.Checked = inforValue.CH1.Scaling.Enabeled;
                this.SetScalingSeting.TxtScalingOriginalDataA.Text = inforValue.CH1.Scaling.SourceData1.ToString();
                this.SetScalingSeting.TxtScalingOriginalDataB.Text = inforValue.CH1.Scaling.SourceData2.ToString();
                this.SetScalingSeting.TxtScalingResultA.Text = inforValue.CH1.Scaling.DestinationData1.ToString();
                this.SetScalingSeting.TxtScalingResultB.Text = inforValue.CH1.Scaling.DestinationData2.ToString();
                this.SetScalingSeting.TxtScalingCoefficientA.Text = inforValue.CH1.Scaling.A.ToString();
                this.SetScalingSeting.TxtScalingCoefficientB.Text = inforValue.CH1.Scaling.B.ToString();
                this.SetScalingSeting.CboExp.SelectedValue = inforValue.CH1.Scaling.Exp;
                this.SetScalingSeting.LblExp.Text = inforValue.CH1.UnitString;
                this.SetScalingSeting.LblMeterUnit.Text = inforValue.CH1.UnitString;
                // A DpPoint of -1 means no decimal point is set. The checkbox is cleared and the
                // point combo is disabled, so the user must tick the box before choosing a
                // position.
                if (inforValue.CH1.Scaling.DpPoint == -1)
                {
                    this.SetScalingSeting.ChkPoint.Checked = false;
                    this.SetScalingSeting.CboPoint.Enabled = false;
                    // Only for channel 1 and only when _MessageType is 1, the disabled combo still
                    // gets a preset that depends on the module kind. Kinds 0x67, 0x68 and 0x6a get
                    // 2, 0x69 gets 3 and 0x6c gets 0. Any other kind leaves the combo at the value
                    // the dialog's constructor gave it.
                    if (this._MessageType == 1)
                    {
                        if ((((inforValue.ModuleKind == 0x67) || (inforValue.ModuleKind == 0x68)) ||
                             (inforValue.ModuleKind == 0x6a)))
                        {
                            this.SetScalingSeting.CboPoint.SelectedValue = 2;
                        }
                        else if (inforValue.ModuleKind == 0x69)
                        {
                            this.SetScalingSeting.CboPoint.SelectedValue = 3;
                        }
                        else if (inforValue.ModuleKind == 0x6c)
                        {
                            this.SetScalingSeting.CboPoint.SelectedValue = 0;
                        }
                    }
                }
                else
                {
                    // With a stored point, the checkbox is ticked unless _MessageType is 1. For
                    // example, DpPoint 2 with _MessageType 0 gives a ticked box and the combo at
                    // 2. With _MessageType 1 the box stays clear but the combo still shows 2.
                    if (this._MessageType == 1)
                    {
                        this.SetScalingSeting.ChkPoint.Checked = false;
                    }
                    else
                    {
                        this.SetScalingSeting.ChkPoint.Checked = true;
                    }
                    this.SetScalingSeting.CboPoint.SelectedValue = inforValue.CH1.Scaling.DpPoint;
                }
                // TxtExpStr shows the scaled unit string from the Scaling block. LblExp and
                // LblMeterUnit above show the channel's own unit string.
                this.SetScalingSeting.TxtExpStr.Text = inforValue.CH1.Scaling.UnitString;
                // SettingMethod_Example picks the tab: true opens tab 0 and false opens tab 1.
                this.SetScalingSeting.TbcScaling.SelectedIndex = inforValue.CH1.Scaling.SettingMethod_Example ? 0 : 1;
            }
            else
            {
                // Channel 2 fills the same controls as channel 1 but has no _MessageType handling.
                // The checkbox state here follows only whether DpPoint is -1.
                this.SetScalingSeting.ChkIsUseScaling.Checked = inforValue.CH2.Scaling.Enabeled;
                this.SetScalingSeting.TxtScalingOriginalDataA.Text = inforValue.CH2.Scaling.SourceData1.ToString();
                this.SetScalingSeting.TxtScalingOriginalDataB.Text = inforValue.CH2.Scaling.SourceData2.ToString();
                this.SetScalingSeting.TxtScalingResultA.Text = inforValue.CH2.Scaling.DestinationData1.ToString();
                this.SetScalingSeting.TxtScalingResultB.Text = inforValue.CH2.Scaling.DestinationData2.ToString();
                this.SetScalingSeting.TxtScalingCoefficientA.Text = inforValue.CH2.Scaling.A.ToString();
                this.SetScalingSeting.TxtScalingCoefficientB.Text = inforValue.CH2.Scaling.B.ToString();
                this.SetScalingSeting.CboExp.SelectedValue = inforValue.CH2.Scaling.Exp;
                this.SetScalingSeting.LblExp.Text = inforValue.CH2.UnitString;
                this.SetScalingSeting.LblMeterUnit.Text = inforValue.CH2.UnitString;
                // When DpPoint is -1, CboPoint keeps whatever the constructor selected, because no
                // preset is applied on this branch.
                if (inforValue.CH2.Scaling.DpPoint == -1)
                {
                    this.SetScalingSeting.ChkPoint.Checked = false;
                    this.SetScalingSeting.CboPoint.Enabled = false;
                }
                else
                {
                    this.SetScalingSeting.ChkPoint.Checked = true;
                    this.SetScalingSeting.CboPoint.SelectedValue = inforValue.CH2.Scaling.DpPoint;
                }
                this.SetScalingSeting.TxtExpStr.Text = inforValue.CH2.Scaling.UnitString;
                this.SetScalingSeting.TbcScaling.SelectedIndex = inforValue.CH2.Scaling.SettingMethod_Example ? 0 : 1;
            }
            // ShowDialog blocks until the user closes the dialog. Its result is not used here, so
            // any saving of edited values happens outside this method.
            this.SetScalingSeting.ShowDialog();
        }

        /// <summary>
        /// Prefills the alarm dialog with the channel's enable flag and high and low limits, and
        /// labels both limit fields with the unit the values are expressed in.
        /// </summary>
        public void ShowAlarm(int CHNum)
        {
            DataStructFile.DataStruct.subWindowOn = true;

            // Unlike the scaling dialog, this one is created before the settings lookup, because
            // its constructor takes only the channel number and this form.
            SetAlarm = new IDataCollectorSetAlarmSeting(CHNum, this);
            LR5000Settings inforValue = null;
            switch ((LR500ModelKind)this.CboModelKind.SelectedValue)
            {
                case LR500ModelKind.LR5001:
                    inforValue = LR5092CollectorSet.LR5001;
                    break;

                case LR500ModelKind.LR5011:
                    inforValue = LR5092CollectorSet.LR5011;
                    break;

                case LR500ModelKind.LR5021:
                    inforValue = LR5092CollectorSet.LR5021;
                    break;

                case LR500ModelKind.LR5031:
                    inforValue = LR5092CollectorSet.LR5031;
                    break;

                case LR500ModelKind.LR5041:
                    inforValue = LR5092CollectorSet.LR5041;
                    break;

                case LR500ModelKind.LR5042:
                    inforValue = LR5092CollectorSet.LR5042;
                    break;

                case LR500ModelKind.LR5043:
                    inforValue = LR5092CollectorSet.LR5043;
                    break;

                case LR500ModelKind.LR5051:
                    inforValue = LR5092CollectorSet.LR5051;
                    break;

                case LR500ModelKind.LR5061:
                    inforValue = LR5092CollectorSet.LR5061;
                    break;
            }

            if (CHNum == 1)
            {

                this.SetAlarm.ChkIsUse.Checked = inforValue.CH1.Alarm.Enabled;
                this.SetAlarm.TxtHiLimt.Text = inforValue.CH1.Alarm.HiLimt.ToString();
                this.SetAlarm.TxtLimit.Text = inforValue.CH1.Alarm.LoLimit.ToString();
                // With scaling enabled, the limits are in scaled units. Each label is then the
                // exponent text from PublicClass.GetExpStr followed by the scaling unit string.
                // Otherwise both labels show the channel's raw unit string.
                if (inforValue.CH1.Scaling.Enabeled)
                {
                    this.SetAlarm.LblUp.Text = PublicClass.GetExpStr(inforValue.CH1.Scaling.Exp) + inforValue.CH1.Scaling.UnitString;
                    this.SetAlarm.LblLow.Text = PublicClass.GetExpStr(inforValue.CH1.Scaling.Exp) + inforValue.CH1.Scaling.UnitString;
                }
                else
                {
                    this.SetAlarm.LblUp.Text = inforValue.CH1.UnitString;
                    this.SetAlarm.LblLow.Text = inforValue.CH1.UnitString;
                }
            }
            else
            {
                // Channel 2 follows exactly the same rules as channel 1, reading CH2's alarm and
                // scaling values instead.
                this.SetAlarm.ChkIsUse.Checked = inforValue.CH2.Alarm.Enabled;
                this.SetAlarm.TxtHiLimt.Text = inforValue.CH2.Alarm.HiLimt.ToString();
                this.SetAlarm.TxtLimit.Text = inforValue.CH2.Alarm.LoLimit.ToString();
                if (inforValue.CH2.Scaling.Enabeled)
                {
                    this.SetAlarm.LblUp.Text = PublicClass.GetExpStr(inforValue.CH2.Scaling.Exp) + inforValue.CH2.Scaling.UnitString;
                    this.SetAlarm.LblLow.Text = PublicClass.GetExpStr(inforValue.CH2.Scaling.Exp) + inforValue.CH2.Scaling.UnitString;
                }
                else
                {
                    this.SetAlarm.LblUp.Text = inforValue.CH2.UnitString;
                    this.SetAlarm.LblLow.Text = inforValue.CH2.UnitString;
                }


            }
            // Shown modally like the scaling dialog, and the returned result is likewise ignored
            // here.
            this.SetAlarm.ShowDialog();
        }
	}
}
