namespace Daltedor
{
    partial class IClearUpMove
    {
        /// <summary>
        /// 必要なデザイナー変数です。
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

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.m_ClearUpMoveReturnButton = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ClearUpMoveDriveNameRightComboBox = new System.Windows.Forms.ComboBox();
            this.m_ClearUpMoveDisplayFolderNameRightTreeView = new System.Windows.Forms.TreeView();
            this.label5 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView = new System.Windows.Forms.TreeView();
            this.label6 = new System.Windows.Forms.Label();
            this.m_ClearUpMoveCancelSelectAllButton = new System.Windows.Forms.Button();
            this.m_ClearUpMoveSelectFileNumbersLable = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ClearUpMoveDriveNameLeftComboBox = new System.Windows.Forms.ComboBox();
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpMoveDisplayDataFileNameRightDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.pictureBox1);
            this.groupBox1.Controls.Add(this.m_ClearUpMoveReturnButton);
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
            this.pictureBox1.Location = new System.Drawing.Point(413, 148);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(39, 29);
            this.pictureBox1.TabIndex = 2;
            this.pictureBox1.TabStop = false;
            // 
            // m_ClearUpMoveReturnButton
            // 
            this.m_ClearUpMoveReturnButton.Location = new System.Drawing.Point(839, 368);
            this.m_ClearUpMoveReturnButton.Name = "m_ClearUpMoveReturnButton";
            this.m_ClearUpMoveReturnButton.Size = new System.Drawing.Size(87, 31);
            this.m_ClearUpMoveReturnButton.TabIndex = 1;
            this.m_ClearUpMoveReturnButton.Text = "   戻る";
            this.m_ClearUpMoveReturnButton.UseVisualStyleBackColor = true;
            this.m_ClearUpMoveReturnButton.Click += new System.EventHandler(this.ClearUpMoveReturnButton_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox);
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Controls.Add(this.m_ClearUpMoveDisplayDataFileNameRightDataGridView);
            this.groupBox3.Controls.Add(this.m_ClearUpMoveDriveNameRightComboBox);
            this.groupBox3.Controls.Add(this.m_ClearUpMoveDisplayFolderNameRightTreeView);
            this.groupBox3.Controls.Add(this.label5);
            this.groupBox3.Location = new System.Drawing.Point(492, 16);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(365, 320);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "移動先のフォルダ";
            // 
            // m_ClearUpMoveRecentlyOpenedFolderRightComboBox
            // 
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.FormattingEnabled = true;
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.Location = new System.Drawing.Point(6, 35);
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.Name = "m_ClearUpMoveRecentlyOpenedFolderRightComboBox";
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.Size = new System.Drawing.Size(319, 20);
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.TabIndex = 1;
            this.m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpMoveRecentlyOpenedFolderRightComboBox_SelectionChangeCommitted);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(7, 19);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(113, 12);
            this.label2.TabIndex = 0;
            this.label2.Text = "最近開いたフォルダ";
            // 
            // m_ClearUpMoveDisplayDataFileNameRightDataGridView
            // 
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.Location = new System.Drawing.Point(184, 82);
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.Name = "m_ClearUpMoveDisplayDataFileNameRightDataGridView";
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.RowTemplate.Height = 21;
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.TabIndex = 4;
            this.m_ClearUpMoveDisplayDataFileNameRightDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.ClearUpMoveDisplayDataFileNameRightDataGridView_CellClick);
            // 
            // m_ClearUpMoveDriveNameRightComboBox
            // 
            this.m_ClearUpMoveDriveNameRightComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpMoveDriveNameRightComboBox.FormattingEnabled = true;
            this.m_ClearUpMoveDriveNameRightComboBox.Location = new System.Drawing.Point(6, 59);
            this.m_ClearUpMoveDriveNameRightComboBox.Name = "m_ClearUpMoveDriveNameRightComboBox";
            this.m_ClearUpMoveDriveNameRightComboBox.Size = new System.Drawing.Size(175, 20);
            this.m_ClearUpMoveDriveNameRightComboBox.TabIndex = 2;
            this.m_ClearUpMoveDriveNameRightComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpMoveDriveNameRightComboBox_SelectionChangeCommitted);
            // 
            // m_ClearUpMoveDisplayFolderNameRightTreeView
            // 
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.HideSelection = false;
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.Location = new System.Drawing.Point(5, 82);
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.Name = "m_ClearUpMoveDisplayFolderNameRightTreeView";
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.TabIndex = 3;
            this.m_ClearUpMoveDisplayFolderNameRightTreeView.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.ClearUpMoveDisplayFolderNameRightTreeView_NodeMouseClick);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(187, 67);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(77, 12);
            this.label5.TabIndex = 0;
            this.label5.Text = "ファイル一覧";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.m_ClearUpMoveDisplayFolderNameLeftTreeView);
            this.groupBox2.Controls.Add(this.label6);
            this.groupBox2.Controls.Add(this.m_ClearUpMoveCancelSelectAllButton);
            this.groupBox2.Controls.Add(this.m_ClearUpMoveSelectFileNumbersLable);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView);
            this.groupBox2.Controls.Add(this.m_ClearUpMoveDriveNameLeftComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(15, 16);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(365, 369);
            this.groupBox2.TabIndex = 0;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "移動するファイル";
            // 
            // m_ClearUpMoveDisplayFolderNameLeftTreeView
            // 
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.HideSelection = false;
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.Location = new System.Drawing.Point(5, 82);
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.Name = "m_ClearUpMoveDisplayFolderNameLeftTreeView";
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.TabIndex = 3;
            this.m_ClearUpMoveDisplayFolderNameLeftTreeView.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.ClearUpMoveDisplayFolderNameLeftTreeView_NodeMouseClick);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(331, 321);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(17, 12);
            this.label6.TabIndex = 9;
            this.label6.Text = "個";
            // 
            // m_ClearUpMoveCancelSelectAllButton
            // 
            this.m_ClearUpMoveCancelSelectAllButton.Location = new System.Drawing.Point(235, 335);
            this.m_ClearUpMoveCancelSelectAllButton.Name = "m_ClearUpMoveCancelSelectAllButton";
            this.m_ClearUpMoveCancelSelectAllButton.Size = new System.Drawing.Size(124, 29);
            this.m_ClearUpMoveCancelSelectAllButton.TabIndex = 6;
            this.m_ClearUpMoveCancelSelectAllButton.Text = "全ての選択を解除";
            this.m_ClearUpMoveCancelSelectAllButton.UseVisualStyleBackColor = true;
            this.m_ClearUpMoveCancelSelectAllButton.Click += new System.EventHandler(this.ClearUpMoveCancelSelectAllButton_Click);
            // 
            // m_ClearUpMoveSelectFileNumbersLable
            // 
            this.m_ClearUpMoveSelectFileNumbersLable.AutoSize = true;
            this.m_ClearUpMoveSelectFileNumbersLable.Location = new System.Drawing.Point(298, 321);
            this.m_ClearUpMoveSelectFileNumbersLable.Name = "m_ClearUpMoveSelectFileNumbersLable";
            this.m_ClearUpMoveSelectFileNumbersLable.Size = new System.Drawing.Size(11, 12);
            this.m_ClearUpMoveSelectFileNumbersLable.TabIndex = 5;
            this.m_ClearUpMoveSelectFileNumbersLable.Text = "0";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(182, 321);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(143, 12);
            this.label3.TabIndex = 5;
            this.label3.Text = "選択済みのファイル数： ";
            // 
            // m_ClearUpMoveDisplayDataFileNameLeftDataGridView
            // 
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Location = new System.Drawing.Point(184, 82);
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Name = "m_ClearUpMoveDisplayDataFileNameLeftDataGridView";
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.RowTemplate.Height = 21;
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.TabIndex = 4;
            this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.ClearUpMoveDisplayDataFileNameLeftDataGridView_CellClick);
            // 
            // m_ClearUpMoveDriveNameLeftComboBox
            // 
            this.m_ClearUpMoveDriveNameLeftComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpMoveDriveNameLeftComboBox.FormattingEnabled = true;
            this.m_ClearUpMoveDriveNameLeftComboBox.Location = new System.Drawing.Point(6, 59);
            this.m_ClearUpMoveDriveNameLeftComboBox.Name = "m_ClearUpMoveDriveNameLeftComboBox";
            this.m_ClearUpMoveDriveNameLeftComboBox.Size = new System.Drawing.Size(175, 20);
            this.m_ClearUpMoveDriveNameLeftComboBox.TabIndex = 2;
            this.m_ClearUpMoveDriveNameLeftComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpMoveDriveNameLeftComboBox_SelectionChangeCommitted);
            // 
            // m_ClearUpMoveRecentlyOpenedFolderLeftComboBox
            // 
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.FormattingEnabled = true;
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.Location = new System.Drawing.Point(6, 35);
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.Name = "m_ClearUpMoveRecentlyOpenedFolderLeftComboBox";
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.Size = new System.Drawing.Size(353, 20);
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.TabIndex = 1;
            this.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpMoveRecentlyOpenedFolderLeftComboBox_SelectionChangeCommitted);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(187, 67);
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
            // IClearUpMove
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IClearUpMove";
            this.Size = new System.Drawing.Size(932, 404);
            this.Load += new System.EventHandler(this.IClearUpMove_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpMoveDisplayDataFileNameRightDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpMoveDisplayDataFileNameLeftDataGridView)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_ClearUpMoveReturnButton;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label2;
        public System.Windows.Forms.DataGridView m_ClearUpMoveDisplayDataFileNameRightDataGridView;
        public System.Windows.Forms.ComboBox m_ClearUpMoveDriveNameRightComboBox;
        public System.Windows.Forms.TreeView m_ClearUpMoveDisplayFolderNameRightTreeView;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Button m_ClearUpMoveCancelSelectAllButton;
        private System.Windows.Forms.Label label3;
        public System.Windows.Forms.DataGridView m_ClearUpMoveDisplayDataFileNameLeftDataGridView;
        public System.Windows.Forms.TreeView m_ClearUpMoveDisplayFolderNameLeftTreeView;
        public System.Windows.Forms.ComboBox m_ClearUpMoveDriveNameLeftComboBox;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label1;
        public System.Windows.Forms.Label m_ClearUpMoveSelectFileNumbersLable;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label6;
        public System.Windows.Forms.ComboBox m_ClearUpMoveRecentlyOpenedFolderLeftComboBox;
        public System.Windows.Forms.ComboBox m_ClearUpMoveRecentlyOpenedFolderRightComboBox;
    }
}
