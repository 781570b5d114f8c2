namespace Daltedor
{
    partial class IDataCollectorReadEnd
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle headerCellStyle = new System.Windows.Forms.DataGridViewCellStyle();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.m_DataCollectorReadEndRetunButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadEndAgainButton = new System.Windows.Forms.Button();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadEndSetupButton = new System.Windows.Forms.Button();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadEndTableButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadEndGraphButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadEndDataGridView = new System.Windows.Forms.DataGridView();
            this.label3 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadEndABSDabel = new System.Windows.Forms.Label();
            this.m_DataCollectorReadEndMessegeLabel = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadEndDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadEndRetunButton);
            this.groupBox1.Controls.Add(this.m_DataCollectorReadEndAgainButton);
            this.groupBox1.Controls.Add(this.groupBox5);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Enter += new System.EventHandler(this.groupBox1_Enter);
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(753, 95);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(120, 180);
            this.m_ShowImageTwoLabel.TabIndex = 26;
            // 
            // m_DataCollectorReadEndRetunButton
            // 
            this.m_DataCollectorReadEndRetunButton.Location = new System.Drawing.Point(840, 430);
            this.m_DataCollectorReadEndRetunButton.Name = "m_DataCollectorReadEndRetunButton";
            this.m_DataCollectorReadEndRetunButton.Size = new System.Drawing.Size(85, 40);
            this.m_DataCollectorReadEndRetunButton.TabIndex = 6;
            this.m_DataCollectorReadEndRetunButton.Text = "  ";
            this.m_DataCollectorReadEndRetunButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadEndRetunButton.Click += new System.EventHandler(this.DataCollectorReadEndRetunButton_Click);
            // 
            // m_DataCollectorReadEndAgainButton
            // 
            this.m_DataCollectorReadEndAgainButton.Location = new System.Drawing.Point(697, 430);
            this.m_DataCollectorReadEndAgainButton.Name = "m_DataCollectorReadEndAgainButton";
            this.m_DataCollectorReadEndAgainButton.Size = new System.Drawing.Size(141, 40);
            this.m_DataCollectorReadEndAgainButton.TabIndex = 5;
            this.m_DataCollectorReadEndAgainButton.Text = "  ";
            this.m_DataCollectorReadEndAgainButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadEndAgainButton.Click += new System.EventHandler(this.DataCollectorReadEndAgainButton_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.m_DataCollectorReadEndSetupButton);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Controls.Add(this.label7);
            this.groupBox5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox5.Location = new System.Drawing.Point(18, 364);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(673, 99);
            this.groupBox5.TabIndex = 4;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "  ";
            // 
            // m_DataCollectorReadEndSetupButton
            // 
            this.m_DataCollectorReadEndSetupButton.Location = new System.Drawing.Point(555, 34);
            this.m_DataCollectorReadEndSetupButton.Name = "m_DataCollectorReadEndSetupButton";
            this.m_DataCollectorReadEndSetupButton.Size = new System.Drawing.Size(112, 40);
            this.m_DataCollectorReadEndSetupButton.TabIndex = 2;
            this.m_DataCollectorReadEndSetupButton.Text = "  ";
            this.m_DataCollectorReadEndSetupButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadEndSetupButton.Click += new System.EventHandler(this.DataCollectorReadEndSetupButton_Click);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(18, 48);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(13, 12);
            this.label8.TabIndex = 1;
            this.label8.Text = "  ";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(18, 28);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(13, 12);
            this.label7.TabIndex = 0;
            this.label7.Text = "  ";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.m_DataCollectorReadEndTableButton);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadEndGraphButton);
            this.groupBox4.Controls.Add(this.m_DataCollectorReadEndDataGridView);
            this.groupBox4.Controls.Add(this.label3);
            this.groupBox4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox4.Location = new System.Drawing.Point(18, 83);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(673, 268);
            this.groupBox4.TabIndex = 3;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "  ";
            // 
            // m_DataCollectorReadEndTableButton
            // 
            this.m_DataCollectorReadEndTableButton.Location = new System.Drawing.Point(555, 127);
            this.m_DataCollectorReadEndTableButton.Name = "m_DataCollectorReadEndTableButton";
            this.m_DataCollectorReadEndTableButton.Size = new System.Drawing.Size(112, 40);
            this.m_DataCollectorReadEndTableButton.TabIndex = 7;
            this.m_DataCollectorReadEndTableButton.Text = "  ";
            this.m_DataCollectorReadEndTableButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadEndTableButton.Click += new System.EventHandler(this.m_DataCollectorReadEndTableButton_Click);
            // 
            // m_DataCollectorReadEndGraphButton
            // 
            this.m_DataCollectorReadEndGraphButton.Location = new System.Drawing.Point(555, 69);
            this.m_DataCollectorReadEndGraphButton.Name = "m_DataCollectorReadEndGraphButton";
            this.m_DataCollectorReadEndGraphButton.Size = new System.Drawing.Size(112, 40);
            this.m_DataCollectorReadEndGraphButton.TabIndex = 6;
            this.m_DataCollectorReadEndGraphButton.Text = "  ";
            this.m_DataCollectorReadEndGraphButton.UseVisualStyleBackColor = true;
            this.m_DataCollectorReadEndGraphButton.Click += new System.EventHandler(this.m_DataCollectorReadEndGraphButton_Click);
            // 
            // m_DataCollectorReadEndDataGridView
            // 
            this.m_DataCollectorReadEndDataGridView.AllowUserToAddRows = false;
            this.m_DataCollectorReadEndDataGridView.AllowUserToDeleteRows = false;
            this.m_DataCollectorReadEndDataGridView.AllowUserToResizeRows = false;
            this.m_DataCollectorReadEndDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            headerCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            headerCellStyle.BackColor = System.Drawing.SystemColors.Control;
            headerCellStyle.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            headerCellStyle.ForeColor = System.Drawing.SystemColors.WindowText;
            headerCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            headerCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            headerCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.m_DataCollectorReadEndDataGridView.ColumnHeadersDefaultCellStyle = headerCellStyle;
            this.m_DataCollectorReadEndDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_DataCollectorReadEndDataGridView.Location = new System.Drawing.Point(21, 38);
            this.m_DataCollectorReadEndDataGridView.Name = "m_DataCollectorReadEndDataGridView";
            this.m_DataCollectorReadEndDataGridView.ReadOnly = true;
            this.m_DataCollectorReadEndDataGridView.RowHeadersVisible = false;
            this.m_DataCollectorReadEndDataGridView.RowTemplate.Height = 21;
            this.m_DataCollectorReadEndDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_DataCollectorReadEndDataGridView.Size = new System.Drawing.Size(528, 224);
            this.m_DataCollectorReadEndDataGridView.TabIndex = 5;
            this.m_DataCollectorReadEndDataGridView.CellEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.m_DataCollectorReadEndDataGridView_CellEnter);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(18, 24);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(13, 12);
            this.label3.TabIndex = 4;
            this.label3.Text = "  ";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.groupBox3);
            this.groupBox2.Controls.Add(this.m_DataCollectorReadEndMessegeLabel);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 72);
            this.groupBox2.TabIndex = 2;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.m_DataCollectorReadEndABSDabel);
            this.groupBox3.Location = new System.Drawing.Point(728, 10);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(198, 54);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            // 
            // m_DataCollectorReadEndABSDabel
            // 
            this.m_DataCollectorReadEndABSDabel.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.m_DataCollectorReadEndABSDabel.Location = new System.Drawing.Point(2, 8);
            this.m_DataCollectorReadEndABSDabel.Name = "m_DataCollectorReadEndABSDabel";
            this.m_DataCollectorReadEndABSDabel.Size = new System.Drawing.Size(194, 43);
            this.m_DataCollectorReadEndABSDabel.TabIndex = 2;
            this.m_DataCollectorReadEndABSDabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // m_DataCollectorReadEndMessegeLabel
            // 
            this.m_DataCollectorReadEndMessegeLabel.AutoSize = true;
            this.m_DataCollectorReadEndMessegeLabel.Location = new System.Drawing.Point(6, 15);
            this.m_DataCollectorReadEndMessegeLabel.Name = "m_DataCollectorReadEndMessegeLabel";
            this.m_DataCollectorReadEndMessegeLabel.Size = new System.Drawing.Size(13, 12);
            this.m_DataCollectorReadEndMessegeLabel.TabIndex = 0;
            this.m_DataCollectorReadEndMessegeLabel.Text = "  ";
            // 
            // IDataCollectorReadEnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IDataCollectorReadEnd";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadEndDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_DataCollectorReadEndRetunButton;
        private System.Windows.Forms.Button m_DataCollectorReadEndAgainButton;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.Button m_DataCollectorReadEndSetupButton;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.Button m_DataCollectorReadEndTableButton;
        private System.Windows.Forms.Button m_DataCollectorReadEndGraphButton;
        private System.Windows.Forms.DataGridView m_DataCollectorReadEndDataGridView;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label m_DataCollectorReadEndABSDabel;
        private System.Windows.Forms.Label m_DataCollectorReadEndMessegeLabel;
        private System.Windows.Forms.Label m_ShowImageTwoLabel;
    }
}
