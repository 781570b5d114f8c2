/*
 * Stores alarm limits for one channel and builds the shared recording settings from the form.
 * AlarmSave reads the low limit, high limit and in-use flag from the SetAlarm panel and writes
 * them to channel 1 or 2 of the static settings object kept for the model chosen in CboModelKind.
 * It then rewrites the alarm label on that model's channel panel. MemoryAddBase picks the same
 * per-model object through the same combo box, passes it to SwapLR5000Settings with
 * LR5092Settings.LR5000Settings, then fills that shared object from the form's controls. The two
 * methods share no fields of their own; they meet only through the static settings on
 * LR5092CollectorSet and the current model selection.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Data;
using System.Resources;
using Brilavel.LR5000.Comm;
using LR5092;//LR500ModelKindの名前空間


namespace Daltedor
{
    public partial class IDataCollectorSetEdit : System.Windows.Forms.Form
    {

        /// <summary>
        /// アラーム
        /// </summary>
        public void AlarmSave(int CHNum)
        {
            
            // Cleared first, before any limit is parsed, so the flag is already false even when a
            // parse below throws and the rest of the method never runs.
            DataStructFile.DataStruct.subWindowOn = false;


            #region ハードと通信
            // Picks one of three regions by _MessageID and then _MessageType; _MessageType is read
            // only when _MessageID is non-zero. In this method the three regions run the same
            // sequence of statements, so which one is taken does not change which settings or
            // labels are written.
            if (_MessageID == 0)
            {
                // Repeats the outer test on the same field, so its body runs whenever this region
                // is entered.
                if (_MessageID == 0)
                {
                    // Starts null and is set only when the selected model kind matches one of the
                    // nine cases below.
                    Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings basesetting = null;
                   
                    // SelectedValue is unboxed to LR500ModelKind, so the combo box must hold
                    // values of that enum or its underlying integer type; a null SelectedValue
                    // throws at this cast. Each case maps a model kind to its own static settings
                    // object on LR5092CollectorSet. A value matching none of the nine leaves
                    // basesetting null, and the first channel write below then throws
                    // NullReferenceException.
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        case LR5092.LR500ModelKind.LR5001: basesetting = LR5092.LR5092CollectorSet.LR5001; break;
                        case LR5092.LR500ModelKind.LR5011: basesetting = LR5092.LR5092CollectorSet.LR5011; break;
                        case LR5092.LR500ModelKind.LR5021: basesetting = LR5092.LR5092CollectorSet.LR5021; break;
                        case LR5092.LR500ModelKind.LR5031: basesetting = LR5092.LR5092CollectorSet.LR5031; break;
                        case LR5092.LR500ModelKind.LR5041: basesetting = LR5092.LR5092CollectorSet.LR5041; break;
                        case LR5092.LR500ModelKind.LR5042: basesetting = LR5092.LR5092CollectorSet.LR5042; break;
                        case LR5092.LR500ModelKind.LR5043: basesetting = LR5092.LR5092CollectorSet.LR5043; break;
                        case LR5092.LR500ModelKind.LR5051: basesetting = LR5092.LR5092CollectorSet.LR5051; break;
                        case LR5092.LR500ModelKind.LR5061: basesetting = LR5092.LR5092CollectorSet.LR5061; break;
                    }

                    // Only CHNum equal to 1 selects channel 1; any other value, such as 0 or 3,
                    // falls to the else branch and writes channel 2.
                    if (CHNum == 1)
                    {
                        // Convert.ToSingle parses with the current culture. Empty or non-numeric
                        // text throws FormatException. Both limits are parsed before anything is
                        // stored, so a failed parse leaves the channel's alarm as it was.
                        float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                        // The low limit comes from TxtLimit and the high limit from TxtHiLimt.
                        // Nothing here compares them, so a low of 50 and a high of 20 are both
                        // stored as entered.
                        basesetting.CH1.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                        basesetting.CH1.Alarm.HiLimt = hiLimit;
                        // The in-use flag is stored whether or not it is checked, so unchecking
                        // keeps the limits just written but makes the label below show the
                        // not-used text.
                        basesetting.CH1.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                    }
                    else
                    {
                        // Channel 2 takes its values from the same three SetAlarm controls as
                        // channel 1; CHNum alone decides which channel they land on.
                        float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                        basesetting.CH2.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                        basesetting.CH2.Alarm.HiLimt = hiLimit;
                        basesetting.CH2.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                    }
                   
                    // Second pass over the same model kind, this time to pick the panel that shows
                    // the result. The label is rebuilt from the floats just stored, not from the
                    // text boxes, so text "10.50" appears as 10.5.
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        // LR5001 shows channel 1 on the LR50X1CH1 panel shared with LR5011 and
                        // LR5031, and channel 2 on its own LR5001CH2 panel.
                        case LR5092.LR500ModelKind.LR5001:

                             // CHNum is tested again with the same rule as above: 1 means channel
                             // 1, anything else channel 2.
                             if (CHNum == 1)
                             {
                                 //CH1
                                 if (basesetting.CH1.Alarm.Enabled)//使用する
                                 {
                                     // With a low limit of 10 and a high of 30 the label reads the
                                     // Res_Low resource text, then 10, then the Res_Hig text, then
                                     // 30. float.ToString uses the current culture, so 10.5 shows
                                     // as 10,5 where the comma is the decimal separator.
                                     LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                             + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                 }
                                 else
                                 {
                                     // A disabled alarm shows only the Res_NotUse text; the stored
                                     // limits are kept but not displayed.
                                     LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                 }
                             }
                             else
                             {
                                 //CH2
                                 if (LR5092.LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)//使用する
                                 {
                                     // The enabled test above reads LR5092CollectorSet.LR5001
                                     // directly instead of basesetting, while this text takes its
                                     // limits from basesetting's channel 2.
                                     LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                             + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                 }
                                 else
                                 {
                                     LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                 }
                             }
                            break;

                        // LR5011 has a label only for channel 1, on the shared LR50X1CH1 panel;
                        // with CHNum other than 1 the channel 2 alarm is stored above but no label
                        // changes.
                        case LR5092.LR500ModelKind.LR5011:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    // Same label format as the LR5001 case, written to the same
                                    // LR50X1CH1 panel.
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5021 has its own panel for each channel, so either CHNum value updates
                        // a label.
                        case LR5092.LR500ModelKind.LR5021:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    // Written to the LR5021CH1 panel, which MemoryAddBase also
                                    // reads for channel 1's enable flag and range when that panel
                                    // is visible.
                                    LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            else
                            {
                                //CH2
                                if (basesetting.CH2.Alarm.Enabled)//使用する
                                {
                                    // Channel 2 label for LR5021; its enabled test uses
                                    // basesetting, unlike the LR5001 channel 2 case.
                                    LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5031 behaves like LR5011: only a channel 1 label, on LR50X1CH1.
                        case LR5092.LR500ModelKind.LR5031:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5041, LR5042 and LR5043 all write to the same LR504XCH1 panel, and
                        // only for channel 1.
                        case LR5092.LR500ModelKind.LR5041:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // Identical to the LR5041 case apart from the settings object basesetting
                        // was taken from.
                        case LR5092.LR500ModelKind.LR5042:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // Third model sharing LR504XCH1; a channel 2 alarm for it is stored but
                        // has no label.
                        case LR5092.LR500ModelKind.LR5043:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5051 has its own panel for each channel, like LR5021.
                        case LR5092.LR500ModelKind.LR5051:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    // LR5051CH1 is the panel MemoryAddBase later reads for channel
                                    // 1's enable flag, filter and range.
                                    LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            else
                            {
                                //CH2
                                if (basesetting.CH2.Alarm.Enabled)//使用する
                                {
                                    LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5061 shows only the high limit; its low limit is still stored above
                        // but left out of the label.
                        case LR5092.LR500ModelKind.LR5061:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (LR5092.LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)//使用する
                                {
                                    // The enabled test above reads LR5092CollectorSet.LR5061
                                    // directly rather than basesetting. With a high limit of 30
                                    // the label is the Res_Hig text followed by 30.
                                    LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    // Same not-used text as the other models when the alarm is
                                    // switched off.
                                    LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                    }
                }
            }
            #endregion
            #region ファイルに保存
            else if (_MessageType == 0)
            {
                // Reached only when _MessageID is non-zero and _MessageType is zero; this inner
                // test repeats the outer one.
                if (_MessageType == 0)
                {
                    // Null until the switch below matches the selected model kind.
                    Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings basesetting = null;

                    // Same nine-way mapping as in the first region; an unmatched or null selection
                    // fails the same way, before anything is stored.
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        case LR5092.LR500ModelKind.LR5001: basesetting = LR5092.LR5092CollectorSet.LR5001; break;
                        case LR5092.LR500ModelKind.LR5011: basesetting = LR5092.LR5092CollectorSet.LR5011; break;
                        case LR5092.LR500ModelKind.LR5021: basesetting = LR5092.LR5092CollectorSet.LR5021; break;
                        case LR5092.LR500ModelKind.LR5031: basesetting = LR5092.LR5092CollectorSet.LR5031; break;
                        case LR5092.LR500ModelKind.LR5041: basesetting = LR5092.LR5092CollectorSet.LR5041; break;
                        case LR5092.LR500ModelKind.LR5042: basesetting = LR5092.LR5092CollectorSet.LR5042; break;
                        case LR5092.LR500ModelKind.LR5043: basesetting = LR5092.LR5092CollectorSet.LR5043; break;
                        case LR5092.LR500ModelKind.LR5051: basesetting = LR5092.LR5092CollectorSet.LR5051; break;
                        case LR5092.LR500ModelKind.LR5061: basesetting = LR5092.LR5092CollectorSet.LR5061; break;
                    }

                    // Channel choice by CHNum: 1 writes CH1, every other value writes CH2.
                    if (CHNum == 1)
                    {
                        // Culture-dependent parse. It throws on empty or non-numeric text before
                        // anything is stored.
                        float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                        // If TxtLimit does not parse, the exception leaves the CH1 alarm
                        // untouched, because hiLimit sits only in a local so far.
                        basesetting.CH1.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                        basesetting.CH1.Alarm.HiLimt = hiLimit;
                        basesetting.CH1.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                    }
                    else
                    {
                        // The high limit is parsed before the low limit, as for channel 1.
                        float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                        basesetting.CH2.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                        basesetting.CH2.Alarm.HiLimt = hiLimit;
                        basesetting.CH2.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                    }
                   
                    // Label update keyed again on the combo box; only LR5001, LR5021 and LR5051
                    // have a channel 2 label.
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        // LR5001 splits its labels across LR50X1CH1 for channel 1 and LR5001CH2
                        // for channel 2.
                        case LR5092.LR500ModelKind.LR5001:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    // Shows the stored limits, not the raw text, in the order low
                                    // then high.
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            else
                            {
                                //CH2
                                if (LR5092.LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)//使用する
                                {
                                    // Channel 2 text comes from basesetting while the enabled test
                                    // above reads LR5092CollectorSet.LR5001 directly.
                                    LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5011 has only a channel 1 label on LR50X1CH1.
                        case LR5092.LR500ModelKind.LR5011:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5021 updates LR5021CH1 or LR5021CH2 depending on CHNum.
                        case LR5092.LR500ModelKind.LR5021:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            else
                            {
                                //CH2
                                if (basesetting.CH2.Alarm.Enabled)//使用する
                                {
                                    // E.g. channel 2 limits 0 and 100 give the Res_Low text, 0,
                                    // the Res_Hig text, then 100.
                                    LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5031 shares LR50X1CH1 with LR5001 and LR5011, so the last of them
                        // saved decides what that panel shows.
                        case LR5092.LR500ModelKind.LR5031:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5041 writes to LR504XCH1 for channel 1 only.
                        case LR5092.LR500ModelKind.LR5041:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5042 shares the LR504XCH1 panel.
                        case LR5092.LR500ModelKind.LR5042:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5043 shares the LR504XCH1 panel.
                        case LR5092.LR500ModelKind.LR5043:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5051 updates LR5051CH1 or LR5051CH2 depending on CHNum.
                        case LR5092.LR500ModelKind.LR5051:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (basesetting.CH1.Alarm.Enabled)//使用する
                                {
                                    LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            else
                            {
                                //CH2
                                if (basesetting.CH2.Alarm.Enabled)//使用する
                                {
                                    // Channel 2 label for LR5051, in the same low-then-high
                                    // format.
                                    LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                            + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;

                        // LR5061 channel 1 label lists the high limit only.
                        case LR5092.LR500ModelKind.LR5061:

                            if (CHNum == 1)
                            {
                                //CH1
                                if (LR5092.LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)//使用する
                                {
                                    // The enabled test above reads LR5092CollectorSet.LR5061
                                    // rather than basesetting; the value shown comes from
                                    // basesetting.
                                    LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                    }
                }
            }
            #endregion
            #region データコレクタ本体に保存
            else
            {
                // Reached when both _MessageID and _MessageType are non-zero; unlike the two
                // regions above, there is no inner repeat of the test.
                Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings basesetting = null;

                // Same nine-way mapping from the combo box to a per-model settings object as the
                // other two regions.
                switch ((LR500ModelKind)CboModelKind.SelectedValue)
                {
                    case LR5092.LR500ModelKind.LR5001: basesetting = LR5092.LR5092CollectorSet.LR5001; break;
                    case LR5092.LR500ModelKind.LR5011: basesetting = LR5092.LR5092CollectorSet.LR5011; break;
                    case LR5092.LR500ModelKind.LR5021: basesetting = LR5092.LR5092CollectorSet.LR5021; break;
                    case LR5092.LR500ModelKind.LR5031: basesetting = LR5092.LR5092CollectorSet.LR5031; break;
                    case LR5092.LR500ModelKind.LR5041: basesetting = LR5092.LR5092CollectorSet.LR5041; break;
                    case LR5092.LR500ModelKind.LR5042: basesetting = LR5092.LR5092CollectorSet.LR5042; break;
                    case LR5092.LR500ModelKind.LR5043: basesetting = LR5092.LR5092CollectorSet.LR5043; break;
                    case LR5092.LR500ModelKind.LR5051: basesetting = LR5092.LR5092CollectorSet.LR5051; break;
                    case LR5092.LR500ModelKind.LR5061: basesetting = LR5092.LR5092CollectorSet.LR5061; break;
                }

                // CHNum 1 writes CH1; any other value writes CH2.
                if (CHNum == 1)
                {
                    // Current-culture parse. It throws FormatException on empty text before
                    // anything is stored.
                    float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                    // A failed TxtLimit parse throws before this assignment completes, so CH1
                    // keeps its previous low limit, high limit and in-use flag.
                    basesetting.CH1.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                    basesetting.CH1.Alarm.HiLimt = hiLimit;
                    basesetting.CH1.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                }
                else
                {
                    // Same three SetAlarm controls feed channel 2.
                    float hiLimit = Convert.ToSingle(this.SetAlarm.TxtHiLimt.Text);
                    basesetting.CH2.Alarm.LoLimit = Convert.ToSingle(this.SetAlarm.TxtLimit.Text);
                    basesetting.CH2.Alarm.HiLimt = hiLimit;
                    basesetting.CH2.Alarm.Enabled = this.SetAlarm.ChkIsUse.Checked;
                }

                // Chooses the panel whose alarm label reflects the values just stored.
                switch ((LR500ModelKind)CboModelKind.SelectedValue)
                {
                    // LR5001 channel 1 goes to LR50X1CH1, channel 2 to LR5001CH2.
                    case LR5092.LR500ModelKind.LR5001:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {
                            //CH2
                            if (LR5092.LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)//使用する
                            {
                                // Enabled is read via LR5092CollectorSet.LR5001 above; the limits
                                // shown come from basesetting.
                                LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // Channel 1 label only for LR5011.
                    case LR5092.LR500ModelKind.LR5011:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5021 updates one of its two panels depending on CHNum.
                    case LR5092.LR500ModelKind.LR5021:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {
                            //CH2
                            if (basesetting.CH2.Alarm.Enabled)//使用する
                            {
                                // Channel 2 text for LR5021, low limit first, then high.
                                LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // Channel 1 label only for LR5031, on the shared LR50X1CH1 panel.
                    case LR5092.LR500ModelKind.LR5031:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5041 channel 1 label on LR504XCH1.
                    case LR5092.LR500ModelKind.LR5041:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5042 channel 1 label on LR504XCH1.
                    case LR5092.LR500ModelKind.LR5042:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5043 channel 1 label on LR504XCH1.
                    case LR5092.LR500ModelKind.LR5043:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5051 updates one of its two panels depending on CHNum.
                    case LR5092.LR500ModelKind.LR5051:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (basesetting.CH1.Alarm.Enabled)//使用する
                            {
                                LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH1.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        else
                        {
                            //CH2
                            if (basesetting.CH2.Alarm.Enabled)//使用する
                            {
                                // Channel 2 text for LR5051, low limit first, then high.
                                LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + basesetting.CH2.Alarm.LoLimit.ToString()
                                                        + resoManger.GetString("Res_Hig") + basesetting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;

                    // LR5061 has only a channel 1 label, and it lists the high limit alone.
                    case LR5092.LR500ModelKind.LR5061:

                        if (CHNum == 1)
                        {
                            //CH1
                            if (LR5092.LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)//使用する
                            {
                                // With a high limit of 45.5 the label is the Res_Hig text followed
                                // by 45.5; the low limit does not appear.
                                LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_Hig") + basesetting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                // Shown when the in-use box was unchecked at save time.
                                LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                }

            }
            #endregion

        }

        /// <summary>
        /// メモリに記録する（最終的にファイルに記録／アラームはここでメモリ内設定値小を反映）
        /// </summary>
        private void MemoryAddBase()
        {
            //メモリ情報を加える
            if (LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings == null)//null(空)
            {
                // Creates the shared settings object on first use so the assignments below always
                // have a target.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings = new Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings();
            }

            //値を取得
            Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings basesetting = null;
            // Same mapping from model kind to per-model settings as AlarmSave, so the object
            // passed on below is the one whose alarms AlarmSave wrote under the same selection.
            switch ((LR500ModelKind)CboModelKind.SelectedValue)
            {
                case LR5092.LR500ModelKind.LR5001: basesetting = LR5092.LR5092CollectorSet.LR5001; break;
                case LR5092.LR500ModelKind.LR5011: basesetting = LR5092.LR5092CollectorSet.LR5011; break;
                case LR5092.LR500ModelKind.LR5021: basesetting = LR5092.LR5092CollectorSet.LR5021; break;
                case LR5092.LR500ModelKind.LR5031: basesetting = LR5092.LR5092CollectorSet.LR5031; break;
                case LR5092.LR500ModelKind.LR5041: basesetting = LR5092.LR5092CollectorSet.LR5041; break;
                case LR5092.LR500ModelKind.LR5042: basesetting = LR5092.LR5092CollectorSet.LR5042; break;
                case LR5092.LR500ModelKind.LR5043: basesetting = LR5092.LR5092CollectorSet.LR5043; break;
                case LR5092.LR500ModelKind.LR5051: basesetting = LR5092.LR5092CollectorSet.LR5051; break;
                case LR5092.LR500ModelKind.LR5061: basesetting = LR5092.LR5092CollectorSet.LR5061; break;
            }

            //情報を入れ替える
            LR5092.LR5092CollectorSet.SwapLR5000Settings(basesetting,LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings);

            // Runs after the SwapLR5000Settings call, so each field set from here on holds the
            // form's value over whatever that call left in it. Convert.ToBoolean turns a null
            // SelectedValue into false and parses a "True" or "False" string.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
            // Both channel comments are trimmed of leading and trailing white space before
            // storing.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment = TxtCH1Comment.Text.Trim();
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment = TxtCH2Comment.Text.Trim();
            // Convert.ToInt32 turns a null SelectedValue into 0; a combo value of 60 is stored as
            // 60.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec = Convert.ToInt32(CboInterval.SelectedValue);
            // The module comment is stored as typed, without the Trim applied to the channel
            // comments.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment = TxtModelComment.Text;
            // Convert.ToInt32 on a boxed LR500ModelKind gives its numeric value, so ModuleKind
            // matches the model that chose basesetting above.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind = Convert.ToInt32(CboModelKind.SelectedValue);
            // Recording mode, start method and stop method are stored as the integer values bound
            // to their combo boxes.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode = Convert.ToInt32(CboRecMode.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod = Convert.ToInt32(CboRecStartMethod.SelectedValue);
            // The start time goes through LR5092.PublicClass.ToTime and is cast to int before
            // storing.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime = (int)LR5092.PublicClass.ToTime(DtpStartTime.Value);
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod = Convert.ToInt32(CboRecStopMethod.SelectedValue);
            // Stop time converted the same way as the start time.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime = (int)LR5092.PublicClass.ToTime(DtpStopTime.Value);
            // ChkPrecontractTime sets SaveLastData directly from its checked state.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData = ChkPrecontractTime.Checked;
            // The same ChkSendSeting state is written both to fSendClosk on LR5092Settings and to
            // LR5092_SendComment on the inner settings.
            LR5092.LR5092CollectorSet.LR5092Settings.fSendClosk = ChkSendSeting.Checked;
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.LR5092_SendComment = ChkSendSeting.Checked;
            // Hours per day from CboOneDayHour, 0 when nothing is selected.
            LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveHour = Convert.ToInt32(CboOneDayHour.SelectedValue);
           

            //その他の固有設定
            if (LR5021CH1.Visible)
            {
                // Control.Visible also reads false while a parent container is hidden, so these
                // channel blocks only write when their panel is actually shown; otherwise CH1
                // keeps what it held after the swap call.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled = Convert.ToBoolean(LR5021CH1.CboCHIsUse.SelectedValue);
                // The range is stored as the integer value bound to the range combo box.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
            }
            // Channel 2 enable flag and range come from LR5021CH2 only while it is visible.
            if (LR5021CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled = Convert.ToBoolean(LR5021CH2.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
            }
            // LR504XCH1 supplies only the warm-up time; CH1.Enabled and Range are not written by
            // this block.
            if (LR504XCH1.Visible)
            {
                 // Warm-up time in whatever units CboWarmupTime's values carry, converted with
                 // Convert.ToInt32.
                 LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
            }
            // If LR5021CH1 and LR5051CH1 were both visible, this block runs later and its
            // CH1.Enabled and Range replace the LR5021 values.
            if (LR5051CH1.Visible)
            {
                // Enable flag, filter and range for channel 1 all come from the LR5051 panel.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled = Convert.ToBoolean(LR5051CH1.CboCHIsUse.SelectedValue);
                // Filter is parsed with Convert.ToBoolean, so a null selection stores false.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
            }
            // Channel 2 settings from LR5051CH2, written after the LR5021CH2 block, so they win if
            // both are visible.
            if (LR5051CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled = Convert.ToBoolean(LR5051CH2.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
            }
            // Last block, so if LR5051CH1 is also visible, CH1.Filter ends up with LR5061CH1's
            // value.
            if (LR5061CH1.Visible)
            {
                // LR5061CH1 supplies only the filter; channel 1's enable flag and range are left
                // as earlier steps set them.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
            }
        }

    }
}
