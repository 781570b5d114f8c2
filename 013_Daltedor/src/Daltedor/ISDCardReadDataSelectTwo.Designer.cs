namespace Daltedor
{
    partial class ISDCardReadDataSelectTwo
    {
        /// <summary>
        /// 必需的设计器变量
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region 组件设计器生成的代码

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.m_ShowImageLabel = new System.Windows.Forms.Label();
            this.m_ISDCRTwoSearchGroupBox = new System.Windows.Forms.GroupBox();
            this.m_ISDCRSTwoSearchDataButton = new System.Windows.Forms.Button();
            this.m_ISDCRSTwoCommentDataTextBox = new System.Windows.Forms.TextBox();
            this.m_ISDCRSTwoSerialDataComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCRSTwoDataComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCRSTwoCommentDataRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCRSTwoSerialDataRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCRSTwoNameDataRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCRSTwoAllDataRadioButton = new System.Windows.Forms.RadioButton();
            this.label2 = new System.Windows.Forms.Label();
            this.m_ISDRSTwoDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.m_ISDCRTwoBackToMainFormButton = new System.Windows.Forms.Button();
            this.m_ISDCRTwoReadSelectedDataButton = new System.Windows.Forms.Button();
            this.m_ISDCRTwoBackToAppintButton = new System.Windows.Forms.Button();
            this.m_ISDCRDSTwoControlViewDataCheckBox = new System.Windows.Forms.CheckBox();
            this.groupBox1.SuspendLayout();
            this.m_ISDCRTwoSearchGroupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ISDRSTwoDataGridView)).BeginInit();
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.Label4);
            this.groupBox1.Controls.Add(this.Label3);
            this.groupBox1.Controls.Add(this.m_ShowImageLabel);
            this.groupBox1.Controls.Add(this.m_ISDCRTwoSearchGroupBox);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.m_ISDRSTwoDataGridView);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Controls.Add(this.m_ISDCRTwoBackToMainFormButton);
            this.groupBox1.Controls.Add(this.m_ISDCRTwoReadSelectedDataButton);
            this.groupBox1.Controls.Add(this.m_ISDCRTwoBackToAppintButton);
            this.groupBox1.Controls.Add(this.m_ISDCRDSTwoControlViewDataCheckBox);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(126, 210);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(17, 12);
            this.Label4.TabIndex = 13;
            this.Label4.Text = "  ";
            this.Label4.Visible = false;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.ForeColor = System.Drawing.Color.Red;
            this.Label3.Location = new System.Drawing.Point(529, 382);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(17, 12);
            this.Label3.TabIndex = 12;
            this.Label3.Text = "  ";
            // 
            // m_ShowImageLabel
            // 
            this.m_ShowImageLabel.Location = new System.Drawing.Point(822, 81);
            this.m_ShowImageLabel.Name = "m_ShowImageLabel";
            this.m_ShowImageLabel.Size = new System.Drawing.Size(90, 120);
            this.m_ShowImageLabel.TabIndex = 11;
            // 
            // m_ISDCRTwoSearchGroupBox
            // 
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoSearchDataButton);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoCommentDataTextBox);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoSerialDataComboBox);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoDataComboBox);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoCommentDataRadioButton);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoSerialDataRadioButton);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoNameDataRadioButton);
            this.m_ISDCRTwoSearchGroupBox.Controls.Add(this.m_ISDCRSTwoAllDataRadioButton);
            this.m_ISDCRTwoSearchGroupBox.Location = new System.Drawing.Point(17, 362);
            this.m_ISDCRTwoSearchGroupBox.Name = "m_ISDCRTwoSearchGroupBox";
            this.m_ISDCRTwoSearchGroupBox.Size = new System.Drawing.Size(424, 106);
            this.m_ISDCRTwoSearchGroupBox.TabIndex = 3;
            this.m_ISDCRTwoSearchGroupBox.TabStop = false;
            // 
            // m_ISDCRSTwoSearchDataButton
            // 
            this.m_ISDCRSTwoSearchDataButton.Location = new System.Drawing.Point(363, 19);
            this.m_ISDCRSTwoSearchDataButton.Name = "m_ISDCRSTwoSearchDataButton";
            this.m_ISDCRSTwoSearchDataButton.Size = new System.Drawing.Size(55, 81);
            this.m_ISDCRSTwoSearchDataButton.TabIndex = 11;
            this.m_ISDCRSTwoSearchDataButton.UseVisualStyleBackColor = true;
            this.m_ISDCRSTwoSearchDataButton.Click += new System.EventHandler(this.ISDCRSTwoSearchDataButton_Click);
            // 
            // m_ISDCRSTwoCommentDataTextBox
            // 
            this.m_ISDCRSTwoCommentDataTextBox.Location = new System.Drawing.Point(150, 84);
            this.m_ISDCRSTwoCommentDataTextBox.Name = "m_ISDCRSTwoCommentDataTextBox";
            this.m_ISDCRSTwoCommentDataTextBox.Size = new System.Drawing.Size(207, 21);
            this.m_ISDCRSTwoCommentDataTextBox.TabIndex = 10;
            // 
            // m_ISDCRSTwoSerialDataComboBox
            // 
            this.m_ISDCRSTwoSerialDataComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ISDCRSTwoSerialDataComboBox.FormattingEnabled = true;
            this.m_ISDCRSTwoSerialDataComboBox.Location = new System.Drawing.Point(150, 61);
            this.m_ISDCRSTwoSerialDataComboBox.Name = "m_ISDCRSTwoSerialDataComboBox";
            this.m_ISDCRSTwoSerialDataComboBox.Size = new System.Drawing.Size(207, 20);
            this.m_ISDCRSTwoSerialDataComboBox.TabIndex = 8;
            // 
            // m_ISDCRSTwoDataComboBox
            // 
            this.m_ISDCRSTwoDataComboBox.FormattingEnabled = true;
            this.m_ISDCRSTwoDataComboBox.Location = new System.Drawing.Point(150, 38);
            this.m_ISDCRSTwoDataComboBox.Name = "m_ISDCRSTwoDataComboBox";
            this.m_ISDCRSTwoDataComboBox.Size = new System.Drawing.Size(207, 20);
            this.m_ISDCRSTwoDataComboBox.TabIndex = 6;
            // 
            // m_ISDCRSTwoCommentDataRadioButton
            // 
            this.m_ISDCRSTwoCommentDataRadioButton.AutoSize = true;
            this.m_ISDCRSTwoCommentDataRadioButton.Location = new System.Drawing.Point(11, 84);
            this.m_ISDCRSTwoCommentDataRadioButton.Name = "m_ISDCRSTwoCommentDataRadioButton";
            this.m_ISDCRSTwoCommentDataRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCRSTwoCommentDataRadioButton.TabIndex = 9;
            this.m_ISDCRSTwoCommentDataRadioButton.TabStop = true;
            this.m_ISDCRSTwoCommentDataRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCRSTwoCommentDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSTwoCommentDataRadioButton_CheckedChanged);
            // 
            // m_ISDCRSTwoSerialDataRadioButton
            // 
            this.m_ISDCRSTwoSerialDataRadioButton.AutoSize = true;
            this.m_ISDCRSTwoSerialDataRadioButton.Location = new System.Drawing.Point(11, 63);
            this.m_ISDCRSTwoSerialDataRadioButton.Name = "m_ISDCRSTwoSerialDataRadioButton";
            this.m_ISDCRSTwoSerialDataRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCRSTwoSerialDataRadioButton.TabIndex = 7;
            this.m_ISDCRSTwoSerialDataRadioButton.TabStop = true;
            this.m_ISDCRSTwoSerialDataRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCRSTwoSerialDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSTwoSerialDataRadioButton_CheckedChanged);
            // 
            // m_ISDCRSTwoNameDataRadioButton
            // 
            this.m_ISDCRSTwoNameDataRadioButton.AutoSize = true;
            this.m_ISDCRSTwoNameDataRadioButton.Location = new System.Drawing.Point(11, 41);
            this.m_ISDCRSTwoNameDataRadioButton.Name = "m_ISDCRSTwoNameDataRadioButton";
            this.m_ISDCRSTwoNameDataRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCRSTwoNameDataRadioButton.TabIndex = 5;
            this.m_ISDCRSTwoNameDataRadioButton.TabStop = true;
            this.m_ISDCRSTwoNameDataRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCRSTwoNameDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSTwoNameDataRadioButton_CheckedChanged);
            // 
            // m_ISDCRSTwoAllDataRadioButton
            // 
            this.m_ISDCRSTwoAllDataRadioButton.AutoSize = true;
            this.m_ISDCRSTwoAllDataRadioButton.Location = new System.Drawing.Point(11, 19);
            this.m_ISDCRSTwoAllDataRadioButton.Name = "m_ISDCRSTwoAllDataRadioButton";
            this.m_ISDCRSTwoAllDataRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCRSTwoAllDataRadioButton.TabIndex = 4;
            this.m_ISDCRSTwoAllDataRadioButton.TabStop = true;
            this.m_ISDCRSTwoAllDataRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCRSTwoAllDataRadioButton.CheckedChanged += new System.EventHandler(this.m_ISDCRSTwoAllDataRadioButton_CheckedChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(15, 66);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(0, 12);
            this.label2.TabIndex = 9;
            // 
            // m_ISDRSTwoDataGridView
            // 
            this.m_ISDRSTwoDataGridView.AllowUserToAddRows = false;
            this.m_ISDRSTwoDataGridView.AllowUserToDeleteRows = false;
            this.m_ISDRSTwoDataGridView.AllowUserToResizeColumns = false;
            this.m_ISDRSTwoDataGridView.AllowUserToResizeRows = false;
            this.m_ISDRSTwoDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            this.m_ISDRSTwoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_ISDRSTwoDataGridView.ContextMenuStrip = this.m_ISDCRSelectTwoAllCheckContextMenuStrip;
            this.m_ISDRSTwoDataGridView.Location = new System.Drawing.Point(17, 81);
            this.m_ISDRSTwoDataGridView.Name = "m_ISDRSTwoDataGridView";
            this.m_ISDRSTwoDataGridView.RowTemplate.Height = 21;
            this.m_ISDRSTwoDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.m_ISDRSTwoDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_ISDRSTwoDataGridView.Size = new System.Drawing.Size(717, 275);
            this.m_ISDRSTwoDataGridView.TabIndex = 1;
            // 
            // m_ISDCRSelectTwoAllCheckContextMenuStrip
            // 
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItem1,
            this.toolStripMenuItem2});
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip.Name = "m_ISDCRSelectTwoAllCheckContextMenuStrip";
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip.Size = new System.Drawing.Size(69, 48);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(68, 22);
            this.toolStripMenuItem1.Click += new System.EventHandler(this.toolStripMenuItem1_Click);
            // 
            // toolStripMenuItem2
            // 
            this.toolStripMenuItem2.Name = "toolStripMenuItem2";
            this.toolStripMenuItem2.Size = new System.Drawing.Size(68, 22);
            this.toolStripMenuItem2.Click += new System.EventHandler(this.toolStripMenuItem2_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 62);
            this.groupBox2.TabIndex = 0;
            this.groupBox2.TabStop = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(0, 12);
            this.label1.TabIndex = 0;
            // 
            // m_ISDCRTwoBackToMainFormButton
            // 
            this.m_ISDCRTwoBackToMainFormButton.Location = new System.Drawing.Point(833, 433);
            this.m_ISDCRTwoBackToMainFormButton.Name = "m_ISDCRTwoBackToMainFormButton";
            this.m_ISDCRTwoBackToMainFormButton.Size = new System.Drawing.Size(93, 36);
            this.m_ISDCRTwoBackToMainFormButton.TabIndex = 14;
            this.m_ISDCRTwoBackToMainFormButton.UseVisualStyleBackColor = true;
            this.m_ISDCRTwoBackToMainFormButton.Click += new System.EventHandler(this.ISDCRTwoBackToMainFormButton_Click);
            // 
            // m_ISDCRTwoReadSelectedDataButton
            // 
            this.m_ISDCRTwoReadSelectedDataButton.Location = new System.Drawing.Point(740, 433);
            this.m_ISDCRTwoReadSelectedDataButton.Name = "m_ISDCRTwoReadSelectedDataButton";
            this.m_ISDCRTwoReadSelectedDataButton.Size = new System.Drawing.Size(87, 38);
            this.m_ISDCRTwoReadSelectedDataButton.TabIndex = 13;
            this.m_ISDCRTwoReadSelectedDataButton.UseVisualStyleBackColor = true;
            this.m_ISDCRTwoReadSelectedDataButton.Click += new System.EventHandler(this.ISDCRTwoReadSelectedDataButton_Click);
            this.m_ISDCRTwoReadSelectedDataButton.Leave += new System.EventHandler(this.m_ISDCRTwoReadSelectedDataButton_Leave);
            // 
            // m_ISDCRTwoBackToAppintButton
            // 
            this.m_ISDCRTwoBackToAppintButton.Location = new System.Drawing.Point(624, 433);
            this.m_ISDCRTwoBackToAppintButton.Name = "m_ISDCRTwoBackToAppintButton";
            this.m_ISDCRTwoBackToAppintButton.Size = new System.Drawing.Size(110, 36);
            this.m_ISDCRTwoBackToAppintButton.TabIndex = 12;
            this.m_ISDCRTwoBackToAppintButton.UseVisualStyleBackColor = true;
            this.m_ISDCRTwoBackToAppintButton.Click += new System.EventHandler(this.ISDCRTwoBackToAppintButton_Click);
            // 
            // m_ISDCRDSTwoControlViewDataCheckBox
            // 
            this.m_ISDCRDSTwoControlViewDataCheckBox.AutoSize = true;
            this.m_ISDCRDSTwoControlViewDataCheckBox.Location = new System.Drawing.Point(554, 362);
            this.m_ISDCRDSTwoControlViewDataCheckBox.Name = "m_ISDCRDSTwoControlViewDataCheckBox";
            this.m_ISDCRDSTwoControlViewDataCheckBox.Size = new System.Drawing.Size(15, 14);
            this.m_ISDCRDSTwoControlViewDataCheckBox.TabIndex = 2;
            this.m_ISDCRDSTwoControlViewDataCheckBox.UseVisualStyleBackColor = true;
            this.m_ISDCRDSTwoControlViewDataCheckBox.CheckedChanged += new System.EventHandler(this.ISDCRDSTwoControlViewDataCheckBox_CheckedChanged);
            // 
            // ISDCardReadDataSelectTwo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "ISDCardReadDataSelectTwo";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.m_ISDCRTwoSearchGroupBox.ResumeLayout(false);
            this.m_ISDCRTwoSearchGroupBox.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ISDRSTwoDataGridView)).EndInit();
            this.m_ISDCRSelectTwoAllCheckContextMenuStrip.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_ISDCRTwoBackToMainFormButton;
        private System.Windows.Forms.Button m_ISDCRTwoReadSelectedDataButton;
        private System.Windows.Forms.Button m_ISDCRTwoBackToAppintButton;
        private System.Windows.Forms.CheckBox m_ISDCRDSTwoControlViewDataCheckBox;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.DataGridView m_ISDRSTwoDataGridView;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox m_ISDCRTwoSearchGroupBox;
        private System.Windows.Forms.Button m_ISDCRSTwoSearchDataButton;
        private System.Windows.Forms.TextBox m_ISDCRSTwoCommentDataTextBox;
        private System.Windows.Forms.ComboBox m_ISDCRSTwoSerialDataComboBox;
        private System.Windows.Forms.ComboBox m_ISDCRSTwoDataComboBox;
        private System.Windows.Forms.RadioButton m_ISDCRSTwoCommentDataRadioButton;
        private System.Windows.Forms.RadioButton m_ISDCRSTwoSerialDataRadioButton;
        private System.Windows.Forms.RadioButton m_ISDCRSTwoNameDataRadioButton;
        private System.Windows.Forms.RadioButton m_ISDCRSTwoAllDataRadioButton;
        private System.Windows.Forms.ContextMenuStrip m_ISDCRSelectTwoAllCheckContextMenuStrip;
        private System.Windows.Forms.Label m_ShowImageLabel;
        private System.Windows.Forms.Label Label3;
        private System.Windows.Forms.Label Label4;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem2;
    }
}
