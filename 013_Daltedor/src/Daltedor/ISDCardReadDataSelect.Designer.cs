using Daltedor.LRCheckInput;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace Daltedor
{
	public class ISDCardReadDataSelect : System.Windows.Forms.UserControl
	{
		
		//UserControl 覆寫 Dispose 以清除元件清除。
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		//組件設計工具所需的
		private System.ComponentModel.IContainer components;
		
		/// <summary>
		///     此為設計工具支援所需的方法 - 請勿使用程式碼編輯器修改
		///     這個方法的內容。
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.Label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.m_ShowImageLabel = new System.Windows.Forms.Label();
			this.m_ISDCRBackToMainFormButton = new System.Windows.Forms.Button();
			this.m_ISDCRReadSelectedDataButton = new System.Windows.Forms.Button();
			this.m_ISDCRBackToAppintButton = new System.Windows.Forms.Button();
			this.m_ISDCRDSCheckBox = new System.Windows.Forms.CheckBox();
			this.label2 = new System.Windows.Forms.Label();
			this.m_ISDCRDataGridView = new System.Windows.Forms.DataGridView();
			this.m_ISDCRSelectAllCheckContextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
			this.toolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
			this.m_ISDCReadSearchGroupBox = new System.Windows.Forms.GroupBox();
			this.m_ISDCRSearchDataButton = new System.Windows.Forms.Button();
			this.m_ISDCRSearchCommentDataTextBox = new System.Windows.Forms.TextBox();
			this.m_ISDCRSearchSerialDataComboBox = new System.Windows.Forms.ComboBox();
			this.m_ISDCRSearchNameDataComboBox = new System.Windows.Forms.ComboBox();
			this.m_ISDCRSearchCommentDataRadioButton = new System.Windows.Forms.RadioButton();
			this.m_ISDCRSearchSerialDataRadioButton = new System.Windows.Forms.RadioButton();
			this.m_ISDCRSearchNameDataRadioButton = new System.Windows.Forms.RadioButton();
			this.m_ISDCRSearchAllDataRadioButton = new System.Windows.Forms.RadioButton();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.m_ISDCRDataGridView).BeginInit();
			this.m_ISDCRSelectAllCheckContextMenuStrip.SuspendLayout();
			this.m_ISDCReadSearchGroupBox.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			//groupBox1
			this.groupBox1.Controls.Add(this.Label4);
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.m_ShowImageLabel);
			this.groupBox1.Controls.Add(this.m_ISDCRBackToMainFormButton);
			this.groupBox1.Controls.Add(this.m_ISDCRReadSelectedDataButton);
			this.groupBox1.Controls.Add(this.m_ISDCRBackToAppintButton);
			this.groupBox1.Controls.Add(this.m_ISDCRDSCheckBox);
			this.groupBox1.Controls.Add(this.label2);
			this.groupBox1.Controls.Add(this.m_ISDCRDataGridView);
			this.groupBox1.Controls.Add(this.m_ISDCReadSearchGroupBox);
			this.groupBox1.Controls.Add(this.groupBox2);
			this.groupBox1.Location = new System.Drawing.Point(0, -2);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(932, 475);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			//Label4
			this.Label4.AutoSize = true;
			this.Label4.Location = new System.Drawing.Point(89, 150);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(17, 12);
			this.Label4.TabIndex = 14;
			this.Label4.Text = "  ";
			this.Label4.Visible = false;
			//label3
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(552, 382);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(0, 12);
			this.label3.TabIndex = 11;
			//m_ShowImageLabel
			this.m_ShowImageLabel.Location = new System.Drawing.Point(820, 81);
			this.m_ShowImageLabel.Name = "m_ShowImageLabel";
			this.m_ShowImageLabel.Size = new System.Drawing.Size(90, 120);
			this.m_ShowImageLabel.TabIndex = 10;
			//m_ISDCRBackToMainFormButton
			this.m_ISDCRBackToMainFormButton.Location = new System.Drawing.Point(833, 433);
			this.m_ISDCRBackToMainFormButton.Name = "m_ISDCRBackToMainFormButton";
			this.m_ISDCRBackToMainFormButton.Size = new System.Drawing.Size(93, 36);
			this.m_ISDCRBackToMainFormButton.TabIndex = 14;
			this.m_ISDCRBackToMainFormButton.UseVisualStyleBackColor = true;
			this.m_ISDCRBackToMainFormButton.Click += new System.EventHandler(this.ISDCRBackToMainFormButton_Click);
			//m_ISDCRReadSelectedDataButton
			this.m_ISDCRReadSelectedDataButton.Location = new System.Drawing.Point(676, 411);
			this.m_ISDCRReadSelectedDataButton.Name = "m_ISDCRReadSelectedDataButton";
			this.m_ISDCRReadSelectedDataButton.Size = new System.Drawing.Size(151, 58);
			this.m_ISDCRReadSelectedDataButton.TabIndex = 13;
			this.m_ISDCRReadSelectedDataButton.UseVisualStyleBackColor = true;
			this.m_ISDCRReadSelectedDataButton.Click += new System.EventHandler(this.ISDCRReadSelectedDataButton_Click);
			this.m_ISDCRReadSelectedDataButton.Leave += new System.EventHandler(this.m_ISDCRReadSelectedDataButton_Leave);
			//m_ISDCRBackToAppintButton
			this.m_ISDCRBackToAppintButton.Location = new System.Drawing.Point(560, 433);
			this.m_ISDCRBackToAppintButton.Name = "m_ISDCRBackToAppintButton";
			this.m_ISDCRBackToAppintButton.Size = new System.Drawing.Size(110, 36);
			this.m_ISDCRBackToAppintButton.TabIndex = 12;
			this.m_ISDCRBackToAppintButton.UseVisualStyleBackColor = true;
			this.m_ISDCRBackToAppintButton.Click += new System.EventHandler(this.ISDCRBackToAppintButton_Click);
			//m_ISDCRDSCheckBox
			this.m_ISDCRDSCheckBox.AutoSize = true;
			this.m_ISDCRDSCheckBox.Location = new System.Drawing.Point(554, 362);
			this.m_ISDCRDSCheckBox.Name = "m_ISDCRDSCheckBox";
			this.m_ISDCRDSCheckBox.Size = new System.Drawing.Size(15, 14);
			this.m_ISDCRDSCheckBox.TabIndex = 2;
			this.m_ISDCRDSCheckBox.UseVisualStyleBackColor = true;
			this.m_ISDCRDSCheckBox.CheckedChanged += new System.EventHandler(this.ISDCRDSCheckBox_CheckedChanged);
			//label2
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(15, 66);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(0, 12);
			this.label2.TabIndex = 4;
			//m_ISDCRDataGridView
			this.m_ISDCRDataGridView.AllowUserToAddRows = false;
			this.m_ISDCRDataGridView.AllowUserToDeleteRows = false;
			this.m_ISDCRDataGridView.AllowUserToResizeColumns = false;
			this.m_ISDCRDataGridView.AllowUserToResizeRows = false;
			this.m_ISDCRDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
			this.m_ISDCRDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.m_ISDCRDataGridView.ContextMenuStrip = this.m_ISDCRSelectAllCheckContextMenuStrip;
			this.m_ISDCRDataGridView.Location = new System.Drawing.Point(17, 81);
			this.m_ISDCRDataGridView.Name = "m_ISDCRDataGridView";
			this.m_ISDCRDataGridView.RowTemplate.Height = 21;
			this.m_ISDCRDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.m_ISDCRDataGridView.Size = new System.Drawing.Size(717, 275);
			this.m_ISDCRDataGridView.TabIndex = 1;
			//m_ISDCRSelectAllCheckContextMenuStrip
			this.m_ISDCRSelectAllCheckContextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.toolStripMenuItem1,
				this.toolStripMenuItem2
			});
			this.m_ISDCRSelectAllCheckContextMenuStrip.Name = "m_ISDCRSelectAllCheckContextMenuStrip";
			this.m_ISDCRSelectAllCheckContextMenuStrip.Size = new System.Drawing.Size(69, 48);
			//toolStripMenuItem1
			this.toolStripMenuItem1.Name = "toolStripMenuItem1";
			this.toolStripMenuItem1.Size = new System.Drawing.Size(68, 22);
			this.toolStripMenuItem1.Click += new System.EventHandler(this.toolStripMenuItem1_Click);
			//toolStripMenuItem2
			this.toolStripMenuItem2.Name = "toolStripMenuItem2";
			this.toolStripMenuItem2.Size = new System.Drawing.Size(68, 22);
			this.toolStripMenuItem2.Click += new System.EventHandler(this.toolStripMenuItem2_Click);
			//m_ISDCReadSearchGroupBox
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchDataButton);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchCommentDataTextBox);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchSerialDataComboBox);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchNameDataComboBox);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchCommentDataRadioButton);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchSerialDataRadioButton);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchNameDataRadioButton);
			this.m_ISDCReadSearchGroupBox.Controls.Add(this.m_ISDCRSearchAllDataRadioButton);
			this.m_ISDCReadSearchGroupBox.Location = new System.Drawing.Point(17, 362);
			this.m_ISDCReadSearchGroupBox.Name = "m_ISDCReadSearchGroupBox";
			this.m_ISDCReadSearchGroupBox.Size = new System.Drawing.Size(424, 106);
			this.m_ISDCReadSearchGroupBox.TabIndex = 3;
			this.m_ISDCReadSearchGroupBox.TabStop = false;
			//m_ISDCRSearchDataButton
			this.m_ISDCRSearchDataButton.Location = new System.Drawing.Point(363, 19);
			this.m_ISDCRSearchDataButton.Name = "m_ISDCRSearchDataButton";
			this.m_ISDCRSearchDataButton.Size = new System.Drawing.Size(55, 81);
			this.m_ISDCRSearchDataButton.TabIndex = 11;
			this.m_ISDCRSearchDataButton.UseVisualStyleBackColor = true;
			this.m_ISDCRSearchDataButton.Click += new System.EventHandler(this.ISDCRSearchDataButton_Click);
			//m_ISDCRSearchCommentDataTextBox
			this.m_ISDCRSearchCommentDataTextBox.Location = new System.Drawing.Point(150, 84);
			this.m_ISDCRSearchCommentDataTextBox.Name = "m_ISDCRSearchCommentDataTextBox";
			this.m_ISDCRSearchCommentDataTextBox.Size = new System.Drawing.Size(207, 21);
			this.m_ISDCRSearchCommentDataTextBox.TabIndex = 10;
			//m_ISDCRSearchSerialDataComboBox
			this.m_ISDCRSearchSerialDataComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.m_ISDCRSearchSerialDataComboBox.FormattingEnabled = true;
			this.m_ISDCRSearchSerialDataComboBox.Location = new System.Drawing.Point(150, 61);
			this.m_ISDCRSearchSerialDataComboBox.Name = "m_ISDCRSearchSerialDataComboBox";
			this.m_ISDCRSearchSerialDataComboBox.Size = new System.Drawing.Size(207, 20);
			this.m_ISDCRSearchSerialDataComboBox.TabIndex = 8;
			//m_ISDCRSearchNameDataComboBox
			this.m_ISDCRSearchNameDataComboBox.FormattingEnabled = true;
			this.m_ISDCRSearchNameDataComboBox.Location = new System.Drawing.Point(150, 38);
			this.m_ISDCRSearchNameDataComboBox.Name = "m_ISDCRSearchNameDataComboBox";
			this.m_ISDCRSearchNameDataComboBox.Size = new System.Drawing.Size(207, 20);
			this.m_ISDCRSearchNameDataComboBox.TabIndex = 6;
			//m_ISDCRSearchCommentDataRadioButton
			this.m_ISDCRSearchCommentDataRadioButton.AutoSize = true;
			this.m_ISDCRSearchCommentDataRadioButton.Location = new System.Drawing.Point(11, 84);
			this.m_ISDCRSearchCommentDataRadioButton.Name = "m_ISDCRSearchCommentDataRadioButton";
			this.m_ISDCRSearchCommentDataRadioButton.Size = new System.Drawing.Size(14, 13);
			this.m_ISDCRSearchCommentDataRadioButton.TabIndex = 9;
			this.m_ISDCRSearchCommentDataRadioButton.TabStop = true;
			this.m_ISDCRSearchCommentDataRadioButton.UseVisualStyleBackColor = true;
			this.m_ISDCRSearchCommentDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSearchCommentDataRadioButton_CheckedChanged);
			//m_ISDCRSearchSerialDataRadioButton
			this.m_ISDCRSearchSerialDataRadioButton.AutoSize = true;
			this.m_ISDCRSearchSerialDataRadioButton.Location = new System.Drawing.Point(11, 63);
			this.m_ISDCRSearchSerialDataRadioButton.Name = "m_ISDCRSearchSerialDataRadioButton";
			this.m_ISDCRSearchSerialDataRadioButton.Size = new System.Drawing.Size(14, 13);
			this.m_ISDCRSearchSerialDataRadioButton.TabIndex = 7;
			this.m_ISDCRSearchSerialDataRadioButton.TabStop = true;
			this.m_ISDCRSearchSerialDataRadioButton.UseVisualStyleBackColor = true;
			this.m_ISDCRSearchSerialDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSearchSerialDataRadioButton_CheckedChanged);
			//m_ISDCRSearchNameDataRadioButton
			this.m_ISDCRSearchNameDataRadioButton.AutoSize = true;
			this.m_ISDCRSearchNameDataRadioButton.Location = new System.Drawing.Point(11, 41);
			this.m_ISDCRSearchNameDataRadioButton.Name = "m_ISDCRSearchNameDataRadioButton";
			this.m_ISDCRSearchNameDataRadioButton.Size = new System.Drawing.Size(14, 13);
			this.m_ISDCRSearchNameDataRadioButton.TabIndex = 5;
			this.m_ISDCRSearchNameDataRadioButton.TabStop = true;
			this.m_ISDCRSearchNameDataRadioButton.UseVisualStyleBackColor = true;
			this.m_ISDCRSearchNameDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSearchNameDataRadioButton_CheckedChanged);
			//m_ISDCRSearchAllDataRadioButton
			this.m_ISDCRSearchAllDataRadioButton.AutoSize = true;
			this.m_ISDCRSearchAllDataRadioButton.Location = new System.Drawing.Point(11, 19);
			this.m_ISDCRSearchAllDataRadioButton.Name = "m_ISDCRSearchAllDataRadioButton";
			this.m_ISDCRSearchAllDataRadioButton.Size = new System.Drawing.Size(14, 13);
			this.m_ISDCRSearchAllDataRadioButton.TabIndex = 4;
			this.m_ISDCRSearchAllDataRadioButton.TabStop = true;
			this.m_ISDCRSearchAllDataRadioButton.UseVisualStyleBackColor = true;
			this.m_ISDCRSearchAllDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSearchAllDataRadioButton_CheckedChanged);
			//groupBox2
			this.groupBox2.Controls.Add(this.label1);
			this.groupBox2.Location = new System.Drawing.Point(0, 0);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(932, 62);
			this.groupBox2.TabIndex = 0;
			this.groupBox2.TabStop = false;
			//label1
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(6, 15);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(0, 12);
			this.label1.TabIndex = 0;
			//ISDCardReadDataSelect
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.groupBox1);
			this.Name = "ISDCardReadDataSelect";
			this.Size = new System.Drawing.Size(932, 474);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)this.m_ISDCRDataGridView).EndInit();
			this.m_ISDCRSelectAllCheckContextMenuStrip.ResumeLayout(false);
			this.m_ISDCReadSearchGroupBox.ResumeLayout(false);
			this.m_ISDCReadSearchGroupBox.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this.ResumeLayout(false);
		}

		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.DataGridView m_ISDCRDataGridView;
		private System.Windows.Forms.GroupBox m_ISDCReadSearchGroupBox;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button m_ISDCRBackToMainFormButton;
		private System.Windows.Forms.Button m_ISDCRReadSelectedDataButton;
		private System.Windows.Forms.Button m_ISDCRBackToAppintButton;
		private System.Windows.Forms.CheckBox m_ISDCRDSCheckBox;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Button m_ISDCRSearchDataButton;
		private System.Windows.Forms.TextBox m_ISDCRSearchCommentDataTextBox;
		private System.Windows.Forms.ComboBox m_ISDCRSearchSerialDataComboBox;
		private System.Windows.Forms.ComboBox m_ISDCRSearchNameDataComboBox;
		private System.Windows.Forms.RadioButton m_ISDCRSearchCommentDataRadioButton;
		private System.Windows.Forms.RadioButton m_ISDCRSearchSerialDataRadioButton;
		private System.Windows.Forms.RadioButton m_ISDCRSearchNameDataRadioButton;
		private System.Windows.Forms.RadioButton m_ISDCRSearchAllDataRadioButton;
		private System.Windows.Forms.ContextMenuStrip m_ISDCRSelectAllCheckContextMenuStrip;
		private System.Windows.Forms.Label m_ShowImageLabel;
		private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem1;
		private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem2;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label Label4;
		private string strPath;
		private string strFilePaht;
		private System.Drawing.Image m_ImageOne;
		private System.Drawing.Image m_ImageTwo;
		private System.Drawing.Image m_ImageThree;
		private SerialCommunication.SerialCommunicationClass serialCommunication;
		private SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardDataStructs;
		System.Resources.ResourceManager resManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardRead.Res_DataSelect");
		public ISDCardReadDataSelect()
		{
			InitializeComponent();

			this.InavalidShowImage();
			this.ViewISDCRSelectControl();
			this.ViewISDCRSearchTypeDataComboBox();
			Daltedor.LRCheckInput.LRCheckInput.CheckInputNumChars(new System.Windows.Forms.TextBox[] {
				this.m_ISDCRSearchCommentDataTextBox
			});
		}
		#region 自定議區塊

		private void InavalidShowImage()
		{
			strPath = System.Windows.Forms.Application.ExecutablePath;
			strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			strFilePaht += "\\Image\\SDCardRead";
			m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgSD.png");
			m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgSD_02x32.png");
			m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");
			this.m_ShowImageLabel.Image = m_ImageOne;
			this.m_ISDCRReadSelectedDataButton.ImageAlign = ContentAlignment.MiddleCenter;
			this.m_ISDCRReadSelectedDataButton.Image = m_ImageTwo;
			this.m_ISDCRReadSelectedDataButton.TextImageRelation = TextImageRelation.ImageBeforeText;
			this.m_ISDCRBackToMainFormButton.ImageAlign = ContentAlignment.MiddleCenter;
			this.m_ISDCRBackToMainFormButton.Image = m_ImageThree;
			this.m_ISDCRBackToMainFormButton.TextImageRelation = TextImageRelation.ImageBeforeText;
		}

		private void ViewISDCRSelectControl()
		{
			this.m_ISDCRBackToAppintButton.Text = resManger.GetString("Res_btnBackToAppint");
			this.m_ISDCRBackToMainFormButton.Text = resManger.GetString("Res_btnBackToMain");
			this.m_ISDCRSearchDataButton.Text = resManger.GetString("Res_btnSearchData");
			this.m_ISDCRReadSelectedDataButton.Text = resManger.GetString("Res_btnSelectedData");
			this.m_ISDCRDSCheckBox.Text = resManger.GetString("Res_chkfunction");
			this.m_ISDCReadSearchGroupBox.Text = resManger.GetString("Res_grpSearchGroup");
			this.m_ISDCReadSearchGroupBox.ForeColor = System.Drawing.Color.Black;
			this.label2.Text = resManger.GetString("Res_lblContentList");
			this.label1.Text = resManger.GetString("Res_lblDescribe1");
			this.label3.Text = resManger.GetString("Res_lblDescribe2");
			this.m_ISDCRSearchAllDataRadioButton.Text = resManger.GetString("Res_rdoAlldata");
			this.m_ISDCRSearchCommentDataRadioButton.Text = resManger.GetString("Res_rdoSearchCommentData");
			this.m_ISDCRSearchNameDataRadioButton.Text = resManger.GetString("Res_rdoSearchNameData");
			this.m_ISDCRSearchSerialDataRadioButton.Text = resManger.GetString("Res_rdoSearchSerialData");
			this.m_ISDCRSearchCommentDataTextBox.MaxLength = 20;
			this.m_ISDCRSearchAllDataRadioButton.Checked = true;
			this.m_ISDCRDataGridView.RowHeadersVisible = false;
			this.m_ISDCRDataGridView.AllowUserToAddRows = false;
			this.m_ISDCRDSCheckBox.Checked = false;
			this.label3.ForeColor = System.Drawing.Color.Red;
			this.label3.Visible = false;
			this.Label4.Visible = false;
			this.Label4.Text = resManger.GetString("Res_lblNoData");
			DataGridViewCheckBoxColumn CheckColmn = new DataGridViewCheckBoxColumn();
			CheckColmn.Name = "Check";
			CheckColmn.HeaderText = resManger.GetString("Res_colCheck3") + "\r\n" + resManger.GetString("Res_colCheck4");
			this.m_ISDCRDataGridView.Columns.Insert(0, CheckColmn);
			this.m_ISDCRDataGridView.Columns.Add("Type", resManger.GetString("Res_colType"));
			this.m_ISDCRDataGridView.Columns.Add("Content", resManger.GetString("Res_colComment"));
			this.m_ISDCRDataGridView.Columns.Add("Serial", resManger.GetString("Res_colSerial"));
			this.m_ISDCRDataGridView.Columns.Add("CHData", resManger.GetString("Res_colCHData"));
			this.m_ISDCRDataGridView.Columns.Add("TimeSpan", resManger.GetString("Res_colTimeSpan"));
			this.m_ISDCRDataGridView.Columns.Add("TimeInterval", resManger.GetString("Res_colTimeInterval"));
			DataGridViewCheckBoxColumn OverWriteColumn = new DataGridViewCheckBoxColumn();
			OverWriteColumn.Name = "ComputerData";
			OverWriteColumn.HeaderText = resManger.GetString("Res_colCheck1") + "\r\n" + resManger.GetString("Res_colCheck2");
			this.m_ISDCRDataGridView.Columns.Insert(7, OverWriteColumn);
			OverWriteColumn.FlatStyle = FlatStyle.Flat;
			OverWriteColumn.DefaultCellStyle.BackColor = Color.White;
			OverWriteColumn.DefaultCellStyle.ForeColor = Color.LightGray;
			OverWriteColumn.DefaultCellStyle.SelectionBackColor = SystemColors.Highlight;
			OverWriteColumn.DefaultCellStyle.SelectionForeColor = SystemColors.Highlight;
			this.m_ISDCRDataGridView.Columns[1].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[2].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[3].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[4].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[5].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[6].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[7].ReadOnly = true;
			this.m_ISDCRDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
			this.m_ISDCRDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[2].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[3].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[4].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[5].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[6].SortMode = DataGridViewColumnSortMode.Automatic;
			this.m_ISDCRDataGridView.Columns[7].SortMode = DataGridViewColumnSortMode.NotSortable;
			this.m_ISDCRDataGridView.Columns[0].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[1].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[2].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[3].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[4].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[5].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[6].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.Columns[7].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCRDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			this.m_ISDCRDataGridView.MultiSelect = false;
			this.m_ISDCRDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			this.m_ISDCRDataGridView.ColumnHeadersHeight = 35;
			this.m_ISDCRDataGridView.RowTemplate.Height = 40;
			this.m_ISDCRDataGridView.AllowUserToDeleteRows = false;
			this.m_ISDCRDataGridView.RowHeadersVisible = false;
			this.m_ISDCRDataGridView.BackgroundColor = SystemColors.ActiveCaptionText;
			this.m_ISDCRDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
			this.m_ISDCRDataGridView.ColumnHeadersVisible = true;
			this.m_ISDCRDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
			this.m_ISDCRDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
			this.m_ISDCRDataGridView.Columns[0].MinimumWidth = 55;
			this.m_ISDCRDataGridView.Columns[1].MinimumWidth = 70;
			this.m_ISDCRDataGridView.Columns[2].MinimumWidth = 135;
			this.m_ISDCRDataGridView.Columns[3].MinimumWidth = 55;
			this.m_ISDCRDataGridView.Columns[4].MinimumWidth = 135;
			this.m_ISDCRDataGridView.Columns[5].MinimumWidth = 45;
			this.m_ISDCRDataGridView.Columns[6].MinimumWidth = 128;
			this.m_ISDCRDataGridView.Columns[7].MinimumWidth = 55;
			this.m_ISDCRDataGridView.Columns[0].Width = 55;
			this.m_ISDCRDataGridView.Columns[1].Width = 70;
			this.m_ISDCRDataGridView.Columns[2].Width = 135;
			this.m_ISDCRDataGridView.Columns[3].Width = 55;
			this.m_ISDCRDataGridView.Columns[4].Width = 135;
			this.m_ISDCRDataGridView.Columns[5].Width = 45;
			this.m_ISDCRDataGridView.Columns[6].Width = 128;
			this.m_ISDCRDataGridView.Columns[7].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			this.toolStripMenuItem1.Text = resManger.GetString("Res_cmsAllCheck");
			this.toolStripMenuItem2.Text = resManger.GetString("Res_cmsNoAlltCheck");
		}

		/// <summary>
		///     必要: 轉入讀取檔與閱覽檔的資料
		/// </summary>

		public void ShowSDCardData()
		{
			this.m_ISDCRDataGridView.Rows.Clear();
			this.m_ISDCRDSCheckBox.Checked = false;
			this.m_ISDCRSearchAllDataRadioButton.Checked = true;
			if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISCardReadDataReadedDataStruct.m_bIsReadEnd && SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count == 0)
			{
				this.Label4.Visible = true;
				this.m_ISDCRDataGridView.Visible = false;
				this.m_ISDCReadSearchGroupBox.Visible = false;
				this.m_ISDCRDSCheckBox.Visible = false;
				this.m_ISDCRReadSelectedDataButton.Visible = false;
				this.label2.Visible = false;
			}
			else
			{
				this.Label4.Visible = false;
				this.m_ISDCRDataGridView.Visible = true;
				this.m_ISDCReadSearchGroupBox.Visible = true;
				this.m_ISDCRDSCheckBox.Visible = true;
				this.m_ISDCRReadSelectedDataButton.Visible = true;
				this.label2.Visible = true;
				serialCommunication = (SerialCommunication.SerialCommunicationClass)((MainWindow)ParentForm).GetCommunicationObject();
				SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct readData = default(SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct);
				for (int i = 0; i <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count - 1; i++)
				{
					readData = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1[i];
					string timeInterval = serialCommunication.RegisterIntervalIntToString(System.Convert.ToInt32(readData.m_strSDCReadDataTimeInterval));
					if (readData.m_boolSDCReadDataCH1Enabled == false)
					{
						this.m_ISDCRDataGridView.Rows.Add(false, System.Convert.ToString(readData.m_strSDCReadDataType), System.Convert.ToString(readData.m_strSDCReadDataComment), System.Convert.ToString(readData.m_strSDCReadDataSerial), "CH2(" + readData.m_strSDCReadDataCHInfo2 + ")", timeInterval, readData.m_datStartYYYYMMDD_HHMMSS + "\r\n～" + readData.m_datEndYYYYMMDD_HHMMSS);
						this.m_ISDCRDataGridView.Rows[i].Cells[7].Value = readData.m_boolSDCReadDataIsReaded;
					}
					else if (readData.m_boolSDCReadDataCH2Enabled == false)
					{
						this.m_ISDCRDataGridView.Rows.Add(false, System.Convert.ToString(readData.m_strSDCReadDataType), System.Convert.ToString(readData.m_strSDCReadDataComment), System.Convert.ToString(readData.m_strSDCReadDataSerial), "CH1(" + readData.m_strSDCReadDataCHInfo1 + ")", timeInterval, readData.m_datStartYYYYMMDD_HHMMSS + "\r\n～" + readData.m_datEndYYYYMMDD_HHMMSS);
						this.m_ISDCRDataGridView.Rows[i].Cells[7].Value = readData.m_boolSDCReadDataIsReaded;
					}
					else
					{
						this.m_ISDCRDataGridView.Rows.Add(false, System.Convert.ToString(readData.m_strSDCReadDataType), System.Convert.ToString(readData.m_strSDCReadDataComment), System.Convert.ToString(readData.m_strSDCReadDataSerial), "CH1(" + readData.m_strSDCReadDataCHInfo1 + ")\r\nCH2(" + readData.m_strSDCReadDataCHInfo2 + ")", timeInterval, readData.m_datStartYYYYMMDD_HHMMSS + "\r\n～" + readData.m_datEndYYYYMMDD_HHMMSS);
						this.m_ISDCRDataGridView.Rows[i].Cells[7].Value = readData.m_boolSDCReadDataIsReaded;
					}
					if (readData.m_boolSDCReadDataIsReaded)
					{
						this.m_ISDCRDataGridView.Rows[i].Visible = false;
					}
					else
					{
						this.m_ISDCRDataGridView.Rows[i].Visible = true;
					}

					this.m_ISDCRDataGridView.Rows[i].Tag = i;
				}
				this.m_ISDCRDataGridView.Columns[5].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
			}
			this.m_ISDCRSearchNameDataComboBox.SelectedIndex = 0;
			this.ViewISDCRSearchSerialDataComboBox();
			this.m_ISDCRSearchCommentDataTextBox.Text = "";
		}
		/// <summary>
		///     必要: 清除資料歸零表格所有設定
		/// </summary>

		public void RevertForm()
		{
			this.m_ISDCRSearchAllDataRadioButton.Checked = true;
			this.m_ISDCRSearchNameDataRadioButton.Checked = false;
			this.m_ISDCRSearchSerialDataRadioButton.Checked = false;
			this.m_ISDCRSearchCommentDataRadioButton.Checked = false;
			this.m_ISDCRReadSelectedDataButton.Visible = true;
			this.m_ISDCRDSCheckBox.Checked = false;
			this.m_ISDCRSearchNameDataComboBox.SelectedIndex = 0;
			this.m_ISDCRDataGridView.Visible = true;
			this.m_ISDCRDataGridView.Rows.Clear();
			this.m_ISDCRSearchCommentDataTextBox.Text = "";
		}
		/// <summary>
		///     使用中，搜尋類型病歷號碼填入搜尋資料
		/// </summary>

		private void ViewISDCRSearchTypeDataComboBox()
		{
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData1"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData2"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData3"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData4"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData5"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData6"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData7"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData8"));
			this.m_ISDCRSearchNameDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData9"));
			this.m_ISDCRSearchNameDataComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
			if (this.m_ISDCRSearchNameDataComboBox.Items.Count > 0)
			{
				this.m_ISDCRSearchNameDataComboBox.SelectedIndex = 0;
			}
		}
		/// <summary>
		///     使用中，搜尋類型序號填入搜尋資料
		/// </summary>

		private void ViewISDCRSearchSerialDataComboBox()
		{
			this.m_ISDCRSearchSerialDataComboBox.Items.Clear();
			System.Collections.Hashtable hashTable = new System.Collections.Hashtable();
			int aryCount = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count;
			for (int i = 0; i <= aryCount - 1; i++)
			{
				if (!hashTable.ContainsValue(((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1[aryCount - i - 1]).m_strSDCReadDataSerial))
				{
					hashTable.Add(i, ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1[aryCount - i - 1]).m_strSDCReadDataSerial);
				}
			}
			foreach (System.Collections.DictionaryEntry de in hashTable)
			{
				this.m_ISDCRSearchSerialDataComboBox.Items.Add(de.Value);
			}
			if (this.m_ISDCRSearchSerialDataComboBox.Items.Count > 0)
			{
				this.m_ISDCRSearchSerialDataComboBox.SelectedIndex = 0;
			}
		}

		/// <summary>
		///     使用具有搜尋類型搜尋函式，將符合設定條件的資料顯示表格
		/// </summary>

		private void SearchData()
		{
			if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count < 0)
			{
				return;
			}
			for (int i = 0; i <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count - 1; i++)
			{
				SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct readData = default(SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct);
				readData = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1[(int)this.m_ISDCRDataGridView.Rows[i].Tag];
				if (this.m_ISDCRDSCheckBox.Checked | (!this.m_ISDCRDSCheckBox.Checked & !readData.m_boolSDCReadDataIsReaded))
				{
					this.m_ISDCRDataGridView.Rows[i].Visible = true;
				}
				else
				{
					this.m_ISDCRDataGridView.Rows[i].Visible = false;
				}
				if (this.m_ISDCRDataGridView.Rows[i].Visible == true)
				{
					if (this.m_ISDCRSearchNameDataRadioButton.Checked == true)
					{
						if ((readData.m_strSDCReadDataType.Trim() == this.m_ISDCRSearchNameDataComboBox.Text.Trim().Substring(0, 6)) == false)
						{
							this.m_ISDCRDataGridView.Rows[i].Visible = false;
						}
					}
					else if (this.m_ISDCRSearchSerialDataRadioButton.Checked == true)
					{
						if ((readData.m_strSDCReadDataSerial.Trim() == this.m_ISDCRSearchSerialDataComboBox.Text.Trim()) == false)
						{
							this.m_ISDCRDataGridView.Rows[i].Visible = false;
						}
					}
					else if (this.m_ISDCRSearchCommentDataRadioButton.Checked == true)
					{
						if (readData.m_strSDCReadDataComment.IndexOf(this.m_ISDCRSearchCommentDataTextBox.Text.Trim()) == -1)
						{
							this.m_ISDCRDataGridView.Rows[i].Visible = false;
						}
					}
				}
				if (this.m_ISDCRDataGridView.Rows[i].Visible == false)
				{
					this.m_ISDCRDataGridView.Rows[i].Cells[0].Value = false;
				}
			}
		}

		private void ISDCRSearchDataButton_Click(object sender, System.EventArgs e)
		{
			this.SearchData();
		}

		private void ISDCRBackToAppintButton_Click(object sender, System.EventArgs e)
		{
			this.RevertForm();
			((MainWindow)ParentForm).ShoworHideSDCardChildWindow(0);
		}

		private void ISDCRReadSelectedDataButton_Click(object sender, System.EventArgs e)
		{
			if (this.StartButtonCol() == false)
			{
				this.label3.Visible = true;
				return;
			}
			string strPath;
			string strFilePaht;
			string strPathDir;
			string strLRBaseFile;
			string strFile;
			SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Clear();
			for (int i = 0; i <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count - 1; i++)
			{
				if (System.Convert.ToBoolean(this.m_ISDCRDataGridView.Rows[i].Cells[0].Value) == true)
				{
					SDCardDataStructs = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1[(int)this.m_ISDCRDataGridView.Rows[i].Tag];
					if (System.Convert.ToBoolean(this.m_ISDCRDataGridView.Rows[i].Cells[7].Value) == true)
					{
						SDCardDataStructs.m_bReLoad = true;
					}
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Add(SDCardDataStructs);
				}
			}
			try
			{
				strPath = System.Windows.Forms.Application.LocalUserAppDataPath;
				strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
				strFilePaht += "\\LR5000Setings";
				strFilePaht += "\\" + "Module";
				strFilePaht += "\\SD";
				strPathDir = strFilePaht;
				strLRBaseFile = "REC.ini";
				strFile = strPathDir + "\\" + strLRBaseFile;

				if (System.IO.File.Exists(strFile) == false)
				{
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = true;
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = true;
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1 = 6;
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2 = 6;
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3 = 5;
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder = "";
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName = "";
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = true;
				}
				else
				{
					ReadOrWriteIniFile.ReadWriteIniFile.ReadRECFileOfSDCard(strFile);
				}

				if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Count == 0)
				{
					return;
				}
				for (int j = 0; j <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Count - 1; j++)
				{
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardData = default(SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct);
					SDCardData = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[j];
					SDCardData.m_strSaveOneNewFileName = this.ISDCRSelectSetName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne, SDCardData) + this.ISDCRSelectSetName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo, SDCardData) + this.ISDCRSelectSetName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree, SDCardData);
					if (SDCardData.m_strSaveOneNewFileName.Length > 0 && (SDCardData.m_strSaveOneNewFileName.Substring(0, 1) == "_"))
					{
						SDCardData.m_strSaveOneNewFileName = SDCardData.m_strSaveOneNewFileName.Substring(1);
					}
					if (SDCardData.m_strSaveOneNewFileName.Length == 0)
					{
						SDCardData.m_strSaveOneNewFileName = "_";
					}
					SDCardData.m_StrSaveOneNewFilePath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath; //--資料夾的路徑
					//--集記檔於一資料夾-------
					if (DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave == true)
					{
						SDCardData.m_StrSaveOneNewFilePath = System.IO.Path.Combine(SDCardData.m_StrSaveOneNewFilePath, this.ISDCRSelectEditSubFolderName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment, SDCardData));
					}
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[j] = SDCardData;
				}
				ISDCardReadSelectData ISDCRSelectData = new ISDCardReadSelectData();
				DataStructFile.DataStruct.subWindowOn = true;
				if (ISDCRSelectData.ShowDialog() == System.Windows.Forms.DialogResult.OK & SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd)
				{
					SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd = false;
					((MainWindow)ParentForm).SDCardReadToReadEnd1();
				}
				DataStructFile.DataStruct.subWindowOn = false;
			}
			catch (Exception ex)
			{
				System.Windows.Forms.MessageBox.Show(ex.Message);
			}
		}

		private void ISDCRBackToMainFormButton_Click(object sender, System.EventArgs e)
		{
			((MainWindow)ParentForm).ShowOrHideChildWindow(0);
		}

		private string ISDCRSelectSetName(int opt, SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardData)
		{
			string strSetName = "";
			switch (opt)
			{
				case 0:
					strSetName = SDCardData.m_strSDCReadDataType;
					break;
				case 1:
					strSetName = SDCardData.m_strSDCReadDataSerial;
					break;
				case 2:
					strSetName = SDCardData.m_strSDCReadDataComment;
					break;
				case 3:
					strSetName = SDCardData.m_strStartYYYYMMDD;
					break;
				case 4:
					strSetName = SDCardData.m_datStartYYYYMMDD_HHMMSS.ToString("yyyyMMdd_HHmmss", System.Globalization.DateTimeFormatInfo.InvariantInfo);
					break;
				case 5:
					strSetName = System.DateTime.Now.ToShortDateString().Replace("/", "");
					break;
			}
			if (strSetName != "")
			{
				return "_" + strSetName;
			}
			return strSetName;
		}

		private string ISDCRSelectEditSubFolderName(int opt, SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardData)
		{
			string strSetFolder = "";
			switch (opt)
			{
				case 0: //--測量項目-病歷號碼
					strSetFolder = SDCardData.m_strSDCReadDataType + "_" + SDCardData.m_strSDCReadDataSerial;
					break;
				case 1: //--病歷號碼_測量項目
					strSetFolder = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataType;
					break;
				case 2: //--病歷號碼_備忘欄
					strSetFolder = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataComment;
					break;
				case 3: //--備忘欄 ——病歷號碼
					strSetFolder = SDCardData.m_strSDCReadDataComment + "_" + SDCardData.m_strSDCReadDataSerial;
					break;
			}
			return (strSetFolder);
		}

		/// <summary>
		///     必要: 確認是否有資料選取
		/// </summary>

		private bool StartButtonCol()
		{
			bool boolStart = false;
			if (this.m_ISDCRDataGridView.Rows.Count > 0)
			{
				for (int i = 0; i <= this.m_ISDCRDataGridView.Rows.Count - 1; i++)
				{
					if (System.Convert.ToBoolean(this.m_ISDCRDataGridView.Rows[i].Cells[0].Value) == true)
					{
						boolStart = true;
						break;
					}
				}
			}
			return boolStart;
		}

		private void ISDCRDSCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			if (this.m_ISDCRDataGridView.Rows.Count > 0)
			{
				this.SearchData();
			}
		}

		private void toolStripMenuItem1_Click(object sender, System.EventArgs e)
		{
			for (int i = 0; i <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count - 1; i++)
			{
				if (this.m_ISDCRDataGridView.Rows[i].Visible == true)
				{
					this.m_ISDCRDataGridView.EndEdit();
					this.m_ISDCRDataGridView.Rows[i].Cells[0].Value = true;
				}
			}
		}

		private void toolStripMenuItem2_Click(object sender, System.EventArgs e)
		{
			for (int i = 0; i <= SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count - 1; i++)
			{
				if (this.m_ISDCRDataGridView.Rows[i].Visible == true)
				{
					this.m_ISDCRDataGridView.EndEdit();
					this.m_ISDCRDataGridView.Rows[i].Cells[0].Value = false;
				}
			}
		}

		private void m_ISDCRReadSelectedDataButton_Leave(object sender, System.EventArgs e)
		{
			this.label3.Visible = false;
		}

		private void ChangeCondition()
		{
			if (this.m_ISDCRSearchNameDataRadioButton.Checked == true)
			{
				this.m_ISDCRSearchNameDataComboBox.Enabled = true;
				this.m_ISDCRSearchSerialDataComboBox.Enabled = false;
				this.m_ISDCRSearchCommentDataTextBox.Enabled = false;
			}
			else if (this.m_ISDCRSearchSerialDataRadioButton.Checked == true)
			{
				this.m_ISDCRSearchNameDataComboBox.Enabled = false;
				this.m_ISDCRSearchSerialDataComboBox.Enabled = true;
				this.m_ISDCRSearchCommentDataTextBox.Enabled = false;
			}
			else if (this.m_ISDCRSearchCommentDataRadioButton.Checked == true)
			{
				this.m_ISDCRSearchNameDataComboBox.Enabled = false;
				this.m_ISDCRSearchSerialDataComboBox.Enabled = false;
				this.m_ISDCRSearchCommentDataTextBox.Enabled = true;
			}
			else
			{
				this.m_ISDCRSearchNameDataComboBox.Enabled = false;
				this.m_ISDCRSearchSerialDataComboBox.Enabled = false;
				this.m_ISDCRSearchCommentDataTextBox.Enabled = false;
			}
		}

		private void m_ISDCRSearchAllDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			this.ChangeCondition();
		}

		private void m_ISDCRSearchNameDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			this.ChangeCondition();
		}

		private void m_ISDCRSearchSerialDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			this.ChangeCondition();
		}

		private void m_ISDCRSearchCommentDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
		{
			this.ChangeCondition();
		}
		#endregion //自定議區塊
	}
}
