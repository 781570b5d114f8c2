/*
 * Loads one stored logger setting into this form and into the shared collector settings.
 * showMessage picks the entry at _Index from one of two lists, chosen by flag: 1 reads
 * LR5092.LR5092SDCardSet.LRSettingsList as LR5000Settings, and 2 reads LRSettingsXML as
 * LR5092.SDSetXml. It fills the general controls, then switches on the module kind to write
 * scaling and alarm summaries into the matching channel panels. It then copies the values into
 * LR5092.LR5092CollectorSet.LRSettings. General fields are read back from the controls just
 * filled, and channel fields come straight from the entry. With any other flag value it only makes
 * the recording-mode label and combo visible.
 */
namespace Daltedor
{
	using System;
	using System.Windows.Forms;
	using System.Data;
	using System.Text;
	using System.Resources;
	using Brilavel.LR5000.Comm.ClassLR5000Info;

	
	/// <summary>
	/// 】SDカードから設定読み込み
	/// </summary>
	public partial class ISDCardSetEdit:System.Windows.Forms.Form
	{
		/// <summary>
		/// Needs flag and _Index set before the call, and the combo boxes already filled with
		/// items. Otherwise SelectedValue finds no match and the (int) casts in the write-back
		/// section fail.
		/// </summary>
		public void showMessage()
		{
			// Visibility is restored on every call because module kind 108 hides these two
			// controls. Without this, loading a 108 entry and then another kind would leave the
			// recording mode hidden.
			label9.Visible = true;
			CboRecMode.Visible = true;
			if(flag == 1)
			{
				// The new instance is replaced at once by the list element on the next line.
				LR5000Settings isdfile = new LR5000Settings();						//LR5092 SD保存的参数
				// The element at _Index is cast to LR5000Settings, so an element of another type
				// throws InvalidCastException here, before any control changes.
				isdfile = (LR5000Settings)LR5092.LR5092SDCardSet.LRSettingsList[_Index];
				// The stored int is cast to the LR500ModelKind enum so the combo compares it
				// against values of that type. The write-back later unboxes the selected enum back
				// to int.
				CboModelKind.SelectedValue = (LR5092.LR500ModelKind)isdfile.ModuleKind;
				this.TxtModelComment.Text = isdfile.ModuleComment;
				CboAutoDispOff.SelectedValue = isdfile.AutoDispOff;
				TxtCH1Comment.Text = isdfile.CH1_Comment;
				TxtCH2Comment.Text = isdfile.CH2_Comment;
				m_DataCollectorSetIsSendSetingCheckBox.Checked = isdfile.LR5092_SendComment;
				CboInterval.SelectedValue = isdfile.IntervalSec;
				CboRecStartMethod.SelectedValue = isdfile.RecStartMethod;
				CboRecStopMethod.SelectedValue = isdfile.RecStopMethod;
				// The stored int is reinterpreted as uint before LR5092.PublicClass.ToDate turns
				// it into a DateTime. In the default unchecked context a negative value becomes a
				// large unsigned number rather than failing. ToTime reverses this when the value
				// is written back.
				DtpStartTime.Value = LR5092.PublicClass.ToDate((uint)isdfile.RecStartTime);
				DtpStopTime.Value = LR5092.PublicClass.ToDate((uint)isdfile.RecStopTime);
				this.ChkPrecontractTime.Checked = isdfile.SaveLastData;
				CboRecMode.SelectedValue = isdfile.RecMode;
				CboOneDayHour.SelectedValue = isdfile.SaveHour;
				// The module kind decides which channel panel controls receive the summaries. Only
				// kinds 100 to 108 have cases. Any other value skips the switch, keeps the panel
				// labels from the previous load, and goes on to the write-back.
				switch (isdfile.ModuleKind)
				{
					// Kind 100 writes channel 1 to the LR50X1CH1 panel and channel 2 to the
					// LR5001CH2 panel. It sets labels only, no combo boxes.
					case 100:
						// The scaling summary is "A=", A, " B=", B, the Res_Unit resource text,
						// the text set.LR5092Exp returns for Exp, and the unit string. For
						// example, A=2 and B=0.5 give a label starting "A=2 B=0.5", followed by
						// the resource text. When scaling is off, the label shows the Res_Use
						// resource instead.
						if (isdfile.CH1.Scaling.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						// The same scaling summary for channel 2, shown on the second-channel
						// panel of this kind.
						if (isdfile.CH2.Scaling.Enabeled)
							LR5001CH2.LblScaling.Text = "A=" + isdfile.CH2.Scaling.A.ToString() + " B=" + isdfile.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH2.Scaling.Exp) + isdfile.CH2.Scaling.UnitString;
						else
							LR5001CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						// The alarm summary is the Res_lbl3 text and the high limit, a space, then
						// the Res_lbl4 text and the low limit, both taken from resoMangers.
						// Scaling and unit texts, and the disabled text, come from resoMangert.
						if (isdfile.CH1.Alarm.Enabled)
						LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						// Channel 2 alarm summary, built the same way as channel 1.
						if (isdfile.CH2.Alarm.Enabled)
							LR5001CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH2.Alarm.LoLimit.ToString();
						else
							LR5001CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kind 101 fills only channel 1 on the LR50X1CH1 panel. Its CH2 values are
					// still copied into the collector settings further down.
					case 101:
						if (isdfile.CH1.Scaling.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						// In this case the alarm text has no space between the high limit and the
						// Res_lbl4 text, so the two run together on the label.
						if (isdfile.CH1.Alarm.Enabled)
							LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kind 102 uses the LR5021 panels for both channels. Beyond the labels, it
					// also sets their channel-use and measuring-range combos.
					case 102:
						if (isdfile.CH1.Scaling.Enabeled)
							LR5021CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR5021CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH2.Scaling.Enabeled)
							LR5021CH2.LblScaling.Text = "A=" + isdfile.CH2.Scaling.A.ToString() + " B=" + isdfile.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH2.Scaling.Exp) + isdfile.CH2.Scaling.UnitString;
						else
							LR5021CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH1.Alarm.Enabled)
						LR5021CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR5021CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH2.Alarm.Enabled)
							LR5021CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH2.Alarm.LoLimit.ToString();
						else
							LR5021CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						// Only kinds 102 and 107 set the channel-use and range combos. For other
						// kinds these values reach the collector settings only through the direct
						// channel copy below.
						LR5021CH1.CboCHIsUse.SelectedValue = isdfile.CH1.Enabled;
						LR5021CH1.CboMeasuringRange.SelectedValue = isdfile.CH1.Range;
						LR5021CH2.CboCHIsUse.SelectedValue = isdfile.CH2.Enabled;
						LR5021CH2.CboMeasuringRange.SelectedValue = isdfile.CH2.Range;
						break;
					// Kind 103 fills the same LR50X1CH1 panel labels as kind 101.
					case 103:
						if (isdfile.CH1.Scaling.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH1.Alarm.Enabled)
							LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kinds 104, 105 and 106 use the single LR504XCH1 panel. They add a warm-up
					// time combo to the labels.
					case 104:
						// This case fills the alarm label before the scaling label. The two labels
						// are separate, so the order has no effect on the result.
						if (isdfile.CH1.Alarm.Enabled)
							LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						// In kinds 104 and 105 the scaling text has no space before "B=", so A=2
						// and B=0.5 read "A=2B=0.5".
						if (isdfile.CH1.Scaling.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + "B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						// PreheatSec is given straight to SelectedValue, so it only selects an
						// item whose value equals it. The warm-up combo is set only for kinds 104
						// to 106.
						LR504XCH1.CboWarmupTime.SelectedValue = isdfile.CH1.PreheatSec;
						break;
					// Kind 105 is handled exactly like kind 104.
					case 105:
						if (isdfile.CH1.Alarm.Enabled)
							LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH1.Scaling.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + "B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						LR504XCH1.CboWarmupTime.SelectedValue = isdfile.CH1.PreheatSec;
						break;
					// Kind 106 matches 104 and 105, but its scaling text keeps the space before
					// "B=".
					case 106:
						if (isdfile.CH1.Scaling.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH1.Alarm.Enabled)
							LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR504XCH1.CboWarmupTime.SelectedValue = isdfile.CH1.PreheatSec;
						break;
					// Kind 107 uses the LR5051 panels for both channels. It sets channel use,
					// measuring range and filter on each of them.
					case 107:
						if (isdfile.CH1.Scaling.Enabeled)
							LR5051CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR5051CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH2.Scaling.Enabeled)
							LR5051CH2.LblScaling.Text = "A=" + isdfile.CH2.Scaling.A.ToString() + " B=" + isdfile.CH2.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH2.Scaling.Exp) + isdfile.CH2.Scaling.UnitString;
						else
							LR5051CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH1.Alarm.Enabled)
						LR5051CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH1.Alarm.LoLimit.ToString();
						else
							LR5051CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdfile.CH2.Alarm.Enabled)
							LR5051CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdfile.CH2.Alarm.LoLimit.ToString();
						else
							LR5051CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR5051CH1.CboCHIsUse.SelectedValue = isdfile.CH1.Enabled;
						LR5051CH1.CboCHIsUse.SelectedValue = isdfile.CH1.Enabled;
						LR5051CH1.CboMeasuringRange.SelectedValue = isdfile.CH1.Range;
						// The filter combo is set only for kinds 107 and 108.
						LR5051CH1.CboFilter.SelectedValue = isdfile.CH1.Filter;
						LR5051CH2.CboCHIsUse.SelectedValue = isdfile.CH2.Enabled;
						LR5051CH2.CboMeasuringRange.SelectedValue = isdfile.CH2.Range;
						LR5051CH2.CboFilter.SelectedValue = isdfile.CH2.Filter;
						break;
					// Kind 108 has a single LR5061CH1 panel. Its alarm label and the
					// recording-mode controls differ from every other kind.
					case 108:
						if (isdfile.CH1.Scaling.Enabeled)
							LR5061CH1.LblScaling.Text = "A=" + isdfile.CH1.Scaling.A.ToString() + " B=" + isdfile.CH1.Scaling.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdfile.CH1.Scaling.Exp) + isdfile.CH1.Scaling.UnitString;
						else
							LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						// Only the high limit is shown for this kind. The low limit is left out of
						// the label but still copied into the collector settings below.
						if (isdfile.CH1.Alarm.Enabled)
						LR5061CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdfile.CH1.Alarm.HiLimt.ToString();
						else
							LR5061CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR5061CH1.CboFilter.SelectedValue = isdfile.CH1.Filter;
						// Hiding these controls for kind 108 does not skip CboRecMode in the
						// write-back. Its SelectedValue, still set from the entry above, is copied
						// anyway.
						label9.Visible = false;
						CboRecMode.Visible = false;
						break;
				}
				// The general settings are read back from the controls, not from isdfile. If a
				// stored value matched no combo item, SelectedValue is null and the (int) unboxing
				// throws NullReferenceException. In that case the collector settings stay partly
				// updated, from this line on.
				LR5092.LR5092CollectorSet.LRSettings.ModuleKind = (int)CboModelKind.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
				// Convert.ToBoolean turns a null selection into false rather than throwing, unlike
				// the int casts around it.
				LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
				LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
				LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = TxtCH2Comment.Text;
				LR5092.LR5092CollectorSet.LRSettings.IntervalSec = (int)CboInterval.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.RecStartMethod = (int)CboRecStartMethod.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.RecStopMethod = (int)CboRecStopMethod.SelectedValue;
				// ToTime turns the picker's DateTime back into the stored uint form, which is then
				// cast to int. This mirrors the ToDate call used when the entry was loaded.
				LR5092.LR5092CollectorSet.LRSettings.RecStartTime =(int)LR5092.PublicClass.ToTime(DtpStartTime.Value);
				LR5092.LR5092CollectorSet.LRSettings.RecStopTime = (int)LR5092.PublicClass.ToTime(DtpStopTime.Value);
				LR5092.LR5092CollectorSet.LRSettings.RecMode = (int)CboRecMode.SelectedValue;
				// In this branch the send-comment checkbox state is copied to the collector
				// settings. The flag 2 branch does not copy it.
				LR5092.LR5092CollectorSet.LRSettings.LR5092_SendComment = m_DataCollectorSetIsSendSetingCheckBox.Checked;
				
				// No control shows the serial number, so it is taken directly from the stored
				// entry.
				LR5092.LR5092CollectorSet.LRSettings.SerialNumber = isdfile.SerialNumber;

				// Channel settings bypass the panels and are copied field by field from the entry.
				// Both channels are copied for every module kind, including kinds that show only
				// one channel.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled = isdfile.CH1.Enabled;
				// In this branch the scaling enable flag is copied before the other scaling
				// fields. The flag 2 branch copies it last.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = isdfile.CH1.Scaling.Enabeled;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Range = isdfile.CH1.Range;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = isdfile.CH1.Filter;
				LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = isdfile.CH1.PreheatSec;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = isdfile.CH1.Scaling.A;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = isdfile.CH1.Scaling.B;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = isdfile.CH1.Scaling.Exp;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = isdfile.CH1.Scaling.UnitString;
				// DpPoint, the two source and two destination values, and SettingMethod_Example
				// are never shown on the form. They are carried over only through this copy.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = isdfile.CH1.Scaling.DpPoint;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = isdfile.CH1.Scaling.SourceData1;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = isdfile.CH1.Scaling.SourceData2;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = isdfile.CH1.Scaling.DestinationData1;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = isdfile.CH1.Scaling.DestinationData2;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SettingMethod_Example = isdfile.CH1.Scaling.SettingMethod_Example;
				LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = isdfile.CH1.UnitString;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = isdfile.CH1.Alarm.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = isdfile.CH1.Alarm.HiLimt;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = isdfile.CH1.Alarm.LoLimit;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Output = isdfile.CH1.Alarm.Output;

				// Channel 2 is copied with the same fields in the same order as channel 1.
				LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled = isdfile.CH2.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = isdfile.CH2.Scaling.Enabeled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Range = isdfile.CH2.Range;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Filter = isdfile.CH2.Filter;
				LR5092.LR5092CollectorSet.LRSettings.CH2.PreheatSec = isdfile.CH2.PreheatSec;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = isdfile.CH2.Scaling.A;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = isdfile.CH2.Scaling.B;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp = isdfile.CH2.Scaling.Exp;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = isdfile.CH2.Scaling.UnitString;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = isdfile.CH2.Scaling.DpPoint;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = isdfile.CH2.Scaling.SourceData1;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = isdfile.CH2.Scaling.SourceData2;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = isdfile.CH2.Scaling.DestinationData1;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = isdfile.CH2.Scaling.DestinationData2;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SettingMethod_Example = isdfile.CH2.Scaling.SettingMethod_Example;
				LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = isdfile.CH2.UnitString;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = isdfile.CH2.Alarm.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = isdfile.CH2.Alarm.HiLimt;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = isdfile.CH2.Alarm.LoLimit;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Output = isdfile.CH2.Alarm.Output;
				// Ends the call once the LR5000Settings entry has been applied, so the flag 2
				// branch is never reached.
				return;
			}
			// Same steps for an entry read from LRSettingsXML. The source field names differ:
			// ModuleNum, Recstar, Recstop, RecstartTime, RecstopTime, per-channel CHComment,
			// ScalingSetting, UintString, DpPoiint, SettingMethod and Serial.
			if(flag == 2)
			{
				// As in the first branch, this instance is replaced by the list element right
				// away.
				LR5092.SDSetXml isdxml = new LR5092.SDSetXml();						//LR5016 保存的SET参数
				// The element at _Index must be an LR5092.SDSetXml, or the cast throws before any
				// control is touched.
				isdxml = (LR5092.SDSetXml)LR5092.LR5092SDCardSet.LRSettingsXML[_Index];
				// ModuleNum is cast to LR500ModelKind so the combo can match it, as in the first
				// branch.
				CboModelKind.SelectedValue = (LR5092.LR500ModelKind)isdxml.ModuleNum;
				TxtModelComment.Text = isdxml.ModuleComment;
				CboAutoDispOff.SelectedValue = isdxml.AutoDispOff;
				// Channel comments sit inside each channel object here, while the LR5000Settings
				// entry holds them as top-level CH1_Comment and CH2_Comment.
				TxtCH1Comment.Text = isdxml.CH1.CHComment;
				TxtCH2Comment.Text = isdxml.CH2.CHComment;
				m_DataCollectorSetIsSendSetingCheckBox.Checked = isdxml.LR5092_SendComment;
				CboInterval.SelectedValue = isdxml.IntervalSec;
				CboRecStartMethod.SelectedValue = isdxml.Recstar;
				CboRecStopMethod.SelectedValue = isdxml.Recstop;
				// The same signed-to-unsigned reinterpretation as the first branch applies before
				// ToDate.
				DtpStartTime.Value = LR5092.PublicClass.ToDate((uint)isdxml.RecstartTime);	
				DtpStopTime.Value = LR5092.PublicClass.ToDate((uint)isdxml.RecstopTime);
				this.ChkPrecontractTime.Checked = isdxml.SaveLastData;
				CboRecMode.SelectedValue = isdxml.RecMode;
				CboOneDayHour.SelectedValue = isdxml.SaveHour;
				// The module-kind switch has the same cases and panels as the first branch, but
				// reads scaling from ScalingSetting and the unit from UintString.
				switch (isdxml.ModuleNum)
				{
					// Kind 100 again uses LR50X1CH1 and LR5001CH2, with labels only.
					case 100:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.ScalingSetting.Enabeled)
							LR5001CH2.LblScaling.Text = "A=" + isdxml.CH2.ScalingSetting.A.ToString() + " B=" + isdxml.CH2.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH2.ScalingSetting.Exp) + isdxml.CH2.ScalingSetting.UintString;
						else
							LR5001CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.Alarm.Enabled)
							LR5001CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH2.Alarm.LoLimit.ToString();
						else
							LR5001CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kind 101 fills channel 1 only. Here the alarm text keeps the space between
					// the two limits.
					case 101:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
							LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kind 102 sets labels plus the channel-use and range combos on both LR5021
					// panels.
					case 102:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR5021CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR5021CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.ScalingSetting.Enabeled)
							LR5021CH2.LblScaling.Text = "A=" + isdxml.CH2.ScalingSetting.A.ToString() + " B=" + isdxml.CH2.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH2.ScalingSetting.Exp) + isdxml.CH2.ScalingSetting.UintString;
						else
							LR5021CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR5021CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR5021CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.Alarm.Enabled)
							LR5021CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH2.Alarm.LoLimit.ToString();
						else
							LR5021CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR5021CH1.CboCHIsUse.SelectedValue = isdxml.CH1.Enabled;
						LR5021CH1.CboMeasuringRange.SelectedValue = isdxml.CH1.Range;
						LR5021CH2.CboCHIsUse.SelectedValue = isdxml.CH2.Enabled;
						LR5021CH2.CboMeasuringRange.SelectedValue = isdxml.CH2.Range;
						break;
					// Kind 103 fills the LR50X1CH1 labels, as kind 101 does.
					case 103:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR50X1CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR50X1CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR50X1CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR50X1CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						break;
					// Kinds 104 to 106 in this branch fill scaling before alarm and keep the space
					// before "B=".
					case 104:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						// The warm-up combo takes PreheatSec from the XML entry's channel 1. It
						// only selects a matching item.
						LR504XCH1.CboWarmupTime.SelectedValue = isdxml.CH1.PreheatSec;
						break;
					case 105:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR504XCH1.CboWarmupTime.SelectedValue = isdxml.CH1.PreheatSec;
						break;
					case 106:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR504XCH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR504XCH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR504XCH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR504XCH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR504XCH1.CboWarmupTime.SelectedValue = isdxml.CH1.PreheatSec;
						break;
					// Kind 107 sets use, range and filter on both LR5051 panels, each value once.
					case 107:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR5051CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR5051CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.ScalingSetting.Enabeled)
							LR5051CH2.LblScaling.Text = "A=" + isdxml.CH2.ScalingSetting.A.ToString() + " B=" + isdxml.CH2.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH2.ScalingSetting.Exp) + isdxml.CH2.ScalingSetting.UintString;
						else
							LR5051CH2.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR5051CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH1.Alarm.LoLimit.ToString();
						else
							LR5051CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH2.Alarm.Enabled)
							LR5051CH2.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH2.Alarm.HiLimt.ToString() + " " + resoMangers.GetString("Res_lbl4") + isdxml.CH2.Alarm.LoLimit.ToString();
						else
							LR5051CH2.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR5051CH1.CboCHIsUse.SelectedValue = isdxml.CH1.Enabled;
						LR5051CH1.CboMeasuringRange.SelectedValue = isdxml.CH1.Range;
						LR5051CH1.CboFilter.SelectedValue = isdxml.CH1.Filter;
						LR5051CH2.CboCHIsUse.SelectedValue = isdxml.CH2.Enabled;
						LR5051CH2.CboMeasuringRange.SelectedValue = isdxml.CH2.Range;
						LR5051CH2.CboFilter.SelectedValue = isdxml.CH2.Filter;
						break;
					// Kind 108 again shows only the high limit and hides the recording-mode
					// controls. The write-back still reads CboRecMode.
					case 108:
						if (isdxml.CH1.ScalingSetting.Enabeled)
							LR5061CH1.LblScaling.Text = "A=" + isdxml.CH1.ScalingSetting.A.ToString() + " B=" + isdxml.CH1.ScalingSetting.B.ToString() + resoMangert.GetString("Res_Unit") + set.LR5092Exp(isdxml.CH1.ScalingSetting.Exp) + isdxml.CH1.ScalingSetting.UintString;
						else
							LR5061CH1.LblScaling.Text = resoMangert.GetString("Res_Use");
						if (isdxml.CH1.Alarm.Enabled)
						LR5061CH1.LblAlarm.Text = resoMangers.GetString("Res_lbl3") + isdxml.CH1.Alarm.HiLimt.ToString();
						else
							LR5061CH1.LblAlarm.Text = resoMangert.GetString("Res_Use");
						LR5061CH1.CboFilter.SelectedValue = isdxml.CH1.Filter;
						label9.Visible = false;
						CboRecMode.Visible = false;
						break;
				}
				// The general fields are read from the controls again, so a null SelectedValue
				// from an unmatched stored value throws here as well.
				LR5092.LR5092CollectorSet.LRSettings.ModuleKind = (int)CboModelKind.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.ModuleComment = TxtModelComment.Text;
				LR5092.LR5092CollectorSet.LRSettings.AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
				LR5092.LR5092CollectorSet.LRSettings.CH1_Comment = TxtCH1Comment.Text;
				LR5092.LR5092CollectorSet.LRSettings.CH2_Comment = TxtCH2Comment.Text;
				LR5092.LR5092CollectorSet.LRSettings.IntervalSec = (int)CboInterval.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.RecStartMethod = (int)CboRecStartMethod.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.RecStopMethod = (int)CboRecStopMethod.SelectedValue;
				LR5092.LR5092CollectorSet.LRSettings.RecStartTime = (int)LR5092.PublicClass.ToTime(DtpStartTime.Value);
				LR5092.LR5092CollectorSet.LRSettings.RecStopTime = (int)LR5092.PublicClass.ToTime(DtpStopTime.Value);
				LR5092.LR5092CollectorSet.LRSettings.RecMode = (int)CboRecMode.SelectedValue;
				// Serial maps to SerialNumber. Like the first branch, it comes straight from the
				// entry.
				LR5092.LR5092CollectorSet.LRSettings.SerialNumber = isdxml.Serial;

				// This branch copies the channel fields without the scaling enable flag. That flag
				// is copied at the end, after both channels.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled = isdxml.CH1.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Range = isdxml.CH1.Range;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Filter = isdxml.CH1.Filter;
				LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec = isdxml.CH1.PreheatSec;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A = isdxml.CH1.ScalingSetting.A;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B = isdxml.CH1.ScalingSetting.B;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp = isdxml.CH1.ScalingSetting.Exp;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString = isdxml.CH1.ScalingSetting.UintString;
				// The XML names map onto the collector names: DpPoiint goes to DpPoint,
				// SettingMethod to SettingMethod_Example, and UintString to UnitString.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint = isdxml.CH1.ScalingSetting.DpPoiint;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1 = isdxml.CH1.ScalingSetting.SourceData1;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2 = isdxml.CH1.ScalingSetting.SourceData2;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1 = isdxml.CH1.ScalingSetting.DestinationData1;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2 = isdxml.CH1.ScalingSetting.DestinationData2;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SettingMethod_Example = isdxml.CH1.ScalingSetting.SettingMethod;
				// The channel-level unit string is separate from the scaling unit string copied
				// just above.
				LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString = isdxml.CH1.UintString;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled = isdxml.CH1.Alarm.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt = isdxml.CH1.Alarm.HiLimt;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit = isdxml.CH1.Alarm.LoLimit;
				LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Output = isdxml.CH1.Alarm.Output;

				// Channel 2 follows the same mapping as channel 1.
				LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled = isdxml.CH2.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Range = isdxml.CH2.Range;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Filter = isdxml.CH2.Filter;
				LR5092.LR5092CollectorSet.LRSettings.CH2.PreheatSec = isdxml.CH2.PreheatSec;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A = isdxml.CH2.ScalingSetting.A;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B = isdxml.CH2.ScalingSetting.B;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp = isdxml.CH2.ScalingSetting.Exp;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString = isdxml.CH2.ScalingSetting.UintString;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint = isdxml.CH2.ScalingSetting.DpPoiint;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1 = isdxml.CH2.ScalingSetting.SourceData1;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2 = isdxml.CH2.ScalingSetting.SourceData2;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1 = isdxml.CH2.ScalingSetting.DestinationData1;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2 = isdxml.CH2.ScalingSetting.DestinationData2;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SettingMethod_Example = isdxml.CH2.ScalingSetting.SettingMethod;
				LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString = isdxml.CH2.UintString;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled = isdxml.CH2.Alarm.Enabled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt = isdxml.CH2.Alarm.HiLimt;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit = isdxml.CH2.Alarm.LoLimit;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Output = isdxml.CH2.Alarm.Output;

				// Both channels' scaling enable flags are copied here, last.
				LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled = isdxml.CH1.ScalingSetting.Enabeled;
				LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled = isdxml.CH2.ScalingSetting.Enabeled;
			
			}	
		}
	}
}
