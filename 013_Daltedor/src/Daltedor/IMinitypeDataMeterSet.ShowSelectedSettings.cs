/*
 * Fills the mini data logger settings screen with the saved settings of the equipment picked in
 * the list, and copies them into the shared current-input record.
 * ShowCurrentSelectEquipmentSetData scans the shared equipment list for entries whose model name
 * and serial number match the shared selection. When a matching stored entry looks empty, it reads
 * the settings from the device over the parent window's serial link instead. It then fills the
 * common controls, copies every value into
 * DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct and refreshes the channel
 * panels chosen by model name. The m_bIsOperation flag is held false while controls are being
 * filled and set true near the end; the read-button state is refreshed after the scan unless a
 * communication failure ended the method early.
 */
using System;
using System.Windows.Forms;
using System.Resources;

namespace Daltedor
{
    /// <summary>
    /// IMinitypeDataMeterSet 的摘要说明(用于显示迷你型数据记录仪设定界面的控制箱类)。
    /// </summary>
    public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Channel 2 remark box; it is written only for the LR5001, LR5021 and LR5051 models, so
        /// for any other model it keeps whatever text it already held.
        /// </summary>
        private System.Windows.Forms.TextBox m_MinitypeDataMeterSetCHTwoRemarkEdit;
        /// <summary>
        /// Its SelectedIndex comes straight from the stored save-power value, so that value must be
        /// -1 or a valid item index when assigned.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetSaveElectricPowerSetComboBox;
        private System.Windows.Forms.TextBox m_MinitypeDataMeterSetCHOneRemarkEidt;
        private System.Windows.Forms.TextBox m_MinitypeDataMeterSetEngineGenusRemarkEdit;
        /// <summary>
        /// Label paired with the register mode combo box: both are shown for every model except
        /// LR5061 and hidden for LR5061.
        /// </summary>
        private System.Windows.Forms.Label label9;
        /// <summary>
        /// Set by text rather than by index; the SelectedIndex it ends on decides whether the
        /// save-hour combo box is enabled, which happens only at index 15.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetRegisterIntervalComboBox;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetRegisterModeComboBox;
        /// <summary>
        /// Visible only when the stop method value is 2 or more, the same condition that enables
        /// the stop-time picker.
        /// </summary>
        private System.Windows.Forms.CheckBox m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox;
        /// <summary>
        /// Enabled only for stop method values of 2 or more, yet its text is filled from the stored
        /// stop-time string in every case.
        /// </summary>
        private System.Windows.Forms.DateTimePicker m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetRegisterStopMethodComboBox;
        /// <summary>
        /// Enabled only when the start method value is exactly 2, yet its text is filled from the
        /// stored start-time string in every case.
        /// </summary>
        private System.Windows.Forms.DateTimePicker m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetRegisterStartMethodComboBox;
        /// <summary>
        /// Shown together with the stop-time label except when the start method is 0 and the stop
        /// method is below 2; for example start 0 with stop 1 hides both, while start 2 with stop 0
        /// shows both.
        /// </summary>
        private System.Windows.Forms.Label m_MinitypeDataMeterToLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetStopTimeLabel;
        /// <summary>
        /// Shown only for LR5061, where the register mode combo box is hidden, and enabled only
        /// when the interval combo box ends on index 15.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterSetSaveHourComboBox;
        /// <summary>
        /// Caption for the save-hour combo box, shown and hidden together with it.
        /// </summary>
        private System.Windows.Forms.Label saveLabel;
        /// <summary>
        /// CH1(测量方式一)画面
        /// </summary>
        private IMeterageMethodCHOneOne m_MeterageMethodCHOneOne;
        /// <summary>
        /// CH1(测量方式二)画面
        /// </summary>
        private IMeterageMethodCHOneTwo m_MeterageMethodCHOneTwo;
        /// <summary>
        /// CH1(测量方式三)画面
        /// </summary>
        private IMeterageMethodCHOneThree m_MeterageMethodCHOneThree;
        /// <summary>
        /// CH1(测量方式四)画面
        /// </summary>
        private IMeterageMethodCHOneFour m_MeterageMethodCHOneFour;
        /// <summary>
        /// CH1(测量方式五)画面
        /// </summary>
        private IMeterageMethodCHOneFive m_MeterageMethodCHOneFive;
        /// <summary>
        /// CH2(测量方式一)画面
        /// </summary>
        private IMeterageMethodCHTwoOne m_MeterageMethodCHTwoOne;
        /// <summary>
        /// CH2(测量方式二)画面
        /// </summary>
        private IMeterageMethodCHTwoTwo m_MeterageMethodCHTwoTwo;
        /// <summary>
        /// CH2(测量方式三)画面
        /// </summary>
        private IMeterageMethodCHTwoThree m_MeterageMethodCHTwoThree;
        /// <summary>
        /// 是否允许显示该画面的内容标记
        /// </summary>
        private bool m_bIsOperation=false;
        /// <summary>
        /// 显示仪器已保存的设定信息
        /// </summary>
        public void ShowCurrentSelectEquipmentSetData()
        {
            // Two records are kept: the list entry that matched the selection, and the record
            // actually displayed, which is either that same entry or the settings just read from
            // the device.
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct l_SelectEquipmentSet;
            DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct l_ReadEquipmentSet;
            // The loop does not stop at the first match: if several entries share the selected
            // model name and serial number, each is shown in turn and the last one processed is
            // what remains on screen and in the shared record. With no match, the displayed
            // settings are left untouched.
            for (int i = 0; i < DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
            {
                l_SelectEquipmentSet = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                // Every element of the shared list must be of this struct type, because the
                // element is cast straight out of the untyped ArrayList.
                l_SelectEquipmentSet = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                // A match needs both the model name and the serial number to compare equal to the
                // shared selection, that is, CompareTo must return 0 for each.
                if (l_SelectEquipmentSet.m_strEquipmentModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 &&
                    l_SelectEquipmentSet.m_strEquipmentSerialNumber.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                {
                    // Only LR5061 gets the save-hour combo box and its label instead of the
                    // register mode pair; every other model name takes this branch.
                    if (l_SelectEquipmentSet.m_strEquipmentModelName.CompareTo("LR5061") != 0)
                    {
                        m_MinitypeDataMeterSetSaveHourComboBox.Visible = false;
                        saveLabel.Visible = false;
                        m_MinitypeDataMeterSetRegisterModeComboBox.Visible = true;
                        label9.Visible = true;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetSaveHourComboBox.Visible = true;
                        saveLabel.Visible = true;
                        m_MinitypeDataMeterSetRegisterModeComboBox.Visible = false;
                        label9.Visible = false;
                    }
                    //如果本机上的该仪器设定数据为空文件，则从仪器上自动读取设定数据
                    if ((l_SelectEquipmentSet.m_strCHOneRemark.Length < 1) && (l_SelectEquipmentSet.m_strCHTwoRemark.Length < 1) && (l_SelectEquipmentSet.m_iSaveElectricPowerSet < 0))
                    {
                        // Reached only when both remarks are empty and the save-power index is
                        // negative, which marks the local entry as holding no settings; any remark
                        // text or an index of 0 or more skips the device. The read below casts
                        // ParentForm to MainWindow and its communication object to
                        // SerialCommunicationClass, so this control must be hosted on that window.
                        l_ReadEquipmentSet = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        //判断设备是否在线
                        if (((SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()).Receive_LR5000Setting(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber, ref l_ReadEquipmentSet))
                        {
                            // The device read succeeded and filled l_ReadEquipmentSet through the
                            // ref argument. The auto-read dialog is shown modally, and the rest of
                            // the method displays the device values; the stored list entry is not
                            // updated here.
                            IMinitypeDataMeterSetAutoReadSeting l_AutoReadSeting = new IMinitypeDataMeterSetAutoReadSeting();
                            l_AutoReadSeting.ShowDialog();
                        }
                        else
                        {
                            // On a failed read the error dialog is shown modally and the method
                            // returns at once. Nothing is displayed or copied, m_bIsOperation
                            // keeps its previous value, and the read-button refresh after the loop
                            // is skipped.
                            IMinitypeDataMeterSetCommunicateError l_CommunicationError = new IMinitypeDataMeterSetCommunicateError();
                            l_CommunicationError.ShowDialog();
                            return;
                        }
                    }
                    else
                    {
                        l_ReadEquipmentSet = new DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        // The stored entry at the same index i is the one displayed whenever it
                        // already holds settings.
                        l_ReadEquipmentSet = (DataStructFile.DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                    }
                    //显示公共设定
                    m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text = l_ReadEquipmentSet.m_strEquipmentMachineGenusComment;
                    // Assigning SelectedIndex requires a value from -1 up to the item count minus
                    // one and raises the combo box's selection-change event when the index
                    // changes; the same holds for each SelectedIndex assignment below.
                    m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex = l_ReadEquipmentSet.m_iSaveElectricPowerSet;
                    m_MinitypeDataMeterSetCHOneRemarkEidt.Text = l_ReadEquipmentSet.m_strCHOneRemark;
                    // The shared current-input record starts receiving copies of the displayed
                    // values. Together with the block further down, it mirrors every field shown
                    // here plus per-channel values that this method does not place in any control.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = l_ReadEquipmentSet.m_strEquipmentModelName;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = l_ReadEquipmentSet.m_strEquipmentSerialNumber;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = l_ReadEquipmentSet.m_strEquipmentMachineGenusComment;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = l_ReadEquipmentSet.m_iSaveElectricPowerSet;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = l_ReadEquipmentSet.m_strCHOneRemark;
                    m_bIsOperation = false;//用于判断当前是否显示仪器已保存的设定，如果为false则不允许运行相应的判断函数
                    // Runs while m_bIsOperation is false and before the interval text is assigned,
                    // so any change it makes to the interval combo box is already in place when
                    // the stored interval string is matched against it.
                    SetRegisterIntervalIsShowOneDay();
                    // Because this is set through Text, the selection depends on the stored string
                    // matching an item; the index it lands on is tested just below.
                    m_MinitypeDataMeterSetRegisterIntervalComboBox.Text = l_ReadEquipmentSet.m_strRegisterInterval;

                    // The stored save-hour index is applied even for models where this combo box
                    // is hidden.
                    m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex = l_ReadEquipmentSet.m_iSaveHour;
                    
                    //判断保存小时选项是否可用
                    if (m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
                    {
                        m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
                    }

                    m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex = l_ReadEquipmentSet.m_iRegisterStartMethod;//显示记录开始方法
                    //判断记录开始时间选项是否可用
                    if (l_ReadEquipmentSet.m_iRegisterStartMethod != 2)
                    {
                        // Start method values other than 2, for example 0 or 1, leave the
                        // start-time picker disabled.
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
                    }
                    // The picker parses the stored start-time string even when it is disabled, so
                    // a non-empty string that does not parse as a date cannot be shown here.
                    m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = l_ReadEquipmentSet.m_strRegisterStartTime;//显示记录开始时间
                    m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex = l_ReadEquipmentSet.m_iRegisterStopMethod;//显示记录终止方法
                    
                    //判断记录结束时间选项是否可用和是否显示保存预约时间数据
                    if (l_ReadEquipmentSet.m_iRegisterStopMethod < 2)
                    {
                        // Stop method values 0 and 1 disable the stop-time picker and hide the
                        // precontract-time checkbox; values of 2 and above enable and show both.
                        m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
                    }

                    // Filled in every case, even when the picker is disabled, with the same
                    // parsing as the start time.
                    m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text = l_ReadEquipmentSet.m_strRegisterStopTime;//显示记录结束时间
                    m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked = l_ReadEquipmentSet.m_bPrecontractTimeData;
                    // The register mode index is applied for every model, including LR5061 where
                    // its combo box is hidden.
                    m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex = l_ReadEquipmentSet.m_iRegisterMode;//显示异常时间的记录方式
                    // OperationTimet runs while m_bIsOperation is still false, after the interval,
                    // start, stop and mode controls all hold the values being displayed.
                    OperationTimet();
                    
                    // Set true only after every control above is filled, so checks gated by this
                    // flag see a complete set of values; on a further matching entry it drops back
                    // to false while that entry is loaded.
                    m_bIsOperation = true;
                    //判断时间选项是否显示
                    if (l_ReadEquipmentSet.m_iRegisterStartMethod == 0 && l_ReadEquipmentSet.m_iRegisterStopMethod < 2)
                    {
                        // Both time labels are hidden only when start method 0 is combined with
                        // stop method 0 or 1; for instance, start 0 with stop 2, or start 1 with
                        // stop 0, shows them.
                        m_MinitypeDataMeterToLabel.Visible = false;
                        m_MinitypeDataMeterSetStopTimeLabel.Visible = false;
                    }
                    else
                    {
                        m_MinitypeDataMeterToLabel.Visible = true;
                        m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                    }
                    //记录在本机上的该仪器设定信息备份
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = l_ReadEquipmentSet.m_iCHOneCHUser;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = l_ReadEquipmentSet.m_iCHOneMeterageArea;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = l_ReadEquipmentSet.m_iCHOneWorryUnnecessarily;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = l_ReadEquipmentSet.m_iCHOneWarmUpTime;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = l_ReadEquipmentSet.m_strCHOneScalingA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = l_ReadEquipmentSet.m_strCHOneScalingB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = l_ReadEquipmentSet.m_strCHOneScalingUnit;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = l_ReadEquipmentSet.m_strCHOneUpperLimitValue;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = l_ReadEquipmentSet.m_strCHOneLowerLimitValue;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = l_ReadEquipmentSet.m_iCHOneAlarmInput;
                    
                    // Channel 2 receives the same fields as channel 1 except the warm-up time,
                    // which is copied only for channel 1.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = l_ReadEquipmentSet.m_iCHTwoCHUser;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = l_ReadEquipmentSet.m_iCHTwoMeterageArea;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = l_ReadEquipmentSet.m_iCHTwoWorryUnnecessarily;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = l_ReadEquipmentSet.m_strCHTwoScalingA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = l_ReadEquipmentSet.m_strCHTwoScalingB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = l_ReadEquipmentSet.m_strCHTwoScalingUnit;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = l_ReadEquipmentSet.m_strCHTwoUpperLimitValue;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = l_ReadEquipmentSet.m_strCHTwoLowerLimitValue;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = l_ReadEquipmentSet.m_iCHTwoAlarmInput;
                    
                    // Common register settings are copied from the displayed record, so on the
                    // device-read path the shared record holds the device's values.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = l_ReadEquipmentSet.m_strRegisterInterval;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = l_ReadEquipmentSet.m_iSaveHour;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = l_ReadEquipmentSet.m_iRegisterStartMethod;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = l_ReadEquipmentSet.m_strRegisterStartTime;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = l_ReadEquipmentSet.m_iRegisterStopMethod;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = l_ReadEquipmentSet.m_strRegisterStopTime;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = l_ReadEquipmentSet.m_bPrecontractTimeData;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = l_ReadEquipmentSet.m_iRegisterMode;

                    // Scaling, unit, letter-column and decimal-point details are copied for each
                    // channel; none of them is written to a control in this method.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = l_ReadEquipmentSet.m_bCHOneIsUsrScaling;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = l_ReadEquipmentSet.m_strCHOneOriginalDataA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = l_ReadEquipmentSet.m_strCHOneOriginalDataB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = l_ReadEquipmentSet.m_strCHOneScalingResultA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = l_ReadEquipmentSet.m_strCHOneScalingResultB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = l_ReadEquipmentSet.m_strCHOneAssistantUnit;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = l_ReadEquipmentSet.m_strCHOneLetterColumns;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = l_ReadEquipmentSet.m_bCHOneRadixPointPlace;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = l_ReadEquipmentSet.m_iCHOneRadixPointPlace;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = l_ReadEquipmentSet.m_strCHOneOriginalData;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = l_ReadEquipmentSet.m_strCHOneScalingResult;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = l_ReadEquipmentSet.m_bIsUserTransformColOne;
                    
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = l_ReadEquipmentSet.m_bCHTwoIsUsrScaling;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = l_ReadEquipmentSet.m_strCHTwoOriginalDataA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = l_ReadEquipmentSet.m_strCHTwoOriginalDataB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = l_ReadEquipmentSet.m_strCHTwoScalingResultA;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = l_ReadEquipmentSet.m_strCHTwoScalingResultB;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = l_ReadEquipmentSet.m_strCHTwoAssistantUnit;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = l_ReadEquipmentSet.m_strCHTwoLetterColumns;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = l_ReadEquipmentSet.m_bCHTwoRadixPointPlace;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = l_ReadEquipmentSet.m_iCHTwoRadixPointPlace;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = l_ReadEquipmentSet.m_strCHTwoOriginalData;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = l_ReadEquipmentSet.m_strCHTwoScalingResult;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = l_ReadEquipmentSet.m_bIsUserTransformColTwo;

                    // The alarm flags for both channels are the last values copied before the
                    // model-specific panels are refreshed.
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = l_ReadEquipmentSet.m_bCHOneIsUserAlarm;
                    DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = l_ReadEquipmentSet.m_bCHTwoIsUserAlarm;
                    //根据选中的机种显示测量方式
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)
                    {
                        // For the two-channel models LR5001, LR5021 and LR5051, the channel 2
                        // remark is shown and copied; other models leave both the text box and the
                        // shared channel 2 remark as they were.
                        m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = l_ReadEquipmentSet.m_strCHTwoRemark;
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = l_ReadEquipmentSet.m_strCHTwoRemark;
                        // Panels are refreshed only after the shared record is fully written, so
                        // if they read it they see this equipment's values.
                        m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                        m_MeterageMethodCHTwoOne.CHTwoOneShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)
                    {
                        // LR5011 uses only the first channel 1 panel; no channel 2 panel is
                        // refreshed.
                        m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)
                    {
                        // LR5031 follows the same path as LR5011.
                        m_MeterageMethodCHOneOne.CHOneOneShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)
                    {
                        // LR5041, LR5042 and LR5043 all use the second channel 1 panel and no
                        // channel 2 panel.
                        m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)
                    {
                        m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)
                    {
                        m_MeterageMethodCHOneTwo.CHOneTwoShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)
                    {
                        // LR5061 is the only model that uses the third channel 1 panel.
                        m_MeterageMethodCHOneThree.CHOneThreeShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)
                    {
                        m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = l_ReadEquipmentSet.m_strCHTwoRemark;
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = l_ReadEquipmentSet.m_strCHTwoRemark;
                        // LR5021 pairs the fourth channel 1 panel with the second channel 2 panel.
                        m_MeterageMethodCHOneFour.CHOneFourShowCurrentSelectEquipmentSetData();
                        m_MeterageMethodCHTwoTwo.CHTwoTwoShowCurrentSelectEquipmentSetData();
                    }
                    else if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
                    {
                        m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = l_ReadEquipmentSet.m_strCHTwoRemark;
                        DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = l_ReadEquipmentSet.m_strCHTwoRemark;
                        // LR5051 pairs the fifth channel 1 panel with the third channel 2 panel. A
                        // model name that matches none of these branches refreshes no panel at
                        // all.
                        m_MeterageMethodCHOneFive.CHOneFiveShowCurrentSelectEquipmentSetData();
                        m_MeterageMethodCHTwoThree.CHTwoThreeShowCurrentSelectEquipmentSetData();
                    }
                    // Called once for each matching entry, after both the common controls and the
                    // panels have been filled.
                    CopyEquipmentSetIsAndCurrentSelectEquipmentHomology();
                }
            }
            //设置读取设置按钮是否能使用
            SetReadEquipmentSetButtonIsUse();
        }
    }
}
