/*
 * Handles the two buttons that move a whole meter setup into and out of this control. The import
 * handler opens a selection dialog and, on OK, copies the listed settings from the shared copy
 * structure into the shared current-input structure. The model name and serial number come from
 * the selection structure instead. It then pushes those values into the form's controls and into
 * the channel panel that matches the selected model. The export handler sets up a save dialog for
 * .conf files, passes the chosen path to WriteConfFile, and shows a completion dialog only when
 * that call returns true.
 */
using DataStruct = DataStructFile.DataStruct;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        //导入文件按钮
        private void MinitypeDataMeterSetAffixSetingButton_Click(object sender, System.EventArgs e)
        {
            // A fresh selection dialog is built on every click. Nothing but its DialogResult is
            // read from this instance. The selected model, serial number and setting values are
            // all taken afterwards from the static DataStruct members.
            IMinitypeDataMeterSetCopyEquipmentSet _IMinitypeDataMeterSetCopyEquipmentSet = new IMinitypeDataMeterSetCopyEquipmentSet();

            // Only an OK result imports anything. Cancel or any other result leaves both data
            // structures and every control exactly as they were.
            if (_IMinitypeDataMeterSetCopyEquipmentSet.ShowDialog() == System.Windows.Forms.DialogResult.OK)//若在有效选取
            {
                // InvalidStructDefaultValue runs before any field is copied, so whatever it sets
                // is overwritten for every field assigned below. Only fields that this handler
                // does not copy keep the values it leaves. Moving this call below the copy block
                // would undo the import.
                InvalidStructDefaultValue();

                //表类型名称记忆
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetModelName = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName;
                //序列号记忆
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetSerialNumber = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber;


                //整个测量表备注记忆

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetMachineGenusComment;

                //省电模式记忆
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetSaveElectricPowerSet;
                //记忆通道一备注

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneRemark;
                //记忆通道二备注

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoRemark;
                //记忆通道一温度补偿
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneCHUser;
                //记忆通道一测量范围
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneMeterageArea;
                //记忆通道一自动调零
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWorryUnnecessarily;
                //记忆通道一预热时间

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWarmUpTime;
                //记忆通道一标度变换A
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingA;

                //记忆通道一标度变换B

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingB;
                //记忆通道一标度变换单位
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingUnit;
                //记忆通道一用户上限定值
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneUpperLimitValue;
                //记忆通道一用户下限定值
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneLowerLimitValue;
                //记忆通道一报警设置
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneAlarmInput;
                //记忆通道二温度补偿
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoCHUser;
                //记忆通道二测量范围
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoMeterageArea;

                //记忆通道二自动调零
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoWorryUnnecessarily;

                //记忆通道二标度变换A
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingA;
                //记忆通道二标度变换B
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingB;
                //记忆通道二标度变换单位
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingUnit;
                //记忆通道二用户上限定值
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoUpperLimitValue;
                //记忆通道二用户下限定值
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoLowerLimitValue;
                //记忆通道二报警设置
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoAlarmInput;




                //记忆测量间隔
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterInterval;
                //记忆记录时间
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iSaveHour;
                //记忆记录启动方式
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterStartMethod;

                //记忆记录启动时间

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterStartTime;
                //记忆记录结束方式

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterStopMethod;

                //记忆记录结束时间
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetRegisterStopTime;
                //记忆是否在预约时间内保存记录数据

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetSavePrecontractTimeData;
                //记忆记录方式

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetRegisterMode;
                //记忆通道一启用用户自定义
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUsrScaling;
                //记忆通道一原始数据A

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalDataA;
                //记忆通道一原始数据B

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalDataB;
                //记忆通道一标度变换后结果A
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResultA;
                //记忆通道一标度变换后结果B
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResultB;
                //记忆通道一辅助字头
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneAssistantUnit;
                //记忆通道一代表字段

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneLetterColumns;
                //记忆通道一每瓶小数点位

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneRadixPointPlace;
                //记忆通道一自动小数点

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneRadixPointPlace;
                //记忆通道一显示原始数据

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneOriginalData;
                //记忆通道一显示标度变换后结果

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingResult;

                //记忆通道二启用用户自定义
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoIsUsrScaling;
                //记忆通道二原始数据A
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalDataA;
                //记忆通道二原始数据B
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalDataB;
                //记忆通道二标度变换后结果A
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResultA;
                //记忆通道二标度变换后结果B
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResultB;
                //记忆通道二辅助字头

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoAssistantUnit;
                //记忆通道二代表字段

                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoLetterColumns;
                //记忆通道二每瓶小数点位
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoRadixPointPlace;
                //记忆通道二自动小数点
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHTwoRadixPointPlace;
                //记忆通道二显示原始数据
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoOriginalData;
                //记忆通道二显示标度变换后结果
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHTwoScalingResult;


                //记忆通道一启用用户报警
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUserAlarm;
                //记忆通道二启用用户报警
                DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHTwoIsUserAlarm;

                //显示备注窗口
                m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                //显示省电模式
                m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;

                //显示通道一备注窗口
                m_MinitypeDataMeterSetCHOneRemarkEidt.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;

                // Picks which channel panels to refresh by comparing the selected model name with
                // fixed strings. The call is made on the name itself, so the name must not be
                // null. Channel one's remark was already set above for every model, but channel
                // two's remark is written only for LR5001, LR5021 and LR5051. Those are also the
                // only branches that refresh a channel two panel. LR5011 and LR5031 share the
                // CHOneOne panel, while LR5041, LR5042 and LR5043 share CHOneTwo. A name that
                // matches no branch refreshes no panel, even though all channel values were still
                // copied into the structure.
                if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5001") == 0)
                {
                    //显示通道二备注窗口
                    m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();
                    //通道二显示温度1输入方式
                    m_MeterageMethodCHTwoOne.CHTwoOneShowAffixEquipmentSetData();

                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5011") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();

                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5031") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();
                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5041") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();

                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5042") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();
                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5043") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();
                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5061") == 0)
                {
                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneThree.CHOneThreeShowAffixEquipmentSetData();

                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5021") == 0)
                {
                    //显示通道二备注窗口
                    m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneFour.CHOneFourShowAffixEquipmentSetData();
                    //通道二显示温度1输入方式
                    m_MeterageMethodCHTwoTwo.CHTwoTwoShowAffixEquipmentSetData();

                }
                else if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.CompareTo("LR5051") == 0)
                {
                    //显示通道二备注窗口
                    m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                    //通道一显示温度1输入方式
                    m_MeterageMethodCHOneFive.CHOneFiveShowAffixEquipmentSetData();
                    //通道二显示温度1输入方式
                    m_MeterageMethodCHTwoThree.CHTwoThreeShowAffixEquipmentSetData();
                }

                //显示测量间隔
                m_bIsOperation = false;
                // m_bIsOperation stays false from here until after OperationTimet, so any code
                // that reads the flag during these control assignments sees false. The interval is
                // set through Text rather than SelectedIndex. The check below relies on the
                // ComboBox selecting the item whose text matches; if no item matches, the index is
                // not 15.
                m_MinitypeDataMeterSetRegisterIntervalComboBox.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;

                // Assigning SelectedIndex throws ArgumentOutOfRangeException if m_iSaveHour is
                // below -1 or not less than the number of items. The imported value must therefore
                // fit this combo's item list.
                m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;

                // Only the interval item at index 15 unlocks the save-hour choice. For example, an
                // imported interval whose text matches item 15 enables the combo, while one
                // matching item 3, or no item at all, disables it. The save-hour index is still
                // assigned either way.
                if (m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
                {
                    // Save-hour becomes editable for the index-15 interval.
                    m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
                }
                else
                {
                    // For every other interval, the save-hour combo keeps its imported index but
                    // cannot be changed.
                    m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
                }

                //显示记录启动方式
                m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;
                //条件判断是否禁止记录启动时间
                if (DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod != 2)
                {
                    // Any start method other than 2 locks the start-time picker. For example,
                    // method 0 or 1 disables it, but the imported time text is still written into
                    // it just below.
                    m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                }
                else
                {
                    // Start method 2 is the only value that lets the user edit the start time.
                    m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
                }
                //显示记录记录启动时间
                m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;

                //显示记录结束方式
                m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                //条件判断是否禁止记录结束时间
                if (DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod < 2)
                {
                    // Stop methods 0 and 1 both lock the stop-time picker. The reserved-time
                    // checkbox is hidden as well; its Checked state is still set from the imported
                    // flag below, so it is restored if the control is later shown.
                    m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                    // Hiding the checkbox does not clear the flag it holds, only its visibility.
                    m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;
                }
                else
                {
                    // A stop method of 2 or higher unlocks the stop time, for example 2 or 3.
                    m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                    // The reserved-time option is shown only together with an editable stop time.
                    m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
                }
                //显示记录记录结束时间
                m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                //显示是否预约时间内记录
                m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
                //显示记录方式
                m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;
                //重新计算测量时间
                OperationTimet();

                // The flag is set back to true only after every recording control has been
                // assigned and OperationTimet has run. Moving this line above those steps would
                // expose the intermediate control values to any code that tests the flag.
                m_bIsOperation = true;

                // The "to" label and stop-time label are hidden only when both conditions hold:
                // start method 0 and stop method below 2. For example, start 0 with stop 1 hides
                // them. Start 0 with stop 2, or start 2 with stop 0, shows them.
                if ((DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod == 0) && (DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod < 2))
                {
                    // Both labels are hidden in the single case where start is 0 and stop is below
                    // 2.
                    m_MinitypeDataMeterToLabel.Visible = false;
                    m_MinitypeDataMeterSetStopTimeLabel.Visible = false;
                }
                else
                {
                    // Any other combination of start and stop methods makes both labels visible
                    // again. This resets whatever state an earlier import left.
                    m_MinitypeDataMeterToLabel.Visible = true;
                    m_MinitypeDataMeterSetStopTimeLabel.Visible = true;
                }

            }
        }

        //导出文件按钮

        private void MinitypeDataMeterSetSaveSetingButton_Click(object sender, System.EventArgs e)
        {
            //	设置“保存文件”对话框的标题。

            this.m_MDMSetSaveFileDialog.Title = controlManager.GetString("Res_title2");
            //	开启或关闭文件名的自动扩展名功能。
            this.m_MDMSetSaveFileDialog.AddExtension = true;
            //	开启或关闭当用户指定不存在的文件名时，通知用户的功能。
            this.m_MDMSetSaveFileDialog.CheckFileExists = false;
            //	开启或关闭当用户指定的路径不存在时，给用户显示警告的功能。
            this.m_MDMSetSaveFileDialog.CheckPathExists = false;
            //	获取或设置用户从中保存文件的初始目录。
            this.m_MDMSetSaveFileDialog.InitialDirectory = @"C:";
            //	获取或设置当前文件名筛选器字符串，它决定对话框的" Save as file type "或" Files of type "框中出现的选择内容。
            this.m_MDMSetSaveFileDialog.Filter = "Conf files(*.conf)|*.conf";

            //	显示保存文件对话框。
            if (this.m_MDMSetSaveFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // Reached only after the user confirms the save dialog; Cancel writes nothing.
                // With AddExtension on and a single .conf filter, a name typed without an
                // extension comes back with .conf appended.
                string _FileName;
                // The full path chosen in the dialog is the only input passed to WriteConfFile.
                // CheckFileExists and CheckPathExists are off, so the dialog does not itself
                // reject a name for a file or folder that does not exist yet.
                _FileName = this.m_MDMSetSaveFileDialog.FileName;
                //写入导出设置参数文件
                if (ReadOrWriteConfFile.ReadWriteConf.WriteConfFile(_FileName))
                {
                    // Shown only when WriteConfFile returns true. A false result ends the handler
                    // without any message from this code.
                    IMinitypeDataMeterSetSaveSetingEnd _IMinitypeDataMeterSetSaveSetingEnd = new IMinitypeDataMeterSetSaveSetingEnd();
                    // ShowDialog is modal, so the click handler returns only after the user closes
                    // the completion dialog.
                    _IMinitypeDataMeterSetSaveSetingEnd.ShowDialog();
                }


            }
        }

    }
}
