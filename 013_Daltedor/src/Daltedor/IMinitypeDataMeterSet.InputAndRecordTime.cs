/*
 * Checks the remark texts for characters that Tool.CheckCommentString rejects, and keeps a shared
 * input struct in step with the recording-setting controls. Most handlers copy a control value
 * into DataStruct.MinitypeDataMeterSetCurrentInputDataStruct and then call
 * changeRecordingTimeRange. That method uses the start and stop method indices to choose which
 * pickers are editable, which labels are visible and what they show, and it writes the picker
 * times back into the struct. OperationStartOrStopTime and OperationTimeOrDayNumber work out the
 * shown times from the current time, the interval text, the register mode and the specified times.
 * Interval-driven handlers do nothing while m_bIsOperation is false. m_bStopTimeIsInput controls
 * when the stop picker's value changes are acted on.
 */
using DataStructFile;
using Brilavel.LR5000.Lib;
using System;
using System.Resources;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// IMinitypeDataMeterSetのControl部を提供します
    /// </summary>
    public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        /// <summary>	
        /// 入力データが正しいかどうかをチェック（変更）
        /// </summary>
        public bool UserInputIsLawlessCharacter()
        {
            // Returns true as soon as one remark fails Tool.CheckCommentString, after showing a
            // modal warning built from the text that call wrote into rowDataText. False means
            // every remark checked here passed. The checks run in order (engine-genus remark,
            // channel-one remark, then channel-two remark), so only the first failure is reported.
            // rowDataText is shared by ref across all the checks.
            string rowDataText = "";
            if (!Tool.CheckCommentString(m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text, ref rowDataText))
            {
                // The engine-genus remark has its own warning dialog type, while both channel
                // remarks share MinitypeDataMeterSetCHCharacterAdmonition. ShowDialog blocks until
                // the user closes the warning, so the caller gets true only after that.
                IMinitypeDataMeterSetCommentCharacterAdmonition errorMessage = new IMinitypeDataMeterSetCommentCharacterAdmonition();
                errorMessage.ShowErrorNewsString(rowDataText);
                errorMessage.ShowDialog();
                return true;
            }
            if (!Tool.CheckCommentString(m_MinitypeDataMeterSetCHOneRemarkEidt.Text, ref rowDataText))
            {
                MinitypeDataMeterSetCHCharacterAdmonition errorMessage = new MinitypeDataMeterSetCHCharacterAdmonition();
                errorMessage.ShowErrorNewsString(rowDataText);
                errorMessage.ShowDialog();
                return true;
            }
            // The channel-two remark is checked only when the selected model name in the shared
            // select struct compares equal (CompareTo returns 0) to LR5001, LR5021 or LR5051. For
            // any other model its text is not examined at all.
            if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0
                || DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0
                || DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
            {
                if (!Tool.CheckCommentString(m_MinitypeDataMeterSetCHTwoRemarkEdit.Text, ref rowDataText))
                {
                    MinitypeDataMeterSetCHCharacterAdmonition errorMessage = new MinitypeDataMeterSetCHCharacterAdmonition();
                    errorMessage.ShowErrorNewsString(rowDataText);
                    errorMessage.ShowDialog();
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// This handler and the next three copy the control value into the shared input struct on
        /// every change. They have no m_bIsOperation guard, so they store values even while that
        /// flag is false.
        /// </summary>
        private void MinitypeDataMeterSetEngineGenusRemarkEdit_TextChanged(object sender, System.EventArgs e)
        {
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text;
        }

        private void MinitypeDataMeterSetSaveElectricPowerSetComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // SelectedIndex is stored as is, which is -1 when the combo has no selection.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex;
        }

        private void MinitypeDataMeterSetCHOneRemarkEidt_TextChanged(object sender, System.EventArgs e)
        {
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = m_MinitypeDataMeterSetCHOneRemarkEidt.Text;
        }

        private void MinitypeDataMeterSetCHTwoRemarkEdit_TextChanged(object sender, System.EventArgs e)
        {
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = m_MinitypeDataMeterSetCHTwoRemarkEdit.Text;
        }

        private void MinitypeDataMeterSetRegisterIntervalComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // While m_bIsOperation is false this handler returns at once: neither the stored
            // interval text nor the displayed range changes.
            if (!m_bIsOperation)
                return;
            // The interval is stored as the combo's display text, not its index. The time
            // calculations read the same text through GetRegisterIntervalSeconds.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = m_MinitypeDataMeterSetRegisterIntervalComboBox.Text;

            // Only index 15 enables the save-hour combo and every other index disables it. The
            // range is then recomputed so the labels match the new interval.
            if (m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
            {
                m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
            }
            else
            {
                m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
            }
            changeRecordingTimeRange();

        }
        /// <summary>	
        /// 記録時間を変更（変更）
        /// </summary>
        private void changeRecordingTimeRange()
        {
            // Rebuilds the recording-window display from the start method index (0 to 2) and the
            // stop method index (0 to 3). It sets which pickers are editable, whether the "to"
            // label and stop label are visible, and the label texts. In the branches that show a
            // start-to-stop range, it also stores the start and stop strings in the shared struct.
            // Nearly every handler below calls it as the common recompute step. A start index
            // outside 0 to 2 (for example -1 with no selection) matches no case, so only the
            // checkbox visibility at the end changes.
            int iIndex = m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex;//開始方式番号
            switch (iIndex)
            {
                // 開始方式：1→0
                case 0:
                    // Start method 0 takes no user start time, so its picker is disabled.
                    m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                    int iIndexStop = m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex;   //停止方式番号
                    switch (iIndexStop)
                    {
                        // 停止方式：1、2→0、1
                        case 0:
                        case 1:
                            // Stop methods 0 and 1 have no fixed window. The start label therefore
                            // shows the total duration from OperationTimeOrDayNumber, the stop
                            // side is hidden, and the stored start and stop strings are left
                            // unchanged in this branch.
                            m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                            // 記録日数→記録時間
                            m_MinitypeDataMeterSetStartTimeLabel.Text = OperationTimeOrDayNumber();
                            m_MinitypeDataMeterToLabel.Visible = false;

                            m_MinitypeDataMeterSetStopTimeLabel.Visible = false;
                            break;
                        // 停止方式：3、4→2、3
                        case 2:
                        case 3:
                            // Stop methods 2 and 3 take a user stop time, so the stop picker is
                            // enabled and a start-to-stop range is shown.
                            m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                            m_MinitypeDataMeterToLabel.Visible = true;
                            m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                            m_MinitypeDataMeterSetStartTimeLabel.Text = OperationStartOrStopTime(true);
                            m_MinitypeDataMeterSetStopTimeLabel.Text = OperationStartOrStopTime(false); ;
                            // The computed start text is pushed into the disabled start picker
                            // before both picker values are stored, so the stored start matches
                            // the label. The stop picker keeps the user's value, which may differ
                            // from the computed stop label.
                            m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text =
                                m_MinitypeDataMeterSetStartTimeLabel.Text;
                            // Stored times use this fixed pattern rather than the resource pattern
                            // used for the labels. Month, day, hour and minute are not
                            // zero-padded; seconds are.
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                            break;
                    }
                    break;

                // 开始方式：2→1(时刻指定)
                case 1:
                    {
                        // Start method 1 also disables the start picker. Unlike method 0, it shows
                        // a start-to-stop range even for stop methods 0 and 1, where the stop
                        // label comes from the computed span instead of the stop picker.
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                        int iStopIndex = m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex;
                        switch (iStopIndex)
                        {
                            // ①终止方式：1、2→0、1(停止方式)
                            case 0:
                            case 1:
                                m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                                m_MinitypeDataMeterToLabel.Visible = true;
                                m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                                // In this branch the start picker is not refreshed from the label.
                                // The stored start string is therefore the value the disabled
                                // picker already held, while the label shows the computed start.
                                m_MinitypeDataMeterSetStartTimeLabel.Text = OperationStartOrStopTime(true);//开始时间
                                m_MinitypeDataMeterSetStopTimeLabel.Text = OperationStartOrStopTime(false);//结束时间
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                break;
                            case 2:
                            case 3:
                                m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                                m_MinitypeDataMeterToLabel.Visible = true;
                                m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                                m_MinitypeDataMeterSetStartTimeLabel.Text = OperationStartOrStopTime(true);
                                // As with start method 0, the computed start is copied into the
                                // start picker before the values are stored.
                                m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = m_MinitypeDataMeterSetStartTimeLabel.Text;
                                m_MinitypeDataMeterSetStopTimeLabel.Text = OperationStartOrStopTime(false);
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                break;
                        }
                        break;
                    }
                case 2:
                    {
                        // Start method 2 takes a user start time, so its picker is enabled. The
                        // stop picker is editable only for stop methods 2 and 3.
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
                        int iStopIndex = m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex;   //停止方式番号
                        switch (iStopIndex)
                        {
                            case 0:
                            case 1:
                                m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                                break;
                            case 2:
                            case 3:
                                m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                                break;
                        }
                        // Every stop method from 0 to 3 shows the full range and stores both
                        // picker values. The start picker is not overwritten here, so the user's
                        // own start time is what gets stored.
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                            case 2:
                            case 3:
                                m_MinitypeDataMeterToLabel.Visible = true;
                                m_MinitypeDataMeterSetStopTimeLabel.Visible = true;

                                m_MinitypeDataMeterSetStartTimeLabel.Text = OperationStartOrStopTime(true);
                                m_MinitypeDataMeterSetStopTimeLabel.Text = OperationStartOrStopTime(false);
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                                break;
                        }
                        break;
                    }
            }
            // 终止方式=1、2,隐去过去数据
            if (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex < 2)
            {
                m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;
            }
            else
            {
                m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
            }
        }

        private void m_MinitypeDataMeterSetRegisterSaveHourComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Stores the save-hour index and recomputes without checking m_bIsOperation. The combo
            // itself is enabled only when interval index 15 is chosen.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex;
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetRegisterStartMethodComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Returns early while m_bIsOperation is false, so the stored start method and the
            // display stay as they were.
            if (!m_bIsOperation)
                return;
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex;
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetRegisterStartTimeDateTimePicker_ValueChanged(object sender, System.EventArgs e)
        {
            // Only triggers a recompute. The start picker's value reaches the shared struct inside
            // changeRecordingTimeRange, through whichever branch matches the current methods.
            if (!m_bIsOperation)
                return;
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetRegisterStopMethodComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!m_bIsOperation)
                return;
            // The stop method index decides which time helper runs and whether the stop picker and
            // the checkbox are available, so a full recompute follows.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex;
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetRegisterStopTimeDateTimePicker_ValueChanged(object sender, System.EventArgs e)
        {
            if (!m_bIsOperation)
                return;
            // Value changes are acted on only while m_bStopTimeIsInput is true. DropDown clears
            // the flag and CloseUp sets it and recomputes once, so browsing in the open calendar
            // does not recompute on every intermediate value.
            if (m_bStopTimeIsInput == true)
            {
                MinitypeDataMeterSetRegisterStopTimeInputChanged();
            }
        }

        private void MinitypeDataMeterSetRegisterStopTimeDateTimePicker_CloseUp(object sender, System.EventArgs e)
        {
            // Setting the flag before recomputing lets later value changes, made with the calendar
            // closed, recompute immediately.
            m_bStopTimeIsInput = true;
            MinitypeDataMeterSetRegisterStopTimeInputChanged();
        }

        private void MinitypeDataMeterSetRegisterStopTimeDateTimePicker_DropDown(object sender, System.EventArgs e)
        {
            // Suppresses recomputation from ValueChanged until the calendar closes.
            m_bStopTimeIsInput = false;
        }

        private void MinitypeDataMeterSetRegisterStopTimeInputChanged()
        {
            // Shared by the stop picker's ValueChanged and CloseUp paths.
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetSavePrecontractTimeDataCheckBox_CheckedChanged(object sender, System.EventArgs e)
        {
            // Unguarded by m_bIsOperation. The Checked value decides whether the helpers pull a
            // specified time back by one interval.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked;
            changeRecordingTimeRange();
        }

        private void MinitypeDataMeterSetRegisterModeComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!m_bIsOperation)
                return;
            // The mode index selects the span multiplier used in the time calculations: 60000 for
            // index 0, and 15000 for any other index.
            DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex;
            changeRecordingTimeRange();
        }

        private void OperationTimet()
        {
            // Recomputes the range with no other state change.
            changeRecordingTimeRange();

        }

        /// <summary>	
        /// 記録開始/停止時間の取得（変更）
        /// </summary>
        private string OperationStartOrStopTime(bool bIsStart)
        {
            // Returns the formatted start time (bIsStart true) or stop time for the label. It
            // returns an empty string for start method 0 combined with stop method 0 or 1, the
            // duration-only layout. It first derives the inputs every helper receives: the current
            // time, the interval in seconds and the total span in seconds. It then dispatches on
            // the start and stop methods.
            string strTime = "";
            string strPattern = controlManager.GetString("Res_StartorStopTime1");
            DateTime baseTime = new DateTime(2000, 1, 1, 0, 0, 0);
            if ((m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex == 0) &&
                ((m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex == 0 || m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex == 1)))
            {
                return strTime;
            }

            DateTime now_ConvenientTime;//可以设置的现在时间
            long lLinkTime;//记录间隔
            long RegisterIntervalTime;//记录时间

            // The current time text is parsed with the invariant culture. Text that this culture
            // cannot read makes Convert.ToDateTime throw a FormatException.
            now_ConvenientTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(true, true), System.Globalization.CultureInfo.InvariantCulture);

            // lLinkTime is the interval in seconds, with -1 handled as a special value below. The
            // helpers receive it as a_RegisterIntervalTime and the span as a_RegisterTime.
            lLinkTime = GetRegisterIntervalSeconds(m_MinitypeDataMeterSetRegisterIntervalComboBox.Text);
            // The span in seconds is the interval times 60000 in mode 0, or times 15000 in any
            // other mode. An interval of -1 maps to 30000 or 7500 seconds. Example: a 2-second
            // interval in mode 0 gives 120000 s, which is 1 day 9 hours 20 minutes; in another
            // mode it gives 30000 s.
            if (m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex == 0)
            {
                if (lLinkTime == (long)-1)
                {
                    RegisterIntervalTime = (long)30000;
                }
                else
                {
                    RegisterIntervalTime = lLinkTime * 60000;
                }
            }
            else
            {
                if (lLinkTime == (long)-1)
                {
                    RegisterIntervalTime = (long)7500;
                }
                else
                {
                    RegisterIntervalTime = lLinkTime * 15000;
                }
            }
            // Apart from the start-0, stop-0/1 pair handled above, stop method 2 always uses the
            // method2 helpers. Otherwise, start methods 0 and 1 use method1 and any other start
            // index uses method3. The stop side below follows the same mapping.
            if (bIsStart)
            {
                switch (m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex)
                {
                    case 0:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                strTime = OperationTimeOrDayNumber();//记录时间
                                break;
                            case 2:
                                strTime = operationStartTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);//停止方式：时刻指定
                                break;
                            default:
                                strTime = operationStartTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);//停止方式：记录时间、记录时间(实际测量值)
                                break;
                        }
                        break;
                    case 1:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                strTime = operationStartTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            case 2:
                                strTime = operationStartTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            default:
                                strTime = operationStartTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                        }
                        break;
                    default:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                strTime = operationStartTime_method3(lLinkTime, now_ConvenientTime);
                                break;
                            case 2:
                                strTime = operationStartTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            default:
                                strTime = operationStartTime_method3(lLinkTime, now_ConvenientTime);
                                break;
                        }
                        break;
                }
            }
            else//如果是结束时间
            {
                switch (m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex)
                {
                    case 0:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                // The assignment and the return of an empty string leave no stop
                                // time for the duration-only layout.
                                return strTime = "";
                            case 2:
                                strTime = operationStopTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            default:
                                strTime = operationStopTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                        }
                        break;
                    case 1:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                strTime = operationStopTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            case 2:
                                strTime = operationStopTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            default:
                                strTime = operationStopTime_method1(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                        }
                        break;
                    default:
                        switch (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex)
                        {
                            case 0:
                            case 1:
                                strTime = operationStopTime_method3(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            case 2:
                                strTime = operationStopTime_method2(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                            default:
                                strTime = operationStopTime_method3(lLinkTime, RegisterIntervalTime, now_ConvenientTime);
                                break;
                        }
                        break;
                }
            }
            return strTime;
        }
        private string operationStartTime_method1(long a_RegisterIntervalTime, long a_RegisterTime, DateTime now_ConvenientTime)
        {
            long intTempTime = Tool.To2300Time(now_ConvenientTime);
            return operationStartTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, intTempTime);
        }
        private string operationStartTime_method2(long a_RegisterIntervalTime, long a_RegisterTime, DateTime now_ConvenientTime)
        {
            DateTime TempTime;
            TempTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, false), System.Globalization.CultureInfo.InvariantCulture);//指定时间
            if ((m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked == false) && (a_RegisterIntervalTime != -1))
            {
                // For example, a 60-second interval moves the specified time 60 seconds earlier.
                TempTime = TempTime.AddSeconds((double)(-1 * a_RegisterIntervalTime));
            }

            // A year after 2039 is moved back into 2039, keeping month, day and time of day. A
            // time six years past 2039 moves back six years.
            if (TempTime.Year > 2039)
            {
                TempTime = TempTime.AddYears(2039 - TempTime.Year);
            }
            DateTime intTempTime;
            // If the specified time is already past, the start is simply now.
            if (TempTime < now_ConvenientTime)
            {
                intTempTime = now_ConvenientTime;
            }
            else
            {
                intTempTime = TempTime.AddSeconds((double)(-1 * a_RegisterTime));
                if (intTempTime < now_ConvenientTime)
                {
                    intTempTime = now_ConvenientTime;
                }
                // 如果开始方式是时刻指定
                if (m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex == 2)
                {
                    // For start method 2, the time from
                    // GetCurrentSystemGoodDifferentiateTime(false, true) replaces the computed
                    // start only when it lies strictly between now and that start.
                    DateTime getSystemTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, true), System.Globalization.CultureInfo.InvariantCulture);//系统的时间
                    if (now_ConvenientTime < getSystemTime && getSystemTime < intTempTime)
                    {
                        intTempTime = getSystemTime;
                    }
                }
            }
            // Converted to the seconds form expected by operationStartTime_convDateTime.
            long lTimetemp = Tool.To2300Time(intTempTime);
            return operationStartTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, lTimetemp);
        }
        private string operationStartTime_method3(long a_RegisterIntervalTime, DateTime now_ConvenientTime)
        {
            DateTime TempTime;
            long intTempTime;
            TempTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, true), System.Globalization.CultureInfo.InvariantCulture);
            if (TempTime.Year > 2039)
            {
                TempTime = TempTime.AddYears(2039 - TempTime.Year);
            }

            if (TempTime < now_ConvenientTime)
            {
                TempTime = now_ConvenientTime;
            }

            intTempTime = Tool.To2300Time(TempTime);
            return operationStartTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, intTempTime);
        }
        private string operationStartTime_convDateTime(long a_RegisterIntervalTime, DateTime now_ConvenientTime, long a_lStartTime)
        {
            // Treats a_lStartTime as seconds added to 2000-01-01 00:00:00. It raises the value to
            // now's value from Tool.To2300Time if it is smaller, then formats it with the
            // Res_StartorStopTime1 resource pattern. A returned start is therefore never before
            // now in that form.
            string strRst = "";
            string strPattern = controlManager.GetString("Res_StartorStopTime1");
            DateTime baseTime = new DateTime(2000, 1, 1, 0, 0, 0);

            if (a_lStartTime < (long)Tool.To2300Time(now_ConvenientTime))
            {
                a_lStartTime = (long)Tool.To2300Time(now_ConvenientTime);
            }
            strRst = baseTime.AddSeconds(a_lStartTime).ToString(strPattern);

            return strRst;
        }
        private string operationStopTime_method1(long a_RegisterIntervalTime, long a_RegisterTime, DateTime now_ConvenientTime)
        {
            // The stop is now plus the span, capped into 2039 and not before now. For stop methods
            // above 1, the specified time (less one interval unless checked or -1) replaces it
            // when that time lies strictly between now and the computed stop; the stop becomes now
            // if the specified time is already past. Example: now 10:00, span 7200 s and a
            // specified 11:00 with the box checked give 11:00.
            DateTime intTempTime;//结束的时间
            intTempTime = now_ConvenientTime.AddSeconds(a_RegisterTime);

            if (intTempTime.Year > 2039)
            {
                intTempTime = intTempTime.AddYears(2039 - intTempTime.Year);
            }
            if (intTempTime < now_ConvenientTime)
            {
                intTempTime = now_ConvenientTime;
            }
            if (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex > 1)
            {
                DateTime TempTime;//系统的时间
                TempTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, false), System.Globalization.CultureInfo.InvariantCulture);
                if ((m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked == false) && (a_RegisterIntervalTime != -1))
                {
                    TempTime = TempTime.AddSeconds((double)(-1 * a_RegisterIntervalTime));
                }

                // The specified time is not capped here. One in 2040 or later is simply not used
                // as the stop.
                if (TempTime.Year < 2040 && now_ConvenientTime < TempTime && TempTime < intTempTime)
                {
                    intTempTime = TempTime;
                }
                if (TempTime < now_ConvenientTime)
                {
                    intTempTime = now_ConvenientTime;
                }
            }
            return operationStopTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, intTempTime);
        }
        private string operationStopTime_method2(long a_RegisterIntervalTime, long a_RegisterTime, DateTime now_ConvenientTime)
        {
            // The stop is the specified time, less one interval unless checked or -1, capped into
            // 2039 and raised to now if already past. For start method 2 it is then raised to the
            // GetCurrentSystemGoodDifferentiateTime(false, true) time when that is later and not
            // beyond 2039.
            DateTime TempTime;
            TempTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, false), System.Globalization.CultureInfo.InvariantCulture);
            if ((m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked == false) && (a_RegisterIntervalTime != -1))
            {
                TempTime = TempTime.AddSeconds((double)(-1 * a_RegisterIntervalTime));
            }

            if (TempTime.Year > 2039)
            {
                TempTime = TempTime.AddYears(2039 - TempTime.Year);
            }

            // 如果这是比现在的时间早
            if (TempTime < now_ConvenientTime)
            {
                TempTime = now_ConvenientTime;
            }
            else
            {
                // 如果开始方式是时刻指定
                if (m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex == 2)
                {
                    DateTime nowTime;//现在的时间
                    nowTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, true), System.Globalization.CultureInfo.InvariantCulture);//系统的时间
                    if (nowTime.Year > 2039)
                    {
                        TempTime = TempTime.AddYears(TempTime.Year - 2039);
                    }
                    else
                    {
                        if (TempTime < nowTime)
                        {
                            TempTime = nowTime;
                        }
                    }

                }
            }
            return operationStopTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, TempTime);
        }
        private string operationStopTime_method3(long a_RegisterIntervalTime, long a_RegisterTime, DateTime now_ConvenientTime)
        {
            // Starts from the GetCurrentSystemGoodDifferentiateTime(false, true) time, raised to
            // now and capped into 2039, then adds the span. For stop methods above 1, the
            // specified time (less one interval unless checked or -1) replaces the result when it
            // is before 2040 and lies strictly between now and that result.
            DateTime TempTime;
            TempTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, true), System.Globalization.CultureInfo.InvariantCulture);//系统的时间
            //比较时间
            if (TempTime < now_ConvenientTime)
            {
                TempTime = now_ConvenientTime;
            }

            if (TempTime.Year > 2039)
            {
                TempTime = TempTime.AddYears(2039 - TempTime.Year);
            }
            DateTime intTempTime;
            intTempTime = TempTime.AddSeconds(a_RegisterTime);
            if (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex > 1)
            {
                DateTime intEndTime;
                intEndTime = Convert.ToDateTime(GetCurrentSystemGoodDifferentiateTime(false, false), System.Globalization.CultureInfo.InvariantCulture);
                if ((m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked == false) && (a_RegisterIntervalTime != -1))
                {
                    intEndTime = intEndTime.AddSeconds((double)(-1 * a_RegisterIntervalTime));
                }
                if (intEndTime.Year < 2040)
                {

                    if (now_ConvenientTime < intEndTime && intEndTime < intTempTime)
                    {
                        intTempTime = intEndTime;
                    }
                }
            }
            // Adding the span or taking the specified time can land past 2039 again, so the cap
            // and the clamp to now are repeated at the end. The returned stop is thus not before
            // now.
            if (intTempTime.Year > 2039)
            {
                intTempTime = intTempTime.AddYears(2039 - intTempTime.Year);
            }
            if (intTempTime < now_ConvenientTime)
            {
                intTempTime = now_ConvenientTime;
            }
            return operationStopTime_convDateTime(a_RegisterIntervalTime, now_ConvenientTime, intTempTime);
        }
        private string operationStopTime_convDateTime(long a_RegisterIntervalTime, DateTime now_ConvenientTime, DateTime a_StopTime)
        {
            // Stop times stay as DateTime, so unlike the start path no 2000-based conversion or
            // clamp happens here; only the resource pattern is applied.
            string strPattern = controlManager.GetString("Res_StartorStopTime1");
            return a_StopTime.ToString(strPattern);
        }
        /// <summary>	
        /// 記録時間を取得（変更）
        /// </summary>
        private string OperationTimeOrDayNumber()
        {
            // Builds the total-span text for the duration-only layout. It uses the same interval
            // and mode rules as OperationStartOrStopTime and splits the span into days, hours,
            // minutes and seconds with resource unit suffixes.
            string strTime = "";
            long lLinkTime;
            long RegisterIntervalTime, OKMakiDataSavingSecondTime;
            long Day, Time, Min, Sec;
            Day = 0;
            Time = 0;
            Min = 0;
            Sec = 0;

            lLinkTime = GetRegisterIntervalSeconds(m_MinitypeDataMeterSetRegisterIntervalComboBox.Text);
            if (m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex == 0)
            {
                if (lLinkTime == (long)-1)
                {
                    RegisterIntervalTime = (long)30000;
                }
                else
                {
                    RegisterIntervalTime = lLinkTime * 60000;
                }
            }
            else
            {
                if (lLinkTime == (long)-1)
                {
                    RegisterIntervalTime = (long)7500;
                }
                else
                {
                    RegisterIntervalTime = lLinkTime * 15000;
                }
            }
            // After these steps, Sec holds seconds, OKMakiDataSavingSecondTime holds minutes, Min
            // holds hours and Time holds days. Trace for 120000 s: Sec 0, then 2000 minutes, Min
            // 33, minutes 20, Time 1 and Min 9.
            OKMakiDataSavingSecondTime = RegisterIntervalTime;
            Sec = OKMakiDataSavingSecondTime % 60;
            OKMakiDataSavingSecondTime = OKMakiDataSavingSecondTime / 60;
            Min = OKMakiDataSavingSecondTime / 60;
            OKMakiDataSavingSecondTime = OKMakiDataSavingSecondTime % 60;
            Time = Min / 24;
            Min = Min % 24;
            // Leading zero units are dropped but inner zeros are kept. 30000 s (interval -1, mode
            // 0) gives 8 hours 20 minutes 0 seconds with no day part, and 7500 s gives 2 hours 5
            // minutes 0 seconds.
            if (Time > 0)
            {
                strTime = Time.ToString();
                strTime += controlManager.GetString("Res_day");
                strTime += Min.ToString();
                strTime += controlManager.GetString("Res_hour");
                strTime += OKMakiDataSavingSecondTime.ToString();
                strTime += controlManager.GetString("Res_min");
                strTime += Sec.ToString();
                strTime += controlManager.GetString("Res_sec");
            }
            else if (Min > 0)
            {
                strTime += Min.ToString();
                strTime += controlManager.GetString("Res_hour");
                strTime += OKMakiDataSavingSecondTime.ToString();
                strTime += controlManager.GetString("Res_min");
                strTime += Sec.ToString();
                strTime += controlManager.GetString("Res_sec");
            }
            else if (OKMakiDataSavingSecondTime > 0)
            {
                strTime += OKMakiDataSavingSecondTime.ToString();
                strTime += controlManager.GetString("Res_min");
                strTime += Sec.ToString();
                strTime += controlManager.GetString("Res_sec");
            }
            else if (Sec > 0)
            {
                strTime += Sec.ToString();
                strTime += controlManager.GetString("Res_sec");
            }
            else
            {
                // A zero span, such as a 0-second interval, yields an empty label.
                strTime = "";
            }
            return strTime;
        }
    }
}
