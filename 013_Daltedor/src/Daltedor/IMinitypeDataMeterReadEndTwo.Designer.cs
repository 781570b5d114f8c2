using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Security.Cryptography;
using System.Media;

namespace Daltedor
{
    partial class IMinitypeDataMeterReadEndTwo : UserControl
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

        #region 组件设计器生成的代码

        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadEndTwoReturnButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadEndTwoSelectButton = new System.Windows.Forms.Button();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterReadEndTwoSetupButton = new System.Windows.Forms.Button();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterReadEndTwoTableButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadEndTwoGraphButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView = new System.Windows.Forms.DataGridView();
            this.label4 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel = new System.Windows.Forms.Label();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEndTwoReturnButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEndTwoSelectButton);
            this.groupBox1.Controls.Add(this.groupBox5);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(745, 97);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(160, 120);
            this.m_ShowImageTwoLabel.TabIndex = 2;
            // 
            // m_MinitypeDataMeterReadEndTwoReturnButton
            // 
            this.m_MinitypeDataMeterReadEndTwoReturnButton.Location = new System.Drawing.Point(840, 430);
            this.m_MinitypeDataMeterReadEndTwoReturnButton.Name = "m_MinitypeDataMeterReadEndTwoReturnButton";
            this.m_MinitypeDataMeterReadEndTwoReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_MinitypeDataMeterReadEndTwoReturnButton.TabIndex = 3;
            this.m_MinitypeDataMeterReadEndTwoReturnButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTwoReturnButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTwoReturnButton.Click += new System.EventHandler(this.MinitypeDataMeterReadEndTwoReturnButton_Click);
            // 
            // m_MinitypeDataMeterReadEndTwoSelectButton
            // 
            this.m_MinitypeDataMeterReadEndTwoSelectButton.Location = new System.Drawing.Point(705, 430);
            this.m_MinitypeDataMeterReadEndTwoSelectButton.Name = "m_MinitypeDataMeterReadEndTwoSelectButton";
            this.m_MinitypeDataMeterReadEndTwoSelectButton.Size = new System.Drawing.Size(133, 40);
            this.m_MinitypeDataMeterReadEndTwoSelectButton.TabIndex = 2;
            this.m_MinitypeDataMeterReadEndTwoSelectButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTwoSelectButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTwoSelectButton.Click += new System.EventHandler(this.MinitypeDataMeterReadEndTwoSelectButton_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.m_MinitypeDataMeterReadEndTwoSetupButton);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Controls.Add(this.label7);
            this.groupBox5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox5.Location = new System.Drawing.Point(18, 364);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(673, 99);
            this.groupBox5.TabIndex = 1;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndTwoSetupButton
            // 
            this.m_MinitypeDataMeterReadEndTwoSetupButton.Location = new System.Drawing.Point(555, 34);
            this.m_MinitypeDataMeterReadEndTwoSetupButton.Name = "m_MinitypeDataMeterReadEndTwoSetupButton";
            this.m_MinitypeDataMeterReadEndTwoSetupButton.Size = new System.Drawing.Size(112, 40);
            this.m_MinitypeDataMeterReadEndTwoSetupButton.TabIndex = 0;
            this.m_MinitypeDataMeterReadEndTwoSetupButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTwoSetupButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTwoSetupButton.Click += new System.EventHandler(this.MinitypeDataMeterReadEndTwoSetupButton_Click);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(20, 46);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(13, 12);
            this.label8.TabIndex = 1;
            this.label8.Text = "  ";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(20, 28);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(13, 12);
            this.label7.TabIndex = 0;
            this.label7.Text = "  ";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndTwoTableButton);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndTwoGraphButton);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView);
            this.groupBox4.Controls.Add(this.label4);
            this.groupBox4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox4.Location = new System.Drawing.Point(18, 83);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(673, 268);
            this.groupBox4.TabIndex = 0;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndTwoTableButton
            // 
            this.m_MinitypeDataMeterReadEndTwoTableButton.Location = new System.Drawing.Point(555, 127);
            this.m_MinitypeDataMeterReadEndTwoTableButton.Name = "m_MinitypeDataMeterReadEndTwoTableButton";
            this.m_MinitypeDataMeterReadEndTwoTableButton.Size = new System.Drawing.Size(112, 40);
            this.m_MinitypeDataMeterReadEndTwoTableButton.TabIndex = 2;
            this.m_MinitypeDataMeterReadEndTwoTableButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTwoTableButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTwoTableButton.Click += new System.EventHandler(this.m_MinitypeDataMeterReadEndTwoTableButton_Click);
            // 
            // m_MinitypeDataMeterReadEndTwoGraphButton
            // 
            this.m_MinitypeDataMeterReadEndTwoGraphButton.Location = new System.Drawing.Point(555, 69);
            this.m_MinitypeDataMeterReadEndTwoGraphButton.Name = "m_MinitypeDataMeterReadEndTwoGraphButton";
            this.m_MinitypeDataMeterReadEndTwoGraphButton.Size = new System.Drawing.Size(112, 40);
            this.m_MinitypeDataMeterReadEndTwoGraphButton.TabIndex = 1;
            this.m_MinitypeDataMeterReadEndTwoGraphButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTwoGraphButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTwoGraphButton.Click += new System.EventHandler(this.m_MinitypeDataMeterReadEndTwoGraphButton_Click);
            // 
            // m_MinitypeDataMeterReadEndTwoDataABSDataGridView
            // 
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.AllowUserToAddRows = false;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.AllowUserToDeleteRows = false;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.AllowUserToResizeRows = false;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Location = new System.Drawing.Point(20, 51);
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Name = "m_MinitypeDataMeterReadEndTwoDataABSDataGridView";
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ReadOnly = true;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.RowHeadersVisible = false;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.RowTemplate.Height = 21;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Size = new System.Drawing.Size(529, 175);
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.TabIndex = 0;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.TabStop = false;
            this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView.CellEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView_CellEnter);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(16, 23);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(13, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "  ";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.m_MinitypeDataMeterReadEndTwoDataABSLabel);
            this.groupBox2.Controls.Add(this.groupBox3);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 72);
            this.groupBox2.TabIndex = 2;
            this.groupBox2.TabStop = false;
            // 
            // m_MinitypeDataMeterReadEndTwoDataABSLabel
            // 
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.Location = new System.Drawing.Point(730, 18);
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.Name = "m_MinitypeDataMeterReadEndTwoDataABSLabel";
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.Size = new System.Drawing.Size(194, 43);
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.TabIndex = 1;
            this.m_MinitypeDataMeterReadEndTwoDataABSLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // groupBox3
            // 
            this.groupBox3.Location = new System.Drawing.Point(728, 10);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(198, 54);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(13, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "  ";
            // 
            // IMinitypeDataMeterReadEndTwo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IMinitypeDataMeterReadEndTwo";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadEndTwoDataABSDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion

        private System.Resources.ResourceManager rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniReadEndTwo");
        private string selectedFileName = "";
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadEndTwoReturnButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadEndTwoSelectButton;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadEndTwoSetupButton;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadEndTwoTableButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadEndTwoGraphButton;
        private System.Windows.Forms.DataGridView m_MinitypeDataMeterReadEndTwoDataABSDataGridView;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label m_MinitypeDataMeterReadEndTwoDataABSLabel;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label m_ShowImageTwoLabel;
        private String strPath;
        private String strFilePaht;
        private Image m_ImageOne;
        private Image m_ImageTwo;
        private Image m_ImageThree;
        private Image m_ImageFour;
        private Image m_ImageFive;
    }
}
