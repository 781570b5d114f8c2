/*
 * Implements the buttons of the collector setting form that cancel, write the current setup to a
 * .conf file, load a .conf file back into the form, and open a list of reference settings. Saving
 * picks the per-model settings object from LR5092CollectorSet by the model chosen in CboModelKind.
 * It fills a MinitypeDataMeterSetDataStruct from that object's scaling and alarm values and from
 * the values of the visible channel panels, then passes it to LR5092XmlSerializer. Opening does
 * the reverse: it deserializes the struct, writes it into the settings object of the model named
 * in the file, sets the form controls, and rebuilds the scaling and alarm summary labels of the
 * visible panels. Save and open use the same per-model settings objects, so scaling and alarm
 * values loaded by an open are what a later save writes.
 */
using System;
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using LR5092;
using static ReadOrWriteConfFile.ReadWriteConf;


namespace Daltedor
{
    public partial class IDataCollectorSetEdit : Form
    {
        #region 方法

        /// <summary>
        /// Setting DialogResult ends a modal ShowDialog of this form with Cancel. FlagClose and
        /// m_bIsOperation are set at the same time for other code in the class to read.
        /// </summary>
        private void BtnCance_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            FlagClose = false;
            m_bIsOperation = true;
        }

        /// <summary>
        /// Writes the form's setup to a user-chosen .conf file. Channel use, range, filter and
        /// warm-up values come from whichever channel panels are visible. Scaling and alarm values
        /// come from the model's settings object. The result of the write is shown in a success or
        /// error dialog.
        /// </summary>
        private void BtnSetSaving_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.subWindowOn = true;
            SfdSaveConf.Title = resoManger.GetString("Res_Str9");
            SfdSaveConf.AddExtension = true;
            // Both checks are off so the user can type a new file name or a new path; a path that
            // cannot be written fails later, inside the try.
            SfdSaveConf.CheckFileExists = false;
            SfdSaveConf.CheckPathExists = false;
            SfdSaveConf.InitialDirectory = @"C:";
            SfdSaveConf.Filter = @"Conf files(*.conf)|*.conf";
            // If the user cancels the dialog, nothing is built or written.
            if (DialogResult.OK == SfdSaveConf.ShowDialog())
            {
                var SavePath = SfdSaveConf.FileName;

                LR5000Settings setting = null;
                // Each listed model kind maps to its settings object. Any other value leaves
                // setting null, so the first use of setting inside the try throws and the generic
                // error dialog is shown.
                switch ((LR500ModelKind)CboModelKind.SelectedValue)
                {
                    case LR500ModelKind.LR5001:
                        setting = LR5092CollectorSet.LR5001; break;
                    case LR500ModelKind.LR5011:
                        setting = LR5092CollectorSet.LR5011; break;
                    case LR500ModelKind.LR5021:
                        setting = LR5092CollectorSet.LR5021; break;
                    case LR500ModelKind.LR5031:
                        setting = LR5092CollectorSet.LR5031; break;
                    case LR500ModelKind.LR5041:
                        setting = LR5092CollectorSet.LR5041; break;
                    case LR500ModelKind.LR5042:
                        setting = LR5092CollectorSet.LR5042; break;
                    case LR500ModelKind.LR5043:
                        setting = LR5092CollectorSet.LR5043; break;
                    case LR500ModelKind.LR5051:
                        setting = LR5092CollectorSet.LR5051; break;
                    case LR500ModelKind.LR5061:
                        setting = LR5092CollectorSet.LR5061; break;
                }

                // These are declared before the try but only assigned inside it.
                MinitypeDataMeterSetDataStruct ParameterSet;
                LR5092XmlSerializer<MinitypeDataMeterSetDataStruct> LR5092Serializer;
                IMinitypeDataMeterSetSaveSetingEnd frmOk;
                IMinitypeDataMeterSetSaveSetingError frmError;
                try
                {
                    ParameterSet = new MinitypeDataMeterSetDataStruct();
                    ParameterSet.EditionNews = "100";
                    // Format "yyyy-M-d HH:mm:ss" gives the month and day without leading zeros and
                    // the hour on a 24-hour clock. The invariant culture keeps the separators the
                    // same on every system locale.
                    ParameterSet.FileDate = DateTime.Now.ToString("yyyy-M-d HH:mm:ss",System.Globalization.CultureInfo.InvariantCulture);
                    ParameterSet.iEquipmentModelName = setting.ModuleKind;
                    // The serial number is stored as text; opening the file turns it back into a
                    // number with int.Parse, so it must stay numeric text.
                    ParameterSet.EquipmentSerialNumber = setting.SerialNumber.ToString();
                    ParameterSet.EquipmentMachineGenusComment = TxtModelComment.Text;
                    ParameterSet.bSaveElectricPowerSet = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
                    ParameterSet.CHOneRemark = TxtCH1Comment.Text;
                    // Sets the default for channel 1 use from the settings object. A visible
                    // LR5051 or LR5021 panel replaces it just below. If neither panel is visible,
                    // range and filter keep the struct's own defaults.
                    ParameterSet.bCHOneCHUser = setting.CH1.Enabled;

                    // The filter choice is written as 1 or 0. On open, only exactly 1 counts as
                    // filter on.
                    if (LR5051CH1.Visible)
                    {
                        ParameterSet.bCHOneCHUser = Convert.ToBoolean(LR5051CH1.CboCHIsUse.SelectedValue);
                        ParameterSet.iCHOneMeterageArea = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                        if (Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue))
                        {
                            ParameterSet.iCHOneWorryUnnecessarily = 1;
                        }
                        else
                        {
                            ParameterSet.iCHOneWorryUnnecessarily = 0;
                        }
                    }
                    if (LR5021CH1.Visible)
                    {
                        ParameterSet.bCHOneCHUser = Convert.ToBoolean(LR5021CH1.CboCHIsUse.SelectedValue);
                        ParameterSet.iCHOneMeterageArea = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                    }
                    // The warm-up time is read only from the LR504X panel. For other models,
                    // iCHOneWarmUpTime keeps the struct's default and is later loaded into
                    // PreheatSec.
                    if (LR504XCH1.Visible)
                    {
                        ParameterSet.iCHOneWarmUpTime = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
                    }
                    // The LR5061 panel supplies only the filter flag, not channel use or range.
                    if (LR5061CH1.Visible)
                    {
                        if (Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue))
                        {
                            ParameterSet.iCHOneWorryUnnecessarily = 1;
                        }
                        else
                        {
                            ParameterSet.iCHOneWorryUnnecessarily = 0;
                        }
                    }
                    // Scaling and alarm fields are copied from the settings object, not from
                    // controls on this form. DestinationData1/2 go into the OriginalData fields
                    // and SourceData1/2 into the ScalingResult fields; open reverses the same
                    // pairing, so a save followed by an open keeps each value in its place.
                    ParameterSet.bCHOneIsUsrScaling = setting.CH1.Scaling.Enabeled;
                    ParameterSet.dCHOneScalingA = setting.CH1.Scaling.A;
                    ParameterSet.dCHOneScalingB = setting.CH1.Scaling.B;
                    ParameterSet.iCHOneAssistantUnit = setting.CH1.Scaling.Exp;
                    ParameterSet.CHOneLetterColumns = setting.CH1.Scaling.UnitString;
                    ParameterSet.iCHOneRadixPointPlace = setting.CH1.Scaling.DpPoint;
                    ParameterSet.dCHOneOriginalDataA = setting.CH1.Scaling.DestinationData1;
                    ParameterSet.dCHOneOriginalDataB = setting.CH1.Scaling.DestinationData2;
                    ParameterSet.dCHOneScalingResultA = setting.CH1.Scaling.SourceData1;
                    ParameterSet.dCHOneScalingResultB = setting.CH1.Scaling.SourceData2;
                    ParameterSet.bCHOneSpecifyMethod = setting.CH1.Scaling.SettingMethod_Example;
                    ParameterSet.bCHOneIsUserAlarm = setting.CH1.Alarm.Enabled;
                    ParameterSet.CHOneUpperLimitValue = setting.CH1.Alarm.HiLimt;
                    ParameterSet.CHOneLowerLimitValue = setting.CH1.Alarm.LoLimit;
                    ParameterSet.bCHOneAlarmInput = setting.CH1.Alarm.Output;
                    // Channel 2 use comes from the settings, and only a visible LR5051 or LR5021
                    // panel replaces it.
                    ParameterSet.bCHTwoCHUser = setting.CH2.Enabled;
                    // Channel 2 has no warm-up or LR5061 filter handling, and it is filled only
                    // from the LR5051 and LR5021 panels.
                    ParameterSet.CHTwoRemark = TxtCH2Comment.Text;
                    if (LR5051CH2.Visible)
                    {
                        ParameterSet.bCHTwoCHUser = Convert.ToBoolean(LR5051CH2.CboCHIsUse.SelectedValue);
                        ParameterSet.iCHTwoMeterageArea = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
                        if (Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue))
                        {
                            ParameterSet.iCHTwoWorryUnnecessarily = 1;
                        }
                        else
                        {
                            ParameterSet.iCHTwoWorryUnnecessarily = 0;
                        }
                    }
                    if (LR5021CH2.Visible)
                    {
                        ParameterSet.bCHTwoCHUser = Convert.ToBoolean(LR5021CH2.CboCHIsUse.SelectedValue);
                        ParameterSet.iCHTwoMeterageArea = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
                    }
                    ParameterSet.bCHTwoIsUsrScaling = setting.CH2.Scaling.Enabeled;
                    ParameterSet.dCHTwoScalingA = setting.CH2.Scaling.A;
                    ParameterSet.dCHTwoScalingB = setting.CH2.Scaling.B;
                    ParameterSet.iCHTwoAssistantUnit = setting.CH2.Scaling.Exp;
                    ParameterSet.CHTwoLetterColumns = setting.CH2.Scaling.UnitString;
                    ParameterSet.iCHTwoRadixPointPlace = setting.CH2.Scaling.DpPoint;
                    ParameterSet.dCHTwoOriginalDataA = setting.CH2.Scaling.DestinationData1;
                    ParameterSet.dCHTwoOriginalDataB = setting.CH2.Scaling.DestinationData2;
                    ParameterSet.dCHTwoScalingResultA = setting.CH2.Scaling.SourceData1;
                    ParameterSet.dCHTwoScalingResultB = setting.CH2.Scaling.SourceData2;
                    ParameterSet.bCHTwoSpecifyMethod = setting.CH2.Scaling.SettingMethod_Example;
                    ParameterSet.bCHTwoIsUserAlarm = setting.CH2.Alarm.Enabled;
                    ParameterSet.CHTwoUpperLimitValue = setting.CH2.Alarm.HiLimt;
                    ParameterSet.CHTwoLowerLimitValue = setting.CH2.Alarm.LoLimit;
                    ParameterSet.bCHTwoAlarmInput = setting.CH2.Alarm.Output;
                    // The combo box index is stored one-based, so index 0 is written as 1. Open
                    // does not set an index back: it converts this number with
                    // PublicClass.ChangeIndexToSecWithset and assigns it as SelectedValue.
                    ParameterSet.iRegisterInterval = CboInterval.SelectedIndex + 1; //保存时间
                    ParameterSet.iSaveHour = Convert.ToInt32(CboOneDayHour.SelectedValue);
                    ParameterSet.iRegisterStartMethod = Convert.ToInt32(CboRecStartMethod.SelectedValue);//开始方式
                    // The picker values go through PublicClass.ToTime and are stored as text. Open
                    // reads them back with uint.Parse and PublicClass.ToDate, so this text must
                    // parse as an unsigned integer for the file to load.
                    var RecordStartTime = PublicClass.ToTime(DtpStartTime.Value);
                    ParameterSet.RegisterStartTime = RecordStartTime.ToString();
                    ParameterSet.iRegisterStopMethod = Convert.ToInt32(CboRecStopMethod.SelectedValue);
                    ParameterSet.RegisterStopTime = (PublicClass.ToTime(DtpStopTime.Value).ToString());
                    ParameterSet.bPrecontractTimeData = ChkPrecontractTime.Checked;
                    ParameterSet.iRegisterMode = Convert.ToInt32(CboRecMode.SelectedValue);
                    // A new serializer is created for each save. Nothing from it is kept after the
                    // click.
                    LR5092Serializer = new LR5092XmlSerializer<MinitypeDataMeterSetDataStruct>();
                    
                    // The end dialog opens only when FormatterSDCardSetData returns
                    // LR5092Status.OK. Any exception raised while building or writing the
                    // file goes to the catch below instead.
                    if (LR5092Status.OK == LR5092Serializer.FormatterSDCardSetData(SavePath, ParameterSet))
                    {
                        frmOk = new IMinitypeDataMeterSetSaveSetingEnd();
                        frmOk.ShowDialog();
                    }
                }
                catch
                {
                    frmError = new IMinitypeDataMeterSetSaveSetingError();
                    frmError.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Loads a .conf file into the model's settings object and into the form controls, then
        /// refreshes the summary labels of the visible channel panels. A read that is not OK shows
        /// an open-error dialog. An exception shows the error dialog with the exception's full
        /// text.
        /// </summary>
        private void BtnSetOpen_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.subWindowOn = false;
            OfdConf.Title = resoManger.GetString("Res_Str10");
            OfdConf.AddExtension = true;
            // The existence checks are off, so a path that does not exist gets past the dialog.
            // The serializer or the catch then handles it.
            OfdConf.CheckFileExists = false;
            OfdConf.CheckPathExists = false;
            OfdConf.InitialDirectory = @"C:";
            OfdConf.Filter = @"Conf files(*.conf)|*.conf";
            if (DialogResult.OK == OfdConf.ShowDialog())
            {
                // The chosen path is kept in the strPath field, so it is still available after
                // this handler returns.
                strPath = OfdConf.FileName;
                try
                {
                    // This instance is replaced by the out argument of DesFormatterSDCardSetData.
                    // On a non-OK status, whatever the out argument holds is used for the error
                    // dialog's model name.
                    MinitypeDataMeterSetDataStruct MyStruct = new MinitypeDataMeterSetDataStruct();
                    LR5092XmlSerializer<MinitypeDataMeterSetDataStruct> MySaveTool = new LR5092XmlSerializer<MinitypeDataMeterSetDataStruct>();
                    if (LR5092Status.OK == MySaveTool.DesFormatterSDCardSetData(strPath, out MyStruct))
                    {
                        LR5000Settings setting = null;
                        // The model comes from the file, not from CboModelKind. A model number not
                        // listed leaves setting null, and the assignment below throws into the
                        // catch, which shows the exception text.
                        switch ((LR500ModelKind)MyStruct.iEquipmentModelName)
                        {
                            case LR500ModelKind.LR5001:
                                setting = LR5092CollectorSet.LR5001; break;
                            case LR500ModelKind.LR5011:
                                setting = LR5092CollectorSet.LR5011; break;
                            case LR500ModelKind.LR5021:
                                setting = LR5092CollectorSet.LR5021; break;
                            case LR500ModelKind.LR5031:
                                setting = LR5092CollectorSet.LR5031; break;
                            case LR500ModelKind.LR5041:
                                setting = LR5092CollectorSet.LR5041; break;
                            case LR500ModelKind.LR5042:
                                setting = LR5092CollectorSet.LR5042; break;
                            case LR500ModelKind.LR5043:
                                setting = LR5092CollectorSet.LR5043; break;
                            case LR500ModelKind.LR5051:
                                setting = LR5092CollectorSet.LR5051; break;
                            case LR500ModelKind.LR5061:
                                setting = LR5092CollectorSet.LR5061; break;
                        }
                        // The file's values overwrite the settings object that the save handler
                        // reads. A later save of the same model therefore writes these scaling and
                        // alarm values unless they are changed elsewhere.
                        setting.ModuleKind = MyStruct.iEquipmentModelName;
                        // int.Parse throws on empty or non-numeric serial text; the catch below
                        // reports it.
                        setting.SerialNumber = int.Parse(MyStruct.EquipmentSerialNumber);
                        setting.ModuleComment = MyStruct.EquipmentMachineGenusComment;
                        setting.AutoDispOff = MyStruct.bSaveElectricPowerSet;
                        setting.CH1_Comment = MyStruct.CHOneRemark;
                        setting.CH1.Enabled = MyStruct.bCHOneCHUser;
                        setting.CH1.Range = MyStruct.iCHOneMeterageArea;
                        // Only a stored 1 turns the filter on; 0 or any other number turns it off.
                        if (MyStruct.iCHOneWorryUnnecessarily == 1)
                        {
                            setting.CH1.Filter = true;
                        }
                        else
                        {
                            setting.CH1.Filter = false;
                        }
                        // Panel visibility is checked here, before CboModelKind is set from the
                        // file further down. The panels updated are the ones visible at this
                        // point.
                        if (LR5051CH1.Visible)
                        {
                            LR5051CH1.CboCHIsUse.SelectedValue = MyStruct.bCHOneCHUser;
                            LR5051CH1.CboMeasuringRange.SelectedValue = MyStruct.iCHOneMeterageArea;
                            if (MyStruct.iCHOneWorryUnnecessarily == 1)
                            {
                                LR5051CH1.CboFilter.SelectedValue = true;
                            }
                            else
                            {
                                LR5051CH1.CboFilter.SelectedValue = false;
                            }
                        }
                        if (LR5021CH1.Visible)
                        {
                            LR5021CH1.CboCHIsUse.SelectedValue = MyStruct.bCHOneCHUser;
                            LR5021CH1.CboMeasuringRange.SelectedValue = MyStruct.iCHOneMeterageArea;
                        }

                        // PreheatSec is set for every model, even when no LR504X panel shows the
                        // value.
                        setting.CH1.PreheatSec = MyStruct.iCHOneWarmUpTime;
                        if (LR504XCH1.Visible)
                        {
                            LR504XCH1.CboWarmupTime.SelectedValue = MyStruct.iCHOneWarmUpTime;
                        }
                        if (LR5061CH1.Visible)
                        {
                            if (MyStruct.iCHOneWorryUnnecessarily == 1)
                            {
                                LR5061CH1.CboFilter.SelectedValue = true;
                            }
                            else
                            {
                                LR5061CH1.CboFilter.SelectedValue = false;
                            }
                        }
                        setting.CH1.Scaling.Enabeled = MyStruct.bCHOneIsUsrScaling;
                        // The struct holds these values as double and the settings object as
                        // float, so digits beyond float precision are lost on load.
                        setting.CH1.Scaling.A = (float)MyStruct.dCHOneScalingA;
                        setting.CH1.Scaling.B = (float)MyStruct.dCHOneScalingB;
                        setting.CH1.Scaling.Exp = MyStruct.iCHOneAssistantUnit;
                        setting.CH1.Scaling.UnitString = MyStruct.CHOneLetterColumns;
                        setting.CH1.Scaling.DpPoint = MyStruct.iCHOneRadixPointPlace;
                        setting.CH1.Scaling.DestinationData1 = (float)MyStruct.dCHOneOriginalDataA;
                        setting.CH1.Scaling.DestinationData2 = (float)MyStruct.dCHOneOriginalDataB;
                        setting.CH1.Scaling.SourceData1 = (float)MyStruct.dCHOneScalingResultA;
                        setting.CH1.Scaling.SourceData2 = (float)MyStruct.dCHOneScalingResultB;
                        setting.CH1.Scaling.SettingMethod_Example = MyStruct.bCHOneSpecifyMethod;
                        setting.CH1.Alarm.Enabled = MyStruct.bCHOneIsUserAlarm;
                        setting.CH1.Alarm.HiLimt = (float)MyStruct.CHOneUpperLimitValue;
                        setting.CH1.Alarm.LoLimit = (float)MyStruct.CHOneLowerLimitValue;
                        setting.CH1.Alarm.Output = MyStruct.bCHOneAlarmInput;
                        // Channel 2 is loaded in the same order as channel 1, without warm-up or
                        // LR5061 handling, matching what save writes for it.
                        setting.CH2.Enabled = MyStruct.bCHTwoCHUser;
                        setting.CH2_Comment = MyStruct.CHTwoRemark;
                        setting.CH2.Range = MyStruct.iCHTwoMeterageArea;
                        if (MyStruct.iCHTwoWorryUnnecessarily == 1)
                        {
                            setting.CH2.Filter = true;
                        }
                        else
                        {
                            setting.CH2.Filter = false;
                        }
                        if (LR5051CH2.Visible)
                        {
                            LR5051CH2.CboCHIsUse.SelectedValue = MyStruct.bCHTwoCHUser;
                            LR5051CH2.CboMeasuringRange.SelectedValue = MyStruct.iCHTwoMeterageArea;
                            if (MyStruct.iCHTwoWorryUnnecessarily == 1)
                            {
                                LR5051CH2.CboFilter.SelectedValue = true;
                            }
                            else
                            {
                                LR5051CH2.CboFilter.SelectedValue = false;
                            }
                        }
                        if (LR5021CH2.Visible)
                        {
                            LR5021CH2.CboCHIsUse.SelectedValue = MyStruct.bCHTwoCHUser;
                            LR5021CH2.CboMeasuringRange.SelectedValue = MyStruct.iCHTwoMeterageArea;
                        }

                        setting.CH2.Scaling.Enabeled = MyStruct.bCHTwoIsUsrScaling;
                        setting.CH2.Scaling.A = (float)MyStruct.dCHTwoScalingA;
                        setting.CH2.Scaling.B = (float)MyStruct.dCHTwoScalingB;
                        setting.CH2.Scaling.Exp = MyStruct.iCHTwoAssistantUnit;
                        setting.CH2.Scaling.UnitString = MyStruct.CHTwoLetterColumns;
                        setting.CH2.Scaling.DpPoint = MyStruct.iCHTwoRadixPointPlace;
                        setting.CH2.Scaling.DestinationData1 = (float)MyStruct.dCHTwoOriginalDataA;
                        setting.CH2.Scaling.DestinationData2 = (float)MyStruct.dCHTwoOriginalDataB;
                        setting.CH2.Scaling.SourceData1 = (float)MyStruct.dCHTwoScalingResultA;
                        setting.CH2.Scaling.SourceData2 = (float)MyStruct.dCHTwoScalingResultB;
                        setting.CH2.Scaling.SettingMethod_Example = MyStruct.bCHTwoSpecifyMethod;
                        setting.CH2.Alarm.Enabled = MyStruct.bCHTwoIsUserAlarm;
                        setting.CH2.Alarm.HiLimt = (float)MyStruct.CHTwoUpperLimitValue;
                        setting.CH2.Alarm.LoLimit = (float)MyStruct.CHTwoLowerLimitValue;
                        setting.CH2.Alarm.Output = MyStruct.bCHTwoAlarmInput;

                        // The stored number is cast back to the model enum so it matches the combo
                        // box's values.
                        CboModelKind.SelectedValue = (LR500ModelKind)MyStruct.iEquipmentModelName;
                        TxtModelComment.Text = MyStruct.EquipmentMachineGenusComment;
                        CboAutoDispOff.SelectedValue = MyStruct.bSaveElectricPowerSet;
                        TxtCH1Comment.Text = MyStruct.CHOneRemark;
                        TxtCH2Comment.Text = MyStruct.CHTwoRemark;
                        // The stored one-based interval index is converted by
                        // PublicClass.ChangeIndexToSecWithset before it is used as the selected
                        // value.
                        CboInterval.SelectedValue= PublicClass.ChangeIndexToSecWithset(MyStruct.iRegisterInterval);
                        CboOneDayHour.SelectedValue = MyStruct.iSaveHour;
                        CboRecStartMethod.SelectedValue = MyStruct.iRegisterStartMethod;
                        // uint.Parse throws if the stored time text is not an unsigned integer.
                        // The file then stops loading here, with the settings object and earlier
                        // controls already changed, and the catch shows the error.
                        DtpStartTime.Value = PublicClass.ToDate(uint.Parse(MyStruct.RegisterStartTime));
                        DtpStopTime.Value = PublicClass.ToDate(uint.Parse(MyStruct.RegisterStopTime));
                        CboRecStopMethod.SelectedValue = MyStruct.iRegisterStopMethod;
                        ChkPrecontractTime.Checked = MyStruct.bPrecontractTimeData;
                        CboRecMode.SelectedValue = MyStruct.iRegisterMode;

                        #region 设置控件
                        // Each visible panel's labels are rebuilt from setting. For example,
                        // scaling A=2, B=0.5 and unit "mV" gives "A=2 B=0.5", then the Res_Unit
                        // text, then "mV". The float values are formatted with the current
                        // culture.
                        if (LR50X1CH1.Visible)
                        {
                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR50X1CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR50X1CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            // The alarm label joins the Res_Low text with the low limit and the
                            // Res_Hig text with the high limit. When the alarm is off, it shows
                            // the Res_NotUse text.
                            if (setting.CH1.Alarm.Enabled)
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH1.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR50X1CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        if (LR5001CH2.Visible)
                        {
                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5001CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5001CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)
                            {
                                LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH2.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5001CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        // The LR504X panel uses the same channel 1 label format as the LR50X1
                        // panel.
                        if (LR504XCH1.Visible)
                        {
                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR504XCH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR504XCH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (setting.CH1.Alarm.Enabled)
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH1.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR504XCH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }

                        // The LR5061 alarm label shows only the high limit after the Res_Hig text.
                        // It has no low-limit part.
                        if (LR5061CH1.Visible)
                        {
                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5061CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5061CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)
                            {
                                LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_Hig") + setting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5061CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }

                        // The LR5021 and LR5051 blocks below repeat the same scaling and alarm
                        // label format for each of their two channels.
                        if (LR5021CH1.Visible)
                        {
                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5021CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (setting.CH1.Alarm.Enabled)
                            {
                                LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH1.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5021CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        if (LR5021CH2.Visible)
                        {
                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5021CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5021CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (setting.CH2.Alarm.Enabled)
                            {
                                LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH2.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5021CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }

                        if (LR5051CH1.Visible)
                        {
                            if (setting.CH1.Scaling.Enabeled)
                            {
                                LR5051CH1.LblScaling.Text = "A=" + setting.CH1.Scaling.A.ToString() + " B=" + setting.CH1.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH1.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH1.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (setting.CH1.Alarm.Enabled)
                            {
                                LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH1.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH1.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5051CH1.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        if (LR5051CH2.Visible)
                        {
                            if (setting.CH2.Scaling.Enabeled)
                            {
                                LR5051CH2.LblScaling.Text = "A=" + setting.CH2.Scaling.A.ToString() + " B=" + setting.CH2.Scaling.B.ToString() + resoManger.GetString("Res_Unit") + setting.CH2.Scaling.UnitString;
                            }
                            else
                            {
                                LR5051CH2.LblScaling.Text = resoManger.GetString("Res_NotUse");
                            }
                            if (setting.CH2.Alarm.Enabled)
                            {
                                LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_Low") + setting.CH2.Alarm.LoLimit.ToString() + resoManger.GetString("Res_Hig") + setting.CH2.Alarm.HiLimt.ToString();
                            }
                            else
                            {
                                LR5051CH2.LblAlarm.Text = resoManger.GetString("Res_NotUse");
                            }
                        }
                        #endregion
                    }
                    else
                    {
                        // A non-OK read shows the open-error dialog with the model name that
                        // ShowEquipmentModelNameIntToStrong builds from the struct's model number.
                        IMinitypeDataMeterSetOpenConfFileError frmError = new IMinitypeDataMeterSetOpenConfFileError();
                        frmError.m_ModeNmaeLabel.Text = ShowEquipmentModelNameIntToStrong(MyStruct.iEquipmentModelName);
                        frmError.ShowDialog();
                    }
                }
                catch (Exception ex)
                {
                    // ex.ToString() includes the exception type, message and stack trace.
                    // ShowErrorNews is called before ShowDialog, so the text is in place when the
                    // dialog opens.
                    IMinitypeDataMeterSetSaveSetingError frmError = new IMinitypeDataMeterSetSaveSetingError();
                    frmError.m_strErrorNews = ex.ToString();
                    frmError.ShowErrorNews();
                    frmError.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Builds the reference-settings window for the model in CboModelKind and keeps it in the
        /// SetConsultMDMSeting field. If its list is empty, a notice naming the model's display
        /// text is shown instead. Otherwise the window opens modally with this form as its owner.
        /// </summary>
        private void BtnConsultMDMSet_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.subWindowOn = false;
            SetConsultMDMSeting = new IDataCollectorSetConsultMDMSeting(Convert.ToInt32(CboModelKind.SelectedValue),_MessageID,_MessageType);
            if (SetConsultMDMSeting.list.Count == 0)
            {
                IDataCollectorSetNotHaveMimi notice = new IDataCollectorSetNotHaveMimi(CboModelKind.Text);
                notice.ShowDialog();
            }
            else
                SetConsultMDMSeting.ShowDialog(this);
        }
        #endregion
    }
}
