namespace Daltedor
{
    partial class IDataCollectorReadSaveMethod
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadSaveMethodDataABSLabel = new System.Windows.Forms.Label();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodPanel = new System.Windows.Forms.Panel();
            this.m_DataCollectorReadSaveMethodNamingRadioButton = new System.Windows.Forms.RadioButton();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodEditButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox = new System.Windows.Forms.CheckBox();
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox = new System.Windows.Forms.TextBox();
            this.FolderLabel1 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodDefaultRadioButton = new System.Windows.Forms.RadioButton();
            this.label13 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodRefor1Button = new System.Windows.Forms.Button();
            this.label5 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.label6 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodSampleLabel = new System.Windows.Forms.Label();
            this.FolderLabel2 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox = new System.Windows.Forms.TextBox();
            this.label16 = new System.Windows.Forms.Label();
            this.label15 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodReturnButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSaveMethodStartButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSaveMethodAgainButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSaveMethodGraphCheckBox = new System.Windows.Forms.CheckBox();
            this.label12 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodSaveFileTextBox = new System.Windows.Forms.TextBox();
            this.FileLabel = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton = new System.Windows.Forms.RadioButton();
            this.m_DataCollectorReadSaveMethodReforButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton = new System.Windows.Forms.RadioButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.m_DataCollectorReadSaveMethodOpenFileDialog = new System.Windows.Forms.OpenFileDialog();
            this.m_DataCollectorReadSaveMethodFolderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.groupBox1.SuspendLayout();
            this.m_DataCollectorReadSaveMethodPanel.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodDataABSLabel);
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodPanel);
            this.groupBox1.Controls.Add(this.label16);
            this.groupBox1.Controls.Add(this.label15);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodReturnButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodStartButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodAgainButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodGraphCheckBox);
            this.groupBox1.Controls.Add(this.label12);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodSaveFileTextBox);
            this.groupBox1.Controls.Add(this.FileLabel);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodSingleFileRadioButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodReforButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadSaveMethodMultiFilesRadioButton);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            // 
            // m_DataCollectorReadSaveMethodDataABSLabel
            // 
            this.m_DataCollectorReadSaveMethodDataABSLabel.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.m_DataCollectorReadSaveMethodDataABSLabel.Location = new System.Drawing.Point(730, 18);
            this.m_DataCollectorReadSaveMethodDataABSLabel.Name = "m_DataCollectorReadSaveMethodDataABSLabel";
            this.m_DataCollectorReadSaveMethodDataABSLabel.Size = new System.Drawing.Size(194, 43);
            this.m_DataCollectorReadSaveMethodDataABSLabel.TabIndex = 1;
            this.m_DataCollectorReadSaveMethodDataABSLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(753, 95);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(120, 180);
            this.m_ShowImageTwoLabel.TabIndex = 25;
            // 
            // m_DataCollectorReadSaveMethodPanel
            // 
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodNamingRadioButton);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.groupBox4);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodNamingOption1ComboBox);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodDefaultRadioButton);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.label13);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodRefor1Button);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.label5);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodNamingOption2ComboBox);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodNamingOption3ComboBox);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.label6);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.label9);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodSampleLabel);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.FolderLabel2);
            this.m_DataCollectorReadSaveMethodPanel.Controls.Add(this.m_DataCollectorReadSaveMethodSaveFolder2TextBox);
            this.m_DataCollectorReadSaveMethodPanel.Location = new System.Drawing.Point(41, 93);
            this.m_DataCollectorReadSaveMethodPanel.Name = "m_DataCollectorReadSaveMethodPanel";
            this.m_DataCollectorReadSaveMethodPanel.Size = new System.Drawing.Size(585, 255);
            this.m_DataCollectorReadSaveMethodPanel.TabIndex = 24;
            // 
            // m_DataCollectorReadSaveMethodNamingRadioButton
            // 
            this.m_DataCollectorReadSaveMethodNamingRadioButton.AutoSize = true;
            this.m_DataCollectorReadSaveMethodNamingRadioButton.Location = new System.Drawing.Point(9, 115);
            this.m_DataCollectorReadSaveMethodNamingRadioButton.Name = "m_DataCollectorReadSaveMethodNamingRadioButton";
            this.m_DataCollectorReadSaveMethodNamingRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_DataCollectorReadSaveMethodNamingRadioButton.TabIndex = 4;
            this.m_DataCollectorReadSaveMethodNamingRadioButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodNamingRadioButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodNamingRadioButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodNamingRadioButton_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.label8);
            this.groupBox4.Controls.Add(this.label7);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodEditButton);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodSaveOption3ComboBox);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodSaveOption2ComboBox);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodSaveOption1ComboBox);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodSaveFolderComboBox);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodMultiFolderCheckBox);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadSaveMethodSaveFolderTextBox);
            this.groupBox4.Controls.Add(this.FolderLabel1);
            this.groupBox4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox4.Location = new System.Drawing.Point(24, 26);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(544, 88);
            this.groupBox4.TabIndex = 3;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "  ";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(289, 67);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(17, 12);
            this.label8.TabIndex = 10;
            this.label8.Text = "__";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(139, 67);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(17, 12);
            this.label7.TabIndex = 10;
            this.label7.Text = "__";
            // 
            // m_DataCollectorReadSaveMethodEditButton
            // 
            this.m_DataCollectorReadSaveMethodEditButton.Location = new System.Drawing.Point(451, 29);
            this.m_DataCollectorReadSaveMethodEditButton.Name = "m_DataCollectorReadSaveMethodEditButton";
            this.m_DataCollectorReadSaveMethodEditButton.Size = new System.Drawing.Size(78, 36);
            this.m_DataCollectorReadSaveMethodEditButton.TabIndex = 7;
            this.m_DataCollectorReadSaveMethodEditButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodEditButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodEditButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodEditButton_Click);
            // 
            // m_DataCollectorReadSaveMethodSaveOption3ComboBox
            // 
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Location = new System.Drawing.Point(308, 63);
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Name = "m_DataCollectorReadSaveMethodSaveOption3ComboBox";
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.TabIndex = 6;
            // 
            // m_DataCollectorReadSaveMethodSaveOption2ComboBox
            // 
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Location = new System.Drawing.Point(157, 63);
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Name = "m_DataCollectorReadSaveMethodSaveOption2ComboBox";
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.TabIndex = 5;
            // 
            // m_DataCollectorReadSaveMethodSaveOption1ComboBox
            // 
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Location = new System.Drawing.Point(6, 63);
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Name = "m_DataCollectorReadSaveMethodSaveOption1ComboBox";
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Size = new System.Drawing.Size(126, 20);
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.TabIndex = 4;
            // 
            // m_DataCollectorReadSaveMethodSaveFolderComboBox
            // 
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Location = new System.Drawing.Point(239, 38);
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Name = "m_DataCollectorReadSaveMethodSaveFolderComboBox";
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Size = new System.Drawing.Size(195, 20);
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.TabIndex = 3;
            // 
            // m_DataCollectorReadSaveMethodMultiFolderCheckBox
            // 
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.AutoSize = true;
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Location = new System.Drawing.Point(6, 40);
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Name = "m_DataCollectorReadSaveMethodMultiFolderCheckBox";
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Size = new System.Drawing.Size(36, 16);
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.TabIndex = 2;
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Text = "  ";
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.UseVisualStyleBackColor = true;
            // 
            // m_DataCollectorReadSaveMethodSaveFolderTextBox
            // 
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Location = new System.Drawing.Point(127, 15);
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Name = "m_DataCollectorReadSaveMethodSaveFolderTextBox";
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Size = new System.Drawing.Size(307, 21);
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.TabIndex = 1;
            // 
            // FolderLabel1
            // 
            this.FolderLabel1.AutoSize = true;
            this.FolderLabel1.Location = new System.Drawing.Point(7, 19);
            this.FolderLabel1.Name = "FolderLabel1";
            this.FolderLabel1.Size = new System.Drawing.Size(17, 12);
            this.FolderLabel1.TabIndex = 0;
            this.FolderLabel1.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodNamingOption1ComboBox
            // 
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Location = new System.Drawing.Point(24, 136);
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Name = "m_DataCollectorReadSaveMethodNamingOption1ComboBox";
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.TabIndex = 4;
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndexChanged += new System.EventHandler(this.DataCollectorReadSaveMethodNamingOption1ComboBox_SelectedIndexChanged);
            // 
            // m_DataCollectorReadSaveMethodDefaultRadioButton
            // 
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.AutoSize = true;
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Checked = true;
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Location = new System.Drawing.Point(9, 4);
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Name = "m_DataCollectorReadSaveMethodDefaultRadioButton";
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.TabIndex = 20;
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.TabStop = true;
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodDefaultRadioButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodDefaultRadioButton_Click);
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.ForeColor = System.Drawing.Color.Red;
            this.label13.Location = new System.Drawing.Point(22, 234);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(17, 12);
            this.label13.TabIndex = 22;
            this.label13.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodRefor1Button
            // 
            this.m_DataCollectorReadSaveMethodRefor1Button.Location = new System.Drawing.Point(476, 173);
            this.m_DataCollectorReadSaveMethodRefor1Button.Name = "m_DataCollectorReadSaveMethodRefor1Button";
            this.m_DataCollectorReadSaveMethodRefor1Button.Size = new System.Drawing.Size(78, 36);
            this.m_DataCollectorReadSaveMethodRefor1Button.TabIndex = 6;
            this.m_DataCollectorReadSaveMethodRefor1Button.Text = "  ";
            this.m_DataCollectorReadSaveMethodRefor1Button.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodRefor1Button.Click += new System.EventHandler(this.DataCollectorReadSaveMethodRefor1Button_Click);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.ForeColor = System.Drawing.Color.Red;
            this.label5.Location = new System.Drawing.Point(22, 216);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(17, 12);
            this.label5.TabIndex = 21;
            this.label5.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodNamingOption2ComboBox
            // 
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Location = new System.Drawing.Point(167, 136);
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Name = "m_DataCollectorReadSaveMethodNamingOption2ComboBox";
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.TabIndex = 5;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndexChanged += new System.EventHandler(this.DataCollectorReadSaveMethodNamingOption2ComboBox_SelectedIndexChanged);
            // 
            // m_DataCollectorReadSaveMethodNamingOption3ComboBox
            // 
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.FormattingEnabled = true;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Location = new System.Drawing.Point(310, 136);
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Name = "m_DataCollectorReadSaveMethodNamingOption3ComboBox";
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Size = new System.Drawing.Size(119, 20);
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.TabIndex = 6;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndexChanged += new System.EventHandler(this.DataCollectorReadSaveMethodNamingOption3ComboBox_SelectedIndexChanged);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(149, 141);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(17, 12);
            this.label6.TabIndex = 10;
            this.label6.Text = "__";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(293, 142);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(17, 12);
            this.label9.TabIndex = 10;
            this.label9.Text = "__";
            // 
            // m_DataCollectorReadSaveMethodSampleLabel
            // 
            this.m_DataCollectorReadSaveMethodSampleLabel.AutoSize = true;
            this.m_DataCollectorReadSaveMethodSampleLabel.Location = new System.Drawing.Point(72, 159);
            this.m_DataCollectorReadSaveMethodSampleLabel.Name = "m_DataCollectorReadSaveMethodSampleLabel";
            this.m_DataCollectorReadSaveMethodSampleLabel.Size = new System.Drawing.Size(17, 12);
            this.m_DataCollectorReadSaveMethodSampleLabel.TabIndex = 11;
            this.m_DataCollectorReadSaveMethodSampleLabel.Text = "  ";
            // 
            // FolderLabel2
            // 
            this.FolderLabel2.AutoSize = true;
            this.FolderLabel2.Location = new System.Drawing.Point(22, 183);
            this.FolderLabel2.Name = "FolderLabel2";
            this.FolderLabel2.Size = new System.Drawing.Size(17, 12);
            this.FolderLabel2.TabIndex = 12;
            this.FolderLabel2.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodSaveFolder2TextBox
            // 
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Location = new System.Drawing.Point(119, 181);
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Name = "m_DataCollectorReadSaveMethodSaveFolder2TextBox";
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Size = new System.Drawing.Size(339, 21);
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.TabIndex = 13;
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.ForeColor = System.Drawing.Color.Red;
            this.label16.Location = new System.Drawing.Point(665, 377);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(17, 12);
            this.label16.TabIndex = 23;
            this.label16.Text = "  ";
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.ForeColor = System.Drawing.Color.Red;
            this.label15.Location = new System.Drawing.Point(665, 359);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(17, 12);
            this.label15.TabIndex = 23;
            this.label15.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodReturnButton
            // 
            this.m_DataCollectorReadSaveMethodReturnButton.Location = new System.Drawing.Point(840, 430);
            this.m_DataCollectorReadSaveMethodReturnButton.Name = "m_DataCollectorReadSaveMethodReturnButton";
            this.m_DataCollectorReadSaveMethodReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_DataCollectorReadSaveMethodReturnButton.TabIndex = 19;
            this.m_DataCollectorReadSaveMethodReturnButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodReturnButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodReturnButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodReturnButton_Click);
            // 
            // m_DataCollectorReadSaveMethodStartButton
            // 
            this.m_DataCollectorReadSaveMethodStartButton.Location = new System.Drawing.Point(691, 419);
            this.m_DataCollectorReadSaveMethodStartButton.Name = "m_DataCollectorReadSaveMethodStartButton";
            this.m_DataCollectorReadSaveMethodStartButton.Size = new System.Drawing.Size(141, 51);
            this.m_DataCollectorReadSaveMethodStartButton.TabIndex = 18;
            this.m_DataCollectorReadSaveMethodStartButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodStartButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodStartButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodStartButton_Click);
            // 
            // m_DataCollectorReadSaveMethodAgainButton
            // 
            this.m_DataCollectorReadSaveMethodAgainButton.Location = new System.Drawing.Point(549, 430);
            this.m_DataCollectorReadSaveMethodAgainButton.Name = "m_DataCollectorReadSaveMethodAgainButton";
            this.m_DataCollectorReadSaveMethodAgainButton.Size = new System.Drawing.Size(133, 40);
            this.m_DataCollectorReadSaveMethodAgainButton.TabIndex = 17;
            this.m_DataCollectorReadSaveMethodAgainButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodAgainButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodAgainButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodAgainButton_Click);
            // 
            // m_DataCollectorReadSaveMethodGraphCheckBox
            // 
            this.m_DataCollectorReadSaveMethodGraphCheckBox.AutoSize = true;
            this.m_DataCollectorReadSaveMethodGraphCheckBox.Location = new System.Drawing.Point(18, 442);
            this.m_DataCollectorReadSaveMethodGraphCheckBox.Name = "m_DataCollectorReadSaveMethodGraphCheckBox";
            this.m_DataCollectorReadSaveMethodGraphCheckBox.Size = new System.Drawing.Size(36, 16);
            this.m_DataCollectorReadSaveMethodGraphCheckBox.TabIndex = 16;
            this.m_DataCollectorReadSaveMethodGraphCheckBox.Text = "  ";
            this.m_DataCollectorReadSaveMethodGraphCheckBox.UseVisualStyleBackColor = true;
            // 
            // label12
            // 
            this.label12.ForeColor = System.Drawing.Color.Red;
            this.label12.Location = new System.Drawing.Point(652, 341);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(273, 75);
            this.label12.TabIndex = 14;
            this.label12.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodSaveFileTextBox
            // 
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.Location = new System.Drawing.Point(136, 378);
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.Name = "m_DataCollectorReadSaveMethodSaveFileTextBox";
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.Size = new System.Drawing.Size(363, 21);
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.TabIndex = 13;
            // 
            // FileLabel
            // 
            this.FileLabel.AutoSize = true;
            this.FileLabel.Location = new System.Drawing.Point(39, 380);
            this.FileLabel.Name = "FileLabel";
            this.FileLabel.Size = new System.Drawing.Size(17, 12);
            this.FileLabel.TabIndex = 12;
            this.FileLabel.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodSingleFileRadioButton
            // 
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.AutoSize = true;
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Location = new System.Drawing.Point(18, 354);
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Name = "m_DataCollectorReadSaveMethodSingleFileRadioButton";
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.TabIndex = 9;
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodSingleFileRadioButton_Click);
            // 
            // m_DataCollectorReadSaveMethodReforButton
            // 
            this.m_DataCollectorReadSaveMethodReforButton.Location = new System.Drawing.Point(518, 370);
            this.m_DataCollectorReadSaveMethodReforButton.Name = "m_DataCollectorReadSaveMethodReforButton";
            this.m_DataCollectorReadSaveMethodReforButton.Size = new System.Drawing.Size(78, 36);
            this.m_DataCollectorReadSaveMethodReforButton.TabIndex = 6;
            this.m_DataCollectorReadSaveMethodReforButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodReforButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodReforButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodReforButton_Click);
            // 
            // m_DataCollectorReadSaveMethodMultiFilesRadioButton
            // 
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.AutoSize = true;
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Checked = true;
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Location = new System.Drawing.Point(18, 76);
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Name = "m_DataCollectorReadSaveMethodMultiFilesRadioButton";
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.TabIndex = 2;
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.TabStop = true;
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Text = "  ";
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Click += new System.EventHandler(this.DataCollectorReadSaveMethodMultiFilesRadioButton_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.groupBox3);
            this.groupBox2.Controls.Add(this.label2);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 72);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Location = new System.Drawing.Point(728, 10);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(198, 54);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(7, 33);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(17, 12);
            this.label2.TabIndex = 1;
            this.label2.Text = "  ";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(7, 15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(17, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "  ";
            // 
            // m_DataCollectorReadSaveMethodOpenFileDialog
            // 
            this.m_DataCollectorReadSaveMethodOpenFileDialog.FileName = "openFileDialog1";
            // 
            // IDataCollectorReadSaveMethod
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IDataCollectorReadSaveMethod";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.m_DataCollectorReadSaveMethodPanel.ResumeLayout(false);
            this.m_DataCollectorReadSaveMethodPanel.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Panel m_DataCollectorReadSaveMethodPanel;
        private System.Windows.Forms.RadioButton m_DataCollectorReadSaveMethodNamingRadioButton;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodEditButton;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodSaveOption3ComboBox;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodSaveOption2ComboBox;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodSaveOption1ComboBox;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodSaveFolderComboBox;
        private System.Windows.Forms.CheckBox m_DataCollectorReadSaveMethodMultiFolderCheckBox;
        private System.Windows.Forms.TextBox m_DataCollectorReadSaveMethodSaveFolderTextBox;
        private System.Windows.Forms.Label FolderLabel1;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodNamingOption1ComboBox;
        private System.Windows.Forms.RadioButton m_DataCollectorReadSaveMethodDefaultRadioButton;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodRefor1Button;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodNamingOption2ComboBox;
        private System.Windows.Forms.ComboBox m_DataCollectorReadSaveMethodNamingOption3ComboBox;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label m_DataCollectorReadSaveMethodSampleLabel;
        private System.Windows.Forms.Label FolderLabel2;
        private System.Windows.Forms.TextBox m_DataCollectorReadSaveMethodSaveFolder2TextBox;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodReturnButton;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodStartButton;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodAgainButton;
        private System.Windows.Forms.CheckBox m_DataCollectorReadSaveMethodGraphCheckBox;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox m_DataCollectorReadSaveMethodSaveFileTextBox;
        private System.Windows.Forms.Label FileLabel;
        private System.Windows.Forms.RadioButton m_DataCollectorReadSaveMethodSingleFileRadioButton;
        private System.Windows.Forms.Button m_DataCollectorReadSaveMethodReforButton;
        private System.Windows.Forms.RadioButton m_DataCollectorReadSaveMethodMultiFilesRadioButton;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label m_DataCollectorReadSaveMethodDataABSLabel;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.OpenFileDialog m_DataCollectorReadSaveMethodOpenFileDialog;
        private System.Windows.Forms.FolderBrowserDialog m_DataCollectorReadSaveMethodFolderBrowserDialog;
        private System.Windows.Forms.Label m_ShowImageTwoLabel;
    }
}
