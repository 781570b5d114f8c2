/*
 * Copies the logger settings held in LR5092.LR5092CollectorSet.LRSettings into the controls of
 * this edit form. The flag field picks a branch. Values 1 and 2 run the same statements, and any
 * other value returns without touching the form. Inside a branch, the module kind chooses which
 * channel panels receive scaling and alarm summary texts and, for some models, combo box
 * selections. After that, the model-independent fields are filled: comments, display-off,
 * interval, save hour, start and stop method and time, and the save-last-data checkbox. The
 * settings are only read here and are never written back.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;

namespace Daltedor
{
    public partial class ISDCardSetEdit : Form
    {
        /// <summary>
        /// Fills the form by reading each value through the static path
        /// LR5092.LR5092CollectorSet.LRSettings at the moment it is needed, rather than keeping a
        /// local reference. It returns nothing and changes no setting. Calling it again overwrites
        /// the control contents with whatever the settings hold at that time.
        /// </summary>
        public void BindControl()
        {
            // A flag value of 1 takes this branch. The else branch handles 2 with the same
            // statements, so a change made to one branch needs the same change in the other for
            // both modes to show identical text.
            if (this.flag == 1)
            {
                // ModuleKind is cast to the LR500ModelKind enum without any range check. A number
                // that matches no case skips the whole switch, which leaves CboModelKind and every
                // channel panel as they were, while the shared fields after the switch are still
                // filled.
                LR5092.LR500ModelKind lr500ModelKind = (LR5092.LR500ModelKind)LR5092.LR5092CollectorSet.LRSettings.ModuleKind;
                // Each case writes to a different set of panel objects. Several models share one
                // panel, so the case chosen decides which panel's labels end up current.
                switch (lr500ModelKind)
                {
                    // LR5001 is the only model that writes CH2 texts into LR5001CH2. Its CH1 texts
                    // go to LR50X1CH1, the panel also used by LR5011 and LR5031. Only summary
                    // labels are set for this model, and no combo box on its panels is touched.
                    case LR5092.LR500ModelKind.LR5001:
                        // The enum is boxed and assigned to SelectedValue, so the combo box
                        // selects the item whose value equals it. The model is selected first,
                        // before any channel label is written.
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5001;
                        // When scaling is enabled the label is built from "A=" and A, " B=" and B,
                        // the Res_Unit text from resoMangert, the string from @set.LR5092Exp for
                        // the exponent, then UnitString. With A=2 and B=10 the text starts "A=2
                        // B=10" followed by the unit resource text. When scaling is disabled only
                        // the Res_Use text is shown.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // CH2 uses the same format as CH1 but reads the CH2 Scaling block and
                        // writes to the LR5001CH2 panel.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5001CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5001CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // When an alarm is enabled the label joins the Res_lbl3 text, HiLimt, a
                        // space, the Res_lbl4 text and LoLimit. With limits 80 and 20 it reads
                        // Res_lbl3 text, "80 ", Res_lbl4 text, "20". These two texts come from
                        // resoMangers, while the disabled text Res_Use comes from resoMangert, so
                        // both resource managers must exist before this runs.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The CH2 alarm limits are written to LR5001CH2 in the same joined format
                        // as CH1.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5001CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5001CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // LR5011 fills only CH1, on the shared LR50X1CH1 panel. No CH2 setting is
                    // shown for this model, and the LR5001CH2 labels keep whatever text they
                    // already had.
                    case LR5092.LR500ModelKind.LR5011:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5011;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // The CH1 alarm summary uses the same resource keys and joined layout as
                        // every other enabled alarm text above.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // LR5021 has its own pair of panels, LR5021CH1 and LR5021CH2. Besides the
                    // scaling and alarm labels, it also selects each channel's use flag and
                    // measuring range.
                    case LR5092.LR500ModelKind.LR5021:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5021;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5021CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5021CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // CH2 scaling for LR5021 keeps the full format, including the exponent
                        // string from @set.LR5092Exp.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5021CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5021CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5021CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR5021CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5021CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5021CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The channel use flags and measuring ranges are pushed into this model's
                        // combo boxes by value, CH1 before CH2, after all four summary labels are
                        // written.
                        this.LR5021CH1.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                        this.LR5021CH1.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                        this.LR5021CH2.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                        this.LR5021CH2.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                        break;
                    // LR5031 is handled exactly like LR5011: only CH1 scaling and alarm text, on
                    // the shared LR50X1CH1 panel.
                    case LR5092.LR500ModelKind.LR5031:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5031;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // LR5041, LR5042 and LR5043 run the same statements apart from the model value
                    // they select. All three write into the single LR504XCH1 panel and show CH1
                    // only.
                    case LR5092.LR500ModelKind.LR5041:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5041;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // Only the LR504X models select a warm-up value, and it is taken from
                        // CH1.PreheatSec.
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // This body matches LR5041; only the selected model value differs.
                    case LR5092.LR500ModelKind.LR5042:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5042;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // This body matches LR5041 and LR5042, including the warm-up selection; only
                    // the model value differs.
                    case LR5092.LR500ModelKind.LR5043:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5043;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // LR5051 fills both LR5051CH1 and LR5051CH2. Beyond the use flag and range, it
                    // also selects a filter value for each channel.
                    case LR5092.LR500ModelKind.LR5051:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5051;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5051CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5051CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // Unlike every other scaling text in this method, the LR5051 CH2 text has
                        // no @set.LR5092Exp part. It goes straight from the Res_Unit text to
                        // UnitString, so CH2.Scaling.Exp is not displayed for this model.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5051CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5051CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // Both LR5051 channels use the full alarm format with high and low limits.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5051CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR5051CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5051CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5051CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // Six combo selections follow in a fixed order: use flag, range and filter
                        // for CH1, then the same three for CH2.
                        this.LR5051CH1.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                        this.LR5051CH1.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                        this.LR5051CH1.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                        this.LR5051CH2.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                        this.LR5051CH2.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                        this.LR5051CH2.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Filter;
                        break;
                    // LR5061 uses the LR5061CH1 panel and fills CH1 only.
                    case LR5092.LR500ModelKind.LR5061:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5061;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5061CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5061CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // For this model the alarm text holds only the Res_lbl3 text and HiLimt,
                        // and LoLimit is not displayed. With a high limit of 80 the label is the
                        // Res_lbl3 text followed by "80".
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                        else
                            this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // A filter is selected for CH1, but unlike LR5051 no use flag or measuring
                        // range is selected.
                        this.LR5061CH1.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                        // label9 and CboRecMode are hidden only in this case. The method never
                        // sets them visible, so for every other model they keep whatever
                        // visibility they already had.
                        this.label9.Visible = false;
                        this.CboRecMode.Visible = false;
                        break;
                }
                // Everything from here to the end of the branch does not depend on the model, and
                // it runs even when ModuleKind matched no case.
                this.TxtModelComment.Text = LR5092.LR5092CollectorSet.LRSettings.ModuleComment;
                // The auto display-off setting is selected by value, like the model-specific combo
                // boxes above.
                this.CboAutoDispOff.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.AutoDispOff;
                // The two channel comment boxes are filled for every model, including those that
                // show only CH1 on their panels.
                this.TxtCH1Comment.Text = LR5092.LR5092CollectorSet.LRSettings.CH1_Comment;
                this.TxtCH2Comment.Text = LR5092.LR5092CollectorSet.LRSettings.CH2_Comment;
                // IntervalSec and SaveHour each select their entry by value in CboInterval and
                // CboOneDayHour.
                this.CboInterval.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.IntervalSec;
                this.CboOneDayHour.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.SaveHour;
                // The start method is selected before the start time is loaded, in the same order
                // as the stop pair below.
                this.CboRecStartMethod.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.RecStartMethod;
                // RecStartTime is cast to uint and converted to a DateTime by
                // LR5092.PublicClass.ToDate before it can go into the picker.
                DateTime date1 = LR5092.PublicClass.ToDate((uint)LR5092.LR5092CollectorSet.LRSettings.RecStartTime);
                // DateTimePicker.Value throws ArgumentOutOfRangeException for a date outside
                // MinDate to MaxDate, so the value is assigned only when it lies strictly between
                // them. A date outside that range, or exactly equal to either bound, leaves the
                // picker showing its previous value.
                if (date1 > this.DtpStartTime.MinDate && date1 < this.DtpStartTime.MaxDate)
                    this.DtpStartTime.Value = date1;
                // The stop method is selected before the stop time, mirroring the start pair
                // above.
                this.CboRecStopMethod.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.RecStopMethod;
                // RecStopTime goes through the same uint cast and ToDate conversion as the start
                // time.
                DateTime date2 = LR5092.PublicClass.ToDate((uint)LR5092.LR5092CollectorSet.LRSettings.RecStopTime);
                // This uses the same strict guard as the start time, but against DtpStopTime's own
                // limits. The start and stop dates are never compared with each other here.
                if (date2 > this.DtpStopTime.MinDate && date2 < this.DtpStopTime.MaxDate)
                    this.DtpStopTime.Value = date2;
                // SaveLastData is copied directly into the checkbox state.
                this.ChkPrecontractTime.Checked = LR5092.LR5092CollectorSet.LRSettings.SaveLastData;
            }
            else
            {
                // Any flag other than 1 or 2 ends the method here and leaves every control
                // untouched.
                if (this.flag != 2)
                    return;
                // This switch repeats the one in the flag 1 branch case for case, with the same
                // panels, texts and selections.
                switch ((LR5092.LR500ModelKind)LR5092.LR5092CollectorSet.LRSettings.ModuleKind)
                {
                    // LR5001 again writes both channels' summaries, CH1 to LR50X1CH1 and CH2 to
                    // LR5001CH2, with no combo selections.
                    case LR5092.LR500ModelKind.LR5001:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5001;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // The CH2 scaling text includes the exponent string, as in the other
                        // branch.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5001CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5001CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5001CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5001CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // LR5011 fills only CH1, on the shared LR50X1CH1 panel.
                    case LR5092.LR500ModelKind.LR5011:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5011;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // LR5021 sets both channels' summary labels on its own panels, then their use
                    // flags and measuring ranges.
                    case LR5092.LR500ModelKind.LR5021:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5021;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5021CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5021CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5021CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5021CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5021CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR5021CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The CH2 alarm text uses the full high and low limit format.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5021CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5021CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The use flags and ranges are selected after the labels, CH1 then CH2, as
                        // in the flag 1 branch.
                        this.LR5021CH1.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                        this.LR5021CH1.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                        this.LR5021CH2.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                        this.LR5021CH2.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                        break;
                    // LR5031 again shows only CH1 scaling and alarm text on LR50X1CH1.
                    case LR5092.LR500ModelKind.LR5031:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5031;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        break;
                    // The three LR504X cases share the LR504XCH1 panel and differ only in the
                    // model value they select.
                    case LR5092.LR500ModelKind.LR5041:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5041;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The warm-up combo box is set from CH1.PreheatSec for each LR504X model.
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // Same statements as LR5041, with LR5042 selected.
                    case LR5092.LR500ModelKind.LR5042:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5042;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // Same statements as LR5041, with LR5043 selected.
                    case LR5092.LR500ModelKind.LR5043:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5043;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        this.LR504XCH1.CboWarmupTime.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                        break;
                    // LR5051 fills both of its own panels with summaries, then use flag, range and
                    // filter for each channel.
                    case LR5092.LR500ModelKind.LR5051:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5051;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5051CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5051CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // As in the flag 1 branch, this CH2 text leaves out the exponent string
                        // that @set.LR5092Exp supplies in every other scaling text.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            this.LR5051CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                        else
                            this.LR5051CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5051CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        else
                            this.LR5051CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            this.LR5051CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                        else
                            this.LR5051CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        // The per-channel selections are ordered use flag, range, filter, first
                        // for CH1 and then for CH2.
                        this.LR5051CH1.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                        this.LR5051CH1.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                        this.LR5051CH1.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                        this.LR5051CH2.CboCHIsUse.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                        this.LR5051CH2.CboMeasuringRange.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                        this.LR5051CH2.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH2.Filter;
                        break;
                    // LR5061 fills CH1 on LR5061CH1 and selects its filter.
                    case LR5092.LR500ModelKind.LR5061:
                        this.CboModelKind.SelectedValue = (object)LR5092.LR500ModelKind.LR5061;
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            this.LR5061CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() + this.resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        else
                            this.LR5061CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                        // Only the high limit is shown for LR5061, matching the flag 1 branch.
                        if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                        else
                            this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                        this.LR5061CH1.CboFilter.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                        // The recording mode selector and its label are hidden for LR5061 only. No
                        // statement in this method makes them visible again.
                        this.label9.Visible = false;
                        this.CboRecMode.Visible = false;
                        break;
                }
                // The common fields follow, identical to the end of the flag 1 branch and filled
                // whether or not a case matched.
                this.TxtModelComment.Text = LR5092.LR5092CollectorSet.LRSettings.ModuleComment;
                this.CboAutoDispOff.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.AutoDispOff;
                this.TxtCH1Comment.Text = LR5092.LR5092CollectorSet.LRSettings.CH1_Comment;
                this.TxtCH2Comment.Text = LR5092.LR5092CollectorSet.LRSettings.CH2_Comment;
                // The interval and save hour are selected by value, as in the other branch.
                this.CboInterval.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.IntervalSec;
                this.CboOneDayHour.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.SaveHour;
                this.CboRecStartMethod.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.RecStartMethod;
                // The start time is converted from RecStartTime with the same uint cast and ToDate
                // call as in the flag 1 branch.
                DateTime date1 = LR5092.PublicClass.ToDate((uint)LR5092.LR5092CollectorSet.LRSettings.RecStartTime);
                // The strict MinDate and MaxDate check keeps DateTimePicker.Value from throwing on
                // an out-of-range date. Such a date leaves the previous value in place.
                if (date1 > this.DtpStartTime.MinDate && date1 < this.DtpStartTime.MaxDate)
                    this.DtpStartTime.Value = date1;
                this.CboRecStopMethod.SelectedValue = (object)LR5092.LR5092CollectorSet.LRSettings.RecStopMethod;
                // The stop time is converted in the same way from RecStopTime.
                DateTime date2 = LR5092.PublicClass.ToDate((uint)LR5092.LR5092CollectorSet.LRSettings.RecStopTime);
                // This is the same strict guard, checked against DtpStopTime's own limits.
                if (date2 > this.DtpStopTime.MinDate && date2 < this.DtpStopTime.MaxDate)
                    this.DtpStopTime.Value = date2;
                // The save-last-data flag is copied into the checkbox last, as in the flag 1
                // branch.
                this.ChkPrecontractTime.Checked = LR5092.LR5092CollectorSet.LRSettings.SaveLastData;
            }
        }
    }
}
