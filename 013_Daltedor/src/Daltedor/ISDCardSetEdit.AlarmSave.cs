/*
 * Applies the alarm settings from the SetAlarm dialog to one of two channels in the shared
 * LR5092CollectorSet.LRSettings, then shows the result on the channel control that matches the
 * module kind. The flag field picks one of two outer branches, and CHNum picks the channel inside
 * each. Each path either parses the high and low limit text boxes, stores them, enables the alarm
 * and writes the limits into the label, or only disables the alarm and writes the Res_Use text. An
 * enabled save raises LR5092CollectorSet.IsChange so other code can see the settings changed. The
 * dialog's controls are read directly, so they must hold their final values before this is called.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Data;
using LR5092;
using System.Resources;

namespace Daltedor
{
    public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
        /// <summary>
        ///  报警设定完成后，进行的操作 主通道1  2
        /// </summary>
        public void AlarmSave(int CHNum)
        {
            // flag is a form field, and only the value 1 selects this branch; any other value,
            // including 0 or a negative, falls to the else branch. Both branches run the parse,
            // store and label steps for the chosen channel.
            if (flag == 1)
            {
                // Only CHNum equal to 1 selects channel 1. The default case catches every other
                // number, so 2, 0 or 5 all edit CH2.
                switch (CHNum)
                {
                    // Channel 1 either stores both limits and enables its alarm, or only disables
                    // it. Either way, the module's channel 1 alarm label is refreshed afterwards.
                    case 1://主通道1
                        // The checkbox decides between storing new limits and only switching the
                        // alarm off. It is read a second time when Enabled is stored below.
                        if (SetAlarm.ChkIsUse.Checked)
                        {
                            // Both limits are parsed before anything is stored. If Convert.ToSingle
                            // throws, the exception leaves this method with the channel's alarm and
                            // IsChange as they were. Empty or non-numeric text gives
                            // FormatException, and a value beyond float range gives
                            // OverflowException.
                            // Parsing follows the current culture's decimal separator, so "12.5"
                            // and "12,5" read differently from one machine to another. Null text
                            // yields 0 instead of throwing. Nothing here requires the high limit
                            // to be above the low one.
                            float hiLimit = Convert.ToSingle(SetAlarm.TxtHiLimt.Text);
                            LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = Convert.ToSingle(SetAlarm.TxtLimit.Text);
                            LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = hiLimit;
                            // Enabled takes the box's state, which is checked on this path, so the
                            // alarm is switched on together with the new limits.
                            LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = SetAlarm.ChkIsUse.Checked;
                            // Each module kind writes to the control field named in its case. A
                            // kind with no case matches nothing, so the alarm is still stored
                            // above but no label text changes.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    // The label reads: Res_lbl3 text, the high limit, a space,
                                    // Res_lbl4 text, then the low limit, with both texts from
                                    // resoMangers. With high 80.5 and low 10, the result is
                                    // Res_lbl3 + "80.5" + " " + Res_lbl4 + "10". float.ToString
                                    // uses the current culture, so the decimal mark is the same
                                    // one parsing accepted.
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    // LR5019 writes its channel 1 limits to the LR5021CH1 control.
                                    this.LR5021CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    // LR5041, LR5042 and LR5045 all share the LR504XCH1 control,
                                    // so any of these kinds shows its limits on that one label.
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    // LR5051 uses its own LR5051CH1 control for channel 1.
                                    this.LR5051CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    // For LR5061, only the high limit is shown. The low limit is
                                    // still stored in the settings above but is left off the
                                    // label.
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                                    break;
                            }
                            // This test reads back the Enabled value just stored from the checked
                            // box. IsChange is only ever set to true in this method and never
                            // cleared, so it stays raised after any enabled save until other code
                            // resets it.
                            if (LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            {
                                LR5092CollectorSet.IsChange = true;
                            }
                        }
                        else
                        {
                            // Turning the alarm off leaves LoLimit and HiLimt as they were and
                            // does not touch IsChange. The limit text boxes are not parsed on this
                            // path, so bad text in them cannot throw here.
                            LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                            // Each case writes the Res_Use text to the same control that the
                            // enabled path above uses for that module kind.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {                                
                                case LR5000ModuleKind.LR5001:
                                    // The disabled text comes from resoMangert, a different
                                    // resource manager than resoMangers, which supplies the limit
                                    // label texts.
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                            }
                        }
                        break;
                    // Channel 2 follows the same rules as channel 1. That covers parsing both
                    // limits before anything is stored, culture-dependent parsing, and the
                    // unchanged limits when the box is cleared.
                    default://主通道2
                        // If the box is checked, the CH2 limits are parsed and stored; if
                        // unchecked, only CH2's Enabled is cleared.
                        if (SetAlarm.ChkIsUse.Checked)
                        {
                            float hiLimit = Convert.ToSingle(SetAlarm.TxtHiLimt.Text);
                            LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = Convert.ToSingle(SetAlarm.TxtLimit.Text);
                            LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = hiLimit;
                            // As for channel 1, Enabled takes the checked state, so the CH2 alarm
                            // is switched on with its new limits.
                            LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = SetAlarm.ChkIsUse.Checked;
                            // The control written for CH2 depends on the module kind. Some kinds
                            // have a CH2-named control, while others write into a CH1-named
                            // control, as listed in each case.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    // The text format matches channel 1 (Res_lbl3, high limit,
                                    // space, Res_lbl4, low limit), using CH2's stored values.
                                    this.LR5001CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    // LR5061 again shows only the high limit, here CH2's value, on
                                    // the LR5061CH1 control.
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                                    break;
                            }
                            // Raises the shared IsChange after a channel 2 save with the alarm on.
                            // Switching CH2 off below leaves IsChange untouched.
                            if (LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            {
                                LR5092CollectorSet.IsChange = true;
                            }
                        }
                        else
                        {
                            // The CH2 limits stay as they were. Only Enabled drops to false, and
                            // the label receives the Res_Use text.
                            LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = false;
                            // For each kind, the Res_Use text goes to the same control that the
                            // enabled CH2 path above uses.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    this.LR5001CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                            }
                        }
                        break;
                                        
                }
            }
            else
            {
                // This branch runs when flag is anything but 1. It picks the channel by CHNum the
                // same way: 1 for CH1, any other number for CH2.
                switch (CHNum)
                {
                    case 1://主通道1
                        // Same choice as in the flag branch: checked stores both limits and
                        // enables CH1, unchecked only disables it.
                        if (SetAlarm.ChkIsUse.Checked)
                        {
                            // Culture-dependent parse: null text gives 0, while empty or
                            // non-numeric text throws before anything is stored, so the alarm
                            // and IsChange stay as they were.
                            float hiLimit = Convert.ToSingle(SetAlarm.TxtHiLimt.Text);
                            LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = Convert.ToSingle(SetAlarm.TxtLimit.Text);
                            LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = hiLimit;
                            // Enabled follows the checkbox, which is true on this path. That
                            // stored value is what the IsChange test below reads.
                            LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = SetAlarm.ChkIsUse.Checked;
                            // The module kind selects the control exactly as listed in each case.
                            // A kind with no case still stores the alarm but updates no label.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    // The LR5061 label holds only the Res_lbl3 text and the high
                                    // limit.
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                                    break;
                            }
                            // Marks the shared settings as changed after a CH1 save with the alarm
                            // enabled.
                            if (LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled)
                            {
                                LR5092CollectorSet.IsChange = true;
                            }
                        }
                        else
                        {
                            // The CH1 limits stay in the settings. They are replaced only when a
                            // later call with the box checked parses new text.
                            LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = false;
                            // Each case writes the Res_Use text from resoMangert to the same
                            // control the enabled CH1 path uses for that kind.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                            }
                        }
                        break;
                    // In this branch too, every CHNum other than 1 lands here.
                    default://主通道2
                        // If checked, both limits are parsed and stored and CH2's alarm is
                        // enabled; if unchecked, the alarm is only disabled.
                        if (SetAlarm.ChkIsUse.Checked)
                        {
                            // Same ordering as above: both limits are parsed before anything is
                            // stored.
                            float hiLimit = Convert.ToSingle(SetAlarm.TxtHiLimt.Text);
                            LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = Convert.ToSingle(SetAlarm.TxtLimit.Text);
                            LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = hiLimit;
                            // Enabled is set from the checked box, switching CH2's alarm on
                            // alongside the new limits.
                            LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = SetAlarm.ChkIsUse.Checked;
                            // The control chosen for each module kind is written out in its case.
                            // On this path, LR5021 writes to LR5021CH2.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    this.LR5001CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR5021CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString() + " " + this.resoMangers.GetString("Res_lbl4") + LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    // LR5061 shows only CH2's high limit, on the LR5061CH1
                                    // control.
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                                    break;
                            }
                            // Sets IsChange after an enabled CH2 save in this branch. A disabled
                            // save does not set it.
                            if (LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled)
                            {
                                LR5092CollectorSet.IsChange = true;
                            }
                        }
                        else
                        {
                            // CH2's alarm is switched off. Its limits remain in the settings, and
                            // the limit text boxes are not read.
                            LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = false;
                            // For each module kind, the Res_Use text from resoMangert goes to the
                            // control named in that case.
                            switch (LR5092CollectorSet.LRSettings.ModuleKind)
                            {
                                case LR5000ModuleKind.LR5001:
                                    this.LR5001CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5011:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5019:
                                    this.LR5021CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5021:
                                    this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5041:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5042:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5045:
                                    this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5051:
                                    this.LR5051CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                                case LR5000ModuleKind.LR5061:
                                    this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    break;
                            }
                        }
                        break;

                }
            }
        }        
    }
}
