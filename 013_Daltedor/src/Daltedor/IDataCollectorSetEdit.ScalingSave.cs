/*
 * Copies the values entered in the scaling dialog (SetScalingSeting) into one channel of the
 * settings object for the model chosen in CboModelKind, then rewrites that channel's scaling label
 * on the form. ScalingSave first clears the shared subWindowOn flag, then takes one of three paths
 * chosen by _MessageID and _MessageType. All three paths do the same work under different local
 * variable names: look the model's settings up in LR5092CollectorSet, write the scaling fields and
 * any panel-specific filter, range or warm-up value into CH1 or CH2, and rebuild the label text.
 * The dialog controls must already hold convertible values, because each text box goes through
 * Convert, and a failure throws after some fields have already been written.
 */
using System;
using System.Text;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using LR5092;

namespace Daltedor
{
    public partial class IDataCollectorSetEdit : Form
    {

        /// <summary>
        /// CHNum picks the channel. A value of 1 writes CH1, and every other value, including 0 or
        /// 3, writes CH2. Nothing is returned. The results are the fields written through the
        /// settings object obtained from LR5092CollectorSet and the new LblScaling text. Every
        /// input is read from the live controls at call time (SetScalingSeting, CboModelKind and
        /// the per-model channel panels), so the dialog must be filled in before this is called.
        /// </summary>
        public void ScalingSave(int CHNum)
        {
            // The flag is cleared before any parsing, so it is already false even when a later
            // Convert call throws and the rest of the method never runs.
            DataStructFile.DataStruct.subWindowOn = false;
            // Three locals of the same type, one per path below. Each path assigns and reads only
            // its own variable, so exactly one of them is used in any call.
            Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings mysetting, setting, aaa;
            // _MessageID is tested first, and _MessageType is consulted only when _MessageID is
            // non-zero. The last block runs when both are non-zero. For the same form state, all
            // three paths write the same fields and produce the same label.
            if (_MessageID == 0)
            {
                // The explicit null gives the variable a definite value, because the switch below
                // has no default. If the selected model matches no case, the variable stays null
                // and the first member access below throws NullReferenceException before any field
                // is written.
                mysetting = null;
                // SelectedValue is unboxed directly to LR500ModelKind, so it must hold that enum
                // or its underlying integer type. A null selection throws NullReferenceException
                // at the cast. LR5041, LR5042 and LR5043 map to three separate settings objects
                // here, even though they share a single label case later.
                switch (((LR500ModelKind)CboModelKind.SelectedValue))
                {
                    case LR500ModelKind.LR5001:
                        mysetting = LR5092CollectorSet.LR5001;
                        break;

                    case LR500ModelKind.LR5011:
                        mysetting = LR5092CollectorSet.LR5011;
                        break;

                    case LR500ModelKind.LR5021:
                        mysetting = LR5092CollectorSet.LR5021;
                        break;

                    case LR500ModelKind.LR5031:
                        mysetting = LR5092CollectorSet.LR5031;
                        break;

                    case LR500ModelKind.LR5041:
                        mysetting = LR5092CollectorSet.LR5041;
                        break;

                    case LR500ModelKind.LR5042:
                        mysetting = LR5092CollectorSet.LR5042;
                        break;

                    case LR500ModelKind.LR5043:
                        mysetting = LR5092CollectorSet.LR5043;
                        break;

                    case LR500ModelKind.LR5051:
                        mysetting = LR5092CollectorSet.LR5051;
                        break;

                    case LR500ModelKind.LR5061:
                        mysetting = LR5092CollectorSet.LR5061;
                        break;
                }
                // 変更見込みの正しい設定値を作る

                if (CHNum == 1)
                {
                    // Enabled is forced to true whenever scaling is saved for this channel,
                    // whether or not the scaling checkbox is ticked.
                    mysetting.CH1.Enabled = true;
                    // Enabeled only mirrors the checkbox. Every numeric field below is still
                    // stored when it is false, so unticking scaling keeps the last entered
                    // coefficients in the settings.
                    mysetting.CH1.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                    // Convert.ToSingle(string) parses with the current culture and throws
                    // FormatException for empty or non-numeric text. For example, "1.5" becomes
                    // 1.5f where the period is the decimal separator. A throw here leaves Enabled
                    // and Enabeled already changed.
                    mysetting.CH1.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                    mysetting.CH1.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                    // Both source/destination pairs and the A/B coefficients are stored, whichever
                    // tab of TbcScaling is selected. Nothing here derives A and B from the pairs
                    // or checks the pairs against each other.
                    mysetting.CH1.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                    mysetting.CH1.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                    // A and B are parsed independently of each other and are the values the label
                    // shows later. For example, texts "2" and "-10" store A=2f and B=-10f.
                    mysetting.CH1.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                    mysetting.CH1.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                    // Convert.ToInt32(object) turns a null combo selection into 0 instead of
                    // throwing. A selected value that cannot be converted to an integer throws.
                    mysetting.CH1.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                    // Trim strips leading and trailing whitespace before storing, so the unit
                    // appended to the label carries no padding. An empty box stores an empty
                    // string.
                    mysetting.CH1.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                    // When ChkPoint is unchecked, -1 is stored whatever CboPoint shows. When it is
                    // checked, the combo's value is stored, and a null selection becomes 0.
                    if (SetScalingSeting.ChkPoint.Checked)
                    {
                        mysetting.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                    }
                    else
                    {
                        mysetting.CH1.Scaling.DpPoint = -1;
                    }
                    // True only when the first tab (index 0) is selected. Any other tab, or -1
                    // when no tab is selected, stores false.
                    mysetting.CH1.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                    // The channel object is stamped with its number on every save, matching the
                    // CH1 member being written.
                    mysetting.CH1._chNumber = 1;

                    // The extra fields come from whichever channel panels are visible, not from
                    // the model in CboModelKind, so panel visibility must match the model. If two
                    // panels that set Range were visible at once, the later LR5021 check would
                    // overwrite the LR5051 value.
                    if (LR5051CH1.Visible)
                    {
                        // Convert.ToBoolean(object) turns a null selection into false and a boxed
                        // bool into its own value.
                        mysetting.CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                        mysetting.CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                    }
                    if (LR5021CH1.Visible)
                    {
                        mysetting.CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                    }
                    // The LR5061 panel contributes only the filter. Range keeps whatever value the
                    // settings object already held.
                    if (LR5061CH1.Visible)
                    {
                        mysetting.CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
                    }
                    // Warm-up seconds are written for CH1 only. The CH2 branch below has no LR504X
                    // check.
                    if(LR504XCH1.Visible)
                    {
                        mysetting.CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
                    }

                }
                else
                {
                    // Reached for every CHNum other than 1. It repeats the CH1 writes against CH2
                    // field for field, so any change to the CH1 block needs the same change here
                    // and in the two later paths.
                    mysetting.CH2.Enabled = true;
                    mysetting.CH2.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                    mysetting.CH2.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                    mysetting.CH2.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                    mysetting.CH2.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                    mysetting.CH2.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                    mysetting.CH2.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                    mysetting.CH2.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                    mysetting.CH2.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                    mysetting.CH2.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                    if (SetScalingSeting.ChkPoint.Checked)
                    {
                        mysetting.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                    }
                    else
                    {
                        // As on CH1, -1 is stored when ChkPoint is unchecked.
                        mysetting.CH2.Scaling.DpPoint = -1;
                    }
                    mysetting.CH2.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                    mysetting.CH2._chNumber = 2;

                    // Only the LR5051 and LR5021 panels feed CH2. Filter values from the LR5061
                    // panel and warm-up values from the LR504X panel never reach CH2.
                    if (LR5051CH2.Visible)
                    {
                        mysetting.CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                        mysetting.CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                    }
                    if (LR5021CH2.Visible)
                    {
                        mysetting.CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                    }

                }
                // ラベル群を正しく更新する
                switch (((LR500ModelKind)CboModelKind.SelectedValue))
                {
                    // For LR5001, CH1 uses the LR50X1CH1 panel shared with LR5011 and LR5031,
                    // while CH2 has its own LR5001CH2 panel.
                    case LR500ModelKind.LR5001:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                // The text is "A=" plus A, " B=" plus B, then the Res_Unit
                                // resource text, the exponent text from PublicClass.GetExpStr, and
                                // the trimmed unit string. With A=2 and B=-10 it begins "A=2
                                // B=-10". float.ToString uses the current culture, so a comma may
                                // appear as the decimal separator.
                                LR50X1CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                // With scaling off, the label shows only the localized Res_NotUse
                                // text, even though the coefficients were saved above.
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (mysetting.CH2.Scaling.Enabeled)
                            {
                                LR5001CH2.LblScaling.Text = "A=" + mysetting.CH2.Scaling.A.ToString() + " B=" + mysetting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH2.Scaling.Exp) + mysetting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;

                    // LR5011 has no CH2 case, so saving CHNum 2 for this model still writes the
                    // CH2 settings but leaves every label unchanged. LR5031, the LR504X group and
                    // LR5061 below behave the same way.
                    case LR500ModelKind.LR5011:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR50X1CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }

                        break;
                    // LR5021 has its own panel for each channel, and both channels get a label
                    // update.
                    case LR500ModelKind.LR5021:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR5021CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (mysetting.CH2.Scaling.Enabeled)
                            {
                                LR5021CH2.LblScaling.Text = "A=" + mysetting.CH2.Scaling.A.ToString() + " B=" + mysetting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH2.Scaling.Exp) + mysetting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;
                    // LR5031 writes into the same LR50X1CH1 label as LR5001 and LR5011.
                    case LR500ModelKind.LR5031:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR50X1CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // The three LR504X models fall through to one case and share the LR504XCH1
                    // panel, although each model's settings were looked up separately above.
                    case LR500ModelKind.LR5041:
                    case LR500ModelKind.LR5042:
                    case LR500ModelKind.LR5043:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR504XCH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5051 updates either of its two dedicated panels, matching the two LR5051
                    // visibility checks used when writing fields.
                    case LR500ModelKind.LR5051:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR5051CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (mysetting.CH2.Scaling.Enabeled)
                            {
                                LR5051CH2.LblScaling.Text = "A=" + mysetting.CH2.Scaling.A.ToString() + " B=" + mysetting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH2.Scaling.Exp) + mysetting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;

                    // LR5061 has only a CH1 label case, matching its single CH1 filter check
                    // above.
                    case LR500ModelKind.LR5061:
                        if (CHNum == 1)
                        {

                            if (mysetting.CH1.Scaling.Enabeled)
                            {
                                LR5061CH1.LblScaling.Text = "A=" + mysetting.CH1.Scaling.A.ToString() + " B=" + mysetting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(mysetting.CH1.Scaling.Exp) + mysetting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                }
                // Ends the call so the two later paths, which repeat the same work under other
                // variable names, do not run as well and rewrite the same fields and label a
                // second time.
                return;
            }
            // Second path: _MessageID is non-zero and _MessageType is zero. Its steps are the same
            // as the first path's, with the variable named setting.
            if (_MessageType == 0)
            {
                // As before, null is the result when no case matches, and the writes below then
                // throw.
                setting = null;
                switch (((LR500ModelKind)CboModelKind.SelectedValue))
                {
                    case LR500ModelKind.LR5001:
                        setting = LR5092CollectorSet.LR5001;
                        break;

                    case LR500ModelKind.LR5011:
                        setting = LR5092CollectorSet.LR5011;
                        break;

                    case LR500ModelKind.LR5021:
                        setting = LR5092CollectorSet.LR5021;
                        break;

                    case LR500ModelKind.LR5031:
                        setting = LR5092CollectorSet.LR5031;
                        break;

                    case LR500ModelKind.LR5041:
                        setting = LR5092CollectorSet.LR5041;
                        break;

                    case LR500ModelKind.LR5042:
                        setting = LR5092CollectorSet.LR5042;
                        break;

                    case LR500ModelKind.LR5043:
                        setting = LR5092CollectorSet.LR5043;
                        break;

                    case LR500ModelKind.LR5051:
                        setting = LR5092CollectorSet.LR5051;
                        break;

                    case LR500ModelKind.LR5061:
                        setting = LR5092CollectorSet.LR5061;
                        break;
                }
                if (CHNum == 1)
                {
                    setting.CH1.Enabled = true;
                    setting.CH1.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                    setting.CH1.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                    setting.CH1.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                    setting.CH1.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                    setting.CH1.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                    // Example: "0.25" in TxtScalingCoefficientA and "100" in
                    // TxtScalingCoefficientB store A=0.25f and B=100f, so the label later starts
                    // "A=0.25 B=100".
                    setting.CH1.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                    setting.CH1.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                    setting.CH1.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                    setting.CH1.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                    if (SetScalingSeting.ChkPoint.Checked)
                    {
                        setting.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                    }
                    else
                    {
                        // -1 again stands for an unchecked ChkPoint, so code reading DpPoint must
                        // treat negative values separately from real combo values.
                        setting.CH1.Scaling.DpPoint = -1;
                    }
                    setting.CH1.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                    setting.CH1._chNumber = 1;

                    // Visibility, not the model, decides these writes, so a panel left visible
                    // from another model would still feed its values into this model's settings.
                    if (LR5051CH1.Visible)
                    {
                        setting.CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                        setting.CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                    }
                    if (LR5021CH1.Visible)
                    {
                        setting.CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                    }

                    if (LR5061CH1.Visible)
                    {
                        setting.CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
                    }

                    // PreheatSec comes from the LR504X warm-up combo, and a null selection stores
                    // 0.
                    if(LR504XCH1.Visible)
                    {
                        setting.CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
                    }

                }
                else
                {
                    // CH2 path of the second branch. It writes the same fields as the CH2 path of
                    // the first branch.
                    setting.CH2.Enabled = true;
                    setting.CH2.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                    setting.CH2.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                    setting.CH2.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                    setting.CH2.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                    setting.CH2.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                    setting.CH2.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                    setting.CH2.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                    setting.CH2.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                    setting.CH2.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                    if (SetScalingSeting.ChkPoint.Checked)
                    {
                        setting.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                    }
                    else
                    {
                        setting.CH2.Scaling.DpPoint = -1;
                    }
                    setting.CH2.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                    setting.CH2._chNumber = 2;

                    if (LR5051CH2.Visible)
                    {
                        setting.CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                        setting.CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                    }
                    if (LR5021CH2.Visible)
                    {
                        setting.CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                    }
                }
                // The label refresh repeats the first path's mapping of model to panel, reading
                // the values just stored in setting rather than the raw text boxes.
                switch (((LR500ModelKind)CboModelKind.SelectedValue))
                {
                    case LR500ModelKind.LR5001:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                // The coefficients are formatted from the parsed floats, so text
                                // such as "2.50" is shown as "2.5".
                                LR50X1CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5001CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH2.Scaling.Exp) + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;

                    case LR500ModelKind.LR5011:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR50X1CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5021:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5021CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5021CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH2.Scaling.Exp) + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;

                    case LR500ModelKind.LR5031:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR50X1CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    case LR500ModelKind.LR5041:
                    case LR500ModelKind.LR5042:
                    case LR500ModelKind.LR5043:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR504XCH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    case LR500ModelKind.LR5051:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5051CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {

                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5051CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH2.Scaling.Exp) + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                        }
                        break;

                    case LR500ModelKind.LR5061:
                        if (CHNum == 1)
                        {

                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5061CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(setting.CH1.Scaling.Exp) + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                }
                // Stops here so the final path does not repeat the writes.
                return;
            }
            // Final path: runs when both _MessageID and _MessageType are non-zero. It is not
            // wrapped in a condition, so it is the fallthrough for every remaining combination.
            aaa = null;
            switch (((LR500ModelKind)CboModelKind.SelectedValue))
            {
                case LR500ModelKind.LR5001:
                    aaa = LR5092CollectorSet.LR5001;
                    break;

                case LR500ModelKind.LR5011:
                    aaa = LR5092CollectorSet.LR5011;
                    break;

                case LR500ModelKind.LR5021:
                    aaa = LR5092CollectorSet.LR5021;
                    break;

                case LR500ModelKind.LR5031:
                    aaa = LR5092CollectorSet.LR5031;
                    break;

                case LR500ModelKind.LR5041:
                    aaa = LR5092CollectorSet.LR5041;
                    break;

                case LR500ModelKind.LR5042:
                    aaa = LR5092CollectorSet.LR5042;
                    break;

                case LR500ModelKind.LR5043:
                    aaa = LR5092CollectorSet.LR5043;
                    break;

                case LR500ModelKind.LR5051:
                    aaa = LR5092CollectorSet.LR5051;
                    break;

                case LR500ModelKind.LR5061:
                    aaa = LR5092CollectorSet.LR5061;
                    break;
            }
            // The same channel rule applies: 1 selects CH1, and any other number selects CH2.
            if (CHNum == 1)
            {
                aaa.CH1.Enabled = true;
                aaa.CH1.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                // Conversion order matters when input is bad. Fields assigned before the failing
                // text box keep their new values, and the fields after it keep their old ones.
                aaa.CH1.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                aaa.CH1.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                aaa.CH1.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                aaa.CH1.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                aaa.CH1.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                aaa.CH1.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                aaa.CH1.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                aaa.CH1.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                if (SetScalingSeting.ChkPoint.Checked)
                {
                    aaa.CH1.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                }
                else
                {
                    aaa.CH1.Scaling.DpPoint = -1;
                }
                aaa.CH1.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                // Written after the scaling fields, so a parse failure above leaves the old
                // channel number in place.
                aaa.CH1._chNumber = 1;

                // When both LR5051CH1 and LR5021CH1 are visible, Range ends up with the LR5021
                // value, because that check comes second.
                if (LR5051CH1.Visible)
                {
                    aaa.CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                    aaa.CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                }

                if (LR5021CH1.Visible)
                {
                    aaa.CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                }
                if (LR5061CH1.Visible)
                {
                    aaa.CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
                }

                // Only CH1 receives the warm-up time, as in the other two paths.
                if(LR504XCH1.Visible)
                {
                    aaa.CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
                }

            }
            else
            {
                // CH2 path of the final branch. Its fields match the CH2 paths above.
                aaa.CH2.Enabled = true;
                aaa.CH2.Scaling.Enabeled = SetScalingSeting.ChkIsUseScaling.Checked;
                aaa.CH2.Scaling.SourceData1 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataA.Text);
                aaa.CH2.Scaling.SourceData2 = Convert.ToSingle(SetScalingSeting.TxtScalingOriginalDataB.Text);
                aaa.CH2.Scaling.DestinationData1 = Convert.ToSingle(SetScalingSeting.TxtScalingResultA.Text);
                aaa.CH2.Scaling.DestinationData2 = Convert.ToSingle(SetScalingSeting.TxtScalingResultB.Text);
                aaa.CH2.Scaling.A = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientA.Text);
                aaa.CH2.Scaling.B = Convert.ToSingle(SetScalingSeting.TxtScalingCoefficientB.Text);
                aaa.CH2.Scaling.Exp = Convert.ToInt32(SetScalingSeting.CboExp.SelectedValue);
                aaa.CH2.Scaling.UnitString = SetScalingSeting.TxtExpStr.Text.Trim();
                if (SetScalingSeting.ChkPoint.Checked)
                {
                    aaa.CH2.Scaling.DpPoint = Convert.ToInt32(SetScalingSeting.CboPoint.SelectedValue);
                }
                else
                {
                    aaa.CH2.Scaling.DpPoint = -1;
                }
                aaa.CH2.Scaling.SettingMethod_Example = (SetScalingSeting.TbcScaling.SelectedIndex == 0);

                aaa.CH2._chNumber = 2;

                // Only LR5051 and LR5021 panels supply CH2 extras here as well.
                if (LR5051CH2.Visible)
                {
                    aaa.CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                    aaa.CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                }
                if (LR5021CH2.Visible)
                {
                    aaa.CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                }
            }

            // This label refresh is reached only after every conversion above has succeeded. A
            // throw earlier leaves the label showing the previous values while the settings are
            // partly updated.
            switch (((LR500ModelKind)CboModelKind.SelectedValue))
            {
                // LR5001 handles both channels, with CH1 on the shared panel and CH2 on LR5001CH2.
                case LR500ModelKind.LR5001:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR50X1CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    else
                    {

                        if (aaa.CH2.Scaling.Enabeled)
                        {
                            LR5001CH2.LblScaling.Text = "A=" + aaa.CH2.Scaling.A.ToString() + " B=" + aaa.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH2.Scaling.Exp) + aaa.CH2.Scaling.UnitString;
                        }
                        else
                        {
                            LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }

                    }
                    break;

                // With LR5011 and CHNum other than 1, no label text changes.
                case LR500ModelKind.LR5011:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR50X1CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }

                    break;
                case LR500ModelKind.LR5021:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR5021CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    else
                    {

                        if (aaa.CH2.Scaling.Enabeled)
                        {
                            LR5021CH2.LblScaling.Text = "A=" + aaa.CH2.Scaling.A.ToString() + " B=" + aaa.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH2.Scaling.Exp) + aaa.CH2.Scaling.UnitString;
                        }
                        else
                        {
                            LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }

                    }
                    break;
                case LR500ModelKind.LR5031:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR50X1CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    break;

                // The LR504X group shares one case, as in the earlier paths.
                case LR500ModelKind.LR5041:
                case LR500ModelKind.LR5042:
                case LR500ModelKind.LR5043:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR504XCH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    break;

                case LR500ModelKind.LR5051:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR5051CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    else
                    {

                        if (aaa.CH2.Scaling.Enabeled)
                        {
                            LR5051CH2.LblScaling.Text = "A=" + aaa.CH2.Scaling.A.ToString() + " B=" + aaa.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH2.Scaling.Exp) + aaa.CH2.Scaling.UnitString;
                        }
                        else
                        {
                            LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }

                    }
                    break;

                // LR5061 refreshes only its CH1 label. Any other model value leaves every label
                // untouched, because this switch has no default.
                case LR500ModelKind.LR5061:
                    if (CHNum == 1)
                    {

                        if (aaa.CH1.Scaling.Enabeled)
                        {
                            LR5061CH1.LblScaling.Text = "A=" + aaa.CH1.Scaling.A.ToString() + " B=" + aaa.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(aaa.CH1.Scaling.Exp) + aaa.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }
                    }
                    break;

            }
        }
    }
}
