/*
 * Loads a saved .conf settings file into the form. An open dialog picks the path, and
 * LR5092XmlSerializer deserializes the file into a MinitypeDataMeterSetDataStruct. Each field is
 * copied first into LR5092CollectorSet.LRSettings and then into the form's controls and per-model
 * channel panels. The model kind from the file chooses which panel's scaling and alarm labels are
 * rebuilt; those labels read back from LRSettings, so the LRSettings assignments must come before
 * the switch. A non-success status shows a dialog naming the model from the file, and any
 * exception shows an error dialog with the exception text. A second handler opens a consult window
 * for the selected model kind, or shows a notice when that window's list is empty.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Resources;
using Microsoft.Win32;
using ReadOrWriteConfFile;
using System.Text;


namespace Daltedor
{
	public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
		/// <summary>
		/// Runs when the open button is clicked. Nothing happens unless the dialog returns OK.
		/// After that, every step sits inside one try, so a failure anywhere stops the remaining
		/// steps and shows the error dialog, even partway through the copying. Settings and
		/// controls already assigned by then keep their new values.
		/// </summary>
		private void BtnSetOpen_Click(System.Object sender, System.EventArgs e)
		{
			
			// The title text comes from the resoMangert resource manager, not from a literal, so
			// it follows that manager's resources.
			this.OfdConf.Title = this.resoMangert.GetString("Res_openTile");
			// AddExtension lets the dialog add an extension to a name typed without one; the only
			// filter offered below is *.conf.
			this.OfdConf.AddExtension = true;
			// Both existence checks are off, so the dialog accepts a path that does not exist.
			// Such a path still goes to the deserializer, and any exception it throws is caught
			// below.
			this.OfdConf.CheckFileExists = false;
			this.OfdConf.CheckPathExists = false;
			// Browsing always starts at drive C, because this fixed value is set on every click
			// and is not taken from an earlier open.
			this.OfdConf.InitialDirectory = "C:";
			this.OfdConf.Filter = "Conf files(*.conf)|*.conf";
			// Cancel or close returns something other than OK, and the method then does nothing,
			// leaving strPath and LRSettings untouched.
			if (this.OfdConf.ShowDialog() == DialogResult.OK)
			{
				// strPath is a form field, so the chosen path stays stored even if loading below
				// fails.
				this.strPath = this.OfdConf.FileName;
				try
				{
					// MDMSDS is passed as an out argument next, so the deserializer must assign it
					// before returning, and that assignment overwrites this new instance.
					ReadWriteConf.MinitypeDataMeterSetDataStruct MDMSDS = new ReadWriteConf.MinitypeDataMeterSetDataStruct();
                    // The serializer is typed to the settings struct. DesFormatterSDCardSetData
                    // reads the file at strPath and reports an LR5092Status; the struct itself
                    // comes back through the out argument.
                    LR5092.LR5092XmlSerializer<ReadWriteConf.MinitypeDataMeterSetDataStruct> formater = new LR5092.LR5092XmlSerializer<ReadWriteConf.MinitypeDataMeterSetDataStruct>();

					// Only LR5092_SUCCESS takes the copy path. Any other status goes to the else
					// branch, which shows a model name built from whatever MDMSDS holds
					// afterwards.
					if (LR5092.LR5092Status.LR5092_SUCCESS == formater.DesFormatterSDCardSetData(this.strPath, out MDMSDS))//反序列化成功
					{
                        // LRSettings is reached through type names rather than through this form,
                        // so these assignments change shared settings and not just this window's
                        // state.
                        LR5092.LR5092CollectorSet.LRSettings.ModuleKind = MDMSDS.iEquipmentModelName;
                        // EquipmentSerialNumber is text, and int.Parse throws on empty,
                        // non-numeric or out-of-range input such as "12A" or "3000000000". The
                        // jump to the catch happens after ModuleKind has already been changed.
                        LR5092.LR5092CollectorSet.LRSettings.SerialNumber = int.Parse(MDMSDS.EquipmentSerialNumber);
                        LR5092.LR5092CollectorSet.LRSettings.ModuleComment = MDMSDS.EquipmentMachineGenusComment;
                        LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = MDMSDS.bSaveElectricPowerSet;
                        LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = MDMSDS.CHOneRemark;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled = MDMSDS.bCHOneCHUser;
                        // Range keeps the file's number unchanged. The same number is later
                        // matched against panel combo values through SelectedValue.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Range = MDMSDS.iCHOneMeterageArea;

                        // Only the value 1 turns the filter on; 0 or any other value, such as 2,
                        // leaves Filter false.
                        if (MDMSDS.iCHOneWorryUnnecessarily == 1)
                        {
                            LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = true;
                        }
                        else
                        {
                            LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = false;
                        }
                        // Panel combos are updated only while that panel is visible, so a hidden
                        // panel keeps its previous selection at this point. The switch below sets
                        // some of the same combos again for specific model kinds, without checking
                        // visibility.
                        if (LR5051CH1.Visible == true)
                        {
                            LR5051CH1.CboMeasuringRange.SelectedValue = MDMSDS.iCHOneMeterageArea;
                            if (MDMSDS.iCHOneWorryUnnecessarily == 1)
                            {
                                LR5051CH1.CboFilter.SelectedValue = true;
                            }
                            else
                            {
                                LR5051CH1.CboFilter.SelectedValue = false;
                            }
                        }
                        // The LR5021 panel only gets its range here; this path sets no filter
                        // combo on it.
                        if (LR5021CH1.Visible == true)
                        {
                            LR5021CH1.CboMeasuringRange.SelectedValue = MDMSDS.iCHOneMeterageArea;
                        }
                        // Warm-up time is loaded for CH1 only; the CH2 block below has no matching
                        // step.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = MDMSDS.iCHOneWarmUpTime;
                        if (LR504XCH1.Visible == true)
                        {
                            LR504XCH1.CboWarmupTime.SelectedValue = MDMSDS.iCHOneWarmUpTime;
                        }
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = MDMSDS.bCHOneIsUsrScaling;
                        // Scaling values are cast to float and kept at single precision, about
                        // seven significant digits. For example, 0.1 is stored as
                        // 0.100000001490116.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = (float)MDMSDS.dCHOneScalingA;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = (float)MDMSDS.dCHOneScalingB;
                        // Exp gets the file's iCHOneAssistantUnit and UnitString gets
                        // CHOneLetterColumns. The switch below combines both into the scaling
                        // label through set.LR5092Exp.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = MDMSDS.iCHOneAssistantUnit;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = MDMSDS.CHOneLetterColumns;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = MDMSDS.iCHOneRadixPointPlace;

                        // DestinationData1/2 take the file's OriginalData A/B, and SourceData1/2
                        // take its ScalingResult A/B. CH2 uses the same mapping, so change the two
                        // together.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = (float)MDMSDS.dCHOneOriginalDataA;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = (float)MDMSDS.dCHOneOriginalDataB;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = (float)MDMSDS.dCHOneScalingResultA;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = (float)MDMSDS.dCHOneScalingResultB;
                        // SettingMethod_Example is copied directly from bCHOneSpecifyMethod.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SettingMethod_Example = MDMSDS.bCHOneSpecifyMethod; 
                        LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = MDMSDS.iCHOneUnit;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = MDMSDS.bCHOneIsUserAlarm;

                        // Alarm limits are cast to float as well, and the alarm labels later print
                        // these float values, not the file's originals.
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = (float)MDMSDS.CHOneUpperLimitValue;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = (float)MDMSDS.CHOneLowerLimitValue;
                        LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Output = MDMSDS.bCHOneAlarmInput;
                        
                        

                        //CHTwo
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled = MDMSDS.bCHTwoCHUser;
                        // CH2 follows the CH1 steps, except that it has no warm-up time and
                        // updates no LR504X panel.
                        LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = MDMSDS.CHTwoRemark;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Range = MDMSDS.iCHTwoMeterageArea;
                        if (MDMSDS.iCHTwoWorryUnnecessarily == 1)
                        {
                            LR5092.LR5092CollectorSet.LRSettings.CH2.Filter = true;
                        }
                        else
                        {
                            LR5092.LR5092CollectorSet.LRSettings.CH2.Filter = false;
                        }
                        // Same visibility rule as CH1: the LR5051 CH2 range and filter combos
                        // change only while that panel is shown.
                        if (LR5051CH2.Visible == true)
                        {
                            LR5051CH2.CboMeasuringRange.SelectedValue = MDMSDS.iCHTwoMeterageArea;
                            if (MDMSDS.iCHTwoWorryUnnecessarily == 1)
                            {
                                LR5051CH2.CboFilter.SelectedValue = true;
                            }
                            else
                            {
                                LR5051CH2.CboFilter.SelectedValue = false;
                            }
                        }
                        if (LR5021CH2.Visible == true)
                        {
                            LR5021CH2.CboMeasuringRange.SelectedValue = MDMSDS.iCHTwoMeterageArea;
                        }
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = MDMSDS.bCHTwoIsUsrScaling;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = (float)MDMSDS.dCHTwoScalingA;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = (float)MDMSDS.dCHTwoScalingB;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp= MDMSDS.iCHTwoAssistantUnit;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString= MDMSDS.CHTwoLetterColumns;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint= MDMSDS.iCHTwoRadixPointPlace;

                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = (float)MDMSDS.dCHTwoOriginalDataA;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = (float)MDMSDS.dCHTwoOriginalDataB;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = (float)MDMSDS.dCHTwoScalingResultA;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = (float)MDMSDS.dCHTwoScalingResultB;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SettingMethod_Example= MDMSDS.bCHTwoSpecifyMethod;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = MDMSDS.iCHOTwoUnit;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = MDMSDS.bCHTwoIsUserAlarm;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt= (float)MDMSDS.CHTwoUpperLimitValue;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit= (float)MDMSDS.CHTwoLowerLimitValue;
                        LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Output= MDMSDS.bCHTwoAlarmInput;
						

						//设置当前参数
                        this.CboModelKind.SelectedValue = (LR5092.LR500ModelKind)MDMSDS.iEquipmentModelName;
                        // Form-level controls follow the LRSettings copy. The model combo just
                        // above receives the file's number cast to LR500ModelKind, so it is
                        // matched as an enum value, not a plain int.
                        this.TxtModelComment.Text = MDMSDS.EquipmentMachineGenusComment;
                        this.CboAutoDispOff.SelectedValue = MDMSDS.bSaveElectricPowerSet;
                        this.TxtCH1Comment.Text = MDMSDS.CHOneRemark;
                        this.TxtCH2Comment.Text = MDMSDS.CHTwoRemark;
                        // The file stores the recording interval as iRegisterInterval.
                        // PublicClass.ChangeIndexToSecWithset converts it before it becomes
                        // SelectedValue, so the combo is matched on the converted value.
                        this.CboInterval.SelectedValue = LR5092.PublicClass.ChangeIndexToSecWithset(MDMSDS.iRegisterInterval);
                        this.CboOneDayHour.SelectedValue = MDMSDS.iSaveHour;
                        this.CboRecStartMethod.SelectedValue = MDMSDS.iRegisterStartMethod;
                        // RegisterStartTime is text. uint.Parse throws on non-numeric input or a
                        // negative value such as "-1", and PublicClass.ToDate turns the resulting
                        // unsigned number into the picker's DateTime.
                        this.DtpStartTime.Value = LR5092.PublicClass.ToDate(uint.Parse(MDMSDS.RegisterStartTime));
                        // The same text is parsed again and narrowed to int for LRSettings.
                        // Convert.ToInt32 throws OverflowException above 2147483647, so
                        // "3000000000" passes uint.Parse but fails here, after DtpStartTime has
                        // already been changed.
                        LR5092.LR5092CollectorSet.LRSettings.RecStartTime = System.Convert.ToInt32(uint.Parse(MDMSDS.RegisterStartTime));
                        // The stop time follows the same parse, convert and overflow rules as the
                        // start time, in the same order.
                        this.DtpStopTime.Value = LR5092.PublicClass.ToDate(uint.Parse(MDMSDS.RegisterStopTime));
                        LR5092.LR5092CollectorSet.LRSettings.RecStopTime= System.Convert.ToInt32(uint.Parse(MDMSDS.RegisterStopTime));
                        this.CboRecStopMethod.SelectedValue = MDMSDS.iRegisterStopMethod;
                        this.ChkPrecontractTime.Checked = MDMSDS.bPrecontractTimeData;
                        this.CboRecMode.SelectedValue = MDMSDS.iRegisterMode;

                        // Convert.ToInt16 turns the enum back into its number, so the cases are
                        // the raw model numbers 100 to 108. Any other number matches no case and
                        // leaves every scaling and alarm label as it was. A number outside Int16's
                        // range throws and lands in the catch.
                        switch (System.Convert.ToInt16((LR5092.LR500ModelKind)MDMSDS.iEquipmentModelName))
                        {
                            // Model 100 puts CH1 labels on LR50X1CH1 and CH2 labels on LR5001CH2;
                            // both channels get scaling and alarm text.
                            case 100:
                                {
                                    // Labels read back from LRSettings, not from MDMSDS, so they
                                    // show the float-cast values. For example, with A=2, B=0.5,
                                    // Exp=3 and UnitString "mV", the text is "A=2 B=0.5", then the
                                    // Res_Unit resource, then set.LR5092Exp(3), then "mV".
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        // When scaling is off, the label shows the Res_Use
                                        // resource text instead of the formula.
                                        this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled == true)
                                    {
                                        LR5001CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B
                                                + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        LR5001CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        // Alarm text is built from resoMangers, not resoMangert:
                                        // Res_lbl3 plus the high limit, a space, then Res_lbl4
                                        // plus the low limit. With limits 50 and 10, it reads
                                        // Res_lbl3 + "50 " + Res_lbl4 + "10".
                                        LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled == true)
                                    {
                                        LR5001CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        LR5001CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    break;
                                }
                            // Model 101 updates only the CH1 labels on LR50X1CH1. CH2 labels are
                            // left unchanged, even though LRSettings.CH2 was loaded above.
                            case 101:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    break;
                                }
                            // Model 102 uses the two LR5021 panels. Unlike the visibility-gated
                            // step above, it also sets their use and range combos from LRSettings
                            // whatever their visibility.
                            case 102:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR5021CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR5021CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled == true)
                                    {
                                        LR5021CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B
                                                    + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        LR5021CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");

                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR5021CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR5021CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled == true)
                                    {
                                        LR5021CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        LR5021CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    LR5021CH1.CboCHIsUse.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                                    LR5021CH1.CboMeasuringRange.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                                    LR5021CH2.CboCHIsUse.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                                    LR5021CH2.CboMeasuringRange.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                                    break;
                                }
                            // Model 103 runs the same steps as model 101: CH1 labels on LR50X1CH1
                            // only.
                            case 103:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR50X1CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR50X1CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR50X1CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR50X1CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    break;
                                }
                            // Models 104, 105 and 106 have identical bodies. Each sets the CH1
                            // labels on LR504XCH1 and its warm-up combo from PreheatSec, whether
                            // or not the panel is visible.
                            case 104:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                                        + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    LR504XCH1.CboWarmupTime.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                                    break;
                                }
                            case 105:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                                     + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    LR504XCH1.CboWarmupTime.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                                    break;
                                }
                            case 106:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR504XCH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR504XCH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR504XCH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    LR504XCH1.CboWarmupTime.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                                    break;
                                }
                            // Model 107 uses both LR5051 panels and sets their use, range and
                            // filter combos again from LRSettings. The filter shown therefore
                            // matches the Filter flag derived from the value-1 test above.
                            case 107:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR5051CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR5051CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled == true)
                                    {
                                        LR5051CH2.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B
                                                + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        LR5051CH2.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        LR5051CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        this.LR5051CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled == true)
                                    {
                                        LR5051CH2.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt + " " + resoMangers.GetString("Res_lbl4") + LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                                    }
                                    else
                                    {
                                        LR5051CH2.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }

                                    LR5051CH1.CboCHIsUse.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                                    LR5051CH1.CboMeasuringRange.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                                    LR5051CH1.CboFilter.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                                    LR5051CH2.CboCHIsUse.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                                    LR5051CH2.CboMeasuringRange.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                                    LR5051CH2.CboFilter.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Filter;
                                    break;
                                }
                            // Model 108 updates only CH1, on the LR5061CH1 panel.
                            case 108:
                                {
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled == true)
                                    {
                                        LR5061CH1.LblScaling.Text = "A=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A + " B=" + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B
                                            + this.resoMangert.GetString("Res_Unit") + set.LR5092Exp(LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp) + LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                                    }
                                    else
                                    {
                                        this.LR5061CH1.LblScaling.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    if (LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled == true)
                                    {
                                        // For this model, the alarm label shows only Res_lbl3 and
                                        // the high limit; LoLimit is loaded into LRSettings but
                                        // not displayed.
                                        LR5061CH1.LblAlarm.Text = this.resoMangers.GetString("Res_lbl3") + LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt;
                                    }
                                    else
                                    {
                                        this.LR5061CH1.LblAlarm.Text = this.resoMangert.GetString("Res_Use");
                                    }
                                    // The filter combo is set from CH1.Filter, while this case
                                    // leaves the range combo unchanged.
                                    LR5061CH1.CboFilter.SelectedValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Filter;
                                    break;
                                }
                        }
					}
					else
					{
						// This branch is reached when the deserializer returns any status other
						// than success, so nothing in LRSettings or the form has changed. The
						// dialog's label gets the text that
						// ReadWriteConf.ShowEquipmentModelNameIntToStrong produces from
						// MDMSDS.iEquipmentModelName.
						IMinitypeDataMeterSetOpenConfFileError OpenConfFileError = new IMinitypeDataMeterSetOpenConfFileError();
						OpenConfFileError.m_ModeNmaeLabel.Text = ReadOrWriteConfFile.ReadWriteConf.ShowEquipmentModelNameIntToStrong(MDMSDS.iEquipmentModelName);
						OpenConfFileError.ShowDialog();
					}
				}
				catch(System.Exception open)
				{
					// Any exception thrown in the try ends loading here: from the deserializer, a
					// Parse, a Convert or a control update. The full exception text from ToString,
					// which includes type, message and stack trace, is passed to the error dialog
					// before it opens modally.
					IMinitypeDataMeterSetSaveSetingError SaveSetingError = new IMinitypeDataMeterSetSaveSetingError();
					SaveSetingError.m_strErrorNews = open.ToString();
					SaveSetingError.ShowErrorNews();
					SaveSetingError.ShowDialog();
				}
                
			}
		}

		/// <summary>
		/// Opens a consult window for the model chosen in CboModelKind. The window is built first
		/// and stored in the SetConsultMDMSeting field, and it is shown only when its list has
		/// entries.
		/// </summary>
		private void BtnConsultMDMSet_Click(System.Object sender, System.EventArgs e)//咨询小型数据记录器
		{
			// Convert.ToInt32 returns 0 for a null SelectedValue, so with nothing selected the
			// window is built for model 0.
			this.SetConsultMDMSeting = new ISDCardSetConsultMDMSeting(System.Convert.ToInt32(this.CboModelKind.SelectedValue));

			// An empty list takes the notice path instead. The notice gets the combo's display
			// text, not its value, and the method returns without showing the consult window,
			// although the field still holds it.
			if (this.SetConsultMDMSeting.list.Count == 0)
			{
				//将不是与PC连接的小型数据记录器进行显示
				IDataCollectorSetNotHaveMimi noto = new IDataCollectorSetNotHaveMimi(this.CboModelKind.Text);
				noto.ShowDialog();
                return;
			}
			// Casting to IWin32Window selects the ShowDialog overload that takes an owner, so this
			// form owns the modal consult window while it is open.
			this.SetConsultMDMSeting.ShowDialog((IWin32Window)this);
		}
	}
}
