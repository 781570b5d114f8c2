/*
 * Loads the collector settings edit form. It binds every option combo box to a list from
 * LR5092CollectorSet, shows or hides the open and save buttons by an option flag, then copies one
 * stored module settings record into the controls. _MessageID and _MessageType pick the record:
 * both zero select LR5092Settings.LR5000Settings, a nonzero _MessageID with _MessageType zero
 * selects SD_LR5000Settings[_MessageID - 1], and any other pair loads no record. Within a branch,
 * a first switch on the record's ModuleKind picks the matching per-model channel object.
 * SwapLR5000Settings then receives the record and that object, a second switch writes the object's
 * scaling and alarm text into the panels for that kind, and the model combo box is selected last.
 * The operation flags are then cleared and the range and warm-up handlers attached, so only
 * changes made after loading reach them.
 */
using System;
using System.Text;
using System.Data;
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Comm;
using LR5092;
using Microsoft.Win32;


namespace Daltedor
{
    public partial class IDataCollectorSetEdit : Form
    {
        /// <summary>
        /// 在IDataCollectorSetEdit窗体中所有控件（除第二个[上次]下拉列表框之外）下拉列表控件的初始化。
        /// 除实际操作数据结构变量之外，凡外部传递数据变量赋值并重新计算，通过SelectedValue属性来更换控件里的相关内容是不合乎逻辑的。
        /// 尤其是不论UI操作还是外部传递变量，都只能对所使用的环境变量赋值，不能直接对界面控件赋值。
        /// </summary>

        #region 窗体实例化 --->> IDataCollectorSetEdit_Load(object sender, EventArgs e)

        /// <summary>
        /// 子窗口加载  -->  比L.O.A.D. 晚
        /// </summary>
        private void IDataCollectorSetEdit_Load(object sender, EventArgs e)
        {
            // Every list in this block sets DisplayMember and ValueMember before DataSource, so
            // each combo binds once with the right members. The SelectedValue assignments further
            // down are matched against the ValueMember column (Auto here), not against the text
            // the user sees.
            CboAutoDispOff.DisplayMember = "DispOff";
            CboAutoDispOff.ValueMember = "Auto";
            // Once DataSource is set, the combo selects the list's first entry if the list has
            // any. That entry stays selected whenever no settings branch below assigns
            // SelectedValue, for example when _MessageType is nonzero.
            CboAutoDispOff.DataSource = LR5092CollectorSet.GetAutoDispOff();       //自动休眠功能  -->  数据源

            // The interval combo is keyed by Second, so a stored IntervalSec is looked up by its
            // number of seconds rather than by the RecInterval text shown in the list.
            CboInterval.DisplayMember = "RecInterval";
            CboInterval.ValueMember = "Second";
            CboInterval.DataSource = LR5092CollectorSet.GetRecInterval();

            // No branch of this method assigns SelectedValue for CboOneDayHour, so after Load it
            // keeps whatever entry the binding selected.
            CboOneDayHour.DisplayMember = "StrHour";
            CboOneDayHour.ValueMember = "Hour";
            CboOneDayHour.DataSource = LR5092CollectorSet.GetOneDayHour();

            // Both method combos show RecordMethod and are keyed by Index. The stored
            // RecStartMethod and RecStopMethod values are matched against that Index column, each
            // in its own list.
            CboRecStartMethod.DisplayMember = "RecordMethod";
            CboRecStartMethod.ValueMember = "Index";
            CboRecStartMethod.DataSource = LR5092CollectorSet.GetRecStartMethod();

            CboRecStopMethod.DisplayMember = "RecordMethod";
            CboRecStopMethod.ValueMember = "Index";
            CboRecStopMethod.DataSource = LR5092CollectorSet.GetRecStopMethod();

            // The record's RecMode is later matched against the Index column of this list.
            CboRecMode.DisplayMember = "RecordMod";
            CboRecMode.ValueMember = "Index";
            CboRecMode.DataSource = LR5092CollectorSet.GetRecMode();

            // The model list is bound here, before either settings branch runs; each branch selects
            // the stored model in it after filling the labels.
            CboModelKind.DisplayMember = "ModelComment";
            // The stored ModuleKind is cast to LR500ModelKind at the end of each settings branch,
            // and that value is matched against this ModelKind column.
            CboModelKind.ValueMember = "ModelKind";
            CboModelKind.DataSource = LR5092CollectorSet.GetModelKindList();    //机型  -->  可测量型号表

            // This runs before the button test and before any stored value reaches a control, so
            // whatever it sets on the form is in place ahead of both settings branches.
            InavlidScalingWnd();       //配置文件功能可选项开闭判定/按钮使能状态
            // A single option flag drives both buttons together: when it is set the open and save
            // buttons show, and when it is clear both are hidden.
            if (DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
            {
                this.BtnSetOpen.Visible = true;
                this.BtnSetSaving.Visible = true;
            }
            else
            {
                this.BtnSetOpen.Visible = false;
                this.BtnSetSaving.Visible = false;
            }

            //
            //编号类型 _MessageID：0 且 _MessageType：0 时，使用数据为 LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings。
            //编号类型 _MessageID：1~100 且 _MessageType：0 时，使用数据为 LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings/该值对应的编号应 -1 使用。
            //
            if (this._MessageID == 0)
            {
                // When _MessageID is zero, only _MessageType zero loads anything. Any other type
                // skips both branches, leaving the comment boxes, pickers and channel labels as
                // the designer and bindings left them.
                if (this._MessageType == 0)
                {
                    // This local holds the per-model channel object for the stored kind. The
                    // switch below has no default, so a kind outside the nine listed cases leaves
                    // the local null.
                    LR5000Settings LR5001 = null;
                    // Only the LR5001 case copies the comments, interval, start/stop method, times
                    // and mode into the controls: LR5001 is the model list's first item, so
                    // selecting it below raises no SelectedIndexChanged. For any other kind that
                    // selection runs CboModelKind_SelectedIndexChanged, which fills these controls
                    // from the settings that SwapLR5000Settings loads below.
                    switch ((LR500ModelKind)LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind)
                    {
                        case LR500ModelKind.LR5001:    //100
                            {
                                // For LR5001 the local is assigned from LR5092CollectorSet.LR5001,
                                // the same member that the CH2 alarm test further down reads by
                                // name.
                                LR5001 = LR5092CollectorSet.LR5001;

                                // The three comment boxes take their text straight from the
                                // record, with no trimming or length check here.
                                this.TxtModelComment.Text = LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                                this.TxtCH1Comment.Text = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                                this.TxtCH2Comment.Text = LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                                // Each SelectedValue assignment looks the stored value up in the
                                // combo's ValueMember column. If the value is not in the list, the
                                // combo ends with no selection (index -1) instead of raising an
                                // error.
                                this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;
                                // For example, a stored IntervalSec of 60 selects the entry whose
                                // Second is 60. If no entry has 60, the interval combo is left
                                // unselected.
                                this.CboInterval.SelectedValue = LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
                                this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
                                // The stored start time is cast to uint and passed to
                                // PublicClass.ToDate, which yields the DateTime the picker is
                                // given.
                                DateTime datetime_LR5001StartTime = PublicClass.ToDate((uint)LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime);
                                // The picker's Value setter throws when given a date outside
                                // MinDate..MaxDate, so the date is applied only when it lies
                                // strictly between the two bounds. A date equal to either bound
                                // also fails this test, and DtpStartTime then keeps the value it
                                // already had.
                                if ((datetime_LR5001StartTime > this.DtpStartTime.MinDate) && (datetime_LR5001StartTime < this.DtpStartTime.MaxDate))
                                {
                                    // Only reached when the converted date passed the bounds test
                                    // above.
                                    this.DtpStartTime.Value = datetime_LR5001StartTime;
                                }
                                this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
                                // The stop time goes through the same uint cast and ToDate
                                // conversion as the start time.
                                DateTime datetime_LR5001StopTime = PublicClass.ToDate((uint)LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime);

                                // This uses the same strict bounds test as the start time. An
                                // out-of-range stop time leaves DtpStopTime unchanged, so the two
                                // pickers can end up holding one stored value and one earlier
                                // value.
                                if ((datetime_LR5001StopTime > this.DtpStopTime.MinDate) && (datetime_LR5001StopTime < this.DtpStopTime.MaxDate))
                                {
                                    this.DtpStopTime.Value = datetime_LR5001StopTime;
                                }

                                // The record's SaveLastData flag is shown in ChkPrecontractTime.
                                this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
                                this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
                                // The record's LR5092_SendComment flag is shown in ChkSendSeting.
                                this.ChkSendSeting.Checked = LR5092CollectorSet.LR5092Settings.LR5000Settings.LR5092_SendComment;

                            }
                            break;
                        // From here on, each case only assigns the per-model object of the same
                        // name on LR5092CollectorSet and writes no control.
                        case LR500ModelKind.LR5011:    //101
                            LR5001 = LR5092CollectorSet.LR5011;
                            break;
                        case LR500ModelKind.LR5021:    //102
                            LR5001 = LR5092CollectorSet.LR5021;
                            break;
                        case LR500ModelKind.LR5031:    //103
                            LR5001 = LR5092CollectorSet.LR5031;
                            break;
                        case LR500ModelKind.LR5041:    //104
                            LR5001 = LR5092CollectorSet.LR5041;
                            break;
                        case LR500ModelKind.LR5042:    //105
                            LR5001 = LR5092CollectorSet.LR5042;
                            break;
                        case LR500ModelKind.LR5043:    //106
                            LR5001 = LR5092CollectorSet.LR5043;
                            break;
                        case LR500ModelKind.LR5051:    //107
                            LR5001 = LR5092CollectorSet.LR5051;
                            break;
                        case LR500ModelKind.LR5061:    //108
                            LR5001 = LR5092CollectorSet.LR5061;
                            break;
                    }
                    // The record and the chosen channel object are passed to SwapLR5000Settings
                    // before any label is written. The labels below therefore read the channel
                    // object as it stands once that call has returned.
                    LR5092CollectorSet.SwapLR5000Settings(LR5092CollectorSet.LR5092Settings.LR5000Settings, LR5001);    //实施于配置文件功能

                    // The labels are chosen by the stored ModuleKind, so the label set matches the
                    // channel object picked above.
                    LR500ModelKind tLR500ModelKind = (LR500ModelKind)LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;

                    // Each case writes only the panels for its kind. LR5001 fills LR50X1CH1 and
                    // LR5001CH2, LR5011 and LR5031 fill LR50X1CH1, LR5021 fills LR5021CH1 and
                    // LR5021CH2, LR5041 to LR5043 fill LR504XCH1, LR5051 fills LR5051CH1 and
                    // LR5051CH2, and LR5061 fills LR5061CH1. Panels not named for the kind keep
                    // their existing text, and a kind not listed writes no label at all.
                    switch (tLR500ModelKind)
                    {
                        case LR500ModelKind.LR5001:
                            {
                                // The scaling label is "A=" and A, then " B=" and B, then the
                                // Res_Unit resource text, the exponent text from
                                // PublicClass.GetExpStr and the channel's UnitString. For A = 2
                                // and B = -10, the label begins "A=2 B=-10".
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    // When scaling is disabled, the label shows the Res_NotUse
                                    // resource text instead of any numbers.
                                    this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }
                                // CH2 of this kind is shown on the LR5001CH2 panel, while CH1 uses
                                // the LR50X1CH1 panel.
                                if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                                {
                                    this.LR5001CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                        + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                // The alarm label is the Res_Low text, LoLimit, the Res_Hig text
                                // and then HiLimt. For limits 5 and 40 it reads Res_Low + "5" +
                                // Res_Hig + "40".
                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                                // This test reads LR5092CollectorSet.LR5001 by name, while the
                                // text below reads the local. In this case the first switch
                                // assigned the local from that same member.
                                if (LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)    //模块界面通道2【报警】控件显示控制
                                {
                                    this.LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH2.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        // LR5011 fills only CH1 on LR50X1CH1. Its case has no braces and writes no
                        // CH2 text.
                        case LR500ModelKind.LR5011:
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                            break;
                        case LR500ModelKind.LR5021:
                            {
                                // Only this case also sets a combo: it selects the stored CH1
                                // range, read through LR5092CollectorSet.LR5021, in LR5021CH1's
                                // range list before any label is written.
                                this.LR5021CH1.CboMeasuringRange.SelectedValue = LR5092CollectorSet.LR5021.CH1.Range;

                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR5021CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }
                                // CH2 scaling for LR5021 uses the same format as CH1 and goes to
                                // the LR5021CH2 panel.
                                if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                                {
                                    this.LR5021CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                        + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                                if (LR5001.CH2.Alarm.Enabled)    //模块界面通道2【报警】控件显示控制
                                {
                                    this.LR5021CH2.LblAlarm.Text = " 下限値" + LR5001.CH2.Alarm.LoLimit.ToString()
                                        + " 上限値" + LR5001.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        // LR5031 writes CH1 scaling and alarm to the same LR50X1CH1 panel that
                        // LR5001 and LR5011 use.
                        case LR500ModelKind.LR5031:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }
                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        // LR5041, LR5042 and LR5043 run identical code against the single
                        // LR504XCH1 panel. Only the channel object picked in the first switch
                        // differs between them.
                        case LR500ModelKind.LR5041:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }
                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        case LR500ModelKind.LR5042:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        case LR500ModelKind.LR5043:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        // LR5051 fills both of its channel panels with scaling and alarm text,
                        // like LR5001 and LR5021.
                        case LR500ModelKind.LR5051:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR5051CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }
                                if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                                {
                                    this.LR5051CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                        + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                                {
                                    this.LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                        + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                                if (LR5001.CH2.Alarm.Enabled)   //模块界面通道2【报警】控件显示控制
                                {
                                    this.LR5051CH2.LblAlarm.Text = " 下限値=" + LR5001.CH2.Alarm.LoLimit.ToString()
                                        + "上限値=" + LR5001.CH2.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                        case LR500ModelKind.LR5061:
                            {
                                if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                                {
                                    this.LR5061CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                        + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                                }
                                else
                                {
                                    this.LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                                }

                                // As in the LR5001 case, this test reads the static
                                // LR5092CollectorSet.LR5061, the member the local was assigned
                                // from.
                                if (LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)    //模块界面通道1【报警】控件显示控制
                                {
                                    // For LR5061 the alarm text carries only the upper limit, and
                                    // LoLimit is not shown.
                                    this.LR5061CH1.LblAlarm.Text = "上限値=" + LR5001.CH1.Alarm.HiLimt.ToString();
                                }
                                else
                                {
                                    this.LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                                }
                            }
                            break;
                    }

                    // This runs after every label is written. The stored number is cast to
                    // LR500ModelKind before it is matched against the list's ModelKind values.
                    CboModelKind.SelectedValue = (LR500ModelKind)LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
                }
            }
            else if (this._MessageType == 0)    //使用数据为 LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID-1]
            {
                // This branch runs only with a nonzero _MessageID and _MessageType zero, and it
                // reads SD_LR5000Settings at _MessageID - 1 throughout. For example, _MessageID 1
                // reads slot 0 and _MessageID 100 reads slot 99. Each access indexes the array
                // again, so every read sees the same slot.
                LR5000Settings LR5001 = null;
                // This uses the same kind-to-object mapping as the first branch, keyed on the
                // slot's own ModuleKind.
                switch ((LR500ModelKind)LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].ModuleKind)    //机型数据  -->  00X1/0211/02X1/03X1/0411/0412/0413/0511/0611
                {
                    case LR500ModelKind.LR5001:    //100
                        {
                            // As in the first branch, only LR5001 copies the record's fields into
                            // the controls, here taken from the slot.
                            LR5001 = LR5092CollectorSet.LR5001;

                            this.TxtModelComment.Text = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].ModuleComment;
                            this.TxtCH1Comment.Text = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].CH1_Comment;
                            this.TxtCH2Comment.Text = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].CH2_Comment;
                            // These SelectedValue lookups follow the same ValueMember matching as
                            // in the first branch, with the same empty selection when a stored
                            // value is absent from the list.
                            this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].AutoDispOff;
                            this.CboInterval.SelectedValue = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].IntervalSec;
                            this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].RecStartMethod;
                            // The slot's start time gets the same uint cast, ToDate conversion and
                            // strict MinDate/MaxDate test before it reaches the picker.
                            DateTime datetime_LR5001StartTime = PublicClass.ToDate((uint)LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].RecStartTime);
                            if ((datetime_LR5001StartTime > this.DtpStartTime.MinDate) && (datetime_LR5001StartTime < this.DtpStartTime.MaxDate))
                            {
                                this.DtpStartTime.Value = datetime_LR5001StartTime;
                            }
                            this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].RecStopMethod;
                            DateTime datetime_LR5001StopTime = PublicClass.ToDate((uint)LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].RecStopTime);

                            // An out-of-range stop time from the slot leaves DtpStopTime at its
                            // earlier value, just as in the first branch.
                            if ((datetime_LR5001StopTime > this.DtpStopTime.MinDate) && (datetime_LR5001StopTime < this.DtpStopTime.MaxDate))
                            {
                                this.DtpStopTime.Value = datetime_LR5001StopTime;
                            }

                            this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].SaveLastData;    //保存最後
                            this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].RecMode;
                            this.ChkSendSeting.Checked = LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].LR5092_SendComment;
                        }
                        break;
                    case LR500ModelKind.LR5011:    //101
                        // The remaining cases only assign the same-named channel object, exactly
                        // as in the first branch.
                        LR5001 = LR5092CollectorSet.LR5011;
                        break;
                    case LR500ModelKind.LR5021:    //102
                        LR5001 = LR5092CollectorSet.LR5021;
                        break;
                    case LR500ModelKind.LR5031:    //103
                        LR5001 = LR5092CollectorSet.LR5031;
                        break;
                    case LR500ModelKind.LR5041:    //104
                        LR5001 = LR5092CollectorSet.LR5041;
                        break;
                    case LR500ModelKind.LR5042:    //105
                        LR5001 = LR5092CollectorSet.LR5042;
                        break;
                    case LR500ModelKind.LR5043:    //106
                        LR5001 = LR5092CollectorSet.LR5043;
                        break;
                    case LR500ModelKind.LR5051:    //107
                        LR5001 = LR5092CollectorSet.LR5051;
                        break;
                    case LR500ModelKind.LR5061:    //108
                        LR5001 = LR5092CollectorSet.LR5061;
                        break;
                }
                // This call receives the slot record together with the channel object, and it runs
                // before the labels, as in the first branch.
                LR5092CollectorSet.SwapLR5000Settings(LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1], LR5001);    //实施于配置文件功能

                // The labels again follow the slot's stored kind.
                switch ((LR500ModelKind)LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].ModuleKind)    //机型数据  -->  00X1/0211/02X1/03X1/0411/0412/0413/0511/0611
                {
                    case LR500ModelKind.LR5001:
                        {
                            // This label block follows the same formats and panel choices as the
                            // first branch, but reads the channel object chosen for the slot's
                            // kind.
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                            {
                                this.LR5001CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                    + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                            // The enabled test again reads LR5092CollectorSet.LR5001 by name, the
                            // member the local was assigned from in this case.
                            if (LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)    //模块界面通道2【报警】控件显示控制
                            {
                                this.LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH2.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5011:
                        if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                        {
                            this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                        }
                        else
                        {
                            this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                        }

                        if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                        {
                            this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                        }
                        else
                        {
                            this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                        }
                        break;
                    case LR500ModelKind.LR5021:
                        {

                            // In this branch the LR5021 case writes its four labels and sets no
                            // range combo.
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR5021CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                            {
                                this.LR5021CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                    + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH2.Alarm.Enabled)   //模块界面通道2【报警】控件显示控制
                            {
                                this.LR5021CH2.LblAlarm.Text = " 下限値" + LR5001.CH2.Alarm.LoLimit.ToString()
                                    + " 上限値" + LR5001.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5031:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR50X1CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    // The three LR504X kinds again share the LR504XCH1 panel and identical label
                    // code.
                    case LR500ModelKind.LR5041:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5042:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5043:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR504XCH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5051:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR5051CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5001.CH2.Scaling.Enabeled)    //模块界面通道2【范围】控件显示控制
                            {
                                this.LR5051CH2.LblScaling.Text = "A=" + LR5001.CH2.Scaling.A.ToString() + " B="
                                    + LR5001.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH2.Scaling.Exp) + LR5001.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            if (LR5001.CH1.Alarm.Enabled)   //模块界面通道1【报警】控件显示控制
                            {
                                this.LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + LR5001.CH1.Alarm.LoLimit.ToString()
                                    + resoManger.GetString("Res_Hig") + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                            // The CH2 alarm text for LR5051 here is built the same way as in the
                            // first branch.
                            if (LR5001.CH2.Alarm.Enabled)   //模块界面通道2【报警】控件显示控制
                            {
                                this.LR5051CH2.LblAlarm.Text = " 下限値=" + LR5001.CH2.Alarm.LoLimit.ToString()
                                    + "上限値=" + LR5001.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                    case LR500ModelKind.LR5061:
                        {
                            if (LR5001.CH1.Scaling.Enabeled)    //模块界面通道1【范围】控件显示控制
                            {
                                this.LR5061CH1.LblScaling.Text = "A=" + LR5001.CH1.Scaling.A.ToString() + " B="
                                    + LR5001.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + PublicClass.GetExpStr(LR5001.CH1.Scaling.Exp) + LR5001.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                this.LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }

                            // For LR5061, the enabled flag is read through the static
                            // LR5092CollectorSet.LR5061 and the upper limit through the local.
                            // Only HiLimt is shown.
                            if (LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)    //模块界面通道1【报警】控件显示控制
                            {
                                this.LR5061CH1.LblAlarm.Text = "上限値=" + LR5001.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                this.LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        break;
                }

                // As in the first branch, selecting the kind is the last settings step, done after
                // the labels are written.
                CboModelKind.SelectedValue = (LR500ModelKind)LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[this._MessageID - 1].ModuleKind;
            }

            // Both flags are cleared only after every programmatic selection above. Any handler
            // those selections ran saw the flags as they were before this point.
            m_bIsOperation = false;   //从机设定UI界面初始化变量声明
            m_bFlagOperation = false;   //标识选择第二个[上次]下拉列表框的情况为SelectedIndex/SelectedItem/SelectedValue的哪种更换了操作（用于从机设定UI界面UpView()表示数值，以控制编辑按钮是否实物化）？
            // The range and warm-up handlers are attached last, so none of the selections made
            // while loading reach them. Load is raised once per form instance, so each handler is
            // attached once.
            LR5051CH1.CboMeasuringRange.SelectedIndexChanged += new System.EventHandler(CboMeasuringRange_SelectedIndexChanged1);
            LR5051CH2.CboMeasuringRange.SelectedIndexChanged += new System.EventHandler(CboMeasuringRange_SelectedIndexChanged2);
            // CboWarmupTime gets two handlers: one runs when its list opens and the other when its
            // chosen entry changes.
            LR504XCH1.CboWarmupTime.DropDown += new System.EventHandler(CboWarmupTime_DropDown);
            LR504XCH1.CboWarmupTime.SelectedIndexChanged += new System.EventHandler(CboWarmupTime_SelectedIndexChanged);
        }

        #endregion
    }
}
