/*
 * Fills in and opens the alarm-setting dialog for one measuring channel. ShowAlarm builds a new
 * ISDCardSetAlarmSeting for the channel, copies that channel's alarm state and limits from the
 * shared LR5092CollectorSet.LRSettings into its controls, then writes unit text into the dialog's
 * upper and lower limit value labels. The code branches three ways in fixed order: on this.flag,
 * on whether CHNum is 1 (CH1) or anything else (CH2), and on whether ModuleKind is 0x6c. Where
 * ModuleKind is not 0x6c, it also branches on the model kind selected in CboModelKind. The dialog
 * is only shown after every control has been filled, and it is closed once ShowDialog returns.
 */
namespace Daltedor
{
    using System.Data;
    using System.Resources;
    using System.Windows.Forms;
    using Brilavel.LR5000.Comm;
    using LR5092;

    public partial class ISDCardSetEdit : Form
    {
        /// <summary>
        /// Builds and runs a modal alarm dialog for channel CHNum. Settings are read from the
        /// static LR5092CollectorSet.LRSettings, not from the dialog or from LRSet, so that object
        /// must already hold the values to display. Only CHNum == 1 selects CH1; 2, 0, -1 or any
        /// other value selects CH2. Nothing is returned, and the caller gets control back only
        /// after the user has closed the dialog.
        /// </summary>
        public void ShowAlarm(int CHNum)
        {
            // A new dialog is built on every call, so no text, visibility or checkbox state
            // carries over from an earlier call; every value the user sees is set below. The
            // channel number and this form are passed to its constructor.
            this.SetAlarm = new ISDCardSetAlarmSeting(CHNum, this);
            this.LRSet = new ClassLR5000Info.LR5000Settings();
            // The flag == 1 half and the else half have the same shape and differ in only three
            // cases. For CH1 with TypeLR5092F, this half honours scaling and sets only the upper
            // label, while the other half blanks both labels. For CH2 with TypeLR5097, this half
            // uses CH2.UnitString, while the other half uses Res_Unit5. Any other flag value, such
            // as 0 or 2, takes the else half.
            if (this.flag == 1)
            {
                // Within the flag == 1 half, only the exact value 1 reaches the CH1 block. Every
                // other channel number falls to the CH2 blocks below.
                if (CHNum == 1)
                {
                    // With ModuleKind 0x6c, the dialog shows only an upper limit. The low-limit
                    // input and its label are hidden, and the model kind in CboModelKind is never
                    // read, so the switch below does not run for this module kind.
                    if (LR5092CollectorSet.LRSettings.ModuleKind == 0x6c)
                    {
                        // Hiding TxtLimit and label3 together keeps the caption from showing
                        // without its input box.
                        this.SetAlarm.TxtLimit.Visible = false;
                        this.SetAlarm.label3.Visible = false;
                        // The hidden box is set to "0" so that it never holds a leftover low
                        // limit. The stored CH1.Alarm.LoLimit is not copied into it for this
                        // module kind.
                        this.SetAlarm.TxtLimit.Text = "0";
                        // The checkbox mirrors the stored enabled flag. The high limit is turned
                        // into text with the default ToString of its type, so the number format
                        // follows the current culture where that type formats numerically.
                        this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                        this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                        // When scaling is enabled, the label shows the result of LR5092Exp for the
                        // scaling exponent joined directly to the scaling unit string, with no
                        // separator between them.
                        if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            // With scaling off, this module kind gets no unit text at all, rather
                            // than a resource string as in the model-kind cases below.
                            this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                        }
                    }
                    else
                    {
                        // All module kinds other than 0x6c show both limits. Visibility is set
                        // explicitly because the same controls are hidden on the 0x6c path.
                        this.SetAlarm.TxtLimit.Visible = true;
                        this.SetAlarm.label3.Visible = true;
                        this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                        this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                        // The low limit is copied only on this path. On the 0x6c path the box is
                        // forced to "0" instead.
                        this.SetAlarm.TxtLimit.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                        // The selected value is unboxed straight to LR500ModelKind. A null
                        // SelectedValue, for example when nothing is selected, throws here before
                        // the dialog opens. The switch has no default, so a value that matches
                        // none of the cases leaves both unit labels with the text the dialog was
                        // built with.
                        switch (((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue))
                        {
                            // In each model case the break inside the scaling test skips the
                            // resource-string lines. A channel with scaling enabled therefore
                            // always shows its scaling unit and never the model's fixed unit.
                            case LR5092.LR500ModelKind.TypeLR5092:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    // The upper and lower labels get the same text because both
                                    // limits are entered in the same unit.
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                // Without scaling, the unit comes from the resource key Res_Unit1
                                // through resoMangers, so the displayed text follows the loaded
                                // resources rather than any channel setting.
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                break;

                            // TypeLR5093 follows TypeLR5092 exactly for CH1: scaling unit if
                            // enabled, otherwise Res_Unit1.
                            case LR5092.LR500ModelKind.TypeLR5093:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                break;

                            // TypeLR5094 shares the same CH1 handling, so the three models 5092,
                            // 5093 and 5094 show identical unit text on this channel.
                            case LR5092.LR500ModelKind.TypeLR5094:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                                break;

                            // TypeLR5095 differs only in its fallback key: Res_Unit3 when scaling
                            // is off.
                            case LR5092.LR500ModelKind.TypeLR5095:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                // Res_Unit3 is used only by TypeLR5095, for both channels and in
                                // both halves.
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                                break;

                            // TypeLR5096 falls back to Res_Unit4 when scaling is off.
                            case LR5092.LR500ModelKind.TypeLR5096:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                                break;

                            // TypeLR5097 falls back to Res_Unit5 when scaling is off. TypeLR5098
                            // below uses the same key.
                            case LR5092.LR500ModelKind.TypeLR5097:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                                break;

                            // TypeLR5098 shares Res_Unit5 with TypeLR5097, so the two models show
                            // the same unscaled unit text.
                            case LR5092.LR500ModelKind.TypeLR5098:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                                break;

                            // TypeLR5099 falls back to Res_Unit6 when scaling is off.
                            case LR5092.LR500ModelKind.TypeLR5099:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                                this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                                break;

                            // In this case only the upper label is written, in both branches. With
                            // scaling on it gets the scaling unit; with scaling off it is set to
                            // "". The lower label is never assigned here, so it keeps the text the
                            // new dialog started with.
                            case LR5092.LR500ModelKind.TypeLR5092F:
                                if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                                {
                                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    break;
                                }
                                this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                                break;
                        }
                    }
                }
                else if (LR5092CollectorSet.LRSettings.ModuleKind == 0x6c)
                {
                    this.SetAlarm.TxtLimit.Visible = false;
                    this.SetAlarm.label3.Visible = false;
                    // The low-limit box is forced to "0" and hidden, as on CH1. The stored
                    // CH2.Alarm.LoLimit is not shown.
                    this.SetAlarm.TxtLimit.Text = "0";
                    this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                    this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                    // This uses CH2's own scaling settings, so the two channels can show different
                    // unit text under the same module kind.
                    if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                    {
                        this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                    }
                    else
                    {
                        this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                    }
                }
                else
                {
                    // For CH2 on other module kinds, both limits are shown and filled from
                    // CH2.Alarm before the model kind is looked at.
                    this.SetAlarm.TxtLimit.Visible = true;
                    this.SetAlarm.label3.Visible = true;
                    this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                    this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                    this.SetAlarm.TxtLimit.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                    // This has the same unboxing and no-default behaviour as the CH1 switch. A
                    // null selection throws, and an unmatched kind leaves the labels unchanged.
                    switch (((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue))
                    {
                        // This case is where the channels differ: for TypeLR5092, unscaled CH2
                        // uses Res_Unit2, while CH1 uses Res_Unit1.
                        case LR5092.LR500ModelKind.TypeLR5092:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit2");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit2");
                            break;

                        // TypeLR5093 and TypeLR5094 on CH2 fall back to Res_Unit1, the same key
                        // CH1 uses for them. Only TypeLR5092 switches to Res_Unit2 for this
                        // channel.
                        case LR5092.LR500ModelKind.TypeLR5093:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            break;

                        case LR5092.LR500ModelKind.TypeLR5094:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            break;

                        // TypeLR5095 on CH2 falls back to Res_Unit3, as it does on CH1.
                        case LR5092.LR500ModelKind.TypeLR5095:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                            break;

                        // TypeLR5096 on CH2 falls back to Res_Unit4, matching CH1.
                        case LR5092.LR500ModelKind.TypeLR5096:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                            break;

                        // The unscaled unit for TypeLR5097 on CH2 in this half comes from
                        // CH2.UnitString, a channel setting outside the Scaling block, and not
                        // from a resource key. The label therefore shows whatever that setting
                        // holds, including an empty or null string.
                        case LR5092.LR500ModelKind.TypeLR5097:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092CollectorSet.LRSettings.CH2.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092CollectorSet.LRSettings.CH2.UnitString;
                            break;

                        // TypeLR5098 on CH2 falls back to Res_Unit5 here, even though TypeLR5097
                        // in the case above reads the channel's UnitString.
                        case LR5092.LR500ModelKind.TypeLR5098:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            break;

                        // TypeLR5099 on CH2 falls back to Res_Unit6.
                        case LR5092.LR500ModelKind.TypeLR5099:
                            if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                            break;

                        // For TypeLR5092F on CH2, scaling is not consulted. Both labels are
                        // blanked even when CH2.Scaling.Enabeled is true.
                        case LR5092.LR500ModelKind.TypeLR5092F:
                            this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                            this.SetAlarm.m_LowerLimitValueLabel.Text = "";
                            break;
                    }
                }
            }
            else if (CHNum == 1)
            {
                // The 0x6c handling matches the flag == 1 half: upper limit only, low-limit box
                // hidden and set to "0", and the model kind not read.
                if (LR5092CollectorSet.LRSettings.ModuleKind == 0x6c)
                {
                    this.SetAlarm.TxtLimit.Visible = false;
                    this.SetAlarm.label3.Visible = false;
                    this.SetAlarm.TxtLimit.Text = "0";
                    this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                    this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                    // With scaling on, the upper label shows the LR5092Exp text for the exponent
                    // plus the scaling unit string. With scaling off, it is left empty.
                    if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                    {
                        this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                    }
                    else
                    {
                        this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                    }
                }
                else
                {
                    // For other module kinds the low-limit controls are made visible again and
                    // both limits are copied from CH1.Alarm before the switch runs.
                    this.SetAlarm.TxtLimit.Visible = true;
                    this.SetAlarm.label3.Visible = true;
                    this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                    this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt.ToString();
                    this.SetAlarm.TxtLimit.Text = LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit.ToString();
                    // A null SelectedValue throws on this unboxing. A model kind that is not
                    // listed leaves both labels untouched.
                    switch (((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue))
                    {
                        // TypeLR5092, TypeLR5093 and TypeLR5094 all fall back to Res_Unit1 for CH1
                        // in this half, just as in the flag == 1 half.
                        case LR5092.LR500ModelKind.TypeLR5092:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            break;

                        case LR5092.LR500ModelKind.TypeLR5093:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            break;

                        case LR5092.LR500ModelKind.TypeLR5094:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                            break;

                        // TypeLR5095 falls back to Res_Unit3.
                        case LR5092.LR500ModelKind.TypeLR5095:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                            break;

                        // TypeLR5096 falls back to Res_Unit4.
                        case LR5092.LR500ModelKind.TypeLR5096:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                            break;

                        // TypeLR5097 and TypeLR5098 both fall back to Res_Unit5 for CH1.
                        case LR5092.LR500ModelKind.TypeLR5097:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            break;

                        case LR5092.LR500ModelKind.TypeLR5098:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                            break;

                        // TypeLR5099 falls back to Res_Unit6.
                        case LR5092.LR500ModelKind.TypeLR5099:
                            if (LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled)
                            {
                                this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                break;
                            }
                            this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                            this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                            break;

                        // Unlike the CH1 TypeLR5092F case in the flag == 1 half, this one ignores
                        // scaling and blanks both labels. A scaled CH1 channel on this model
                        // therefore shows no unit when flag is not 1.
                        case LR5092.LR500ModelKind.TypeLR5092F:
                            this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                            this.SetAlarm.m_LowerLimitValueLabel.Text = "";
                            break;
                    }
                }
            }
            else if (LR5092CollectorSet.LRSettings.ModuleKind == 0x6c)
            {
                this.SetAlarm.TxtLimit.Visible = false;
                this.SetAlarm.label3.Visible = false;
                this.SetAlarm.TxtLimit.Text = "0";
                this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                {
                    // The label is the LR5092Exp text for CH2's exponent directly followed by
                    // CH2's scaling unit string.
                    this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                }
                else
                {
                    this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                }
            }
            else
            {
                // For CH2 on other module kinds, both limit boxes are shown and filled from
                // CH2.Alarm before the unit text is chosen.
                this.SetAlarm.TxtLimit.Visible = true;
                this.SetAlarm.label3.Visible = true;
                this.SetAlarm.ChkIsUse.Checked = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                this.SetAlarm.TxtHiLimt.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt.ToString();
                this.SetAlarm.TxtLimit.Text = LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit.ToString();
                // This switch has the same rules as the others: the value is unboxed with no null
                // check, and there is no default case.
                switch (((LR5092.LR500ModelKind)this.CboModelKind.SelectedValue))
                {
                    case LR5092.LR500ModelKind.TypeLR5092:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        // Unscaled TypeLR5092 on CH2 uses Res_Unit2, the only place besides the
                        // flag == 1 CH2 block where that key appears.
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit2");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit2");
                        break;

                    case LR5092.LR500ModelKind.TypeLR5093:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        // TypeLR5093 and TypeLR5094 on CH2 keep Res_Unit1.
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                        break;

                    case LR5092.LR500ModelKind.TypeLR5094:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit1");
                        break;

                    case LR5092.LR500ModelKind.TypeLR5095:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        // TypeLR5095 on CH2 falls back to Res_Unit3.
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit3");
                        break;

                    case LR5092.LR500ModelKind.TypeLR5096:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        // TypeLR5096 on CH2 falls back to Res_Unit4.
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit4");
                        break;

                    // In this half, TypeLR5097 on CH2 falls back to the resource Res_Unit5. In the
                    // flag == 1 half it uses CH2.UnitString instead, so the same channel can show
                    // different unit text depending on flag.
                    case LR5092.LR500ModelKind.TypeLR5097:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                        break;

                    // TypeLR5098 on CH2 shares Res_Unit5 with TypeLR5097 in this half.
                    case LR5092.LR500ModelKind.TypeLR5098:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit5");
                        break;

                    // TypeLR5099 on CH2 falls back to Res_Unit6.
                    case LR5092.LR500ModelKind.TypeLR5099:
                        if (LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled)
                        {
                            this.SetAlarm.m_UpperLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            this.SetAlarm.m_LowerLimitValueLabel.Text = LR5092Exp(LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                            break;
                        }
                        this.SetAlarm.m_UpperLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                        this.SetAlarm.m_LowerLimitValueLabel.Text = this.resoMangers.GetString("Res_Unit6");
                        break;

                    // TypeLR5092F on CH2 blanks both labels whatever the scaling setting, as in
                    // the flag == 1 half.
                    case LR5092.LR500ModelKind.TypeLR5092F:
                        this.SetAlarm.m_UpperLimitValueLabel.Text = "";
                        this.SetAlarm.m_LowerLimitValueLabel.Text = "";
                        break;
                }
            }
            // The dialog is shown modally, so this call blocks until the user closes it, and this
            // form cannot be used meanwhile. The DialogResult is not read here, so OK and Cancel
            // take the same path through this method.
            this.SetAlarm.ShowDialog();
            // Close runs only after ShowDialog has returned. The next call to ShowAlarm replaces
            // SetAlarm with a new dialog instead of reusing this one.
            this.SetAlarm.Close();
        }
    }
}
