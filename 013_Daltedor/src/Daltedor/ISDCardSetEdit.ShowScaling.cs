/*
 * Fills a freshly built scaling dialog with one channel's stored scaling settings and then shows
 * it modally. Every value comes from the shared LR5092.LR5092CollectorSet.LRSettings object. It
 * reads from CH1 when CHNum is 1 and from CH2 otherwise, and the form's own flag field and its
 * CboModelKind selection decide which block and which switch case run. Each of the four blocks
 * copies the same text, check and combo fields. The model selected on this form then decides the
 * decimal-point check box, the decimal-point combo and the two unit labels, whose text is looked
 * up through resoMangers. The caller must leave a model selected in CboModelKind, because every
 * block unboxes that selection before the dialog is shown.
 */
using System;
using System.Windows.Forms;

namespace Daltedor
{
    public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
        #region"スケーリング設定"
        /// <summary>
        /// スケーリング設定画面を表示します
        /// </summary>
        public void ShowScaling(int CHNum)
        {
            // A fresh dialog is built on every call, so nothing typed into an earlier one carries
            // over. It receives the channel number and this form, and everything below only fills
            // its controls before it is shown.
            SetScalingSeting = new ISDCardSetScalingSeting(CHNum, this);

            // The values placed in the dialog below are all read from
            // LR5092.LR5092CollectorSet.LRSettings. This new LRSet object is only assigned here,
            // and none of its fields are copied into any control by this method.
            LRSet = new Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings();

            // ■プルダウン選択時
            if (flag == 1)
            {
                // Only CHNum 1 selects channel 1. Any other value, including 0 or 3, falls through
                // to the channel 2 branch.
                if (CHNum == 1)
                {
                    // Each stored scaling field is copied into its own control: the enable flag,
                    // both source values, both destination values, coefficients A and B, the
                    // exponent choice and the free unit text.
                    SetScalingSeting.ChkIsUseScaling.Checked = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled;
                    // For numeric fields, ToString formats with the current culture, so the
                    // decimal separator shown follows the PC's regional settings. Any code that
                    // parses these boxes back must use the same culture, or a value like 1.5 can
                    // be misread.
                    SetScalingSeting.TxtScalingOriginalDataA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1).ToString();
                    // The A and B suffixes on the controls pair with the 1 and 2 suffixes on the
                    // stored fields. SourceData1 fills TxtScalingOriginalDataA and SourceData2
                    // fills TxtScalingOriginalDataB, so swapping either line would show the two
                    // source points reversed.
                    SetScalingSeting.TxtScalingOriginalDataB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2).ToString();
                    // Destination values pair the same way: DestinationData1 fills
                    // TxtScalingResultA and DestinationData2 fills TxtScalingResultB, which keeps
                    // each source value on the same row as its destination.
                    SetScalingSeting.TxtScalingResultA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1).ToString();
                    // Each text box is overwritten outright, so any default text the dialog's
                    // constructor put there is replaced before the user sees it.
                    SetScalingSeting.TxtScalingResultB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2).ToString();
                    SetScalingSeting.TxtScalingCoefficientA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A).ToString();
                    // These are plain ToString calls with no format string. The number of decimals
                    // shown is whatever the stored type's default formatting produces, and the
                    // decimal-point setting chosen further down has no effect on it.
                    SetScalingSeting.TxtScalingCoefficientB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B).ToString();
                    // SelectedValue is matched against the items' values, not their display text,
                    // so Exp has to be stored in the same form the combo's value member uses.
                    SetScalingSeting.CboExp.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp;
                    // UnitString is assigned as it stands. A null value leaves the text box empty,
                    // because a WinForms control stores null Text as an empty string.
                    SetScalingSeting.TxtExpStr.Text = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;

                    // The cast unboxes CboModelKind.SelectedValue, so the combo must hold a
                    // selection whose value is an LR500ModelKind or its underlying integer. With
                    // no selection the value is null and the unboxing throws. A model that matches
                    // no case leaves ChkPoint, CboPoint and both unit labels as the new dialog
                    // initialised them. Default decimal point when the stored DpPoint is -1:
                    // LR5001_10M, LR5002_20M, LR5003_5M and LR5013_logger_CH use 1; LR5004_10M,
                    // LR5005_1M and LR5011_200C use 2; LR5006_2M uses 3; LR5020_100 uses 0.
                    switch ((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue)
                    {
                        case LR5092.LR500ModelKind.LR5001_10M:
                            // A stored DpPoint of -1 means no decimal point is set. The check box
                            // is cleared and the combo is preset to this model's default of 1. Any
                            // other stored value ticks the box and selects that value directly.
                            // For example, a stored 2 shows as ticked with 2 selected, and a
                            // stored -1 shows as unticked with 1 selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                // The literal 1 is a boxed int. The combo finds its item by
                                // comparing SelectedValue for equality with each item's value, so
                                // only an item whose value is also an int 1 can match.
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                // A stored 0 is treated as a real setting, not as unset: only -1
                                // clears the box. For example, a stored 0 shows as ticked with 0
                                // selected, not as the model default of 1.
                                SetScalingSeting.ChkPoint.Checked = true;
                                // Any stored value other than -1 goes straight to the combo with
                                // no range check. For a data-bound combo, a value that matches no
                                // item leaves it with no selection.
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            // LblExp and LblMeterUnit receive the same text in every case, so a
                            // change to one unit label must be made to the other as well.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            // C# does not allow a non-empty case to fall through into the next
                            // one, so each model's block has to end with this break to reach the
                            // end of the switch.
                            break;
                        // Same rule as LR5001_10M: default point 1 and unit Res_Unit1.
                        case LR5092.LR500ModelKind.LR5002_20M:
                            // Trace: a stored DpPoint of 3 on an LR5002_20M ticks ChkPoint and
                            // selects 3, even though this model's default is 1. The default is
                            // used only when the stored value is -1.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            // The labels for this model are the same as for LR5001_10M and
                            // LR5003_5M on this channel, so the three cases differ only in the
                            // enum value they match.
                            break;
                        // Same rule as LR5001_10M: default point 1 and unit Res_Unit1.
                        case LR5092.LR500ModelKind.LR5003_5M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // Default point 2 and unit Res_Unit3. For example, a stored -1 shows as
                        // unticked with 2 selected.
                        case LR5092.LR500ModelKind.LR5004_10M:
                            // A stored 0 ticks the box and selects 0, not this model's default of
                            // 2. A stored 4 ticks it and selects 4, if the combo holds an item
                            // with that value.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            // Res_Unit3 is also shown by LR5013_logger_CH when its channel's Range
                            // is 0. Changing this resource's text therefore changes the labels for
                            // both models.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            break;
                        // Default point 2 and unit Res_Unit4.
                        case LR5092.LR500ModelKind.LR5005_1M:
                            // Trace: a stored -1 gives an unticked box with 2 selected, and a
                            // stored 1 gives a ticked box with 1 selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            // In every path of this method, Res_Unit4 is read by this model alone,
                            // so its text affects no other model's labels.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit4");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit4");
                            break;
                        // This is the only model with a default point of 3. Its unit is Res_Unit5.
                        case LR5092.LR500ModelKind.LR5006_2M:
                            // Trace: a stored -1 gives an unticked box with 3 selected, and a
                            // stored 5 gives a ticked box with 5 selected, if the combo has such
                            // an item.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 3;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 2. It shares the Res_Unit5 unit with LR5006_2M.
                        case LR5092.LR500ModelKind.LR5011_200C:
                            // This case uses the same decimal rule and default of 2 as LR5004_10M,
                            // but it reads a different unit resource.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 1. This is the only model whose unit label depends on the
                        // channel's Range and not on the model alone.
                        case LR5092.LR500ModelKind.LR5013_logger_CH:
                            // The decimal-point handling in this case does not look at Range; only
                            // the unit labels below do. A change in Range alters the label but
                            // never the default point of 1.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            // Only a Range of exactly 0 selects Res_Unit3. Every other value,
                            // negative ones included, selects Res_Unit6.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Range == 0)
                            {
                                // Trace: a Range of 0 puts the Res_Unit3 text into both labels,
                                // and a Range of 1 or -1 puts the Res_Unit6 text into both.
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            }
                            else
                            {
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit6");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit6");
                            }
                            break;
                        // Default point 0. No unit resource is looked up for this model; both
                        // labels are blanked.
                        case LR5092.LR500ModelKind.LR5020_100:
                            // A stored -1 and a stored 0 both end with 0 selected in CboPoint.
                            // Only ChkPoint tells them apart: it is unticked for -1 and ticked for
                            // 0.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 0;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }

                            // Empty strings are assigned directly, replacing whatever text the
                            // dialog gave these labels when it was built, so no unit text appears
                            // for this model.
                            SetScalingSeting.LblExp.Text = "";
                            SetScalingSeting.LblMeterUnit.Text = "";
                            break;
                    }
                }
                else
                {
                    // This is the channel 2 mirror of the block above. It reads the same fields
                    // from CH2 into the same controls.
                    SetScalingSeting.ChkIsUseScaling.Checked = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled;
                    // Each CH2 field goes into the same control as its CH1 counterpart. A control
                    // that is renamed or added on the dialog has to be updated in all four copy
                    // blocks of this method.
                    SetScalingSeting.TxtScalingOriginalDataA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1).ToString();
                    SetScalingSeting.TxtScalingOriginalDataB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2).ToString();
                    SetScalingSeting.TxtScalingResultA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1).ToString();
                    SetScalingSeting.TxtScalingResultB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2).ToString();
                    SetScalingSeting.TxtScalingCoefficientA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A).ToString();
                    SetScalingSeting.TxtScalingCoefficientB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B).ToString();
                    SetScalingSeting.CboExp.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp;
                    SetScalingSeting.TxtExpStr.Text = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                    {
                        SetScalingSeting.ChkPoint.Checked = true;
                        SetScalingSeting.CboPoint.SelectedValue = 0;
                    }
                    else
                    {
                        SetScalingSeting.ChkPoint.Checked = false;
                        SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                    }

                    // For channel 2, the per-model defaults and units match channel 1, except for
                    // LR5001_10M.
                    switch ((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue)
                    {
                        case LR5092.LR500ModelKind.LR5001_10M:
                            // Trace: a CH2 DpPoint of -1 gives an unticked box with 1 selected,
                            // and a CH2 DpPoint of 2 gives a ticked box with 2 selected. CH1's
                            // stored value plays no part in this case.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            // For this model channel 2 takes Res_Unit2, where channel 1 takes
                            // Res_Unit1. Every other model shows the same unit on both channels.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit2");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit2");
                            break;
                        // Every case in this switch reads only CH2 fields, so for any model
                        // matched here the decimal-point state shown depends on channel 2 alone.
                        case LR5092.LR500ModelKind.LR5002_20M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            // Default point 1 and unit Res_Unit1, the same as channel 1.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // This case is the same as LR5002_20M on this channel: default point 1 and
                        // unit Res_Unit1.
                        case LR5092.LR500ModelKind.LR5003_5M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // Default point 2 and unit Res_Unit3.
                        case LR5092.LR500ModelKind.LR5004_10M:
                            // Trace: a CH2 DpPoint of -1 shows an unticked box with 2 selected.
                            // Any other value ticks the box and selects that value.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            break;
                        // Default point 2 and unit Res_Unit4.
                        case LR5092.LR500ModelKind.LR5005_1M:
                            // This mirrors channel 1's LR5005_1M case, with the same default of 2,
                            // but it reads CH2.Scaling.DpPoint.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit4");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit4");
                            break;
                        // Default point 3 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5006_2M:
                            // Trace: a CH2 DpPoint of -1 shows an unticked box with 3 selected,
                            // and a CH2 DpPoint of 1 shows a ticked box with 1 selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 3;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 2 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5011_200C:
                            // This case uses the same default of 2 as LR5004_10M and the same unit
                            // resource as LR5006_2M.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 1. The unit follows CH2's own Range, not CH1's.
                        case LR5092.LR500ModelKind.LR5013_logger_CH:
                            // As on channel 1, the default of 1 is fixed, and the Range test below
                            // changes only the labels.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            // Only a Range of exactly 0 selects Res_Unit3. Every other value
                            // selects Res_Unit6.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Range == 0)
                            {
                                // Trace: a CH2.Range of 0 shows Res_Unit3 even when CH1.Range is
                                // nonzero, and a nonzero CH2.Range shows Res_Unit6 even when
                                // CH1.Range is 0.
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            }
                            else
                            {
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit6");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit6");
                            }
                            break;
                        case LR5092.LR500ModelKind.LR5020_100:
                            // A stored 0 and a stored -1 both end with 0 selected. ChkPoint is the
                            // only difference: it is ticked for 0 and unticked for -1.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 0;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            // No unit resource is looked up for this model; both labels are
                            // blanked.
                            SetScalingSeting.LblExp.Text = "";
                            SetScalingSeting.LblMeterUnit.Text = "";
                            break;
                    }
                }
            }
            else
            {
                // ■スケーリング有効可否
                if (CHNum == 1)
                {
                    // This path reads the same stored CH1 settings as the flag == 1 path and fills
                    // the same controls.
                    SetScalingSeting.ChkIsUseScaling.Checked = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled;
                    // Any flag value other than 1, such as 0 or 2, leads here. The copies below
                    // match the flag == 1 path, and this block differs only by the CboPoint preset
                    // placed before the switch.
                    SetScalingSeting.TxtScalingOriginalDataA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1).ToString();
                    SetScalingSeting.TxtScalingOriginalDataB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2).ToString();
                    // Destination values pair by suffix here too: DestinationData1 goes to
                    // TxtScalingResultA and DestinationData2 goes to TxtScalingResultB.
                    SetScalingSeting.TxtScalingResultA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1).ToString();
                    SetScalingSeting.TxtScalingResultB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2).ToString();

                    // Both coefficients are shown as stored and are not recomputed here from the
                    // source and destination pairs.
                    SetScalingSeting.TxtScalingCoefficientA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A).ToString();
                    SetScalingSeting.TxtScalingCoefficientB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B).ToString();
                    // Exp and UnitString are assigned before the switch, but the unit labels set
                    // in the switch never read either of them. The labels depend only on the model
                    // and, for one model, on Range.
                    SetScalingSeting.CboExp.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp;
                    SetScalingSeting.TxtExpStr.Text = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                    // This preset survives only when the selected model matches no case below.
                    // Every case sets CboPoint again, either to the model default (for -1) or to
                    // this same DpPoint.
                    SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                    // The per-model defaults and unit labels are the same as channel 1 in the flag
                    // == 1 path. If a model is added, it needs a case in every one of these
                    // switches.
                    switch ((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue)
                    {
                        case LR5092.LR500ModelKind.LR5001_10M:
                            // A stored -1 clears the check box and falls back to the default of 1.
                            // Any other value ticks it and selects that value.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                // Trace: a stored -1 first goes into CboPoint through the preset,
                                // and this line then replaces it with 1. For this model, -1 is
                                // never the value the dialog opens with.
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                // A stored 2 is assigned twice, once by the preset and once here.
                                // It ends with 2 selected and the box ticked.
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            // Both labels get the same resource text, here Res_Unit1.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // Default point 1 and unit Res_Unit1, the same as LR5001_10M on this
                        // channel.
                        case LR5092.LR500ModelKind.LR5002_20M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // This case is the same as LR5002_20M: default point 1 and unit Res_Unit1.
                        case LR5092.LR500ModelKind.LR5003_5M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // Default point 2 and unit Res_Unit3.
                        case LR5092.LR500ModelKind.LR5004_10M:
                            // Trace: a stored -1 goes from the -1 preset to 2 here. Any other
                            // stored value stays as the preset selected it, and the box is ticked.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            break;
                        // Default point 2 and unit Res_Unit4.
                        case LR5092.LR500ModelKind.LR5005_1M:
                            // Trace: a stored 3 shows as ticked with 3 selected, and a stored -1
                            // shows as unticked with 2 selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit4");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit4");
                            break;
                        // Default point 3 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5006_2M:
                            // When the stored value is -1, the -1 from the preset is replaced here
                            // by this model's default of 3.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 3;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 2 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5011_200C:
                            // This case uses the default of 2 that LR5004_10M uses and the unit
                            // resource that LR5006_2M uses.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 1. The unit depends on CH1's Range.
                        case LR5092.LR500ModelKind.LR5013_logger_CH:
                            // As in the other paths, the Range test below affects only the labels
                            // and not this default of 1.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            // Only a Range of 0 gives Res_Unit3. Any other value gives Res_Unit6.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Range == 0)
                            {
                                // Trace: a CH1.Range of 0 shows Res_Unit3 in both labels, and a
                                // CH1.Range of 2 shows Res_Unit6 in both.
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            }
                            else
                            {
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit6");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit6");
                            }
                            break;
                        // Default point 0. The labels are blanked without a resource lookup.
                        case LR5092.LR500ModelKind.LR5020_100:
                            // A stored -1 turns the -1 preset into 0 and clears the box. A stored
                            // 0 stays at 0 but ticks the box.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 0;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = "";
                            SetScalingSeting.LblMeterUnit.Text = "";
                            break;
                    }
                }
                else
                {
                    // This is the channel 2 mirror of the block above, reading every field from
                    // CH2.
                    SetScalingSeting.ChkIsUseScaling.Checked = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled;
                    // This block uses the same field-to-control pairing as every other block: the
                    // fields ending in 1 fill the A boxes, and the fields ending in 2 fill the B
                    // boxes.
                    SetScalingSeting.TxtScalingOriginalDataA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1).ToString();
                    SetScalingSeting.TxtScalingOriginalDataB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2).ToString();
                    SetScalingSeting.TxtScalingResultA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1).ToString();
                    SetScalingSeting.TxtScalingResultB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2).ToString();

                    // A and B for CH2 are shown exactly as stored, through the same ToString
                    // formatting as the other numeric boxes.
                    SetScalingSeting.TxtScalingCoefficientA.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A).ToString();
                    SetScalingSeting.TxtScalingCoefficientB.Text = (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B).ToString();
                    SetScalingSeting.CboExp.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp;
                    SetScalingSeting.TxtExpStr.Text = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                    // As on channel 1, this preset only remains when no model case below matches.
                    SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;

                    // Per-model defaults match channel 1; only the LR5001_10M unit differs.
                    switch ((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue)
                    {
                        // The decimal rule here matches channel 1, and only the unit resource for
                        // this model differs between the channels.
                        case LR5092.LR500ModelKind.LR5001_10M:
                            // Trace: a CH2 DpPoint of -1 goes from the -1 preset to 1 with the box
                            // cleared. A CH2 DpPoint of 3 stays at 3 and ticks the box.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            // For this model channel 2 again takes Res_Unit2, where channel 1
                            // takes Res_Unit1.
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit2");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit2");
                            break;
                        // Default point 1 and unit Res_Unit1, the same on both channels.
                        case LR5092.LR500ModelKind.LR5002_20M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // This case is the same as LR5002_20M on this channel.
                        case LR5092.LR500ModelKind.LR5003_5M:
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit1");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit1");
                            break;
                        // Default point 2 and unit Res_Unit3.
                        case LR5092.LR500ModelKind.LR5004_10M:
                            // Trace: a CH2 DpPoint of -1 ends with the box unticked and 2
                            // selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            break;
                        // Default point 2 and unit Res_Unit4.
                        case LR5092.LR500ModelKind.LR5005_1M:
                            // For any stored value other than -1, the preset is kept, because this
                            // line assigns that same value again.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit4");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit4");
                            break;
                        // Default point 3 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5006_2M:
                            // A stored -1 ends with the box cleared and 3 selected.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 3;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 2 and unit Res_Unit5.
                        case LR5092.LR500ModelKind.LR5011_200C:
                            // Same default of 2 as LR5004_10M, and the unit resource shared with
                            // LR5006_2M.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 2;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit5");
                            SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit5");
                            break;
                        // Default point 1. The unit follows CH2's Range.
                        case LR5092.LR500ModelKind.LR5013_logger_CH:
                            // The default point of 1 applies whatever CH2.Range holds.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 1;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }
                            // Only a Range of 0 gives Res_Unit3. Any other value gives Res_Unit6.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Range == 0)
                            {
                                // Trace: a CH2.Range of 0 shows Res_Unit3, and a CH2.Range of 1
                                // shows Res_Unit6, whatever CH1.Range holds.
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit3");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit3");
                            }
                            else
                            {
                                SetScalingSeting.LblExp.Text = resoMangers.GetString("Res_Unit6");
                                SetScalingSeting.LblMeterUnit.Text = resoMangers.GetString("Res_Unit6");
                            }
                            break;
                        case LR5092.LR500ModelKind.LR5020_100:
                            // A stored -1 clears the check box and selects the default of 0. Any
                            // other value ticks it and selects that value.
                            if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint == -1)
                            {
                                SetScalingSeting.ChkPoint.Checked = false;
                                SetScalingSeting.CboPoint.SelectedValue = 0;
                            }
                            else
                            {
                                SetScalingSeting.ChkPoint.Checked = true;
                                SetScalingSeting.CboPoint.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                            }

                            // No unit resource is looked up for this model; both labels are
                            // blanked.
                            SetScalingSeting.LblExp.Text = "";
                            // Unlike every other model, this one leaves both unit labels empty
                            // instead of showing resource text, on both channels and in both
                            // paths.
                            SetScalingSeting.LblMeterUnit.Text = "";
                            // After this break, control reaches the ShowDialog call that every
                            // path shares.
                            break;
                    }
                }
            }
            // The dialog is modal, so this returns only after it closes. The returned DialogResult
            // is not read here, so this method writes nothing back to LRSettings itself.
            SetScalingSeting.ShowDialog();    
        }
        #endregion
    }
}
