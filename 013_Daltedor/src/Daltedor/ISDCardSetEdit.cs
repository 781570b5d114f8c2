/*
 * Fills the device-settings form with the default settings of one logger model kind, and copies
 * those values into the shared LR5092.LR5092CollectorSet.LRSettings object. A fresh
 * ClassLR5000Info.LR5000Settings is initialised for the kind, and its common values go into the
 * form's combos, date pickers and check boxes. The shared settings then take their values either
 * back from those controls or straight from the defaults. A switch on the kind picks the channel
 * panels, unit strings, exponent and extra combos for that model. After the switch, m_bIsOperation
 * is cleared as the final step.
 */
namespace Daltedor
{
    using Brilavel.LR5000.Comm;
    using LR5092;
    using System;
    using System.Data;
    using System.Globalization;
    using System.Resources;
    using System.Text;
    using System.Windows.Forms;

    public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
        #region Methods

        /// <summary>
        /// Takes the model kind whose defaults should be shown. Nothing is read from the current
        /// form state before it is overwritten: each value written comes from a new default object
        /// or from a control that was just set from it, so earlier edits in the form are replaced.
        /// A kind without a case below gets only the common part (interval, start and stop, record
        /// mode, comment flag, scaling source and destination data) and then the final flag reset.
        /// </summary>
        private void InavlidIDataCollectorSetEdit(LR500ModelKind enumKind)
        {
            // A new local settings object holds the defaults. It is never stored in a field, so
            // only the values copied out of it outlive this call.
            ClassLR5000Info.LR5000Settings LR5000DefaltSettings = new ClassLR5000Info.LR5000Settings();
            // Init must run before any field of the object is read, because it fills the object
            // for the given kind; every later read of LR5000DefaltSettings depends on it.
            LR5000DefaltSettings.Init(enumKind);

            // Setting SelectedValue selects the combo item whose value member equals the default.
            // Further down, the shared settings read this value back from the combo rather than
            // from the default object.
            CboInterval.SelectedValue = LR5000DefaltSettings.IntervalSec;
            CboRecStartMethod.SelectedValue = LR5000DefaltSettings.RecStartMethod;
            // The default start time is replaced with the current clock converted by ToTime, so
            // the value Init produced for it is not shown. The cast to int stores the unsigned
            // result in the int field, and ToDate receives it back as UInt32 for display.
            LR5000DefaltSettings.RecStartTime = (int)PublicClass.ToTime(DateTime.Now);
            // The value goes through ToTime and back through ToDate, so the picker shows exactly
            // what the integer holds. Formatting with "G" and the current culture gives the same
            // pattern the picker uses when it parses the text.
            DtpStartTime.Text = PublicClass.ToDate((UInt32)LR5000DefaltSettings.RecStartTime).ToString("G", CultureInfo.CurrentCulture);
            CboRecStopMethod.SelectedValue = LR5000DefaltSettings.RecStopMethod;
            // The stop time follows the same route as the start time: the current clock goes
            // through ToTime, then back through ToDate for the picker. As a result, start and stop
            // both show the moment this method ran.
            LR5000DefaltSettings.RecStopTime = (int)PublicClass.ToTime(DateTime.Now);
            DtpStopTime.Text = PublicClass.ToDate((UInt32)LR5000DefaltSettings.RecStopTime).ToString("G", CultureInfo.CurrentCulture);
            // The save-last-data default drives ChkPrecontractTime. The shared SaveLastData is
            // later copied from this check box, not from the default object.
            ChkPrecontractTime.Checked = LR5000DefaltSettings.SaveLastData;
            CboRecMode.SelectedValue = LR5000DefaltSettings.RecMode;
            // The comment-sending default is shown in this check box and copied from it into the
            // shared settings further down.
            this.m_DataCollectorSetIsSendSetingCheckBox.Checked = LR5000DefaltSettings.LR5092_SendComment;

            // From here on, the shared LR5092.LR5092CollectorSet.LRSettings is updated. These four
            // values are read back from the combos just set, so each unboxing cast to int needs
            // the combo's SelectedValue to be a boxed int. A null SelectedValue makes the cast
            // throw NullReferenceException, and a value of another type throws
            // InvalidCastException.
            LR5092.LR5092CollectorSet.LRSettings.IntervalSec = (int)CboInterval.SelectedValue;
            LR5092.LR5092CollectorSet.LRSettings.RecStartMethod = (int)CboRecStartMethod.SelectedValue;
            LR5092.LR5092CollectorSet.LRSettings.RecStopMethod = (int)CboRecStopMethod.SelectedValue;
            LR5092.LR5092CollectorSet.LRSettings.RecMode = (int)CboRecMode.SelectedValue;
            // Reading the flag from ChkPrecontractTime gives the same value that was just assigned
            // from the defaults.
            LR5092.LR5092CollectorSet.LRSettings.SaveLastData = ChkPrecontractTime.Checked;
            // The shared start and stop times call ToTime(DateTime.Now) again instead of copying
            // the values computed for the pickers, so they come from a separate reading of the
            // clock.
            LR5092.LR5092CollectorSet.LRSettings.RecStartTime = (int)PublicClass.ToTime(DateTime.Now);
            LR5092.LR5092CollectorSet.LRSettings.RecStopTime = (int)PublicClass.ToTime(DateTime.Now);
            // Both channels get a DpPoint of -1 for every model kind; none of the cases below
            // changes it.
            LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1;
            LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1;
            // LR5092_SendComment is taken from the check box set above, so it equals the default
            // flag.
            LR5092.LR5092CollectorSet.LRSettings.LR5092_SendComment = this.m_DataCollectorSetIsSendSetingCheckBox.Checked;

            // The source and destination scaling values are copied for both CH1 and CH2 before the
            // switch. Kinds that clear the CH2 comment box therefore still leave the CH2 defaults
            // from Init in the shared settings.
            LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = LR5000DefaltSettings.CH1.Scaling.SourceData1;
            LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = LR5000DefaltSettings.CH2.Scaling.SourceData1;

            LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = LR5000DefaltSettings.CH1.Scaling.SourceData2;
            LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = LR5000DefaltSettings.CH2.Scaling.SourceData2;

            LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = LR5000DefaltSettings.CH1.Scaling.DestinationData1;
            LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = LR5000DefaltSettings.CH2.Scaling.DestinationData1;

            LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = LR5000DefaltSettings.CH1.Scaling.DestinationData2;
            LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = LR5000DefaltSettings.CH2.Scaling.DestinationData2;

            // The record-mode label and combo are made visible first because the LR5061 case hides
            // them. When the method later runs for another kind, this makes them reappear.
            label9.Visible = true;
            CboRecMode.Visible = true;

            // Each case sets the model comment, the auto display-off combo and the channel comment
            // boxes. It then fills the scaling and alarm labels on that model's channel panel and
            // copies the matching defaults into the shared settings. The cases differ in the
            // panels they use, the units and exponent they write, and the extra combos (channel
            // use, range, filter, warm-up time) they fill.
            switch (enumKind)
            {
                #region LR5001

                // LR5001 is a two-channel case. CH1 uses the LR50X1CH1 panel and CH2 uses the
                // LR5001CH2 panel, with a ℃ unit on CH1 and a % unit on CH2.
                case LR500ModelKind.LR5001:

                    // The text boxes are filled from resoMangert resources first and then copied
                    // to the shared settings. This keeps the shared ModuleComment and channel
                    // comments equal to the text the user sees.
                    TxtModelComment.Text = resoMangert.GetString("Res_Init1");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = resoMangert.GetString("Res_grpCH2");
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    // System.Convert.ToBoolean turns the combo's selected value into the shared
                    // flag. A null SelectedValue becomes false rather than throwing.
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = TxtCH2Comment.Text;
                    // These lines set the channel-level UnitString on the shared settings. The
                    // scaling UnitString is a separate field, copied from the defaults in the
                    // blocks below.
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "℃";
                    LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = "%";

                    // The coefficients appear in the label only when the default scaling is
                    // enabled. Both branches copy A, B and the scaling unit into the shared
                    // settings, and the disabled branch also sets the shared Enabeled flag to
                    // false.
                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        // The label text is "A=" + A + " B=" + B, followed by the Res_Unit
                        // resource, the text LR5092Exp returns for the exponent, and the scaling
                        // unit. For example, with A = 2 and B = 10 the text begins "A=2 B=10".
                        // Both numbers are formatted by ToString with the current culture.
                        LR50X1CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        // With scaling off, the label shows the Res_Use resource instead of
                        // coefficients. The default A, B and unit are still copied, so the shared
                        // settings carry them even while scaling is disabled.
                        LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    // CH2 scaling repeats the CH1 rules, shown on the LR5001CH2 panel.
                    if (LR5000DefaltSettings.CH2.Scaling.Enabeled == true)
                    {
                        LR5001CH2.LblScaling.Text = "A=" + LR5000DefaltSettings.CH2.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH2.Scaling.Exp) + LR5000DefaltSettings.CH2.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }
                    else
                    {
                        LR5001CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }

                    // Alarm handling follows the scaling pattern. The enabled branch shows and
                    // copies both limits. The disabled branch shows Res_Use, sets the shared
                    // Enabled flag to false and still copies both limits.
                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        // The alarm label joins the Res_lbl3 resource, the high limit, a space,
                        // the Res_lbl4 resource and the low limit. These two strings come from
                        // resoMangers, while the scaling texts and Res_Use come from resoMangert.
                        LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    // The CH2 alarm repeats the CH1 rules, shown on the LR5001CH2 panel.
                    if (LR5000DefaltSettings.CH2.Alarm.Enabled == true)
                    {
                        LR5001CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH2.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = LR5000DefaltSettings.CH2.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = LR5000DefaltSettings.CH2.Alarm.LoLimit;
                    }
                    else
                    {
                        LR5001CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = LR5000DefaltSettings.CH2.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = LR5000DefaltSettings.CH2.Alarm.LoLimit;
                    }
                    break;

                #endregion LR5001

                #region LR5011

                // LR5011 fills only the CH1 panel, LR50X1CH1. The CH2 comment box is cleared, and
                // this case does not write the shared CH2_Comment.
                case LR500ModelKind.LR5011:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init2");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
                    // Both channel units are set to ℃, although only CH1 receives scaling and
                    // alarm values in this case.
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "℃";
                    LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = "℃";

                    // CH1 scaling and alarm follow the same rules as in LR5001, on the same
                    // LR50X1CH1 panel.
                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR50X1CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    break;

                #endregion LR5011

                #region LR5021

                // LR5021 uses its own panels, LR5021CH1 and LR5021CH2. Unlike LR5001, it also
                // fills the channel-use and measuring-range combos for both channels.
                case LR500ModelKind.LR5021:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init21");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = resoMangert.GetString("Res_grpCH2");
                    // Here ℃ is written into the local defaults' Scaling.UnitString, not into the
                    // shared channel UnitString. That way it appears in the scaling labels and
                    // reaches the shared Scaling.UnitString through the copies below. These two
                    // lines must stay before the scaling blocks, or those blocks would show and
                    // copy the unit that Init produced.
                    LR5000DefaltSettings.CH1.Scaling.UnitString = "℃";
                    LR5000DefaltSettings.CH2.Scaling.UnitString = "℃";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = TxtCH2Comment.Text;


                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR5021CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR5021CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    // CH2 scaling on LR5021CH2 follows the same rules as CH1.
                    if (LR5000DefaltSettings.CH2.Scaling.Enabeled == true)
                    {
                        LR5021CH2.LblScaling.Text = "A=" + LR5000DefaltSettings.CH2.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH2.Scaling.Exp) + LR5000DefaltSettings.CH2.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }
                    else
                    {
                        LR5021CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }


                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR5021CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        // In this case, the disabled alarm branch only shows Res_Use and sets the
                        // shared Enabled flag to false; the limit copies appear only in the
                        // enabled branch.
                        LR5021CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                    }

                    if (LR5000DefaltSettings.CH2.Alarm.Enabled == true)
                    {
                        LR5021CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH2.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = LR5000DefaltSettings.CH2.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = LR5000DefaltSettings.CH2.Alarm.LoLimit;
                    }
                    else
                    {
                        LR5021CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = false;
                    }


                    // Channel use and measuring range are set on the panel combos and also copied
                    // straight from the defaults into the shared settings. Unlike the common
                    // values before the switch, they are not read back from the combos.
                    LR5021CH1.CboCHIsUse.SelectedValue = LR5000DefaltSettings.CH1.Enabled;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled = LR5000DefaltSettings.CH1.Enabled;
                    LR5021CH1.CboMeasuringRange.SelectedValue = LR5000DefaltSettings.CH1.Range;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Range = LR5000DefaltSettings.CH1.Range;

                    LR5021CH2.CboCHIsUse.SelectedValue = LR5000DefaltSettings.CH2.Enabled;
                    LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled = LR5000DefaltSettings.CH2.Enabled;
                    LR5021CH2.CboMeasuringRange.SelectedValue = LR5000DefaltSettings.CH2.Range;
                    LR5092.LR5092CollectorSet.LRSettings.CH2.Range = LR5000DefaltSettings.CH2.Range;
                    break;

                #endregion LR5021

                #region LR5031

                // LR5031 is a single-channel case on LR50X1CH1, the CH1 panel that LR5001 and
                // LR5011 also use.
                case LR500ModelKind.LR5031:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init3");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    // The mA unit and an exponent of -3 are written only to the shared settings.
                    // The scaling label below still passes the exponent from the local defaults to
                    // LR5092Exp.
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "mA";
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = -3;
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;


                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        // Scaling and alarm for this channel use the same enabled and disabled
                        // rules as the LR5001 CH1 blocks.
                        LR50X1CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    break;

                #endregion LR5031

                #region LR5041

                // LR5041 uses the LR504XCH1 panel, which also carries a warm-up time combo. The
                // shared CH1 unit is mV, with an exponent of -3.
                case LR500ModelKind.LR5041:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init4");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = -3;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "mV";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;

                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR504XCH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    // The warm-up time is shown in CboWarmupTime and copied straight from the
                    // defaults into the shared PreheatSec.
                    LR504XCH1.CboWarmupTime.SelectedValue = LR5000DefaltSettings.CH1.PreheatSec;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = LR5000DefaltSettings.CH1.PreheatSec;

                    break;

                #endregion LR5041

                #region LR5050

                // LR5050 shares the LR504XCH1 panel with LR5041. It differs in the resource used
                // for the model comment and in writing the V unit with exponent 0.
                case LR500ModelKind.LR5050:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init5");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    // The exponent of 0 replaces any exponent an earlier call may have left in the
                    // shared CH1 scaling.
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = 0;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "V";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;

                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR504XCH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    LR504XCH1.CboWarmupTime.SelectedValue = LR5000DefaltSettings.CH1.PreheatSec;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = LR5000DefaltSettings.CH1.PreheatSec;

                    break;

                #endregion LR5050

                #region LR5051

                // LR5043 also uses the LR504XCH1 panel, including its warm-up time combo.
                case LR500ModelKind.LR5043:

                    // This case reads its model comment from resoManger with the key Res_Str6,
                    // while the other cases read their model comments from resoMangert.
                    TxtModelComment.Text = resoManger.GetString("Res_Str6");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    // This branch sets the V unit with an exponent of 0, as LR5050 does.
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = 0;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "V";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;

                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR504XCH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    LR504XCH1.CboWarmupTime.SelectedValue = LR5000DefaltSettings.CH1.PreheatSec;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = LR5000DefaltSettings.CH1.PreheatSec;

                    break;

                #endregion LR5051

                #region LR5071

                // LR5071 uses the LR5051CH1 and LR5051CH2 panels and writes the unit A on both
                // channels. Besides scaling and alarms, it fills channel use, measuring range and
                // filter for each channel.
                case LR500ModelKind.LR5071:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init51");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = resoMangert.GetString("Res_grpCH2");
                    LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = "A";
                    LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = "A";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = TxtCH2Comment.Text;



                    // The scaling and alarm blocks for both channels follow the LR5001 rules,
                    // shown on the LR5051 panels.
                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR5051CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR5051CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH2.Scaling.Enabeled == true)
                    {
                        LR5051CH2.LblScaling.Text = "A=" + LR5000DefaltSettings.CH2.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH2.Scaling.Exp) + LR5000DefaltSettings.CH2.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }
                    else
                    {
                        LR5051CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = LR5000DefaltSettings.CH2.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = LR5000DefaltSettings.CH2.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = LR5000DefaltSettings.CH2.Scaling.UnitString;
                    }

                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        LR5051CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH1.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR5051CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    if (LR5000DefaltSettings.CH2.Alarm.Enabled == true)
                    {
                        LR5051CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + LR5000DefaltSettings.CH2.Alarm.LoLimit.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = LR5000DefaltSettings.CH2.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = LR5000DefaltSettings.CH2.Alarm.LoLimit;
                    }
                    else
                    {
                        LR5051CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = LR5000DefaltSettings.CH2.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = LR5000DefaltSettings.CH2.Alarm.LoLimit;
                    }

                    // As in LR5021, each extra combo is set from the defaults, and the same
                    // default value goes to the shared settings. There is one pair of lines per
                    // field and channel, with the filter added here.
                    LR5051CH1.CboCHIsUse.SelectedValue = LR5000DefaltSettings.CH1.Enabled;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled = LR5000DefaltSettings.CH1.Enabled;
                    LR5051CH1.CboMeasuringRange.SelectedValue = LR5000DefaltSettings.CH1.Range;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Range = LR5000DefaltSettings.CH1.Range;
                    LR5051CH1.CboFilter.SelectedValue = LR5000DefaltSettings.CH1.Filter;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = LR5000DefaltSettings.CH1.Filter;

                    LR5051CH2.CboCHIsUse.SelectedValue = LR5000DefaltSettings.CH2.Enabled;
                    LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled = LR5000DefaltSettings.CH2.Enabled;
                    LR5051CH2.CboMeasuringRange.SelectedValue = LR5000DefaltSettings.CH2.Range;
                    LR5092.LR5092CollectorSet.LRSettings.CH2.Range = LR5000DefaltSettings.CH2.Range;
                    LR5051CH2.CboFilter.SelectedValue = LR5000DefaltSettings.CH2.Filter;
                    LR5092.LR5092CollectorSet.LRSettings.CH2.Filter = LR5000DefaltSettings.CH2.Filter;

                    break;

                #endregion LR5071

                #region LR5061

                // LR5061 is a single-channel case on the LR5061CH1 panel. It writes no unit or
                // exponent to the shared settings, and it is the only case that hides the
                // record-mode controls.
                case LR500ModelKind.LR5061:

                    TxtModelComment.Text = resoMangert.GetString("Res_Init7");
                    CboAutoDispOff.SelectedValue = LR5000DefaltSettings.AutoDispOff;
                    TxtCH1Comment.Text = resoMangert.GetString("Res_grpCH1");
                    TxtCH2Comment.Text = "";
                    LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
                    LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = System.Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;

                    // CH1 scaling follows the same enabled and disabled rules as the other cases.
                    if (LR5000DefaltSettings.CH1.Scaling.Enabeled == true)
                    {
                        LR5061CH1.LblScaling.Text = "A=" + LR5000DefaltSettings.CH1.Scaling.A.ToString() +
                            " B=" + LR5000DefaltSettings.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + this.LR5092Exp(LR5000DefaltSettings.CH1.Scaling.Exp) + LR5000DefaltSettings.CH1.Scaling.UnitString;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = LR5000DefaltSettings.CH1.Scaling.A;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = LR5000DefaltSettings.CH1.Scaling.B;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = LR5000DefaltSettings.CH1.Scaling.UnitString;
                    }


                    if (LR5000DefaltSettings.CH1.Alarm.Enabled == true)
                    {
                        // This alarm label shows only Res_lbl3 and the high limit. Both limits are
                        // still copied to the shared settings.
                        LR5061CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5000DefaltSettings.CH1.Alarm.HiLimt.ToString();
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }
                    else
                    {
                        LR5061CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = LR5000DefaltSettings.CH1.Alarm.HiLimt;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = LR5000DefaltSettings.CH1.Alarm.LoLimit;
                    }

                    // The filter combo is this model's only extra control, and its default goes
                    // directly to the shared CH1.Filter.
                    LR5061CH1.CboFilter.SelectedValue = LR5000DefaltSettings.CH1.Filter;
                    LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = LR5000DefaltSettings.CH1.Filter;

                    // Hiding label9 and CboRecMode is undone at the top of this method when it
                    // next runs for another kind. The shared RecMode was already copied from
                    // CboRecMode before the switch, so hiding the combo leaves that value as it
                    // is.
                    label9.Visible = false;
                    CboRecMode.Visible = false;
                    break;

                    #endregion LR5061
            }

            // The flag is cleared only after every control and shared setting has been written. If
            // an earlier step throws, this line is not reached and the flag keeps its previous
            // value.
            this.m_bIsOperation = false;
        }

        #endregion Methods
    }
}
