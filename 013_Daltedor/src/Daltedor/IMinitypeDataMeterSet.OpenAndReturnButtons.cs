/*
 * Loads a saved .conf settings file into the small data recorder settings screen, handles the
 * return-to-main-screen button, and decides whether the user may leave when settings have changed.
 * The open handler fills shared fields in DataStructFile.DataStruct through ReadConfFile, then
 * copies them into this control's combo boxes, edit boxes and date pickers. It also tells the
 * per-channel sub-controls to refresh themselves for the selected model.
 * MinitypeDataSetSetingChengedIsSave returns true when leaving is allowed and false to stay on
 * this screen; saving, validation and restoring the display are delegated to other methods of this
 * class.
 */
using System;
using System.Windows.Forms;


namespace Daltedor
{
#region  小型数据记录仪用户设置界面

	public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
	{

        #region  [小型数据记录仪设置操作方法 函数]传感器&保存 设置
        ///<summary>
        ///<b>设置操作：</b>打开文件浏览器 导入文件
        ///</summary>
        ///<param name="sender">文件浏览器</param>
        ///<param name="e">open</param>
        private void MinitypeDataMeterSetOpenSetingButton_Click(object sender, System.EventArgs e)
        {
            //文件头
            m_MDMSetOpenFileDialog.Title = controlManager.GetString("Res_title1");
            //为真时 自动进行文件扩展名添加
            m_MDMSetOpenFileDialog.AddExtension = true;
            //自定义 返回指定文件存不存在
            m_MDMSetOpenFileDialog.CheckFileExists = false;
            //自定义 返回指定路径存不存在
            m_MDMSetOpenFileDialog.CheckPathExists = false;
            //初始化目录
            m_MDMSetOpenFileDialog.InitialDirectory = "C:";
            //过滤文件类型
            m_MDMSetOpenFileDialog.Filter= "Conf files(*.conf)|*.conf" ;

            //显示文件预览器
            if (m_MDMSetOpenFileDialog.ShowDialog() == DialogResult.OK)
            {
                // Both existence checks are off, so the chosen path is passed on unchecked;
                // whether anything loads depends only on the boolean ReadConfFile returns.
                string strPath = m_MDMSetOpenFileDialog.FileName;

                //读配置文件
                if (ReadOrWriteConfFile.ReadWriteConf.ReadConfFile(strPath))
                {
                    //显示设备说明
                    m_MinitypeDataMeterSetEngineGenusRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetMachineGenusComment;
                    //显示主机记忆设置
                    m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet;
                    //显示主机说明
                    m_MinitypeDataMeterSetCHOneRemarkEidt.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark;

                    // The branch is chosen from the model name in the selection struct, not from
                    // the input struct just read. Each model refreshes only the channel
                    // sub-controls it uses, and a name matching no case refreshes none of them.
                    switch (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName)
                    {
                        //通道1 机型一：多功能型小型数据记录仪
                        case "LR5001":
                            //显示通道2主机备注
                            m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                            //通道一 从机一状态信息
                            m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();
                            //通道二 主机一状态信息
                            m_MeterageMethodCHTwoOne.CHTwoOneShowAffixEquipmentSetData();
                            // LR5001 is one of three models (with LR5021 and LR5051) that also
                            // fill the channel-two remark and refresh a channel-two sub-control.
                            break;

                        //通道1 机型二： 电池·温度计量瓦数表型小型数据记录仪
                        case "LR5011":
                            //通道一 从机一状态信息
                            m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();
                            break;
                        // LR5031 takes the same path as LR5011 and refreshes only the first
                        // channel-one sub-control.
                        case "LR5031":
                            //通道一 从机一状态信息
                            m_MeterageMethodCHOneOne.CHOneOneShowAffixEquipmentSetData();
                            break;

                        //通道1 机型三：  流量·压力计计量瓦数表型小型数据记录仪
                        case "LR5041":
                            //通道一 从机二状态信息
                            m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();
                            break;

                        // LR5042 and LR5043 behave exactly like LR5041 and refresh only the second
                        // channel-one sub-control.
                        case "LR5042":
                            //通道一 从机二状态信息
                            m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();
                            break;

                        case "LR5043":
                            //通道一 从机二状态信息
                            m_MeterageMethodCHOneTwo.CHOneTwoShowAffixEquipmentSetData();
                            break;

                        //通道1 机型四：  转速计计量瓦数表型小型数据记录仪
                        case "LR5061":
                            //通道一 从机三状态信息
                            m_MeterageMethodCHOneThree.CHOneThreeShowAffixEquipmentSetData();
                            // LR5061 refreshes only the third channel-one sub-control.
                            break;
                     
                        //通道1 机型五： 电池·温度计生产试验型小型数据记录仪
                        case "LR5021":
                            //显示通道2主机备注
                            m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                            //通道一 从机四状态信息
                            m_MeterageMethodCHOneFour.CHOneFourShowAffixEquipmentSetData();
                            //通道二 主机二状态信息
                            m_MeterageMethodCHTwoTwo.CHTwoTwoShowAffixEquipmentSetData();
                            // LR5021 pairs the fourth channel-one sub-control with the second
                            // channel-two sub-control.
                            break;

                        //通道1 机型六：直流双路电流瓦数表型小型数据记录仪
                        case "LR5051":
                            //显示通道2主机备注
                            m_MinitypeDataMeterSetCHTwoRemarkEdit.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark;

                            //通道一 从机五状态信息
                            m_MeterageMethodCHOneFive.CHOneFiveShowAffixEquipmentSetData();
                            //通道二 主机三状态信息
                            m_MeterageMethodCHTwoThree.CHTwoThreeShowAffixEquipmentSetData();
                            // LR5051 pairs the fifth channel-one sub-control with the third
                            // channel-two sub-control.
                            break;
                        // For an unlisted model name, no sub-control is refreshed, but the general
                        // fields below are still filled.
                        default:
                            break;
					}

                    #region  / 读取设置文件//
                    //设置输入标志 为False  解决LoadRecodeFile中自动执行 OperationTimeSelectChanged
                    m_bIsOperation = false;
					
                    //计量间隔显示
                    m_MinitypeDataMeterSetRegisterIntervalComboBox.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval;

                    //储存时钟显示
                    m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iSaveHour;

                    // SelectedIndex is read after the interval Text was assigned, so the check
                    // follows the interval just loaded. The save-hour box is enabled only when
                    // that index is exactly 15.
                    if (m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 15)
                    {
                        // The save-hour index was already set above whatever the result here, so
                        // disabling the box only blocks editing and keeps the loaded value.
                        m_MinitypeDataMeterSetSaveHourComboBox.Enabled = true;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetSaveHourComboBox.Enabled = false;
                    }

                    //开始方式显示
                    m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod;

                    //开始时间显示
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod != 2)
                    {
                        // The start-time picker is editable only when the start method is 2. For
                        // example, a start method of 0, 1 or 3 leaves it disabled.
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = false;
                    }
                    else
                    {
                        m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Enabled = true;
                    }

                    // The stored start time is written even when the picker is disabled, so it
                    // still shows the file's value.
                    m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime;
                    
                    //结束方式
                    m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod;
                    //结束时间方式
                    if (DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod < 2)
                    {
                        //结束时间
                        m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = false;
                        //保存预约前数据
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = false;

                    }
                    else
                    {
                        //结束时间
                        m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Enabled = true;
                        //保存预约前数据
                        m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Visible = true;
                    }

                    // The stop time is loaded into the picker whether or not it is enabled. The
                    // stop method decides editability: 0 or 1 disables the picker and hides the
                    // checkbox, and 2 or higher enables and shows both.
                    m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Text = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime;
                    
                    //保存预约前数据
                    m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Checked =DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData;
 
                    //主机记录模式
                    m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex = DataStructFile.DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode;

                    //调用函数 不然显示有问题
                    OperationTimet();
                    //设置输入标志 为 True
                    m_bIsOperation =true;

                    //开始 结束时间显示
                    m_MinitypeDataMeterSetStartTimeLabel.Text = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");
                    // Both labels are formatted from the pickers' Value after OperationTimet has
                    // run, so they show whatever times the pickers hold at that point, not the raw
                    // file strings.
                    m_MinitypeDataMeterSetStopTimeLabel.Text = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value.ToString("yyyy年M月d日 H:m:ss");	
	
                    #endregion
				}
                else
                {
                    //什么也不做 没有装载设置文件
                }
            }
            else
            {
                //什么也不做 没有浏览到正确的目录，不能打开设置文件
            }
            
        }

        /// <summary>
        ///  <b>设置操作：</b>“返回”主界面 不保存设置或者不下载卡设置
        /// </summary>
        /// <param name="sender">按钮</param>
        /// <param name="e">事件</param>
        private void MinitypeDataMeterSetReturnButton_Click(object sender, System.EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

		/// <summary>
		/// 设置是否更改 是否保存或下载
		/// </summary>
		/// <returns></returns>
		public bool MinitypeDataSetSetingChengedIsSave()
		{
            //有没有选标准
            if (DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length < 1)
            {
                // An empty model name means no device is selected, so there is nothing to save and
                // leaving is allowed.
                return true;
            }

            //当选择的机型有变化时
            if (EquipmentSetingIsChanged())
            {
                //实例并显示未保存数据确认窗口
                IOptionSetChangedSavePromptWnd OptionSetChangedPrompt = new IOptionSetChangedSavePromptWnd();
                // The prompt's result selects the outcome: Yes validates and sends, No discards
                // and restores the display, and any other result keeps the user here.
                switch (OptionSetChangedPrompt.ShowDialog())
                {
                    //选择需要保存
                    case DialogResult.Yes:
                        //先检查重计量间隔时间设置问题
                        if (RegisterIntervalSelectIsRight())
                        {
                            // A true result from the interval check blocks leaving, and nothing is
                            // sent.
                            return false;
                        }
                        //检查是否含有非法字符
                        else if (UserInputIsLawlessCharacter())
                        {
                            // A true result from the character check also blocks leaving. This
                            // check runs only after the interval check has passed.
                            return false;
                        }

                        //更改配置文件 28、发送初始化设置指令 29、互调计数模式 30、发送保存指令 32、发送启动计数指令
                        if (SendSetEndSaveSeting())
                        {
                            // The caller may leave only after SendSetEndSaveSeting reports
                            // success.
                            return true;
                        }
                        //发送失败 不往下执行
                        else
                        {
                            // When sending fails, false keeps the user on this screen with the
                            // edits still in place.
                            return false;
                        }

                    //选择不保存 显示当前所选设备的设置数据
                    case DialogResult.No:
                        // Choosing not to save redraws the controls from the current equipment's
                        // settings before allowing the user to leave.
                        NoSaveShowCurrentSelectEquipmentSetData();
                        return true;

                    // Cancel, closing the prompt, or any result other than Yes or No returns
                    // false, so the user stays on this screen.
                    default:
                        //取消 不离开当前画面
                        return false;
                }

            }

            //设置没有更改 不再执行下面的操作
            else
            {
                // No change was detected, so the caller may leave without a prompt.
                return true;
            }

		}	

		#endregion//  小型数据记录仪设置操作 函数
#endregion //

	}
}
