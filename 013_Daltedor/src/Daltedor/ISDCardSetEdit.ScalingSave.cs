/*
 * Copies the scaling dialog's inputs into one channel of the shared LR5092CollectorSet.LRSettings
 * and refreshes a summary label on the form. ScalingSave branches first on the form's flag value,
 * then on CHNum to pick CH1 or CH2, then on the ChkIsUseScaling checkbox, and last on
 * LRSettings.ModuleKind to choose which panel's LblScaling gets the new text. The enabled path
 * parses text boxes and combo values with Convert, writes them one by one, and then reads filter,
 * range and warm-up only from visible panels. The disabled path clears the enable flags, sets
 * DpPoint and shows the Res_Use text. No exception is caught here, so a parse failure reaches the
 * caller after some fields have already changed.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;
using System.Xml.Serialization;
using LR5092;

namespace Daltedor
{
    public partial class ISDCardSetEdit : Form
    {

        #region  设置数据汇总保存
        /// <summary>
        /// Copies the values from the scaling dialog (SetScalingSeting) into one channel of
        /// LR5092CollectorSet.LRSettings and refreshes that channel's summary label. CHNum 1
        /// selects CH1, and every other value (0, 2, negative or larger) selects CH2. Fields are
        /// written one after another, so if a conversion throws partway through, the fields written
        /// before it keep their new values and the rest keep their old ones.
        /// </summary>
        public void ScalingSave(int CHNum)
        {

            
            // flag picks one of two complete copies of the save logic. Any value other than 1,
            // including 0 and negatives, takes the second copy.
            if (flag == 1)
            {
                // Only the exact value 1 writes CH1. Everything else falls through to the CH2
                // block.
                if (CHNum == 1)
                {
                    // The scaling checkbox also decides whether the channel itself is enabled. A
                    // channel with scaling switched off is saved as disabled.
                    if (SetScalingSeting.ChkIsUseScaling.Checked)
                    {
                        // Enabled is set before any text is parsed. If a later conversion throws,
                        // the channel stays marked enabled while its coefficients may still hold
                        // older values.
                        LR5092CollectorSet.LRSettings.CH1.Enabled = true;//通道使能
                        // Inside this branch the checkbox is known to be checked, so this always
                        // stores true.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                        // Convert.ToSingle parses with the current culture, so a comma decimal
                        // separator is needed under cultures that use one. Empty or non-numeric
                        // text throws FormatException, and a value outside the float range throws
                        // OverflowException.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                        // The source pair is stored as two separate floats. Nothing here checks
                        // that the two points differ or come in any order.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                        // The destination pair is read the same way as the source pair. Each text
                        // box must hold a number or the save stops here.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                        // DestinationData2 is the last of the four point values. If it throws, A,
                        // B, Exp and the units keep their previous values, while the source pair
                        // and DestinationData1 have already been replaced.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                        // A and B are taken as typed and are not recomputed here from the source
                        // and destination pairs. The summary label below shows exactly these two
                        // numbers.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                        // B may be zero or negative. If B is typed as -3 under a dot culture, the
                        // summary label below shows " B=-3".
                        LR5092CollectorSet.LRSettings.CH1.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                        // Convert.ToInt32 on a null SelectedValue gives 0 rather than throwing. A
                        // non-numeric value throws.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                        // The scaling unit is trimmed before it is stored. The channel-level
                        // UnitString on the next line is copied from the label untrimmed.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                        // Unlike the lines above, this copies label text without parsing it, so it
                        // adds no new way for the save to throw.
                        LR5092CollectorSet.LRSettings.CH1.UnitString = SetScalingSeting.LblExp.Text;
                        // Only the kinds listed below update DpPoint and a summary label. Any
                        // other ModuleKind leaves both exactly as they were before the call.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // LR5001, LR5011 and LR5031 all share the LR50X1CH1 panel, so they
                            // write the same label.
                            case LR5092.ModuleKind.LR5001:
                                // With the decimal-point box unchecked, DpPoint is stored as -1.
                                // When it is checked, the combo value is stored, and a null
                                // selection becomes 0, not -1.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The summary is "A=" + A + " B=" + B, then the Res_Unit resource
                                // text, the text returned by LR5092Exp for Exp, and the unit
                                // string. For example, with A=0.25 and B=-3 it starts "A=0.25
                                // B=-3". The float text follows the current culture, so a comma
                                // culture shows "A=0,25".
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                // C# does not let one case fall through into the next, so every
                                // module kind repeats its DpPoint and label code in full and ends
                                // with break.
                                break;
                            // LR5011 writes the same LR50X1CH1 label as LR5001.
                            case LR5092.ModuleKind.LR5011:
                                // Worked example: with ChkPoint checked and a CboPoint selected
                                // value of 2, DpPoint becomes 2. With the box unchecked, it
                                // becomes -1 whatever the combo shows.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The label is built from the floats just stored in LRSettings,
                                // not from the dialog's text. Text typed as 1.50 under a dot
                                // culture therefore appears as A=1.5.
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5021 has its own panel, LR5021CH1, and its label is written there.
                            case LR5092.ModuleKind.LR5021:
                                // LR5021 uses the same DpPoint rule as the LR50X1 kinds. Only the
                                // panel that receives the label is different.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // LR5092Exp gets the Exp value as stored, so a null CboExp
                                // selection passes 0 to it here.
                                LR5021CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5031 also uses the shared LR50X1CH1 panel.
                            case LR5092.ModuleKind.LR5031:
                                // Checked with no point selected gives DpPoint 0. Unchecked gives
                                // -1, so the two states stay distinct in the stored value.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // ResourceManager.GetString looks up Res_Unit for the current UI
                                // culture, so the text between B and the exponent follows the UI
                                // language. If the lookup returns null, the concatenation treats
                                // it as empty text.
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5041, LR5042 and LR5043 share the LR504XCH1 panel. All three cases
                            // produce the same result.
                            case LR5092.ModuleKind.LR5041:
                                // For LR5041 the DpPoint rule is the same as for every other
                                // listed kind.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // A and B use float's default ToString, so large values can print
                                // in exponent form. For example, 10000000 shows as A=1E+07.
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5042 runs the same statements as LR5041 and LR5043, so a change to
                            // any of these three cases needs the same change in the other two.
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            case LR5092.ModuleKind.LR5043:
                                // LR5043 is the last of the three kinds that share the LR504XCH1
                                // label.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5051 writes the label on LR5051CH1.
                            case LR5092.ModuleKind.LR5051:
                                // LR5051 also has its filter and range read after the switch, as
                                // long as its LR5051CH1 panel is visible.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // Only the LR5051CH1 label changes for this kind. The other
                                // panels' labels keep their earlier text.
                                LR5051CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5061 writes the label on LR5061CH1.
                            case LR5092.ModuleKind.LR5061:
                                // LR5061 follows the same DpPoint rule. Its filter, but not its
                                // range, is read later from LR5061CH1.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The summary is written onto LR5061CH1, the panel whose filter
                                // combo is read after the switch.
                                LR5061CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                        }
                        // This is written for every enabled save, whatever the module kind, after
                        // the switch has finished.
                        LR5092CollectorSet.LRSettings.CH1._chNumber = 1; //通道编号
                        // Filter and range are read only from panels that are currently visible.
                        // Settings belonging to hidden panels keep whatever value they already
                        // had.
                        if (LR5051CH1.Visible == true)
                        {
                            // Convert.ToBoolean gives false for a null selection, parses strings
                            // such as "True" or "False", and throws FormatException on other text.
                            LR5092CollectorSet.LRSettings.CH1.Filter=Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                            // A null range selection stores 0. A non-numeric string throws after
                            // Filter has already been written.
                            LR5092CollectorSet.LRSettings.CH1.Range=Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                        }
                        // If the LR5051 and LR5021 panels were both visible, this line runs last
                        // and its range would be the one kept.
                        if (LR5021CH1.Visible == true)
                        {
                            // This panel supplies only a range, so CH1.Filter is not touched by
                            // this block.
                            LR5092CollectorSet.LRSettings.CH1.Range=Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                        }
                        // In the same way, the LR5061 filter would override the LR5051 filter if
                        // both panels were visible.
                        if (LR5061CH1.Visible == true)
                        {LR5092CollectorSet.LRSettings.CH1.Filter=Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);}
                        

                        // The warm-up value comes only from the LR504X panel. Convert.ToInt32
                        // turns a null selection into 0.
                        if (LR504XCH1.Visible == true)
                        {
                            // A null warm-up selection stores 0 in PreheatSec. The LR504X panel is
                            // the only place PreheatSec is written in this method.
                            LR5092CollectorSet.LRSettings.CH1.PreheatSec= Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);                            
                        }
                    }
                    else
                    {
                        // Switching scaling off clears only the two enable flags. The
                        // coefficients, point pairs, Exp and unit strings keep their previous
                        // values, so they come back unchanged if scaling is enabled again without
                        // edits.
                        LR5092CollectorSet.LRSettings.CH1.Enabled = false;//通道使能
                        // Both flags end false here, just as both end true in the enabled branch,
                        // so the two always match after a save.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        // DpPoint is still written for a disabled channel, using the same checkbox
                        // rule as the enabled branch.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // Unlike the enabled branch, nothing after this switch writes
                            // _chNumber, Filter, Range or PreheatSec, so a disabled channel keeps
                            // those values.
                            case LR5092.ModuleKind.LR5001:
                                // ChkPoint is still read while scaling is off, so an unchecked box
                                // still resets DpPoint to -1.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // For a disabled channel, the Res_Use resource text replaces the
                                // A/B summary on the panel.
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5011:
                                // LR5011 shares the LR50X1CH1 label with LR5001 and LR5031, so all
                                // three show the same Res_Use text.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5021's disabled text goes onto its own LR5021CH1 panel.
                            case LR5092.ModuleKind.LR5021:
                                // A checked box with a numeric selection of 3 stores DpPoint 3
                                // even though the channel is being saved as disabled.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5021CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5031 sets the shared LR50X1CH1 label, the same as LR5001 and
                            // LR5011.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // The three LR504X kinds write Res_Use onto LR504XCH1. Only DpPoint
                            // and that label change.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5042:
                                // For LR5042, ChkPoint alone decides between -1 and the combo
                                // value.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5043 ends the LR504X group. Its statements match LR5041 and LR5042
                            // exactly.
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5051 shows Res_Use on LR5051CH1. Its filter and range combos are
                            // not read on this path.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5061 shows Res_Use on LR5061CH1. A module kind not listed in this
                            // switch leaves every label and DpPoint as they were.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                        }
                    }
                }
                else
                {
                    //*******************************************第二个通道设置******************************************
                    if (SetScalingSeting.ChkIsUseScaling.Checked)
                    {
                        // The CH2 block reads the same dialog controls as CH1. One dialog serves
                        // whichever channel is being saved.
                        LR5092CollectorSet.LRSettings.CH2.Enabled = true;//通道使能
                        // The checkbox is known to be checked inside this branch, so CH2's
                        // Scaling.Enabeled is always stored as true.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                        // The same parsing rules apply as for CH1: culture-dependent parsing,
                        // FormatException on empty or non-numeric text, and partial writes if
                        // parsing fails.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                        // A FormatException here leaves CH2's SourceData1 already changed, while
                        // SourceData2 and everything after it keep their previous values.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                        // The destination values pair with the source values by position, first
                        // with first and second with second. Nothing here derives A or B from
                        // them.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                        LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                        // Example: A typed as 2 and B as 0.5 make the CH2 label start "A=2 B=0.5"
                        // under a dot culture.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                        LR5092CollectorSet.LRSettings.CH2.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                        // A null CboExp selection stores 0, and that 0 is the value LR5092Exp
                        // formats for the CH2 label.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                        // The scaling unit is trimmed here too, and the channel-level unit on the
                        // next line is copied as shown in the label.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                        // LblExp text is not trimmed, so leading or trailing spaces shown in the
                        // label stay in CH2.UnitString.
                        LR5092CollectorSet.LRSettings.CH2.UnitString = SetScalingSeting.LblExp.Text;
                        // Kinds not listed leave the CH2 DpPoint and every label as they were.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // In this switch only the LR5001, LR5021 and LR5051 cases write a
                            // ...CH2 panel. The other kinds put the CH2 summary on the ...CH1
                            // panels that the CH1 save also writes.
                            case LR5092.ModuleKind.LR5001:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // LR5001 writes its CH2 summary on the LR5001CH2 panel.
                                LR5001CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // For LR5011 the CH2 summary text goes into LR50X1CH1.LblScaling and
                            // replaces whatever the last CH1 save left there.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5021 writes the CH2 summary onto LR5021CH2, the same panel whose
                            // range combo is read after the switch.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // LR5021 writes its CH2 summary on the LR5021CH2 panel.
                                LR5021CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5031 puts the CH2 summary on LR50X1CH1, just like LR5011 does.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5041, LR5042 and LR5043 all place the CH2 summary in
                            // LR504XCH1.LblScaling.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // For LR5042 the CH2 DpPoint follows the ChkPoint rule: unchecked
                            // gives -1, checked gives the combo value.
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5043 runs the same CH2 statements as LR5041 and LR5042.
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5051 writes the CH2 summary on LR5051CH2, whose filter and range
                            // are read next when that panel is visible.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // LR5051 writes its CH2 summary on the LR5051CH2 panel.
                                LR5051CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5061 puts the CH2 summary into LR5061CH1's label. LR5061 has no
                            // CH2 filter read after this switch.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                        }
                        // The value written is 1, the same number the CH1 block writes into
                        // CH1._chNumber.
                        LR5092CollectorSet.LRSettings.CH2._chNumber = 1; //通道编号

                        // For CH2, only the LR5051CH2 filter and range and the LR5021CH2 range are
                        // read, and only while their panel is visible.
                        if (LR5051CH2.Visible == true)
                        {
                            // A null CH2 filter selection gives false. Text other than a boolean
                            // string throws before Range is read.
                            LR5092CollectorSet.LRSettings.CH2.Filter=Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                            // A null CH2 range selection stores 0.
                            LR5092CollectorSet.LRSettings.CH2.Range=Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                        }
                        // Runs after the LR5051CH2 block, so its range is kept if both panels are
                        // visible.
                        if (LR5021CH2.Visible == true)
                        {
                            // For CH2 no LR5061 filter and no LR504X warm-up are read, so
                            // CH2.Filter and CH2.PreheatSec change only through the LR5051CH2
                            // panel or not at all.
                            LR5092CollectorSet.LRSettings.CH2.Range=Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                        }
                        
                    }
                    else
                    {
                        // As with CH1, disabling clears only the enable flags. The stored scaling
                        // values remain.
                        LR5092CollectorSet.LRSettings.CH2.Enabled = false;//通道使能
                        // CH2 ends with both flags false, matching the pair written as true in the
                        // enabled branch.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = false;
                        // As for CH1, the switch writes DpPoint even though the channel is now
                        // disabled.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // LR5001 shows Res_Use on its own LR5001CH2 panel.
                            case LR5092.ModuleKind.LR5001:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The Res_Use resource text replaces the CH2 summary on this
                                // panel.
                                LR5001CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // For LR5011 the Res_Use text for a disabled CH2 lands on LR50X1CH1.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5021 shows the disabled CH2 text on LR5021CH2.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5021CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5031 also writes the disabled CH2 text onto LR50X1CH1.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // The three LR504X kinds write Res_Use onto LR504XCH1 for a disabled
                            // CH2.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5051 shows Res_Use on LR5051CH2.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5061 writes Res_Use onto LR5061CH1. Kinds not listed leave DpPoint
                            // and the labels unchanged.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                        }
                    }
                }
                // Only an enabled channel marks the configuration as changed. Saving with scaling
                // switched off leaves IsChange as it already was.
                if (SetScalingSeting.ChkIsUseScaling.Checked)
                    LR5092CollectorSet.IsChange = true;//表示配置信恶化                                                          
            }
            else
            {
                // This copy writes the same fields in the same order as the flag == 1 block. Keep
                // the two in step when editing either one.
                if (CHNum == 1)
                {
                    // Checked scaling enables the channel, and unchecked disables it, exactly as
                    // in the first copy.
                    if (SetScalingSeting.ChkIsUseScaling.Checked)
                    {
                        // Enabled is set before parsing, so a parse failure leaves the channel
                        // enabled with partly updated values.
                        LR5092CollectorSet.LRSettings.CH1.Enabled = true;//通道使能
                        // This line sits inside the checked branch, so it stores true, as in the
                        // first copy.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                        // Convert.ToSingle parses with the current culture and throws on empty,
                        // non-numeric or out-of-range text.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                        // If SourceData2 fails to parse, SourceData1 stays changed and every later
                        // field keeps its earlier value.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                        LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                        // The four point values are kept as typed floats and are only shown or
                        // used through LRSettings later.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                        LR5092CollectorSet.LRSettings.CH1.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                        // B is stored exactly as typed. With A=4 and B=0, the CH1 label starts
                        // "A=4 B=0".
                        LR5092CollectorSet.LRSettings.CH1.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                        // A null Exp selection becomes 0.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                        // Trim removes only leading and trailing white space, so "  abc " is
                        // stored as "abc" while inner spaces stay.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                        // Here DpPoint is first set from CboPoint whatever ChkPoint says. For the
                        // listed kinds the switch below replaces it, so only an unlisted module
                        // kind keeps this value.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint= Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); 
                        // The channel unit is copied from LblExp without trimming, as in the first
                        // copy.
                        LR5092CollectorSet.LRSettings.CH1.UnitString = SetScalingSeting.LblExp.Text;
                        // Unlisted module kinds leave DpPoint and the labels unchanged.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // For every listed kind this case replaces the DpPoint just written,
                            // so the ChkPoint box decides the final value.
                            case LR5092.ModuleKind.LR5001:
                                // Unchecked stores -1 in DpPoint. Checked stores the combo value,
                                // and a null selection gives 0.
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The label has the same layout as in the first copy: "A=<A>
                                // B=<B>", then Res_Unit, the LR5092Exp text and the unit.
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5011 shares LR50X1CH1 with LR5001 and LR5031.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5021 writes its summary on LR5021CH1 and uses the same DpPoint
                            // rule.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // If Exp was stored as 0 from a null selection, LR5092Exp is
                                // called with 0 here.
                                LR5021CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5031 is the third kind that writes the LR50X1CH1 label.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // The three LR504X kinds share the LR504XCH1 panel.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5042 runs the same statements as LR5041 and LR5043.
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5043 writes the same LR504XCH1 label as the other two LR504X
                            // kinds.
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5051's label is on LR5051CH1, and its filter and range are read
                            // after the switch.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            // LR5061 writes the label on LR5061CH1, and only its filter is read
                            // later.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH1.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH1.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                        }
                        // _chNumber is written after the switch, so it is set to 1 even for module
                        // kinds the switch does not list.
                        LR5092CollectorSet.LRSettings.CH1._chNumber = 1; //通道编号
                        // Filter, range and warm-up are read only from visible panels. Hidden
                        // panels leave their settings untouched.
                        if (LR5051CH1.Visible == true)
                        {
                            // A null filter selection gives false. Non-boolean text throws
                            // FormatException.
                            LR5092CollectorSet.LRSettings.CH1.Filter=Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                            // A null range selection stores 0 in CH1.Range.
                            LR5092CollectorSet.LRSettings.CH1.Range=Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                        }
                        // The LR5021 range overwrites the LR5051 range if both panels are visible.
                        if (LR5021CH1.Visible == true)
                        {
                            // Only the range comes from LR5021CH1. CH1.Filter is not touched by
                            // this block.
                            LR5092CollectorSet.LRSettings.CH1.Range=Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);                           
                        }
                        // The LR5061 filter overwrites the LR5051 filter if both panels are
                        // visible.
                        if (LR5061CH1.Visible == true)
                        { LR5092CollectorSet.LRSettings.CH1.Filter=Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue); }
                       

                        // Warm-up time is taken only from the LR504X panel.
                        if (LR504XCH1.Visible == true)
                        {
                            // A null warm-up selection stores 0 in PreheatSec.
                            LR5092CollectorSet.LRSettings.CH1.PreheatSec= Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);                            
                        }
                    }
                    else
                    {
                        // Disabling keeps the stored coefficients and units and clears only the
                        // enable flags.
                        LR5092CollectorSet.LRSettings.CH1.Enabled = false;//通道使能
                        // The two enable flags end false together, mirroring the true pair in the
                        // enabled branch.
                        LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = false;
                        // DpPoint is still updated for a disabled channel.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // The disabled path does not set DpPoint before its switch, so an
                            // unlisted kind keeps DpPoint unchanged here.
                            case LR5092.ModuleKind.LR5001:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The Res_Use resource text replaces the summary while scaling is
                                // off.
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5011 shows Res_Use on the shared LR50X1CH1 label.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5021 shows Res_Use on its own LR5021CH1 panel.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5021CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5031 also writes Res_Use onto LR50X1CH1.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // The three LR504X kinds show Res_Use on LR504XCH1.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5051 shows Res_Use on LR5051CH1. Filter and range are not read on
                            // this path.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5061 shows Res_Use on LR5061CH1. No _chNumber, filter, range or
                            // warm-up is written for a disabled CH1.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                        }
                    }
                }
                else
                {
                    //******************************************第二个通道设置*****************************
                    if (SetScalingSeting.ChkIsUseScaling.Checked)
                    {
                        // CH2 reads the same dialog controls as CH1.
                        LR5092CollectorSet.LRSettings.CH2.Enabled = true;//通道使能
                        // The checkbox is checked in this branch, so this stores true for CH2.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                        // The same culture-dependent parsing applies here, with the same
                        // partial-write behaviour on failure.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                        // A parse failure here leaves SourceData1 changed and the later CH2 fields
                        // at their previous values.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                        LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                        LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                        // A and B are stored as typed. Nothing recomputes them from the point
                        // values.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                        LR5092CollectorSet.LRSettings.CH2.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                        // A null Exp selection gives 0.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                        // Trim removes leading and trailing white space only.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                        // The CH2 channel unit is copied from the label as shown, with no
                        // trimming.
                        LR5092CollectorSet.LRSettings.CH2.UnitString = SetScalingSeting.LblExp.Text;
                        // Kinds not listed leave the CH2 DpPoint and the labels as they were.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // LR5001 writes its CH2 summary on LR5001CH2.
                            case LR5092.ModuleKind.LR5001:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5001CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5011 writes the CH2 summary into LR50X1CH1.LblScaling, the label
                            // the CH1 save also fills.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5021 writes the CH2 summary on LR5021CH2.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5021CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5031 puts the CH2 summary on LR50X1CH1, the same as LR5011.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5041, LR5042 and LR5043 put the CH2 summary on LR504XCH1.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5051 writes the CH2 summary on LR5051CH2.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH2.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            // LR5061 writes the CH2 summary on LR5061CH1.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = "A=" + LR5092CollectorSet.LRSettings.CH2.Scaling.A.ToString() +
                                                        " B=" + LR5092CollectorSet.LRSettings.CH2.Scaling.B.ToString() +
                                                        resoMangert.GetString("Res_Unit") + @set.LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) +
                                                        LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                        }
                        // The value is 1, the same number written into CH1._chNumber.
                        LR5092CollectorSet.LRSettings.CH2._chNumber = 1; //通道编号
                        // Only visible CH2 panels contribute filter and range.
                        if (LR5051CH2.Visible == true)
                        {
                            // A null filter selection gives false. Other non-boolean text throws
                            // before Range is read.
                            LR5092CollectorSet.LRSettings.CH2.Filter=Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                            // A null range selection stores 0.
                            LR5092CollectorSet.LRSettings.CH2.Range=Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                        }
                        // The LR5021CH2 range is read last and overrides the LR5051CH2 range when
                        // both panels are shown.
                        if (LR5021CH2.Visible == true)
                        {
                            // No filter or warm-up is read for CH2 outside the LR5051CH2 block.
                            LR5092CollectorSet.LRSettings.CH2.Range=Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                        }
                    }
                    else
                    {
                        // Only the enable flags change. The CH2 scaling values stay stored.
                        LR5092CollectorSet.LRSettings.CH2.Enabled = false;//通道使能
                        // CH2 ends with both enable flags false.
                        LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = false;
                        // DpPoint is still written for a disabled CH2 when the module kind is
                        // listed.
                        switch (LR5092CollectorSet.LRSettings.ModuleKind)
                        {
                            // LR5001 shows Res_Use on LR5001CH2.
                            case LR5092.ModuleKind.LR5001:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                // The Res_Use resource text replaces the CH2 summary on this
                                // panel.
                                LR5001CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // For LR5011 the disabled CH2 text lands on LR50X1CH1.
                            case LR5092.ModuleKind.LR5011:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5021 shows Res_Use on LR5021CH2.
                            case LR5092.ModuleKind.LR5021:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5021CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5031 writes the disabled CH2 text on LR50X1CH1.
                            case LR5092.ModuleKind.LR5031:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // The LR504X kinds write Res_Use on LR504XCH1 for a disabled CH2.
                            case LR5092.ModuleKind.LR5041:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5042:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            case LR5092.ModuleKind.LR5043:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5051 shows Res_Use on LR5051CH2.
                            case LR5092.ModuleKind.LR5051:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5051CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                            // LR5061 writes Res_Use on LR5061CH1. Kinds not listed leave the
                            // labels and DpPoint unchanged.
                            case LR5092.ModuleKind.LR5061:
                                if (SetScalingSeting.ChkPoint.Checked == false) { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = -1; }
                                else { LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue); }
                                LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
                                break;
                        }
                    }
                }
                // As in the first copy, IsChange is set only when scaling is switched on. Turning
                // it off does not set it here.
                if (SetScalingSeting.ChkIsUseScaling.Checked)
                    LR5092CollectorSet.IsChange = true;//表示配置信恶化 
            }
        }

        #endregion
    }
}
