/*
 * Copies the stored settings for one logger model, picked by an LR500ModelKind value, from the
 * static LR5092CollectorSet into this form's controls. Each model branch first writes the shared
 * recording fields: comments, display-off, interval, start and stop method and time, last-data
 * saving, record mode and send flag. It then fills that model's channel panel, turning scaling and
 * alarm settings into label text built from resource strings. Every branch ends in return, so one
 * call fills exactly one model, and a kind with no branch changes nothing. Several models share
 * one channel panel, so that panel shows whichever of them was loaded last.
 */
using System;
using System.Globalization;
using System.Resources;
using System.Text;
using System.Windows.Forms;
using LR5092;

namespace Daltedor
{
	public partial class IDataCollectorSetEdit : Form
	{
		/// <summary>
		/// Reads settings and writes only to controls; it never changes LR5092CollectorSet. A
		/// branch leaves alone any control it does not set, and that control keeps its earlier
		/// value. For example, LR5011 does not touch the LR5001CH2 panel, so that panel keeps the
		/// labels from an earlier LR5001 load. Nothing here catches exceptions, so a failing
		/// assignment stops the rest of the branch.
		/// </summary>
		private void InavlidIDataCollectorSetEdit(LR500ModelKind enumKind)
		{
			// The kind is copied into two locals that hold the same value. Only the second one is
			// compared, and the chain checks it against nine kinds in turn.
			LR500ModelKind lr500ModelKind = enumKind;
			LR500ModelKind lr500ModelKind2 = lr500ModelKind;
			// LR5001 has two channels, shown on the LR50X1CH1 and LR5001CH2 panels. Each gets a
			// scaling label and an alarm label, and this branch loads no range, filter or warm-up
			// settings.
			if (lr500ModelKind2 == LR500ModelKind.LR5001)
			{
				// Every value comes from the static LR5092CollectorSet.LR5001 object, so the form
				// shows what was last stored there, not anything passed in with the kind.
				this.TxtModelComment.Text = LR5092CollectorSet.LR5001.ModuleComment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5001.AutoDispOff;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5001.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5001.CH2_Comment;
				// SelectedValue picks the item whose value matches IntervalSec. A stored value
				// that matches no item does not appear as a selection.
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5001.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5001.RecStartMethod;
				// The stored start time is cast to uint before PublicClass.ToDate, so a negative
				// stored value becomes a large unsigned number rather than staying negative. The
				// date is turned into text with the current culture, which is the format the
				// picker uses to parse it back into a date.
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5001.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5001.RecStopMethod;
				// Uses the same uint cast and current-culture conversion as the start time.
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5001.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5001.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5001.RecMode;
				// Visible is set to true here because the LR5061 branch hides CboRecMode and
				// label9. Without these two lines, loading LR5061 and then this model would leave
				// the record-mode choice hidden.
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5001.LR5092_SendComment;
				// Enabeled chooses between the formatted scaling text and the Res_NotUse text, so
				// a disabled channel shows no A, B, exponent or unit at all.
				if (LR5092CollectorSet.LR5001.CH1.Scaling.Enabeled)
				{
					// The label reads "A=<A> B=<B>", then the "Res_Unit" resource text, then the
					// exponent text from PublicClass.GetExpStr, then the unit string. A and B are
					// formatted with plain ToString, so the decimal separator follows the current
					// culture, as the date text does.
					this.LR50X1CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5001.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5001.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5001.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5001.CH1.Scaling.UnitString
					});
				}
				else
				{
					// Res_NotUse replaces the whole label, which also clears any scaling text left
					// over from an earlier load.
					this.LR50X1CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5001.CH2.Scaling.Enabeled)
				{
					// Uses the same layout as CH1. For example, A=2 and B=-1 start the label as
					// "A=2 B=-1", followed directly by the Res_Unit text, so any space before it
					// must come from the resource string itself.
					this.LR5001CH2.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5001.CH2.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5001.CH2.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5001.CH2.Scaling.Exp),
						LR5092CollectorSet.LR5001.CH2.Scaling.UnitString
					});
				}
				else
				{
					this.LR5001CH2.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// The alarm label is the Res_Low text, LoLimit, the Res_Hig text and HiLimt,
				// joined with no separators of their own. With LoLimit 10 and HiLimt 90 it reads
				// <Res_Low>10<Res_Hig>90, so any spacing has to come from the resources.
				if (LR5092CollectorSet.LR5001.CH1.Alarm.Enabled)
				{
					this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5001.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5001.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5001.CH2.Alarm.Enabled)
				{
					this.LR5001CH2.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5001.CH2.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5001.CH2.Alarm.HiLimt.ToString();
					// This return and the one after the else leave the method the same way. The
					// CH2 alarm label is the last step of the LR5001 branch in both cases.
					return;
				}
				this.LR5001CH2.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5011)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5011.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5011.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5011.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5011.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5011.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5011.RecStartMethod;
				// Start time is written before stop time, and nothing here compares them, so a
				// stored stop earlier than the start is shown as stored.
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5011.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5011.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5011.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5011.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5011.RecMode;
				// Shown again here too, because an earlier LR5061 load may have hidden these two
				// controls.
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5011.LR5092_SendComment;
				if (LR5092CollectorSet.LR5011.CH1.Scaling.Enabeled)
				{
					this.LR50X1CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5011.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5011.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5011.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5011.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR50X1CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// For this one-channel model the CH1 alarm is the last step, so both of its paths
				// return at once.
				if (LR5092CollectorSet.LR5011.CH1.Alarm.Enabled)
				{
					this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5011.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5011.CH1.Alarm.HiLimt.ToString();
					return;
				}
				this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5021)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5021.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5021.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5021.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5021.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5021.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5021.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5021.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5021.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5021.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5021.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5021.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5021.LR5092_SendComment;
				if (LR5092CollectorSet.LR5021.CH1.Scaling.Enabeled)
				{
					this.LR5021CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5021.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5021.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5021.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5021.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR5021CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// Unlike the one-channel branches, the CH1 steps do not return here, because the
				// CH2 labels and the combo boxes still follow.
				if (LR5092CollectorSet.LR5021.CH2.Scaling.Enabeled)
				{
					this.LR5021CH2.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5021.CH2.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5021.CH2.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5021.CH2.Scaling.Exp),
						LR5092CollectorSet.LR5021.CH2.Scaling.UnitString
					});
				}
				else
				{
					this.LR5021CH2.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// The alarm label is built as in LR5001. Both channels are done before any combo
				// box is set.
				if (LR5092CollectorSet.LR5021.CH1.Alarm.Enabled)
				{
					this.LR5021CH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5021.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5021.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR5021CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5021.CH2.Alarm.Enabled)
				{
					this.LR5021CH2.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5021.CH2.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5021.CH2.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR5021CH2.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// Enabled and Range are the only per-channel settings, besides the two labels,
				// that this branch loads for each channel.
				this.LR5021CH1.CboCHIsUse.SelectedValue = LR5092CollectorSet.LR5021.CH1.Enabled;
				this.LR5021CH1.CboMeasuringRange.SelectedValue = LR5092CollectorSet.LR5021.CH1.Range;
				this.LR5021CH2.CboCHIsUse.SelectedValue = LR5092CollectorSet.LR5021.CH2.Enabled;
				this.LR5021CH2.CboMeasuringRange.SelectedValue = LR5092CollectorSet.LR5021.CH2.Range;
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5031)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5031.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5031.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5031.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5031.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5031.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5031.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5031.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5031.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5031.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5031.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5031.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5031.LR5092_SendComment;
				if (LR5092CollectorSet.LR5031.CH1.Scaling.Enabeled)
				{
					this.LR50X1CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5031.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5031.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5031.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5031.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR50X1CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// As in LR5011, the CH1 alarm is the last step, so both of its paths return
				// immediately.
				if (LR5092CollectorSet.LR5031.CH1.Alarm.Enabled)
				{
					this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5031.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5031.CH1.Alarm.HiLimt.ToString();
					return;
				}
				this.LR50X1CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5041)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5041.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5041.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5041.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5041.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5041.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5041.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5041.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5041.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5041.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5041.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5041.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5041.LR5092_SendComment;
				if (LR5092CollectorSet.LR5041.CH1.Scaling.Enabeled)
				{
					// LR504XCH1 gets its scaling label from all three LR504x models, so it shows
					// whichever of them was loaded last.
					this.LR504XCH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5041.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5041.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5041.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5041.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR504XCH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5041.CH1.Alarm.Enabled)
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5041.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5041.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// CboWarmupTime is set only in the three LR504x branches, from each model's
				// CH1.PreheatSec, after the two labels.
				this.LR504XCH1.CboWarmupTime.SelectedValue = LR5092CollectorSet.LR5041.CH1.PreheatSec;
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5042)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5042.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5042.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5042.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5042.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5042.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5042.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5042.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5042.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5042.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5042.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5042.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5042.LR5092_SendComment;
				if (LR5092CollectorSet.LR5042.CH1.Scaling.Enabeled)
				{
					this.LR504XCH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5042.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5042.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5042.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5042.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR504XCH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5042.CH1.Alarm.Enabled)
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5042.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5042.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// This is the same warm-up step as in LR5041, and it is the last step of the
				// branch.
				this.LR504XCH1.CboWarmupTime.SelectedValue = LR5092CollectorSet.LR5042.CH1.PreheatSec;
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5043)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5043.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5043.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5043.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5043.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5043.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5043.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5043.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5043.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5043.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5043.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5043.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5043.LR5092_SendComment;
				if (LR5092CollectorSet.LR5043.CH1.Scaling.Enabeled)
				{
					this.LR504XCH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5043.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5043.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5043.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5043.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR504XCH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5043.CH1.Alarm.Enabled)
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5043.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5043.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR504XCH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// This is the same warm-up step as in LR5041, and it is the last step of the
				// branch.
				this.LR504XCH1.CboWarmupTime.SelectedValue = LR5092CollectorSet.LR5043.CH1.PreheatSec;
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5051)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5051.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5051.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5051.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5051.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5051.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5051.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5051.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5051.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5051.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5051.SaveLastData;
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5051.RecMode;
				this.CboRecMode.Visible = true;
				this.label9.Visible = true;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5051.LR5092_SendComment;
				if (LR5092CollectorSet.LR5051.CH1.Scaling.Enabeled)
				{
					this.LR5051CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5051.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5051.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5051.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5051.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR5051CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5051.CH2.Scaling.Enabeled)
				{
					// Same layout as the other scaling labels, here for the LR5051 second channel.
					this.LR5051CH2.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5051.CH2.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5051.CH2.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5051.CH2.Scaling.Exp),
						LR5092CollectorSet.LR5051.CH2.Scaling.UnitString
					});
				}
				else
				{
					this.LR5051CH2.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5051.CH1.Alarm.Enabled)
				{
					this.LR5051CH1.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5051.CH1.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5051.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR5051CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				if (LR5092CollectorSet.LR5051.CH2.Alarm.Enabled)
				{
					this.LR5051CH2.LblAlarm.Text = this.resoManger.GetString("Res_Low") + LR5092CollectorSet.LR5051.CH2.Alarm.LoLimit.ToString() + this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5051.CH2.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR5051CH2.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// LR5051 is the only branch that loads Filter for two channels. The combo boxes
				// are set only after all four labels are written.
				this.LR5051CH1.CboCHIsUse.SelectedValue = LR5092CollectorSet.LR5051.CH1.Enabled;
				this.LR5051CH1.CboMeasuringRange.SelectedValue = LR5092CollectorSet.LR5051.CH1.Range;
				this.LR5051CH1.CboFilter.SelectedValue = LR5092CollectorSet.LR5051.CH1.Filter;
				this.LR5051CH2.CboCHIsUse.SelectedValue = LR5092CollectorSet.LR5051.CH2.Enabled;
				this.LR5051CH2.CboMeasuringRange.SelectedValue = LR5092CollectorSet.LR5051.CH2.Range;
				this.LR5051CH2.CboFilter.SelectedValue = LR5092CollectorSet.LR5051.CH2.Filter;
				return;
			}
			else if (lr500ModelKind2 == LR500ModelKind.LR5061)
			{
				this.TxtModelComment.Text = LR5092CollectorSet.LR5061.ModuleComment;
				this.TxtCH1Comment.Text = LR5092CollectorSet.LR5061.CH1_Comment;
				this.TxtCH2Comment.Text = LR5092CollectorSet.LR5061.CH2_Comment;
				this.CboAutoDispOff.SelectedValue = LR5092CollectorSet.LR5061.AutoDispOff;
				this.CboInterval.SelectedValue = LR5092CollectorSet.LR5061.IntervalSec;
				this.CboRecStartMethod.SelectedValue = LR5092CollectorSet.LR5061.RecStartMethod;
				this.DtpStartTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5061.RecStartTime).ToString(CultureInfo.CurrentCulture);
				this.CboRecStopMethod.SelectedValue = LR5092CollectorSet.LR5061.RecStopMethod;
				this.DtpStopTime.Text = PublicClass.ToDate((uint)LR5092CollectorSet.LR5061.RecStopTime).ToString(CultureInfo.CurrentCulture);
				this.ChkPrecontractTime.Checked = LR5092CollectorSet.LR5061.SaveLastData;
				// RecMode is still written before the combo box is hidden, so the hidden control
				// holds LR5061's value until another branch overwrites it.
				this.CboRecMode.SelectedValue = LR5092CollectorSet.LR5061.RecMode;
				// All eight other branches set these two controls back to visible, so the hiding
				// lasts only while LR5061 is loaded.
				this.CboRecMode.Visible = false;
				this.label9.Visible = false;
				this.ChkSendSeting.Checked = LR5092CollectorSet.LR5061.LR5092_SendComment;
				// CboOneDayHour is set only in this branch, from SaveHour. Other models leave it
				// as it was.
				this.CboOneDayHour.SelectedValue = LR5092CollectorSet.LR5061.SaveHour;
				if (LR5092CollectorSet.LR5061.CH1.Scaling.Enabeled)
				{
					this.LR5061CH1.LblScaling.Text = string.Concat(new string[]
					{
						"A=",
						LR5092CollectorSet.LR5061.CH1.Scaling.A.ToString(),
						" B=",
						LR5092CollectorSet.LR5061.CH1.Scaling.B.ToString(),
						this.resoManger.GetString("Res_Unit"),
						PublicClass.GetExpStr(LR5092CollectorSet.LR5061.CH1.Scaling.Exp),
						LR5092CollectorSet.LR5061.CH1.Scaling.UnitString
					});
				}
				else
				{
					this.LR5061CH1.LblScaling.Text = this.resoManger.GetString("Res_NotUse");
				}
				// Unlike the other models, this alarm label shows only the high limit, and LoLimit
				// is not read. For example, HiLimt 80 gives <Res_Hig>80.
				if (LR5092CollectorSet.LR5061.CH1.Alarm.Enabled)
				{
					this.LR5061CH1.LblAlarm.Text = this.resoManger.GetString("Res_Hig") + LR5092CollectorSet.LR5061.CH1.Alarm.HiLimt.ToString();
				}
				else
				{
					this.LR5061CH1.LblAlarm.Text = this.resoManger.GetString("Res_NotUse");
				}
				// Only the filter is loaded for this channel. Unlike LR5021 and LR5051, no in-use
				// or range combo box is set.
				this.LR5061CH1.CboFilter.SelectedValue = LR5092CollectorSet.LR5061.CH1.Filter;
				// Last branch of the chain. A kind that matches none of the nine branches reaches
				// the end of the method without changing any control.
				return;
			}
		}
	}
}
