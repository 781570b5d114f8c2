namespace Daltedor
{
    partial class ISDCardReadSelectSaveMethod
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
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
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_ShowImageLabel = new System.Windows.Forms.Label();
            this.m_ISDCRSaveMethodDefaultPanel = new System.Windows.Forms.Panel();
            this.label11 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.m_ISDCREndSaveAsOtherButton = new System.Windows.Forms.Button();
            this.m_ISDCREndSaveAsTextBox = new System.Windows.Forms.TextBox();
            this.m_FolderName2Label = new System.Windows.Forms.Label();
            this.m_ISDCREndSampleLabel = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.m_ISDCREndAddNameRadioButton = new System.Windows.Forms.RadioButton();
            this.label6 = new System.Windows.Forms.Label();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label5 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.m_ISDCRSaveOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCRSaveOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCRSaveOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCREndSaveBasicSetButton = new System.Windows.Forms.Button();
            this.m_ISDCREndBasicTypeAndNumComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCREndSaveBasicSetCheckBox = new System.Windows.Forms.CheckBox();
            this.m_ISDCREndSaveCurrentDataTextBox = new System.Windows.Forms.TextBox();
            this.m_FolderName1Label = new System.Windows.Forms.Label();
            this.m_ISDCRNamingOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCREndSaveBaseSetRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCRNamingOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_ISDCRNamingOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.label15 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.m_ISDCREndCreateCurveCheckBox = new System.Windows.Forms.CheckBox();
            this.m_ISDCREndSaveLastRecordTextBox = new System.Windows.Forms.TextBox();
            this.m_FileNameLabel = new System.Windows.Forms.Label();
            this.m_ISDCREndSaveOneRecordFileRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCREndSaveAsRecordFileButton = new System.Windows.Forms.Button();
            this.m_ISDCREndSaveOtherFolderRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ISDCREndBackToMainFormButton = new System.Windows.Forms.Button();
            this.m_ISDCREndReadDataButton = new System.Windows.Forms.Button();
            this.m_ISDCREndBackToSelectTwoButton = new System.Windows.Forms.Button();
            this.m_ISDCRSaveMehtodOpenFileDialog = new System.Windows.Forms.OpenFileDialog();
            this.m_ISDCRSaveMethodFolderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.groupBox2.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.m_ISDCRSaveMethodDefaultPanel.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 72);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(8, 32);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(0, 12);
            this.label3.TabIndex = 1;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(8, 15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(0, 12);
            this.label1.TabIndex = 0;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_ShowImageLabel);
            this.groupBox1.Controls.Add(this.m_ISDCRSaveMethodDefaultPanel);
            this.groupBox1.Controls.Add(this.label15);
            this.groupBox1.Controls.Add(this.label14);
            this.groupBox1.Controls.Add(this.label13);
            this.groupBox1.Controls.Add(this.m_ISDCREndCreateCurveCheckBox);
            this.groupBox1.Controls.Add(this.m_ISDCREndSaveLastRecordTextBox);
            this.groupBox1.Controls.Add(this.m_FileNameLabel);
            this.groupBox1.Controls.Add(this.m_ISDCREndSaveOneRecordFileRadioButton);
            this.groupBox1.Controls.Add(this.m_ISDCREndSaveAsRecordFileButton);
            this.groupBox1.Controls.Add(this.m_ISDCREndSaveOtherFolderRadioButton);
            this.groupBox1.Controls.Add(this.m_ISDCREndBackToMainFormButton);
            this.groupBox1.Controls.Add(this.m_ISDCREndReadDataButton);
            this.groupBox1.Controls.Add(this.m_ISDCREndBackToSelectTwoButton);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            // 
            // m_ShowImageLabel
            // 
            this.m_ShowImageLabel.Location = new System.Drawing.Point(817, 89);
            this.m_ShowImageLabel.Name = "m_ShowImageLabel";
            this.m_ShowImageLabel.Size = new System.Drawing.Size(90, 120);
            this.m_ShowImageLabel.TabIndex = 10;
            // 
            // m_ISDCRSaveMethodDefaultPanel
            // 
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.label11);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.label10);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCREndSaveAsOtherButton);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCREndSaveAsTextBox);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_FolderName2Label);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCREndSampleLabel);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.label7);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCREndAddNameRadioButton);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.label6);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.groupBox3);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCRNamingOption3ComboBox);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCREndSaveBaseSetRadioButton);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCRNamingOption2ComboBox);
            this.m_ISDCRSaveMethodDefaultPanel.Controls.Add(this.m_ISDCRNamingOption1ComboBox);
            this.m_ISDCRSaveMethodDefaultPanel.Location = new System.Drawing.Point(41, 93);
            this.m_ISDCRSaveMethodDefaultPanel.Name = "m_ISDCRSaveMethodDefaultPanel";
            this.m_ISDCRSaveMethodDefaultPanel.Size = new System.Drawing.Size(585, 255);
            this.m_ISDCRSaveMethodDefaultPanel.TabIndex = 1;
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.ForeColor = System.Drawing.Color.Red;
            this.label11.Location = new System.Drawing.Point(23, 220);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(0, 12);
            this.label11.TabIndex = 30;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.ForeColor = System.Drawing.Color.Red;
            this.label10.Location = new System.Drawing.Point(23, 203);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(0, 12);
            this.label10.TabIndex = 29;
            // 
            // m_ISDCREndSaveAsOtherButton
            // 
            this.m_ISDCREndSaveAsOtherButton.Location = new System.Drawing.Point(476, 173);
            this.m_ISDCREndSaveAsOtherButton.Name = "m_ISDCREndSaveAsOtherButton";
            this.m_ISDCREndSaveAsOtherButton.Size = new System.Drawing.Size(78, 36);
            this.m_ISDCREndSaveAsOtherButton.TabIndex = 17;
            this.m_ISDCREndSaveAsOtherButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveAsOtherButton.Click += new System.EventHandler(this.ISDCREndSaveAsOtherButton_Click);
            // 
            // m_ISDCREndSaveAsTextBox
            // 
            this.m_ISDCREndSaveAsTextBox.Location = new System.Drawing.Point(119, 181);
            this.m_ISDCREndSaveAsTextBox.Name = "m_ISDCREndSaveAsTextBox";
            this.m_ISDCREndSaveAsTextBox.ReadOnly = true;
            this.m_ISDCREndSaveAsTextBox.Size = new System.Drawing.Size(339, 21);
            this.m_ISDCREndSaveAsTextBox.TabIndex = 16;
            // 
            // m_FolderName2Label
            // 
            this.m_FolderName2Label.AutoSize = true;
            this.m_FolderName2Label.Location = new System.Drawing.Point(23, 184);
            this.m_FolderName2Label.Name = "m_FolderName2Label";
            this.m_FolderName2Label.Size = new System.Drawing.Size(0, 12);
            this.m_FolderName2Label.TabIndex = 26;
            // 
            // m_ISDCREndSampleLabel
            // 
            this.m_ISDCREndSampleLabel.AutoSize = true;
            this.m_ISDCREndSampleLabel.Location = new System.Drawing.Point(72, 159);
            this.m_ISDCREndSampleLabel.Name = "m_ISDCREndSampleLabel";
            this.m_ISDCREndSampleLabel.Size = new System.Drawing.Size(41, 12);
            this.m_ISDCREndSampleLabel.TabIndex = 15;
            this.m_ISDCREndSampleLabel.Text = "label8";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(291, 142);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(17, 12);
            this.label7.TabIndex = 20;
            this.label7.Text = "__";
            // 
            // m_ISDCREndAddNameRadioButton
            // 
            this.m_ISDCREndAddNameRadioButton.AutoSize = true;
            this.m_ISDCREndAddNameRadioButton.Location = new System.Drawing.Point(9, 115);
            this.m_ISDCREndAddNameRadioButton.Name = "m_ISDCREndAddNameRadioButton";
            this.m_ISDCREndAddNameRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCREndAddNameRadioButton.TabIndex = 11;
            this.m_ISDCREndAddNameRadioButton.TabStop = true;
            this.m_ISDCREndAddNameRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndAddNameRadioButton.Click += new System.EventHandler(this.ISDCREndAddNameRadioButton_Click);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(147, 141);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(17, 12);
            this.label6.TabIndex = 21;
            this.label6.Text = "__";
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.label5);
            this.groupBox3.Controls.Add(this.label4);
            this.groupBox3.Controls.Add(this.m_ISDCRSaveOption3ComboBox);
            this.groupBox3.Controls.Add(this.m_ISDCRSaveOption2ComboBox);
            this.groupBox3.Controls.Add(this.m_ISDCRSaveOption1ComboBox);
            this.groupBox3.Controls.Add(this.m_ISDCREndSaveBasicSetButton);
            this.groupBox3.Controls.Add(this.m_ISDCREndBasicTypeAndNumComboBox);
            this.groupBox3.Controls.Add(this.m_ISDCREndSaveBasicSetCheckBox);
            this.groupBox3.Controls.Add(this.m_ISDCREndSaveCurrentDataTextBox);
            this.groupBox3.Controls.Add(this.m_FolderName1Label);
            this.groupBox3.Location = new System.Drawing.Point(24, 26);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(544, 88);
            this.groupBox3.TabIndex = 3;
            this.groupBox3.TabStop = false;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(288, 67);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(17, 12);
            this.label5.TabIndex = 8;
            this.label5.Text = "__";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(138, 67);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(17, 12);
            this.label4.TabIndex = 8;
            this.label4.Text = "__";
            // 
            // m_ISDCRSaveOption3ComboBox
            // 
            this.m_ISDCRSaveOption3ComboBox.FormattingEnabled = true;
            this.m_ISDCRSaveOption3ComboBox.Location = new System.Drawing.Point(308, 63);
            this.m_ISDCRSaveOption3ComboBox.Name = "m_ISDCRSaveOption3ComboBox";
            this.m_ISDCRSaveOption3ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_ISDCRSaveOption3ComboBox.TabIndex = 10;
            // 
            // m_ISDCRSaveOption2ComboBox
            // 
            this.m_ISDCRSaveOption2ComboBox.FormattingEnabled = true;
            this.m_ISDCRSaveOption2ComboBox.Location = new System.Drawing.Point(159, 63);
            this.m_ISDCRSaveOption2ComboBox.Name = "m_ISDCRSaveOption2ComboBox";
            this.m_ISDCRSaveOption2ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_ISDCRSaveOption2ComboBox.TabIndex = 9;
            // 
            // m_ISDCRSaveOption1ComboBox
            // 
            this.m_ISDCRSaveOption1ComboBox.FormattingEnabled = true;
            this.m_ISDCRSaveOption1ComboBox.Location = new System.Drawing.Point(7, 63);
            this.m_ISDCRSaveOption1ComboBox.Name = "m_ISDCRSaveOption1ComboBox";
            this.m_ISDCRSaveOption1ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_ISDCRSaveOption1ComboBox.TabIndex = 8;
            // 
            // m_ISDCREndSaveBasicSetButton
            // 
            this.m_ISDCREndSaveBasicSetButton.Location = new System.Drawing.Point(451, 29);
            this.m_ISDCREndSaveBasicSetButton.Name = "m_ISDCREndSaveBasicSetButton";
            this.m_ISDCREndSaveBasicSetButton.Size = new System.Drawing.Size(78, 36);
            this.m_ISDCREndSaveBasicSetButton.TabIndex = 7;
            this.m_ISDCREndSaveBasicSetButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveBasicSetButton.Click += new System.EventHandler(this.ISDCREndSaveBasicSetButton_Click);
            // 
            // m_ISDCREndBasicTypeAndNumComboBox
            // 
            this.m_ISDCREndBasicTypeAndNumComboBox.FormattingEnabled = true;
            this.m_ISDCREndBasicTypeAndNumComboBox.Location = new System.Drawing.Point(239, 38);
            this.m_ISDCREndBasicTypeAndNumComboBox.Name = "m_ISDCREndBasicTypeAndNumComboBox";
            this.m_ISDCREndBasicTypeAndNumComboBox.Size = new System.Drawing.Size(195, 20);
            this.m_ISDCREndBasicTypeAndNumComboBox.TabIndex = 6;
            // 
            // m_ISDCREndSaveBasicSetCheckBox
            // 
            this.m_ISDCREndSaveBasicSetCheckBox.AutoSize = true;
            this.m_ISDCREndSaveBasicSetCheckBox.Location = new System.Drawing.Point(9, 40);
            this.m_ISDCREndSaveBasicSetCheckBox.Name = "m_ISDCREndSaveBasicSetCheckBox";
            this.m_ISDCREndSaveBasicSetCheckBox.Size = new System.Drawing.Size(15, 14);
            this.m_ISDCREndSaveBasicSetCheckBox.TabIndex = 5;
            this.m_ISDCREndSaveBasicSetCheckBox.UseVisualStyleBackColor = true;
            // 
            // m_ISDCREndSaveCurrentDataTextBox
            // 
            this.m_ISDCREndSaveCurrentDataTextBox.Location = new System.Drawing.Point(125, 15);
            this.m_ISDCREndSaveCurrentDataTextBox.Name = "m_ISDCREndSaveCurrentDataTextBox";
            this.m_ISDCREndSaveCurrentDataTextBox.ReadOnly = true;
            this.m_ISDCREndSaveCurrentDataTextBox.Size = new System.Drawing.Size(309, 21);
            this.m_ISDCREndSaveCurrentDataTextBox.TabIndex = 4;
            // 
            // m_FolderName1Label
            // 
            this.m_FolderName1Label.AutoSize = true;
            this.m_FolderName1Label.Location = new System.Drawing.Point(7, 17);
            this.m_FolderName1Label.Name = "m_FolderName1Label";
            this.m_FolderName1Label.Size = new System.Drawing.Size(0, 12);
            this.m_FolderName1Label.TabIndex = 0;
            // 
            // m_ISDCRNamingOption3ComboBox
            // 
            this.m_ISDCRNamingOption3ComboBox.FormattingEnabled = true;
            this.m_ISDCRNamingOption3ComboBox.Location = new System.Drawing.Point(310, 136);
            this.m_ISDCRNamingOption3ComboBox.Name = "m_ISDCRNamingOption3ComboBox";
            this.m_ISDCRNamingOption3ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_ISDCRNamingOption3ComboBox.TabIndex = 14;
            this.m_ISDCRNamingOption3ComboBox.SelectedIndexChanged += new System.EventHandler(this.m_ISDCRNamingOption3ComboBox_SelectedIndexChanged);
            // 
            // m_ISDCREndSaveBaseSetRadioButton
            // 
            this.m_ISDCREndSaveBaseSetRadioButton.AutoSize = true;
            this.m_ISDCREndSaveBaseSetRadioButton.Location = new System.Drawing.Point(8, 5);
            this.m_ISDCREndSaveBaseSetRadioButton.Name = "m_ISDCREndSaveBaseSetRadioButton";
            this.m_ISDCREndSaveBaseSetRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCREndSaveBaseSetRadioButton.TabIndex = 2;
            this.m_ISDCREndSaveBaseSetRadioButton.TabStop = true;
            this.m_ISDCREndSaveBaseSetRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveBaseSetRadioButton.Click += new System.EventHandler(this.ISDCREndSaveBaseSetRadioButton_Click);
            // 
            // m_ISDCRNamingOption2ComboBox
            // 
            this.m_ISDCRNamingOption2ComboBox.FormattingEnabled = true;
            this.m_ISDCRNamingOption2ComboBox.Location = new System.Drawing.Point(167, 136);
            this.m_ISDCRNamingOption2ComboBox.Name = "m_ISDCRNamingOption2ComboBox";
            this.m_ISDCRNamingOption2ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_ISDCRNamingOption2ComboBox.TabIndex = 13;
            this.m_ISDCRNamingOption2ComboBox.SelectedIndexChanged += new System.EventHandler(this.m_ISDCRNamingOption2ComboBox_SelectedIndexChanged);
            // 
            // m_ISDCRNamingOption1ComboBox
            // 
            this.m_ISDCRNamingOption1ComboBox.FormattingEnabled = true;
            this.m_ISDCRNamingOption1ComboBox.Location = new System.Drawing.Point(24, 136);
            this.m_ISDCRNamingOption1ComboBox.Name = "m_ISDCRNamingOption1ComboBox";
            this.m_ISDCRNamingOption1ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_ISDCRNamingOption1ComboBox.TabIndex = 12;
            this.m_ISDCRNamingOption1ComboBox.SelectedIndexChanged += new System.EventHandler(this.m_ISDCRNamingOption1ComboBox_SelectedIndexChanged);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.ForeColor = System.Drawing.Color.Red;
            this.label15.Location = new System.Drawing.Point(664, 370);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(0, 12);
            this.label15.TabIndex = 22;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.ForeColor = System.Drawing.Color.Red;
            this.label14.Location = new System.Drawing.Point(664, 352);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(0, 12);
            this.label14.TabIndex = 22;
            // 
            // label13
            // 
            this.label13.ForeColor = System.Drawing.Color.Red;
            this.label13.Location = new System.Drawing.Point(649, 335);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(276, 81);
            this.label13.TabIndex = 22;
            // 
            // m_ISDCREndCreateCurveCheckBox
            // 
            this.m_ISDCREndCreateCurveCheckBox.AutoSize = true;
            this.m_ISDCREndCreateCurveCheckBox.Location = new System.Drawing.Point(18, 442);
            this.m_ISDCREndCreateCurveCheckBox.Name = "m_ISDCREndCreateCurveCheckBox";
            this.m_ISDCREndCreateCurveCheckBox.Size = new System.Drawing.Size(15, 14);
            this.m_ISDCREndCreateCurveCheckBox.TabIndex = 21;
            this.m_ISDCREndCreateCurveCheckBox.UseVisualStyleBackColor = true;
            // 
            // m_ISDCREndSaveLastRecordTextBox
            // 
            this.m_ISDCREndSaveLastRecordTextBox.Location = new System.Drawing.Point(136, 378);
            this.m_ISDCREndSaveLastRecordTextBox.Name = "m_ISDCREndSaveLastRecordTextBox";
            this.m_ISDCREndSaveLastRecordTextBox.ReadOnly = true;
            this.m_ISDCREndSaveLastRecordTextBox.Size = new System.Drawing.Size(363, 21);
            this.m_ISDCREndSaveLastRecordTextBox.TabIndex = 19;
            // 
            // m_FileNameLabel
            // 
            this.m_FileNameLabel.AutoSize = true;
            this.m_FileNameLabel.Location = new System.Drawing.Point(39, 380);
            this.m_FileNameLabel.Name = "m_FileNameLabel";
            this.m_FileNameLabel.Size = new System.Drawing.Size(0, 12);
            this.m_FileNameLabel.TabIndex = 18;
            // 
            // m_ISDCREndSaveOneRecordFileRadioButton
            // 
            this.m_ISDCREndSaveOneRecordFileRadioButton.AutoSize = true;
            this.m_ISDCREndSaveOneRecordFileRadioButton.Location = new System.Drawing.Point(18, 354);
            this.m_ISDCREndSaveOneRecordFileRadioButton.Name = "m_ISDCREndSaveOneRecordFileRadioButton";
            this.m_ISDCREndSaveOneRecordFileRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCREndSaveOneRecordFileRadioButton.TabIndex = 18;
            this.m_ISDCREndSaveOneRecordFileRadioButton.TabStop = true;
            this.m_ISDCREndSaveOneRecordFileRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveOneRecordFileRadioButton.Click += new System.EventHandler(this.ISDCREndSaveOneRecordFileRadioButton_Click);
            // 
            // m_ISDCREndSaveAsRecordFileButton
            // 
            this.m_ISDCREndSaveAsRecordFileButton.Location = new System.Drawing.Point(518, 370);
            this.m_ISDCREndSaveAsRecordFileButton.Name = "m_ISDCREndSaveAsRecordFileButton";
            this.m_ISDCREndSaveAsRecordFileButton.Size = new System.Drawing.Size(78, 36);
            this.m_ISDCREndSaveAsRecordFileButton.TabIndex = 20;
            this.m_ISDCREndSaveAsRecordFileButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveAsRecordFileButton.Click += new System.EventHandler(this.ISDCREndSaveAsRecordFileButton_Click);
            // 
            // m_ISDCREndSaveOtherFolderRadioButton
            // 
            this.m_ISDCREndSaveOtherFolderRadioButton.AutoSize = true;
            this.m_ISDCREndSaveOtherFolderRadioButton.Location = new System.Drawing.Point(18, 76);
            this.m_ISDCREndSaveOtherFolderRadioButton.Name = "m_ISDCREndSaveOtherFolderRadioButton";
            this.m_ISDCREndSaveOtherFolderRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_ISDCREndSaveOtherFolderRadioButton.TabIndex = 0;
            this.m_ISDCREndSaveOtherFolderRadioButton.TabStop = true;
            this.m_ISDCREndSaveOtherFolderRadioButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndSaveOtherFolderRadioButton.Click += new System.EventHandler(this.ISDCREndSaveOtherFolderRadioButton_Click);
            // 
            // m_ISDCREndBackToMainFormButton
            // 
            this.m_ISDCREndBackToMainFormButton.Location = new System.Drawing.Point(840, 430);
            this.m_ISDCREndBackToMainFormButton.Name = "m_ISDCREndBackToMainFormButton";
            this.m_ISDCREndBackToMainFormButton.Size = new System.Drawing.Size(85, 40);
            this.m_ISDCREndBackToMainFormButton.TabIndex = 24;
            this.m_ISDCREndBackToMainFormButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndBackToMainFormButton.Click += new System.EventHandler(this.ISDCREndBackToMainFormButton_Click);
            // 
            // m_ISDCREndReadDataButton
            // 
            this.m_ISDCREndReadDataButton.Location = new System.Drawing.Point(691, 419);
            this.m_ISDCREndReadDataButton.Name = "m_ISDCREndReadDataButton";
            this.m_ISDCREndReadDataButton.Size = new System.Drawing.Size(141, 51);
            this.m_ISDCREndReadDataButton.TabIndex = 23;
            this.m_ISDCREndReadDataButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndReadDataButton.Click += new System.EventHandler(this.ISDCREndReadDataButton_Click);
            // 
            // m_ISDCREndBackToSelectTwoButton
            // 
            this.m_ISDCREndBackToSelectTwoButton.Location = new System.Drawing.Point(549, 430);
            this.m_ISDCREndBackToSelectTwoButton.Name = "m_ISDCREndBackToSelectTwoButton";
            this.m_ISDCREndBackToSelectTwoButton.Size = new System.Drawing.Size(133, 40);
            this.m_ISDCREndBackToSelectTwoButton.TabIndex = 22;
            this.m_ISDCREndBackToSelectTwoButton.UseVisualStyleBackColor = true;
            this.m_ISDCREndBackToSelectTwoButton.Click += new System.EventHandler(this.ISDCREndBackToSelectTwoButton_Click);
            // 
            // ISDCardReadSelectSaveMethod
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "ISDCardReadSelectSaveMethod";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.m_ISDCRSaveMethodDefaultPanel.ResumeLayout(false);
            this.m_ISDCRSaveMethodDefaultPanel.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_ISDCREndBackToMainFormButton;
        private System.Windows.Forms.Button m_ISDCREndReadDataButton;
        private System.Windows.Forms.Button m_ISDCREndBackToSelectTwoButton;
        private System.Windows.Forms.RadioButton m_ISDCREndSaveOtherFolderRadioButton;
        private System.Windows.Forms.CheckBox m_ISDCREndCreateCurveCheckBox;
        private System.Windows.Forms.TextBox m_ISDCREndSaveLastRecordTextBox;
        private System.Windows.Forms.Label m_FileNameLabel;
        private System.Windows.Forms.RadioButton m_ISDCREndSaveOneRecordFileRadioButton;
        private System.Windows.Forms.Button m_ISDCREndSaveAsRecordFileButton;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Panel m_ISDCRSaveMethodDefaultPanel;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Button m_ISDCREndSaveAsOtherButton;
        private System.Windows.Forms.TextBox m_ISDCREndSaveAsTextBox;
        private System.Windows.Forms.Label m_FolderName2Label;
        private System.Windows.Forms.Label m_ISDCREndSampleLabel;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.RadioButton m_ISDCREndAddNameRadioButton;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.ComboBox m_ISDCRSaveOption3ComboBox;
        private System.Windows.Forms.ComboBox m_ISDCRSaveOption2ComboBox;
        private System.Windows.Forms.ComboBox m_ISDCRSaveOption1ComboBox;
        private System.Windows.Forms.Button m_ISDCREndSaveBasicSetButton;
        private System.Windows.Forms.ComboBox m_ISDCREndBasicTypeAndNumComboBox;
        private System.Windows.Forms.CheckBox m_ISDCREndSaveBasicSetCheckBox;
        private System.Windows.Forms.TextBox m_ISDCREndSaveCurrentDataTextBox;
        private System.Windows.Forms.Label m_FolderName1Label;
        private System.Windows.Forms.ComboBox m_ISDCRNamingOption3ComboBox;
        private System.Windows.Forms.RadioButton m_ISDCREndSaveBaseSetRadioButton;
        private System.Windows.Forms.ComboBox m_ISDCRNamingOption2ComboBox;
        private System.Windows.Forms.ComboBox m_ISDCRNamingOption1ComboBox;
        private System.Windows.Forms.OpenFileDialog m_ISDCRSaveMehtodOpenFileDialog;
        private System.Windows.Forms.FolderBrowserDialog m_ISDCRSaveMethodFolderBrowserDialog;
        private System.Windows.Forms.Label m_ShowImageLabel;
    }
}
