namespace Daltedor
{
    partial class IClearUpSynthesize
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のすべてのリソースをクリーンアップします。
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
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.m_ClearUpSynthesizeReturnButton = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpSynthesizeReferenceButton = new System.Windows.Forms.Button();
            this.m_ClearUpSynthesizeFolderPathTextBox = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.label5 = new System.Windows.Forms.Label();
            this.m_ClearUpSynthesizeCancelSelectAllButton = new System.Windows.Forms.Button();
            this.m_ClearUpSynthesizeSelectFileNumbersLable = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.m_ClearUpSynthesizeDataFileNameDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView = new System.Windows.Forms.TreeView();
            this.m_ClearUpSynthesizeDriveNameComboBox = new System.Windows.Forms.ComboBox();
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.groupBox3.SuspendLayout();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpSynthesizeDataFileNameDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.pictureBox1);
            this.groupBox1.Controls.Add(this.m_ClearUpSynthesizeReturnButton);
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 405);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Location = new System.Drawing.Point(386, 57);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(44, 38);
            this.pictureBox1.TabIndex = 2;
            this.pictureBox1.TabStop = false;
            // 
            // m_ClearUpSynthesizeReturnButton
            // 
            this.m_ClearUpSynthesizeReturnButton.Location = new System.Drawing.Point(839, 368);
            this.m_ClearUpSynthesizeReturnButton.Name = "m_ClearUpSynthesizeReturnButton";
            this.m_ClearUpSynthesizeReturnButton.Size = new System.Drawing.Size(87, 31);
            this.m_ClearUpSynthesizeReturnButton.TabIndex = 1;
            this.m_ClearUpSynthesizeReturnButton.Text = "   戻る";
            this.m_ClearUpSynthesizeReturnButton.UseVisualStyleBackColor = true;
            this.m_ClearUpSynthesizeReturnButton.Click += new System.EventHandler(this.ClearUpSynthesizeReturnButton_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.m_ClearUpSynthesizeReferenceButton);
            this.groupBox3.Controls.Add(this.m_ClearUpSynthesizeFolderPathTextBox);
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Location = new System.Drawing.Point(436, 16);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(454, 63);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "ファイルの出力先";
            // 
            // m_ClearUpSynthesizeReferenceButton
            // 
            this.m_ClearUpSynthesizeReferenceButton.Location = new System.Drawing.Point(366, 11);
            this.m_ClearUpSynthesizeReferenceButton.Name = "m_ClearUpSynthesizeReferenceButton";
            this.m_ClearUpSynthesizeReferenceButton.Size = new System.Drawing.Size(82, 28);
            this.m_ClearUpSynthesizeReferenceButton.TabIndex = 2;
            this.m_ClearUpSynthesizeReferenceButton.Text = "参照";
            this.m_ClearUpSynthesizeReferenceButton.UseVisualStyleBackColor = true;
            this.m_ClearUpSynthesizeReferenceButton.Click += new System.EventHandler(this.ClearUpSynthesizeReferenceButton_Click);
            // 
            // m_ClearUpSynthesizeFolderPathTextBox
            // 
            this.m_ClearUpSynthesizeFolderPathTextBox.Location = new System.Drawing.Point(9, 41);
            this.m_ClearUpSynthesizeFolderPathTextBox.Name = "m_ClearUpSynthesizeFolderPathTextBox";
            this.m_ClearUpSynthesizeFolderPathTextBox.Size = new System.Drawing.Size(439, 21);
            this.m_ClearUpSynthesizeFolderPathTextBox.TabIndex = 1;
            this.m_ClearUpSynthesizeFolderPathTextBox.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.ClearUpSynthesizeFolderPathTextBox_KeyPress);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(7, 19);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(89, 12);
            this.label2.TabIndex = 0;
            this.label2.Text = "保存先ファイル";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label5);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeCancelSelectAllButton);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeSelectFileNumbersLable);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeDataFileNameDataGridView);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeDisplayFolderNameTreeView);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeDriveNameComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(15, 16);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(365, 369);
            this.groupBox2.TabIndex = 0;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "合成するファイル";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(331, 323);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(17, 12);
            this.label5.TabIndex = 9;
            this.label5.Text = "個";
            // 
            // m_ClearUpSynthesizeCancelSelectAllButton
            // 
            this.m_ClearUpSynthesizeCancelSelectAllButton.Location = new System.Drawing.Point(236, 337);
            this.m_ClearUpSynthesizeCancelSelectAllButton.Name = "m_ClearUpSynthesizeCancelSelectAllButton";
            this.m_ClearUpSynthesizeCancelSelectAllButton.Size = new System.Drawing.Size(124, 29);
            this.m_ClearUpSynthesizeCancelSelectAllButton.TabIndex = 6;
            this.m_ClearUpSynthesizeCancelSelectAllButton.Text = "全ての選択を解除　";
            this.m_ClearUpSynthesizeCancelSelectAllButton.UseVisualStyleBackColor = true;
            this.m_ClearUpSynthesizeCancelSelectAllButton.Click += new System.EventHandler(this.ClearUpSynthesizeCancelSelectAllButton_Click);
            // 
            // m_ClearUpSynthesizeSelectFileNumbersLable
            // 
            this.m_ClearUpSynthesizeSelectFileNumbersLable.AutoSize = true;
            this.m_ClearUpSynthesizeSelectFileNumbersLable.Location = new System.Drawing.Point(302, 323);
            this.m_ClearUpSynthesizeSelectFileNumbersLable.Name = "m_ClearUpSynthesizeSelectFileNumbersLable";
            this.m_ClearUpSynthesizeSelectFileNumbersLable.Size = new System.Drawing.Size(11, 12);
            this.m_ClearUpSynthesizeSelectFileNumbersLable.TabIndex = 5;
            this.m_ClearUpSynthesizeSelectFileNumbersLable.Text = "0";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(182, 322);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(143, 12);
            this.label3.TabIndex = 5;
            this.label3.Text = "選択済みのファイル数： ";
            // 
            // m_ClearUpSynthesizeDataFileNameDataGridView
            // 
            this.m_ClearUpSynthesizeDataFileNameDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_ClearUpSynthesizeDataFileNameDataGridView.Location = new System.Drawing.Point(184, 84);
            this.m_ClearUpSynthesizeDataFileNameDataGridView.Name = "m_ClearUpSynthesizeDataFileNameDataGridView";
            this.m_ClearUpSynthesizeDataFileNameDataGridView.RowTemplate.Height = 21;
            this.m_ClearUpSynthesizeDataFileNameDataGridView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpSynthesizeDataFileNameDataGridView.TabIndex = 4;
            this.m_ClearUpSynthesizeDataFileNameDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.ClearUpSynthesizeDataFileNameDataGridView_CellClick);
            // 
            // m_ClearUpSynthesizeDisplayFolderNameTreeView
            // 
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.HideSelection = false;
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.Location = new System.Drawing.Point(5, 84);
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.Name = "m_ClearUpSynthesizeDisplayFolderNameTreeView";
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.TabIndex = 3;
            this.m_ClearUpSynthesizeDisplayFolderNameTreeView.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.ClearUpSynthesizeDisplayFolderNameTreeView_NodeMouseClick);
            // 
            // m_ClearUpSynthesizeDriveNameComboBox
            // 
            this.m_ClearUpSynthesizeDriveNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpSynthesizeDriveNameComboBox.FormattingEnabled = true;
            this.m_ClearUpSynthesizeDriveNameComboBox.Location = new System.Drawing.Point(6, 60);
            this.m_ClearUpSynthesizeDriveNameComboBox.Name = "m_ClearUpSynthesizeDriveNameComboBox";
            this.m_ClearUpSynthesizeDriveNameComboBox.Size = new System.Drawing.Size(175, 20);
            this.m_ClearUpSynthesizeDriveNameComboBox.TabIndex = 2;
            this.m_ClearUpSynthesizeDriveNameComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpSynthesizeDriveNameComboBox_SelectionChangeCommitted);
            // 
            // m_ClearUpSynthesizeRecentlyOpenedFolderComboBox
            // 
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.FormattingEnabled = true;
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.Location = new System.Drawing.Point(6, 35);
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.Name = "m_ClearUpSynthesizeRecentlyOpenedFolderComboBox";
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.Size = new System.Drawing.Size(353, 20);
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.TabIndex = 1;
            this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpSynthesizeRecentlyOpenedFolderComboBox_SelectionChangeCommitted);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(187, 68);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(77, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "ファイル一覧";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(7, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(113, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "最近開いたフォルダ";
            // 
            // IClearUpSynthesize
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IClearUpSynthesize";
            this.Size = new System.Drawing.Size(932, 404);
            this.Load += new System.EventHandler(this.IClearUpSynthesize_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpSynthesizeDataFileNameDataGridView)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_ClearUpSynthesizeReturnButton;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button m_ClearUpSynthesizeReferenceButton;
        public System.Windows.Forms.TextBox m_ClearUpSynthesizeFolderPathTextBox;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Button m_ClearUpSynthesizeCancelSelectAllButton;
        private System.Windows.Forms.Label m_ClearUpSynthesizeSelectFileNumbersLable;
        private System.Windows.Forms.Label label3;
        public System.Windows.Forms.DataGridView m_ClearUpSynthesizeDataFileNameDataGridView;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.PictureBox pictureBox1;
        public System.Windows.Forms.TreeView m_ClearUpSynthesizeDisplayFolderNameTreeView;
        public System.Windows.Forms.ComboBox m_ClearUpSynthesizeDriveNameComboBox;
        private System.Windows.Forms.Label label5;
        public System.Windows.Forms.ComboBox m_ClearUpSynthesizeRecentlyOpenedFolderComboBox;

    }
}
