/*
 * Shows and edits one channel's settings for several kinds of equipment data, which are kept in
 * static structs defined elsewhere. The public m_iSelectTypeThree chooses the source. A Show
 * method copies one struct's fields into two drop-down lists and two summary labels. The lists'
 * change handlers and the two edit buttons then read or write the struct that m_iSelectTypeThree
 * names. A negative stored index counts as unset: the control picks a default and, outside the
 * consult path, writes that default back. The constructor fills the lists before any selection is
 * made, and all captions come from four resource managers created with the instance.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.Resources;
using DataStructFile;
using DataCollectorDataStructFile;
using ISDCardSetDataStructFile;

namespace Daltedor
{
	/// <summary>
	/// User control with an outer frame, a narrow left column of captions and a right column
	/// holding the inputs. A selection change writes at once to the struct named by
	/// m_iSelectTypeThree, including changes made by code, so the owner must set that field before
	/// calling a Show method or letting the user edit.
	/// </summary>
	public class IMeterageMethodCHOneThree : System.Windows.Forms.UserControl
	{
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Outer frame, 315 by 200. It holds the left-column captions and separators, plus both
		/// inner group boxes, which sit over it at x 76.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox8;
		/// <summary>
		/// Caption for the alarm input list. InvalidControlData hides it along with that list, yet
		/// ViewControlText still gives it text.
		/// </summary>
		private System.Windows.Forms.Label m_MeterageMethodCHOneThreeAlarmInputLabel;
		/// <summary>
		/// label18, label19, label10, label9, label27 and label26 are grey dash lines between rows
		/// in the left column; InvalidControlData resets their position and width at run time.
		/// </summary>
		private System.Windows.Forms.Label label18;
		private System.Windows.Forms.Label label19;
		/// <summary>
		/// label17 and label4 are short dash strings in the default colour; InvalidControlData does
		/// not move or resize them.
		/// </summary>
		private System.Windows.Forms.Label label17;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Label label27;
		private System.Windows.Forms.Label label26;
		private System.Windows.Forms.Label label4;
		/// <summary>
		/// label3, label2 and label1 are auto-sized row captions in the left column whose text
		/// ViewControlText loads from resoManger.
		/// </summary>
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		/// <summary>
		/// Right column, 239 wide at x 76, holding both lists, both edit buttons, both summary
		/// labels and six separators.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox1;
		/// <summary>
		/// Opens the alarm dialog for the current mode; SetHideButtonControl hides it together with
		/// the scaling button in mode 3.
		/// </summary>
		private System.Windows.Forms.Button m_MeterageMethodCHOneThreeCompileAlarmButton;
		private System.Windows.Forms.Button m_MeterageMethodCHOneThreeCompileScalingButton;
		/// <summary>
		/// One-line summary of the scaling: either the A and B values with their units, or the
		/// Res_Use text when no user scaling is set.
		/// </summary>
		private System.Windows.Forms.Label m_MeterageMethodCHOneThreeScalingLabel;
		/// <summary>
		/// One-line summary of the alarm: either the alarm prefix with the upper limit, or the
		/// Res_Use text when no user alarm is set.
		/// </summary>
		private System.Windows.Forms.Label m_MeterageMethodCHOneThreeAlarmDeterminantLabel;
		/// <summary>
		/// label20 to label25 are the right-column separators; InvalidControlData sets their left
		/// edge to 1 and their width from groupBox1.
		/// </summary>
		private System.Windows.Forms.Label label20;
		private System.Windows.Forms.Label label21;
		private System.Windows.Forms.Label label22;
		private System.Windows.Forms.Label label23;
		private System.Windows.Forms.Label label24;
		private System.Windows.Forms.Label label25;
		/// <summary>
		/// Placed at the same x 76 as groupBox1 but only 167 wide, and holding only six dash
		/// labels; both boxes are children of groupBox8.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox9;
		private System.Windows.Forms.Label label16;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.Label label11;
		/// <summary>
		/// Top-row list with two items. Its index is stored in the channel-one WorryUnnecessarily
		/// field of the active struct, and item 1 is selected whenever the stored value is
		/// negative.
		/// </summary>
		private System.Windows.Forms.ComboBox m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox;
		/// <summary>
		/// Two-item list kept hidden. Its index still loads from and saves to the AlarmInput field
		/// like the visible list does, with item 0 as the default.
		/// </summary>
		private System.Windows.Forms.ComboBox m_MeterageMethodCHOneThreeAlarmInputComboBox;

		/// <summary>
		/// Disposes the components container only on an explicit dispose with a container present,
		/// then lets UserControl dispose the child controls.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing && components != null )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		/// <summary>
		/// Builds the fixed layout. It creates every control, suspends layout on the three group
		/// boxes and the control itself, then positions each control. Children are attached through
		/// Controls.AddRange, and layout resumes once at the end. Both lists use DropDownList
		/// style, so only existing items can be picked, and the event handlers for both lists and
		/// both buttons are wired here. The separator widths set here are later overwritten by
		/// InvalidControlData.
		/// </summary>
		private void InitializeComponent()
		{
			this.groupBox8 = new System.Windows.Forms.GroupBox();
			this.m_MeterageMethodCHOneThreeAlarmInputLabel = new System.Windows.Forms.Label();
			this.label18 = new System.Windows.Forms.Label();
			this.label19 = new System.Windows.Forms.Label();
			this.label17 = new System.Windows.Forms.Label();
			this.label10 = new System.Windows.Forms.Label();
			this.label9 = new System.Windows.Forms.Label();
			this.label27 = new System.Windows.Forms.Label();
			this.label26 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox = new System.Windows.Forms.ComboBox();
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox = new System.Windows.Forms.ComboBox();
			this.m_MeterageMethodCHOneThreeCompileAlarmButton = new System.Windows.Forms.Button();
			this.m_MeterageMethodCHOneThreeCompileScalingButton = new System.Windows.Forms.Button();
			this.m_MeterageMethodCHOneThreeScalingLabel = new System.Windows.Forms.Label();
			this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel = new System.Windows.Forms.Label();
			this.label20 = new System.Windows.Forms.Label();
			this.label21 = new System.Windows.Forms.Label();
			this.label22 = new System.Windows.Forms.Label();
			this.label23 = new System.Windows.Forms.Label();
			this.label24 = new System.Windows.Forms.Label();
			this.label25 = new System.Windows.Forms.Label();
			this.groupBox9 = new System.Windows.Forms.GroupBox();
			this.label16 = new System.Windows.Forms.Label();
			this.label15 = new System.Windows.Forms.Label();
			this.label14 = new System.Windows.Forms.Label();
			this.label13 = new System.Windows.Forms.Label();
			this.label12 = new System.Windows.Forms.Label();
			this.label11 = new System.Windows.Forms.Label();
			this.groupBox8.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.groupBox9.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox8
			// 
			this.groupBox8.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.m_MeterageMethodCHOneThreeAlarmInputLabel,
																					this.label18,
																					this.label19,
																					this.label17,
																					this.label10,
																					this.label9,
																					this.label27,
																					this.label26,
																					this.label4,
																					this.label3,
																					this.label2,
																					this.label1,
																					this.groupBox1,
																					this.groupBox9});
			this.groupBox8.Location = new System.Drawing.Point(1, 0);
			this.groupBox8.Name = "groupBox8";
			this.groupBox8.Size = new System.Drawing.Size(315, 200);
			this.groupBox8.TabIndex = 2;
			this.groupBox8.TabStop = false;
			// 
			// m_MeterageMethodCHOneThreeAlarmInputLabel
			// 
			this.m_MeterageMethodCHOneThreeAlarmInputLabel.AutoSize = true;
			this.m_MeterageMethodCHOneThreeAlarmInputLabel.Location = new System.Drawing.Point(5, 98);
			this.m_MeterageMethodCHOneThreeAlarmInputLabel.Name = "m_MeterageMethodCHOneThreeAlarmInputLabel";
			this.m_MeterageMethodCHOneThreeAlarmInputLabel.Size = new System.Drawing.Size(0, 12);
			this.m_MeterageMethodCHOneThreeAlarmInputLabel.TabIndex = 6;
			// 
			// label18
			// 
			this.label18.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label18.Location = new System.Drawing.Point(3, 167);
			this.label18.Name = "label18";
			this.label18.Size = new System.Drawing.Size(71, 12);
			this.label18.TabIndex = 4;
			this.label18.Text = "----------------------------------------------------------------------------";
			// 
			// label19
			// 
			this.label19.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label19.Location = new System.Drawing.Point(3, 140);
			this.label19.Name = "label19";
			this.label19.Size = new System.Drawing.Size(71, 12);
			this.label19.TabIndex = 4;
			this.label19.Text = "----------------------------------------------------------------------------";
			// 
			// label17
			// 
			this.label17.AutoSize = true;
			this.label17.Location = new System.Drawing.Point(1, 136);
			this.label17.Name = "label17";
			this.label17.Size = new System.Drawing.Size(71, 12);
			this.label17.TabIndex = 4;
			this.label17.Text = "-----------";
			// 
			// label10
			// 
			this.label10.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label10.Location = new System.Drawing.Point(3, 113);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(71, 12);
			this.label10.TabIndex = 4;
			this.label10.Text = "----------------------------------------------------------------------------";
			// 
			// label9
			// 
			this.label9.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label9.Location = new System.Drawing.Point(3, 85);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(71, 12);
			this.label9.TabIndex = 4;
			this.label9.Text = "----------------------------------------------------------------------------";
			// 
			// label27
			// 
			this.label27.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label27.Location = new System.Drawing.Point(3, 57);
			this.label27.Name = "label27";
			this.label27.Size = new System.Drawing.Size(71, 12);
			this.label27.TabIndex = 4;
			this.label27.Text = "----------------------------------------------------------------------------";
			// 
			// label26
			// 
			this.label26.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label26.Location = new System.Drawing.Point(3, 29);
			this.label26.Name = "label26";
			this.label26.Size = new System.Drawing.Size(71, 12);
			this.label26.TabIndex = 4;
			this.label26.Text = "----------------------------------------------------------------------------";
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Location = new System.Drawing.Point(2, 26);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(71, 12);
			this.label4.TabIndex = 4;
			this.label4.Text = "-----------";
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(5, 71);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(0, 12);
			this.label3.TabIndex = 3;
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(5, 41);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(0, 12);
			this.label2.TabIndex = 2;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(5, 14);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(0, 12);
			this.label1.TabIndex = 1;
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.m_MeterageMethodCHOneThreeAlarmInputComboBox,
																					this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox,
																					this.m_MeterageMethodCHOneThreeCompileAlarmButton,
																					this.m_MeterageMethodCHOneThreeCompileScalingButton,
																					this.m_MeterageMethodCHOneThreeScalingLabel,
																					this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel,
																					this.label20,
																					this.label21,
																					this.label22,
																					this.label23,
																					this.label24,
																					this.label25});
			this.groupBox1.Location = new System.Drawing.Point(76, 0);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(239, 200);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			// 
			// m_MeterageMethodCHOneThreeAlarmInputComboBox
			// 
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.FormattingEnabled = true;
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.Location = new System.Drawing.Point(5, 95);
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.Name = "m_MeterageMethodCHOneThreeAlarmInputComboBox";
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.Size = new System.Drawing.Size(108, 20);
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.TabIndex = 10;
			this.m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndexChanged += new System.EventHandler(this.MeterageMethodCHOneThreeAlarmInputComboBox_SelectedIndexChanged);
			// 
			// m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox
			// 
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.FormattingEnabled = true;
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Location = new System.Drawing.Point(5, 11);
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Name = "m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox";
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Size = new System.Drawing.Size(128, 20);
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.TabIndex = 7;
			this.m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndexChanged += new System.EventHandler(this.MeterageMethodCHOneThreeWorryUnnecessarilyComboBox_SelectedIndexChanged);
			// 
			// m_MeterageMethodCHOneThreeCompileAlarmButton
			// 
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.ForeColor = System.Drawing.SystemColors.ControlText;
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.Location = new System.Drawing.Point(198, 65);
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.Name = "m_MeterageMethodCHOneThreeCompileAlarmButton";
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.Size = new System.Drawing.Size(39, 24);
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.TabIndex = 9;
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.UseVisualStyleBackColor = true;
			this.m_MeterageMethodCHOneThreeCompileAlarmButton.Click += new System.EventHandler(this.MeterageMethodCHOneThreeCompileAlarmButton_Click);
			// 
			// m_MeterageMethodCHOneThreeCompileScalingButton
			// 
			this.m_MeterageMethodCHOneThreeCompileScalingButton.ForeColor = System.Drawing.SystemColors.ControlText;
			this.m_MeterageMethodCHOneThreeCompileScalingButton.Location = new System.Drawing.Point(198, 37);
			this.m_MeterageMethodCHOneThreeCompileScalingButton.Name = "m_MeterageMethodCHOneThreeCompileScalingButton";
			this.m_MeterageMethodCHOneThreeCompileScalingButton.Size = new System.Drawing.Size(39, 24);
			this.m_MeterageMethodCHOneThreeCompileScalingButton.TabIndex = 8;
			this.m_MeterageMethodCHOneThreeCompileScalingButton.UseVisualStyleBackColor = true;
			this.m_MeterageMethodCHOneThreeCompileScalingButton.Click += new System.EventHandler(this.MeterageMethodCHOneThreeCompileScalingButton_Click);
			// 
			// m_MeterageMethodCHOneThreeScalingLabel
			// 
			this.m_MeterageMethodCHOneThreeScalingLabel.Location = new System.Drawing.Point(4, 43);
			this.m_MeterageMethodCHOneThreeScalingLabel.Name = "m_MeterageMethodCHOneThreeScalingLabel";
			this.m_MeterageMethodCHOneThreeScalingLabel.Size = new System.Drawing.Size(191, 12);
			this.m_MeterageMethodCHOneThreeScalingLabel.TabIndex = 5;
			// 
			// m_MeterageMethodCHOneThreeAlarmDeterminantLabel
			// 
			this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Location = new System.Drawing.Point(4, 71);
			this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Name = "m_MeterageMethodCHOneThreeAlarmDeterminantLabel";
			this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Size = new System.Drawing.Size(191, 12);
			this.m_MeterageMethodCHOneThreeAlarmDeterminantLabel.TabIndex = 5;
			// 
			// label20
			// 
			this.label20.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label20.Location = new System.Drawing.Point(4, 167);
			this.label20.Name = "label20";
			this.label20.Size = new System.Drawing.Size(233, 12);
			this.label20.TabIndex = 4;
			this.label20.Text = "----------------------------------------------------------------------------";
			// 
			// label21
			// 
			this.label21.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label21.Location = new System.Drawing.Point(3, 140);
			this.label21.Name = "label21";
			this.label21.Size = new System.Drawing.Size(233, 12);
			this.label21.TabIndex = 4;
			this.label21.Text = "----------------------------------------------------------------------------";
			// 
			// label22
			// 
			this.label22.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label22.Location = new System.Drawing.Point(3, 113);
			this.label22.Name = "label22";
			this.label22.Size = new System.Drawing.Size(233, 12);
			this.label22.TabIndex = 4;
			this.label22.Text = "----------------------------------------------------------------------------";
			// 
			// label23
			// 
			this.label23.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label23.Location = new System.Drawing.Point(4, 85);
			this.label23.Name = "label23";
			this.label23.Size = new System.Drawing.Size(233, 12);
			this.label23.TabIndex = 4;
			this.label23.Text = "----------------------------------------------------------------------------";
			// 
			// label24
			// 
			this.label24.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label24.Location = new System.Drawing.Point(3, 57);
			this.label24.Name = "label24";
			this.label24.Size = new System.Drawing.Size(233, 12);
			this.label24.TabIndex = 4;
			this.label24.Text = "----------------------------------------------------------------------------";
			// 
			// label25
			// 
			this.label25.ForeColor = System.Drawing.SystemColors.ActiveBorder;
			this.label25.Location = new System.Drawing.Point(3, 29);
			this.label25.Name = "label25";
			this.label25.Size = new System.Drawing.Size(233, 12);
			this.label25.TabIndex = 4;
			this.label25.Text = "----------------------------------------------------------------------------";
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.label16,
																					this.label15,
																					this.label14,
																					this.label13,
																					this.label12,
																					this.label11});
			this.groupBox9.Location = new System.Drawing.Point(76, 0);
			this.groupBox9.Name = "groupBox9";
			this.groupBox9.Size = new System.Drawing.Size(167, 200);
			this.groupBox9.TabIndex = 0;
			this.groupBox9.TabStop = false;
			// 
			// label16
			// 
			this.label16.AutoSize = true;
			this.label16.Location = new System.Drawing.Point(3, 168);
			this.label16.Name = "label16";
			this.label16.Size = new System.Drawing.Size(161, 12);
			this.label16.TabIndex = 4;
			this.label16.Text = "--------------------------";
			// 
			// label15
			// 
			this.label15.AutoSize = true;
			this.label15.Location = new System.Drawing.Point(2, 140);
			this.label15.Name = "label15";
			this.label15.Size = new System.Drawing.Size(161, 12);
			this.label15.TabIndex = 4;
			this.label15.Text = "--------------------------";
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.Location = new System.Drawing.Point(2, 112);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(161, 12);
			this.label14.TabIndex = 4;
			this.label14.Text = "--------------------------";
			// 
			// label13
			// 
			this.label13.AutoSize = true;
			this.label13.Location = new System.Drawing.Point(3, 81);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(161, 12);
			this.label13.TabIndex = 4;
			this.label13.Text = "--------------------------";
			// 
			// label12
			// 
			this.label12.AutoSize = true;
			this.label12.Location = new System.Drawing.Point(2, 53);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(161, 12);
			this.label12.TabIndex = 4;
			this.label12.Text = "--------------------------";
			// 
			// label11
			// 
			this.label11.AutoSize = true;
			this.label11.Location = new System.Drawing.Point(2, 26);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(161, 12);
			this.label11.TabIndex = 4;
			this.label11.Text = "--------------------------";
			// 
			// IMeterageMethodCHOneThree
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.BackColor = System.Drawing.SystemColors.ButtonHighlight;
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.groupBox8});
			this.Name = "IMeterageMethodCHOneThree";
			this.Size = new System.Drawing.Size(316, 200);
			this.groupBox8.ResumeLayout(false);
			this.groupBox8.PerformLayout();
			this.groupBox1.ResumeLayout(false);
			this.groupBox9.ResumeLayout(false);
			this.groupBox9.PerformLayout();
			this.ResumeLayout(false);

		}
		
		/// <summary>
		/// Resource set for the row captions, the alarm input caption and the edit-button text,
		/// read only by ViewControlText.
		/// </summary>
		ResourceManager resoManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataCollectorSet.Res_DataCollectorSet61");
		/// <summary>
		/// Resource set for the four list items that InvalidControlData adds.
		/// </summary>
		ResourceManager resoMangers = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetDateSource");
		/// <summary>
		/// Resource set supplying only the Res_lbl3 prefix of the alarm summary; it is a different
		/// set from the one ViewControlText uses for label3's Res_lbl3.
		/// </summary>
		ResourceManager resoMangerss = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSADeterminantSeting");
		/// <summary>
		/// Resource set for the Res_Use text shown when no scaling or alarm is set, and the
		/// Res_Unit text placed between the scaling values and their units.
		/// </summary>
		ResourceManager resoMangersss = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetEdit");
		/// <summary>
		/// Selects where list changes go and which dialog mode the buttons open: 1 the DataStruct
		/// current input struct, 2 SaveMDMSetCurrentInputDataStruct, 3 nowhere, 4 and 5
		/// SDSaveMDMSetCurrentInputDataStruct, 6 and 7 the SD card struct. Any other value makes
		/// both handlers and both buttons do nothing. As a field initializer it is already 1 while
		/// the constructor body runs.
		/// </summary>
		public int m_iSelectTypeThree = 1;

		/// <summary>
		/// Order matters here. InvalidControlData must fill the lists before
		/// CHOneThreeSetNullDataDefaultValue sets SelectedIndex 1, because setting an index beyond
		/// an empty list throws ArgumentOutOfRangeException. Since m_iSelectTypeThree is 1 at this
		/// point, the default selections also fire the change handlers. They write 1 and 0 into the
		/// DataStruct current input struct's channel-one fields.
		/// </summary>
		public IMeterageMethodCHOneThree()
		{
			InitializeComponent();
			
			InvalidControlData();
			CHOneThreeSetNullDataDefaultValue();
			ViewControlText();
		}

		/// <summary>
		/// Sets the static captions only; the summaries are filled by the Show methods. Labels 1 to
		/// 3 and the alarm input caption are auto-sized, so their width follows the loaded text.
		/// </summary>
		private void ViewControlText()
		{
			//Chanel One
			label1.Text = resoManger.GetString("Res_lbl1");
			label2.Text = resoManger.GetString("Res_lbl2");
			label3.Text = resoManger.GetString("Res_lbl3");
			m_MeterageMethodCHOneThreeAlarmInputLabel.Text = resoManger.GetString("Res_lblAlarm");
			m_MeterageMethodCHOneThreeCompileAlarmButton.Text = resoManger.GetString("Res_btnEdi");
			// Both edit buttons share the Res_btnEdi text, so changing that resource changes both.
			m_MeterageMethodCHOneThreeCompileScalingButton.Text = resoManger.GetString("Res_btnEdi");
		}

		/// <summary>
		/// Runs once, from the constructor. It gives each list its two items, hides the alarm input
		/// row and realigns the separator lines of both columns.
		/// </summary>
		private void InvalidControlData()
		{
			// On an empty list, Add places the first item at index 0 and Insert(1, ...) then
			// appends at index 1. Each list therefore ends with exactly two items, so only indexes
			// 0 and 1 can be stored or loaded without an exception.
			m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Items.Add(resoMangers.GetString("Res_cbo14"));
			m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Items.Insert(1,resoMangers.GetString("Res_cbo15"));
			m_MeterageMethodCHOneThreeAlarmInputComboBox.Items.Add(resoMangers.GetString("Res_cbo10"));
			m_MeterageMethodCHOneThreeAlarmInputComboBox.Items.Insert(1,resoMangers.GetString("Res_cbo11"));
			// No method in this class makes the alarm input list or its caption visible again,
			// though the list keeps its selection and handler.
			m_MeterageMethodCHOneThreeAlarmInputComboBox.Visible = false;
			m_MeterageMethodCHOneThreeAlarmInputLabel.Visible = false;
			// Left separators start at x 1 inside groupBox8, right separators at x 1 inside
			// groupBox1. The other members of each group copy the first one's left edge.
			label26.Left = 1;
			label27.Left = label26.Left;
			label9.Left = label26.Left;
			label10.Left = label26.Left;
			label18.Left = label26.Left;
			label19.Left = label26.Left;
			label20.Left = 1;
			label21.Left = label20.Left;
			label22.Left = label20.Left;
			label23.Left = label20.Left;
			label24.Left = label20.Left;
			label25.Left = label20.Left;
			// With the designer sizes, the left separators span 315 - 239 - 1 = 75 pixels and the
			// right ones 239 - 2 = 237. These replace the designer widths of 71 and 233 and follow
			// any change to the two group box sizes.
			label26.Width = groupBox8.Width - groupBox1.Width - 1;
			label27.Width = label26.Width;
			label9.Width = label26.Width;
			label10.Width = label26.Width;
			label19.Width = label26.Width;
			label18.Width = label26.Width;
			label20.Width = groupBox1.Width - 2;
			label21.Width = label20.Width;
			label22.Width = label20.Width;
			label23.Width = label20.Width;
			label24.Width = label20.Width;
			label25.Width = label20.Width;
		}
		//Hide Chanel One and Three Button
		public void SetHideButtonControl()
		{
			// Acts only in consult mode, 3: it hides both edit buttons and disables both lists.
			// Other values leave the controls as they are, and no method here re-enables them, so
			// set m_iSelectTypeThree before calling this.
			if(m_iSelectTypeThree == 3)
			{
				m_MeterageMethodCHOneThreeCompileScalingButton.Visible = false;
				m_MeterageMethodCHOneThreeCompileAlarmButton.Visible = false;
				m_MeterageMethodCHOneThreeAlarmInputComboBox.Enabled = false;
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.Enabled = false; 
			}
		}
		//Chanel One and Three Set Null DataStruct Default Value
		public void CHOneThreeSetNullDataDefaultValue()
		{
			// Restores the unset state: item 1 of the top list, Res_Use in both summaries, item 0
			// of the alarm list. When an index actually changes, the change handlers store it in
			// the struct for the current mode; in mode 3 nothing is stored.
			m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
			m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
		}

		//Mini type file, read equipment
		public void CHOneThreeShowReadEquipmentSetData()
		{
			// Loads the ReadEquipmentSetDataStruct channel-one fields. A stored index above -1 is
			// selected as is, and a value of 2 or more throws ArgumentOutOfRangeException because
			// the list has two items. A value of -1 or lower selects item 1 and stores 1 back.
			if(DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWorryUnnecessarily > -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			// With user scaling on, A stored as "2" and B as "0.5", the text begins "A=2 B=0.5".
			// The Res_Unit text, the assistant unit and the letter columns string follow, joined
			// with no separators.
			if(DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneAssistantUnit + DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			// The alarm summary shows the Res_lbl3 prefix followed by the upper limit string only;
			// no lower limit appears in it.
			if(DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_bReadEquipmentSetCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_strReadEquipmentSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			// The alarm input list follows the same negative-index rule as the top list, but falls
			// back to item 0 and stores 0.
			if(DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataStruct.MinitypeDataMeterSetReadEquipmentSetDataStruct.m_iReadEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//Mini type file, record equipment
		public void CHOneThreeShowCurrentSelectEquipmentSetData()
		{
			// Same steps as the read-equipment method, applied to
			// MinitypeDataMeterSetCurrentInputDataStruct. In mode 1 the handler fired by each
			// selection writes the same value back into this struct.
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily > -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit + DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			// Indexes above 1 throw here as in the other Show methods; only -1 and below are
			// replaced with the default.
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//File of EQUIPMENT COPY
		public void CHOneThreeShowCopyEquipmentSetData()
		{
			// Same steps on the copy struct. This struct is not among those the change handlers
			// write to, so later user selections are not stored in it.
			if(DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWorryUnnecessarily > -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneAssistantUnit + DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_bCopyEquipmentSetCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_iCopyEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}

		//File of EQUIPMENT FILE SELECT
		public void CHOneThreeShowAffixEquipmentSetData()
		{
			// Reads the same struct and fields as CHOneThreeShowCurrentSelectEquipmentSetData, in
			// the same order, so the two methods fill the controls identically.
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily > -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit + DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}

		//DC File EQUIPMENT 
		public void CHOneThreeDCSaveMDMShowCurrentSelectEquipmentSetData()
		{
			// Reads SaveMDMSetCurrentInputDataStruct, the struct mode 2 handlers write to and the
			// mode 2 buttons read after their dialogs close. Note the flag fields here use the
			// m_bInputMDMCHOne prefix, without Set.
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily> -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//SD =》DC File EQUIPMENT 
		public void CHOneThreeSDSaveMDMShowCurrentSelectEquipmentSetData()
		{
			// Reads SDSaveMDMSetCurrentInputDataStruct, the struct shared by modes 4 and 5,
			// applying the same negative-index defaults and write-back.
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily> -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//DC file Data Consultation
		public void CHOneThreeConsultShowCurrentSelectEquipmentSetData()
		{
			// Finds the entry whose model name and serial number both equal the selection in
			// DataCollectorConsultMDMSCheckecSelectStruct, comparing with the culture-sensitive
			// String.CompareTo. The loop does not stop at a match, so if several entries match,
			// the last one decides what is shown. An empty array leaves bIsEquSelect false.
			DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowConsultMDMDataStruct DataStructsss;
			bool bIsEquSelect=false;
			for (int i=0;i<DataCollectorDataStructFile.DataCollectorDataStruct.m_CollectorSetShowConsultMDMStructArray.Count;i++)
			{
				DataStructsss = new DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowConsultMDMDataStruct();
				// Each element is cast to the consult struct type; an element of any other type
				// throws InvalidCastException.
				DataStructsss = (DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowConsultMDMDataStruct)DataCollectorDataStructFile.DataCollectorDataStruct.m_CollectorSetShowConsultMDMStructArray[i];
				if(DataStructsss.m_strConsultMDMSetModelName.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorConsultMDMSCheckecSelectStruct.m_strConsultMDMSSelectModeName)==0)
				{
					if(DataStructsss.m_strConsultMDMSetSerialNumber.CompareTo(DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorConsultMDMSCheckecSelectStruct.m_strConsultMDMSSetSelectSerialNumber)==0)
					{
						bIsEquSelect=true;
						// Unlike the other Show methods, a negative index here selects the default
						// without storing it. If m_iSelectTypeThree is 3, the handlers fired by
						// these selections store nothing, so the change is display-only.
						if(DataStructsss.m_iConsultMDMSetCHOneWorryUnnecessarily > -1)
							m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataStructsss.m_iConsultMDMSetCHOneWorryUnnecessarily;
						else
						{
							m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
						}
						if(DataStructsss.m_bConsultMDMCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStructsss.m_strConsultMDMSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStructsss.m_strConsultMDMSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStructsss.m_strConsultMDMCHOneAssistantUnit + DataStructsss.m_strConsultMDMCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
						if(DataStructsss.m_bConsultMDMCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text +=DataStructsss.m_strConsultMDMSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
						if(DataStructsss.m_iConsultMDMSetCHOneAlarmInput > -1)
							m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataStructsss.m_iConsultMDMSetCHOneAlarmInput;
						else
						{
							m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
						}
					}
				}
			}
			// With no matching entry, every control is reset to the unset state instead of keeping
			// values from the previously shown equipment.
			if(!bIsEquSelect)
			{
				CHOneThreeSetNullDataDefaultValue();
			}
		}
		//DC File  ReadDCFile
		public void CHOneThreeShowDCConsulEquipmentSetData()
		{
			// Identical to CHOneThreeDCSaveMDMShowCurrentSelectEquipmentSetData: reads and
			// defaults the same SaveMDMSetCurrentInputDataStruct fields in the same order.
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily> -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//SD File  ReadDCFile	
		public void CHOneThreeShowSDConsulEquipmentSetData()
		{
			// Identical to CHOneThreeSDSaveMDMShowCurrentSelectEquipmentSetData: reads and
			// defaults the same SDSaveMDMSetCurrentInputDataStruct fields.
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily> -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}
		//SD File EQUIPMENT 
		public void CHOneThreeSDSetingSaveMDMShowCurrentSelectEquipmentSetData()
		{
			// Reads the SD card struct that modes 6 and 7 write to, applying the same defaults,
			// write-back and label formats as the other Show methods.
			if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily > -1)
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily;
			else
			{
				m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex = 1;
				ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
			}
			if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
				m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
				m_MeterageMethodCHOneThreeScalingLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
				m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
				m_MeterageMethodCHOneThreeScalingLabel.Text +=ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit + ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
			}
			else
			{
				m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
			}
			else
			{
				m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
			}
			if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput > -1)
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput;
			else
			{
				m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex = 0;
				ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
			}
		}

		//ComboBox Event Handler Function
		private void MeterageMethodCHOneThreeWorryUnnecessarilyComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Stores the new top-list index in the struct for the current mode. Mode 3 stores
			// nothing, and values outside 1 to 7 match no case. Setting SelectedIndex from code
			// also runs this handler, so every Show method writes through here.
			switch(m_iSelectTypeThree)
			{
				case 1:
					//READ
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
					break;
				case 2:
					//Collect Save MDM
					DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
					break;
				case 3:
					//Consult
					break;
				// Modes 4 and 5 share the SD-to-collector struct, just as modes 6 and 7 share the
				// SD card struct.
				case 4:
				case 5:
					DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
					break;
				case 6:
				case 7:
					ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = m_MeterageMethodCHOneThreeWorryUnnecessarilyComboBox.SelectedIndex;
					break;
			}
		}

		/// <summary>
		/// Mirrors the top-list handler for the hidden alarm input list. It has no case 3, so
		/// consult mode again stores nothing.
		/// </summary>
		private void MeterageMethodCHOneThreeAlarmInputComboBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			switch(m_iSelectTypeThree)
			{
				case 1:
					//READ
					DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
					break;
				case 2:
					DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
					break;
				case 4:
				case 5:
					DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_iInputMDMSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
					break;
				case 6:
				case 7:
					ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = m_MeterageMethodCHOneThreeAlarmInputComboBox.SelectedIndex;
					break;
			}
		}

		/// <summary>
		/// Opens the scaling dialog for the current mode and, on OK, rebuilds the scaling summary
		/// from that mode's struct; on any other result the label keeps its text. The dialog object
		/// is created for every mode, but mode 3 and unlisted values never show it.
		/// </summary>
		private void MeterageMethodCHOneThreeCompileScalingButton_Click(object sender, System.EventArgs e)
		{
			IMinitypeDataMeterSetScalingSeting Scalingversion = new IMinitypeDataMeterSetScalingSeting();
			switch(m_iSelectTypeThree)
			{
				case 1:
					//READ
					Scalingversion.m_iSelectMode = 1;
					// ShowMinitypeMeterCurrentSelctCompileData is called before ShowDialog. The
					// dialog receives m_iCompilationType 1 here, 2 in mode 2, 4 in modes 4 and 5,
					// and 5 in modes 6 and 7, with m_iSelectMode 1 in every mode.
					Scalingversion.m_iCompilationType = 1;
					Scalingversion.ShowMinitypeMeterCurrentSelctCompileData();
					// ShowDialog is modal, so the summary below is rebuilt only after the dialog
					// closes.
					if(Scalingversion.ShowDialog() == DialogResult.OK)
					{
						// The summary is read from the struct, not from the dialog, so it shows
						// whatever the current input struct holds once the dialog closes.
						if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit + DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 2:
					//Collector DataFile
					Scalingversion.m_iSelectMode = 1;
					Scalingversion.m_iCompilationType = 2;
					Scalingversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Scalingversion.ShowDialog() == DialogResult.OK)
					{
						// Mode 2 rebuilds the summary from SaveMDMSetCurrentInputDataStruct using
						// the same A=, B= and unit format as the Show methods.
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 4:
					Scalingversion.m_iSelectMode = 1;
					Scalingversion.m_iCompilationType = 4;
					Scalingversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Scalingversion.ShowDialog() == DialogResult.OK)
					{
						// Mode 4 reads back from SDSaveMDMSetCurrentInputDataStruct, the struct
						// its change handlers also write to.
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				// Mode 5 repeats mode 4 exactly, including compilation type 4 and the same struct.
				case 5:
					Scalingversion.m_iSelectMode = 1;
					Scalingversion.m_iCompilationType = 4;
					Scalingversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Scalingversion.ShowDialog() == DialogResult.OK)
					{
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneAssistantUnit  +  DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 6:
				case 7:
					// Modes 6 and 7 share one branch, with compilation type 5 and the SD card
					// struct.
					Scalingversion.m_iSelectMode = 1;
					Scalingversion.m_iCompilationType = 5;
					Scalingversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Scalingversion.ShowDialog() == DialogResult.OK)
					{
						if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling)
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = "A=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
							m_MeterageMethodCHOneThreeScalingLabel.Text += " B=";
							m_MeterageMethodCHOneThreeScalingLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
							m_MeterageMethodCHOneThreeScalingLabel.Text += resoMangersss.GetString("Res_Unit");
							m_MeterageMethodCHOneThreeScalingLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit + ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
						}
						else
						{
							m_MeterageMethodCHOneThreeScalingLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
			}
		}

		/// <summary>
		/// Same pattern for the alarm dialog: set its mode values, load data, show it modally, and
		/// on OK rebuild the alarm summary from the current mode's struct. Mode 3 and unlisted
		/// values never show the dialog.
		/// </summary>
		private void MeterageMethodCHOneThreeCompileAlarmButton_Click(object sender, System.EventArgs e)
		{
			IMinitypeDataMeterSetAlarmDeterminantSeting Alarmversion = new IMinitypeDataMeterSetAlarmDeterminantSeting();
			switch(m_iSelectTypeThree)
			{
				case 1:
					Alarmversion.m_iSelectMode = 1;
					Alarmversion.m_iCompilationType = 1;
					// Only mode 1 sets m_bLowerLimitEnable to false and calls EnableInputControl
					// before loading data; every other mode skips both calls.
					Alarmversion.m_bLowerLimitEnable = false;
					Alarmversion.EnableInputControl();
					Alarmversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Alarmversion.ShowDialog() == DialogResult.OK)
					{
						// As in the Show methods, only the upper limit value is added to the
						// prefix when a user alarm is set.
						if(DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 2:
					Alarmversion.m_iSelectMode = 1;
					Alarmversion.m_iCompilationType = 2;
					Alarmversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Alarmversion.ShowDialog() == DialogResult.OK)
					{
						// Mode 2 reads the alarm flag and upper limit from
						// SaveMDMSetCurrentInputDataStruct after the dialog closes.
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 4:
					Alarmversion.m_iSelectMode = 1;
					Alarmversion.m_iCompilationType = 4;
					Alarmversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Alarmversion.ShowDialog() == DialogResult.OK)
					{
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				// Mode 5 repeats mode 4, with compilation type 4 and the SD-to-collector struct.
				case 5:
					Alarmversion.m_iSelectMode = 1;
					Alarmversion.m_iCompilationType = 4;
					Alarmversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Alarmversion.ShowDialog() == DialogResult.OK)
					{
						if(DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_bInputMDMCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += DataCollectorDataStructFile.DataCollectorDataStruct.SDSaveMDMSetCurrentInputDataStruct.m_strInputMDMSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
				case 6:
				case 7:
					// Modes 6 and 7 share compilation type 5 and read the alarm fields of the SD
					// card struct on OK.
					Alarmversion.m_iSelectMode = 1;
					Alarmversion.m_iCompilationType = 5;
					Alarmversion.ShowMinitypeMeterCurrentSelctCompileData();
					if(Alarmversion.ShowDialog() == DialogResult.OK)
					{
						if(ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm)
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3");
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text += ISDCardSetDataStructFile.ISDCardDataStruct.SDSaveMinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
						}
						else
						{
							m_MeterageMethodCHOneThreeAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
						}
					}
					break;
			}
		}
	}
}
