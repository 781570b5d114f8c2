/*
 * Copies the values entered on this settings form into one module entry of the shared
 * SD_LR5000Settings list, or into the memory path through MemoryAddBase. Each click handler checks
 * the inputs in a fixed order and stops at the first failure, which shows a modal error dialog.
 * Once every check passes, _MessageID chooses the path: 0 goes to the memory path, any other value
 * to the SD list. For the SD list, _MessageType chooses the target: SDAddBase writes slot
 * _MessageID - 1, and SDAddBaseEdi writes the last slot. The handlers also set the form fields
 * FlagClose and m_bIsOperation, and the outcome decides their values.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Linq;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Lib;
using LR5092;

namespace Daltedor
{
	public partial class IDataCollectorSetEdit : System.Windows.Forms.Form
	{
        
        /// <summary>
        /// Writes the form into SD slot _MessageID - 1, which is 1-based, so _MessageID 1 means
        /// index 0. It first makes sure that slot exists, then passes the model's preset settings
        /// object to SwapLR5000Settings together with the slot, and finally overwrites the slot's
        /// fields with the current control values.
        /// </summary>
        private void SDAddBase()
        {

            // With no list yet, it is created holding one blank entry, so index 0 exists for
            // _MessageID 1.
            if (LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings == null)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Add(new ClassLR5000Info.LR5000Settings());
            }
            else if (LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count < _MessageID)
            {
                // Only one entry is appended per call, so _MessageID may be at most one past the
                // current Count. For example, with Count 2 and _MessageID 3 one entry is added and
                // index 2 becomes valid.
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Add(new ClassLR5000Info.LR5000Settings());
            }

            // Stays null if the selected model matches none of the nine cases below, and it is
            // passed to SwapLR5000Settings as null.
            ClassLR5000Info.LR5000Settings Setting = null;
            switch ((LR500ModelKind)CboModelKind.SelectedValue)
            {
                case LR500ModelKind.LR5001:
                    Setting = LR5092CollectorSet.LR5001;
                    break;
                case LR500ModelKind.LR5011:
                    Setting = LR5092CollectorSet.LR5011;
                    break;
                case LR500ModelKind.LR5021:
                    Setting = LR5092CollectorSet.LR5021;
                    break;
                case LR500ModelKind.LR5031:
                    Setting = LR5092CollectorSet.LR5031;
                    break;
                case LR500ModelKind.LR5041:
                    Setting = LR5092CollectorSet.LR5041;
                    break;
                case LR500ModelKind.LR5042:
                    Setting = LR5092CollectorSet.LR5042;
                    break;
                case LR500ModelKind.LR5043:
                    Setting = LR5092CollectorSet.LR5043;
                    break;
                case LR500ModelKind.LR5051:
                    Setting = LR5092CollectorSet.LR5051;
                    break;
                case LR500ModelKind.LR5061:
                    Setting = LR5092CollectorSet.LR5061;
                    break;
            }

            // Runs before the copies below, so every field assigned afterwards ends up with the
            // form's value, whatever this call did to the slot.
            LR5092CollectorSet.SwapLR5000Settings(Setting, LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1]);

            // The combo boxes supply their SelectedValue through Convert. The two channel comments
            // are trimmed, but the module comment on the ModuleComment line is stored exactly as
            // typed.
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID-1].AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1_Comment = TxtCH1Comment.Text.Trim();
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2_Comment = TxtCH2Comment.Text.Trim();
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].IntervalSec = Convert.ToInt32(CboInterval.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].ModuleComment = TxtModelComment.Text;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].ModuleKind = Convert.ToInt32(CboModelKind.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].RecMode = Convert.ToInt32(CboRecMode.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].RecStartMethod = Convert.ToInt32(CboRecStartMethod.SelectedValue);

            // The picker value is converted by PublicClass.ToTime and the result is narrowed to
            // int for storage; RecStopTime below follows the same path.
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].RecStartTime = (int)LR5092.PublicClass.ToTime(DtpStartTime.Value);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].RecStopMethod = Convert.ToInt32(CboRecStopMethod.SelectedValue);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].RecStopTime = (int)LR5092.PublicClass.ToTime(DtpStopTime.Value);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].SaveLastData = ChkPrecontractTime.Checked;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].LR5092_SendComment = ChkSendSeting.Checked;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].SaveHour = Convert.ToInt32(CboOneDayHour.SelectedValue);

            // Only visible channel panels are read. The fields of a hidden panel keep whatever
            // value the slot already held.
            if (LR5021CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Enabled = Convert.ToBoolean(LR5021CH1.CboCHIsUse.SelectedValue);
            }

            if (LR5021CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2.Enabled = Convert.ToBoolean(LR5021CH2.CboCHIsUse.SelectedValue);
            }

            if (LR504XCH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
            }

            // These blocks run after the LR5021 blocks, so when both panels are visible, the
            // LR5051 values for CH1 and CH2 Enabled and Range are the ones kept.
            if (LR5051CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Enabled = Convert.ToBoolean(LR5051CH1.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
            }

            if (LR5051CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2.Enabled = Convert.ToBoolean(LR5051CH2.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
            }

            // LR5061 sets only the CH1 filter flag and leaves CH1 Range and Enabled as they were.
            if (LR5061CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1].CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
            }

        }

        
        /// <summary>
        /// Copies the same form fields as SDAddBase, but into the last entry of SD_LR5000Settings,
        /// and it neither grows the list nor calls SwapLR5000Settings. The list must already be
        /// non-null and non-empty. BtnAdd_Click meets this by appending an entry and passing the
        /// model preset to SwapLR5000Settings for it just before this call.
        /// </summary>
        private void SDAddBaseEdi()
        {

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1_Comment = TxtCH1Comment.Text.Trim();
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2_Comment = TxtCH2Comment.Text.Trim();
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].IntervalSec = Convert.ToInt32(CboInterval.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].ModuleComment = TxtModelComment.Text;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].ModuleKind = Convert.ToInt32(CboModelKind.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].RecMode = Convert.ToInt32(CboRecMode.SelectedValue);
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].RecStartMethod = Convert.ToInt32(CboRecStartMethod.SelectedValue);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].RecStartTime = (int)LR5092.PublicClass.ToTime(DtpStartTime.Value);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].RecStopMethod = Convert.ToInt32(CboRecStopMethod.SelectedValue);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].RecStopTime = (int)LR5092.PublicClass.ToTime(DtpStopTime.Value);

            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].SaveLastData = ChkPrecontractTime.Checked;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].LR5092_SendComment = ChkSendSeting.Checked;
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].SaveHour = Convert.ToInt32(CboOneDayHour.SelectedValue);

            // The same visibility rule applies: a hidden panel leaves the last entry's channel
            // fields unchanged, and LR5051 wins over LR5021 when both are visible.
            if (LR5021CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Enabled = Convert.ToBoolean(LR5021CH1.CboCHIsUse.SelectedValue);
            }

            if (LR5021CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2.Enabled = Convert.ToBoolean(LR5021CH2.CboCHIsUse.SelectedValue);
            }

            if (LR504XCH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
            }

            if (LR5051CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Enabled = Convert.ToBoolean(LR5051CH1.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
            }

            if (LR5051CH2.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2.Enabled = Convert.ToBoolean(LR5051CH2.CboCHIsUse.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
            }

            if (LR5061CH1.Visible)
            {
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1].CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
            }

        }

        
        #region Button

        
        /// <summary>
        /// Checks the inputs and then stores them over an existing entry. For the SD path with
        /// _MessageType 0, the model preset is passed to SwapLR5000Settings for slot _MessageID - 1
        /// before SDAddBase copies the form into that slot.
        /// </summary>
        private void BtnUpdate_Click(object sender, EventArgs e)
        {
            // Passed by ref to every CheckCommentString call, so the text shown in an error dialog
            // is whatever those calls left in it.
            string st = "";

            // Interval index 0 combined with recording mode index 1 is rejected. This early return
            // leaves FlagClose and m_bIsOperation untouched.
            if (CboInterval.SelectedIndex == 0 && CboRecMode.SelectedIndex == 1)
            {
                IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd f = new IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd();
                f.ShowDialog();
                return;
            }

            // The warm-up check applies only to the LR5041, LR5042 and LR5043 models, the ones
            // whose LR504XCH1 panel holds the warm-up combo.
            if ((LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5041 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5042 ||
                (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5043)
            {
                int s = 0;
                // Maps the warm-up index to a number: indices 2 to 7 give 1, 2, 5, 10, 30 and 60.
                // Indices 0, 1 and any unlisted index leave s at 0, which skips the check.
                switch (LR504XCH1.CboWarmupTime.SelectedIndex)
                {
                    case 2:
                        s = 1; break;
                    case 3:
                        s = 2; break;
                    case 4:
                        s = 5; break;
                    case 5:
                        s = 10; break;
                    case 6:
                        s = 30; break;
                    case 7:
                        s = 60; break;
                    case 0:
                        s = 0; break;
                    case 1:
                        s = 0; break;
                }
                // The warm-up must be strictly less than the interval value. For example, index 5
                // gives s = 10; an interval of 10 fails because 10 >= 10, while an interval of 60
                // passes.
                if (s > 0 && s >= Convert.ToInt32(CboInterval.SelectedValue))
                {
                    IWarmUpTimeSelectError f = new IWarmUpTimeSelectError();
                    f.ShowDialog();
                    FlagClose = true;
                    return;
                }
            }

            // Start method index 2 needs a start time. Both sides are formatted to "yyyy-MM-dd
            // HH:mm" and parsed back, so seconds are dropped: a start of 10:15:40 with the clock
            // at 10:15:05 compares as equal and counts as not later than now.
            if (CboRecStartMethod.SelectedIndex == 2)
            {
                if (Convert.ToDateTime(DtpStartTime.Value.ToString("yyyy-MM-dd HH:mm")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                {
                    // In the update path a start time that is not in the future is rejected only
                    // when the stop time is not in the future either.
                    if (Convert.ToDateTime(DtpStopTime.Value.ToString("yyyy-MM-dd HH:mm")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                    {
                        IMinitypeDataMeterSetTimeInputError ErFrom = new IMinitypeDataMeterSetTimeInputError();
                        ErFrom.ShowDialog();
                        FlagClose = true;
                        return;
                    }
                }
            }

            // Stop methods at index 2 or 3 need a stop time later than the current minute,
            // compared the same seconds-free way.
            if (CboRecStopMethod.SelectedIndex == 2 || CboRecStopMethod.SelectedIndex == 3)
            {
                if (Convert.ToDateTime(DtpStopTime.Value.ToString("yyyy-MM-dd HH:mm")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                {
                    IMinitypeDataMeterSetTimeInputError ErFrom = new IMinitypeDataMeterSetTimeInputError();
                    ErFrom.ShowDialog();
                    // Setting the form's DialogResult to None keeps a modal form open after this
                    // click. The other failure branches set FlagClose instead.
                    DialogResult = DialogResult.None;
                    return;
                }
            }

            // The module comment is checked first. If it fails, a comma found in the text is added
            // to the reported characters in corner brackets before the warning dialog shows st.
            if (Tool.CheckCommentString(TxtModelComment.Text, ref st) == false)
            {
                IMinitypeDataMeterSetScalingSetingInputError ErFrom = new IMinitypeDataMeterSetScalingSetingInputError();
                if (TxtModelComment.Text.IndexOf(',') > -1) st += "「,」";

                IMinitypeDataMeterSetCommentCharacterAdmonition ErFrom2 = new IMinitypeDataMeterSetCommentCharacterAdmonition();
                ErFrom2.ShowErrorNewsString(st);
                ErFrom2.ShowDialog();
                FlagClose = true;
                m_bIsOperation = true;
                return;
            }

            // The CH1 comment is always checked, whatever the model.
            if (!Tool.CheckCommentString(TxtCH1Comment.Text, ref st))
            {
                MinitypeDataMeterSetCHCharacterAdmonition ErFrom2 = new MinitypeDataMeterSetCHCharacterAdmonition();
                ErFrom2.ShowErrorNewsString(st);
                ErFrom2.ShowDialog();
                FlagClose = true;
                m_bIsOperation = true;
                return;
            }

            // The CH2 comment is checked only for LR5001, LR5021 and LR5051. For other models its
            // text is still stored by SDAddBase but never validated.
            if ((LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5001 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5021 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5051)
            {
                if (!Tool.CheckCommentString(TxtCH2Comment.Text, ref st))
                {
                    MinitypeDataMeterSetCHCharacterAdmonition ErFrom2 = new MinitypeDataMeterSetCHCharacterAdmonition();
                    ErFrom2.ShowErrorNewsString(st);
                    ErFrom2.ShowDialog();
                    FlagClose = true;
                    m_bIsOperation = true;
                    return;
                }
            }

            // A _MessageID of 0 sends the data to MemoryAddBase, and then BindMemoryDataSource is
            // called on f. Any other value goes to the SD list.
            if (_MessageID == 0)
            {
                MemoryAddBase();
                f.BindMemoryDataSource();
            }
            else
            {
                if (_MessageType == 0)
                {
                    // Indexes SD_LR5000Settings[_MessageID - 1] before SDAddBase gets a chance to
                    // create or grow the list. On this path the list must therefore already hold
                    // at least _MessageID entries.
                    ClassLR5000Info.LR5000Settings Setting = null;
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        case LR500ModelKind.LR5001:
                            Setting = LR5092CollectorSet.LR5001;
                            break;
                        case LR500ModelKind.LR5011:
                            Setting = LR5092CollectorSet.LR5011;
                            break;
                        case LR500ModelKind.LR5021:
                            Setting = LR5092CollectorSet.LR5021;
                            break;
                        case LR500ModelKind.LR5031:
                            Setting = LR5092CollectorSet.LR5031;
                            break;
                        case LR500ModelKind.LR5041:
                            Setting = LR5092CollectorSet.LR5041;
                            break;
                        case LR500ModelKind.LR5042:
                            Setting = LR5092CollectorSet.LR5042;
                            break;
                        case LR500ModelKind.LR5043:
                            Setting = LR5092CollectorSet.LR5043;
                            break;
                        case LR500ModelKind.LR5051:
                            Setting = LR5092CollectorSet.LR5051;
                            break;
                        case LR500ModelKind.LR5061:
                            Setting = LR5092CollectorSet.LR5061;
                            break;
                    }
                    LR5092CollectorSet.SwapLR5000Settings(Setting, LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[_MessageID - 1]);
                }
                // Runs for every _MessageType. For type 0 this means SwapLR5000Settings is called
                // a second time, inside SDAddBase, for the same slot.
                SDAddBase();
                f.BindSDDataSource();
            }

            // Success clears FlagClose and sets m_bIsOperation. The comment-check failures also
            // set m_bIsOperation, but with FlagClose true.
            FlagClose = false;
            m_bIsOperation = true;
        }

        

        /// <summary>
        /// Checks the inputs like BtnUpdate_Click and then stores a new entry. With _MessageType 0
        /// it appends to the end of SD_LR5000Settings; with any other type it writes slot
        /// _MessageID - 1 through SDAddBase.
        /// </summary>
        private void BtnAdd_Click(object sender, EventArgs e)
        {
            string st = "";

            // Same rule as in the update handler: interval index 0 with recording mode index 1 is
            // rejected without touching the flags.
            if (CboInterval.SelectedIndex == 0 && CboRecMode.SelectedIndex == 1)
            {
                IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd f = new IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd();
                f.ShowDialog();
                return;
            }

            if ((LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5041 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5042 || 
                (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5043)
            {
                int s = 0;
                // Same warm-up mapping as in BtnUpdate_Click: indices 2 to 7 give 1, 2, 5, 10, 30
                // and 60, and any other index gives 0.
                switch (LR504XCH1.CboWarmupTime.SelectedIndex)
                {
                    case 2:
                        s = 1; break;
                    case 3:
                        s = 2; break;
                    case 4:
                        s = 5; break;
                    case 5:
                        s = 10; break;
                    case 6:
                        s = 30; break;
                    case 7:
                        s = 60; break;
                    case 0:
                        s = 0; break;
                    case 1:
                        s = 0; break;
                }
                if (s > 0 && s >= Convert.ToInt32(CboInterval.SelectedValue))
                {
                    IWarmUpTimeSelectError f = new IWarmUpTimeSelectError();
                    f.ShowDialog();
                    FlagClose = true;
                    return;
                }
            }

            // Stricter than the update path: any start time not later than the current minute is
            // rejected on its own, whatever the stop time is.
            if (CboRecStartMethod.SelectedIndex == 2)
            {
                if (Convert.ToDateTime(DtpStartTime.Value.ToString("yyyy-MM-dd HH:mm")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                {
                    IMinitypeDataMeterSetTimeInputError ErFrom = new IMinitypeDataMeterSetTimeInputError();
                    ErFrom.ShowDialog();
                    FlagClose = true;
                    return;
                }
            }

            if (CboRecStopMethod.SelectedIndex == 2 || CboRecStopMethod.SelectedIndex == 3)
            {
                // Stop methods at index 2 or 3 need a stop time later than the current minute, and
                // a failure resets DialogResult to None.
                if (Convert.ToDateTime(DtpStopTime.Value.ToString("yyyy-MM-dd HH:mm")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                {
                    IMinitypeDataMeterSetTimeInputError ErFrom = new IMinitypeDataMeterSetTimeInputError();
                    ErFrom.ShowDialog();
                    DialogResult = DialogResult.None;
                    return;
                }
            }

            // The comment checks run in the same order as in the update handler: module, CH1, then
            // CH2 for the two-channel models only.
            if (Tool.CheckCommentString(TxtModelComment.Text, ref st) == false)
            {
                IMinitypeDataMeterSetScalingSetingInputError ErFrom = new IMinitypeDataMeterSetScalingSetingInputError();
                if (TxtModelComment.Text.IndexOf(',') > -1) st += "「,」";

                IMinitypeDataMeterSetCommentCharacterAdmonition ErFrom2 = new IMinitypeDataMeterSetCommentCharacterAdmonition();
                ErFrom2.ShowErrorNewsString(st);
                ErFrom2.ShowDialog();
                FlagClose = true;
                m_bIsOperation = true;
                return;
            }

            if (!Tool.CheckCommentString(TxtCH1Comment.Text, ref st))
            {
                MinitypeDataMeterSetCHCharacterAdmonition ErFrom2 = new MinitypeDataMeterSetCHCharacterAdmonition();
                ErFrom2.ShowErrorNewsString(st);
                ErFrom2.ShowDialog();
                FlagClose = true;
                m_bIsOperation = true;
                return;
            }

            if ((LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5001 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5021 || (LR500ModelKind)CboModelKind.SelectedValue == LR500ModelKind.LR5051)
            {
                if (!Tool.CheckCommentString(TxtCH2Comment.Text, ref st))
                {
                    MinitypeDataMeterSetCHCharacterAdmonition ErFrom2 = new MinitypeDataMeterSetCHCharacterAdmonition();
                    ErFrom2.ShowErrorNewsString(st);
                    ErFrom2.ShowDialog();
                    FlagClose = true;
                    m_bIsOperation = true;
                    return;
                }
            }

            // A _MessageID of 0 again takes the memory path and then calls BindMemoryDataSource on
            // f.
            if (_MessageID == 0)
            {
                MemoryAddBase();
                f.BindMemoryDataSource();
            }
            else
            {
                if (_MessageType == 0)
                {
                    // Appends a blank entry first, so that Count - 1 in the SwapLR5000Settings
                    // call and in SDAddBaseEdi both refer to this new entry. For example, with
                    // Count 4 the new entry sits at index 3.
                    LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Add(new ClassLR5000Info.LR5000Settings());

                    ClassLR5000Info.LR5000Settings Setting = null;
                    switch ((LR500ModelKind)CboModelKind.SelectedValue)
                    {
                        case LR500ModelKind.LR5001:
                            Setting = LR5092CollectorSet.LR5001;
                            break;
                        case LR500ModelKind.LR5011:
                            Setting = LR5092CollectorSet.LR5011;
                            break;
                        case LR500ModelKind.LR5021:
                            Setting = LR5092CollectorSet.LR5021;
                            break;
                        case LR500ModelKind.LR5031:
                            Setting = LR5092CollectorSet.LR5031;
                            break;
                        case LR500ModelKind.LR5041:
                            Setting = LR5092CollectorSet.LR5041;
                            break;
                        case LR500ModelKind.LR5042:
                            Setting = LR5092CollectorSet.LR5042;
                            break;
                        case LR500ModelKind.LR5043:
                            Setting = LR5092CollectorSet.LR5043;
                            break;
                        case LR500ModelKind.LR5051:
                            Setting = LR5092CollectorSet.LR5051;
                            break;
                        case LR500ModelKind.LR5061:
                            Setting = LR5092CollectorSet.LR5061;
                            break;
                    }
                    // The preset for the selected model is passed along with the new last entry,
                    // before any form values are copied into it.
                    LR5092CollectorSet.SwapLR5000Settings(Setting, LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count - 1]);

                    // Fills the new last entry from the form, overwriting the fields it copies.
                    SDAddBaseEdi();
                }
                else
                {
                    // Any _MessageType other than 0 writes into slot _MessageID - 1. That slot is
                    // overwritten if it exists and appended if it is exactly one past the end.
                    SDAddBase();
                }
                // BindSDDataSource on f is called after both SD branches.
                f.BindSDDataSource();
            }
            // On success FlagClose is cleared and m_bIsOperation is set, matching the update
            // handler.
            FlagClose = false;
            m_bIsOperation = true;
        }

        

        #endregion



	}

} //namespace Daltedor
