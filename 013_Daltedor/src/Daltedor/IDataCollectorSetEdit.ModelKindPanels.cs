/*
 * Switches the edit form's layout whenever the user picks a logger model in CboModelKind. Each
 * model decides which one or two monitor panels appear, whether the second-channel comment and
 * group controls appear, whether CboOneDayHour appears, and which recording-interval list fills
 * CboInterval. The handler first calls HidAllScalingWnd, then shows the panels for the chosen
 * model. It then sets m_bFlagOperation and passes a model value to InavlidIDataCollectorSetEdit.
 * Several models share one panel field, so one monitor control can serve more than one model.
 */
#region Using Directives

using System;
using System.Xml.Schema;
using System.Windows.Forms;
using Daltedor;
using LR5092;

#endregion

namespace Daltedor
{
	/// <summary>
	/// IDataCollectorSetEdit の概要の説明です。
	/// </summary>
	public partial class IDataCollectorSetEdit : System.Windows.Forms.Form
	{
		/// <summary>
		/// The second-channel controls and the interval and hour combos below are shown, hidden or
		/// rebound by the model handler, depending on the model chosen.
		/// </summary>
		private System.Windows.Forms.GroupBox GrpCH2;
		private System.Windows.Forms.ComboBox CboInterval;
		private System.Windows.Forms.TextBox TxtCH2Comment;
		private System.Windows.Forms.Label LblCH2Comment;
		private System.Windows.Forms.ComboBox CboModelKind;
		private System.Windows.Forms.ComboBox CboOneDayHour;

		/// <summary>
		/// Every branch of the model handler sets this to true before calling
		/// InavlidIDataCollectorSetEdit, and nothing in this handler sets it back to false.
		/// </summary>
		public bool m_bFlagOperation = false;

		IDataCollectorSetX1 LR50X1CH1; // （LR5001×1 または LR5011×1）CH1モニター
		IDataCollectorSetX1 LR5001CH2; // （LR5001×1）CH2モニター
		IDataCollectorSet4X LR504XCH1; // （LR5041×1or2 または LR5042×2 または LR5043×3 または LR5044×4 または LR5045×5）CH1モニター
		public IDataCollectorSet61 LR5061CH1; // （LR5061×1）CH1モニター
		IDataCollectorSet21 LR5021CH1; // （LR5021×2）CH1モニター
		IDataCollectorSet21 LR5021CH2; // （LR5021×2）CH2モニター
		IDataCollectorSet51 LR5051CH1; // （LR5051×2）CH1モニター
		IDataCollectorSet51 LR5051CH2; // （LR5051×2）CH2モニター


		/// <summary>
		/// Runs on each selection change of the model combo; the panels left visible afterwards are
		/// exactly the ones the matching case turns on.
		/// </summary>
		private void CboModelKind_SelectedIndexChanged(object sender, System.EventArgs e)
		{

			// The type check skips any selection that is not an LR500ModelKind, such as a null
			// value, so no layout change happens for it.
			if (this.CboModelKind.SelectedValue is LR500ModelKind)
			{
				// Hiding first matters because each case only turns panels on; without this call,
				// panels from the earlier model would stay visible beside the new ones.
				this.HidAllScalingWnd();
				switch ((LR500ModelKind)this.CboModelKind.SelectedValue)
				{
					case LR500ModelKind.LR5001:
						this.LR50X1CH1.Visible    = true;
						this.LR5001CH2.Visible    = true;
						this.LblCH2Comment.Visible= true;
						this.TxtCH2Comment.Visible= true;
						this.GrpCH2.Visible       = true;
						this.CboOneDayHour.Visible = false;
						// DisplayMember and ValueMember are set before DataSource, so the new list
						// binds with these member names already in place; replacing DataSource
						// also discards the interval list built for the earlier model.
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5001);
						break;

					// LR5011 and LR5031 reuse the LR50X1CH1 panel alone and hide every
					// second-channel control.
					case LR500ModelKind.LR5011:
						this.LR50X1CH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5011);
						break;

					// LR5021 and LR5051 each show a pair of panels, one per channel, so the CH2
					// comment and group are shown with them.
					case LR500ModelKind.LR5021:		
						this.LR5021CH1.Visible    = true;
						this.LR5021CH2.Visible    = true;
						this.LblCH2Comment.Visible= true;
						this.TxtCH2Comment.Visible= true;
						this.GrpCH2.Visible       = true;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5021);
						break;
					
					case LR500ModelKind.LR5031: 
						this.LR50X1CH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5031);
						break;
					
					// LR5041, LR5042 and LR5043 all share the single LR504XCH1 panel, with the
					// second channel hidden.
					case LR500ModelKind.LR5041: 
						this.LR504XCH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5041);
						break;
					
					case LR500ModelKind.LR5042: 
						this.LR504XCH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5042);
						break;
					
					case LR500ModelKind.LR5043: 
						this.LR504XCH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5043);
						break;
					
					case LR500ModelKind.LR5051:
						this.LR5051CH1.Visible    = true;
						this.LR5051CH2.Visible    = true;
						this.LblCH2Comment.Visible= true;
						this.TxtCH2Comment.Visible= true;
						this.GrpCH2.Visible       = true;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5051);
						break;
					
					// LR5061 is the only model that shows CboOneDayHour and the only one bound to
					// GetRecInterval rather than GetRecIntervalNoDay.
					case LR500ModelKind.LR5061: 
						this.LR5061CH1.Visible    = true;
						this.LblCH2Comment.Visible= false;
						this.TxtCH2Comment.Visible= false;
						this.GrpCH2.Visible       = false;
						this.CboOneDayHour.Visible = true;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecInterval();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5061);
						break;

					
					// An enum value with no case of its own gets the LR5001 layout, and LR5001
					// rather than the selected value is passed to InavlidIDataCollectorSetEdit.
					default:            
						//LR5001のハンドルに戻す
						this.LR50X1CH1.Visible    = true;
						this.LR5001CH2.Visible    = true;
						this.LblCH2Comment.Visible= true;
						this.TxtCH2Comment.Visible= true;
						this.GrpCH2.Visible       = true;
						this.CboOneDayHour.Visible = false;
						this.CboInterval.DisplayMember = "RecInterval";
						this.CboInterval.ValueMember   = "Second";
						this.CboInterval.DataSource    = LR5092.LR5092CollectorSet.GetRecIntervalNoDay();
						
						m_bFlagOperation = true;
						InavlidIDataCollectorSetEdit(LR500ModelKind.LR5001);
						break;

				}
			}
		}
	}
}
