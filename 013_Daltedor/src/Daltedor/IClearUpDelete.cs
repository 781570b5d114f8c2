/*
 * Deletes records on a one-sided screen: a recent-folders drop-down, a drive drop-down, a folder
 * tree, a records grid and a count of the ticked records. These controls are handed to a single
 * ClearUpFolderPane, which does the filling. The first Load fills the pane, and BindRecent
 * refreshes it after a delete. The return button asks MainWindow for child window 0.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using Daltedor.ClearUpPublic;

namespace Daltedor
{
    /// <summary>
    /// Data clear-up, delete: the records ticked in the chosen folder are deleted
    /// (MainWindow.OperationClearUpDeleteWindows). Laid out as the left side of the move screen.
    /// </summary>
    public class IClearUpDelete : UserControl
    {
        public TreeView m_ClearUpDeleteDisplayFolderNameTreeView;
        public ComboBox m_ClearUpDeleteDriveNameComboBox;
        public Label m_ClearUpDeleteSelectFileNumbersLable;
        public DataGridView m_ClearUpDeleteDataFileNameDataGridView;
        public ComboBox m_ClearUpDeleteRecentlyOpenedFolderComboBox;
        private GroupBox groupBox1;
        private GroupBox groupBox2;
        private Label label1;
        private Label label3;
        private Button m_ClearUpDeleteReturnButton;

        private ClearUpFolderPane m_Pane;

        /// <summary>
        /// The folder side is filled at the first Load only.
        /// </summary>
        public bool Flag = true;

        public IClearUpDelete()
        {
            InitializeComponent();
            // Uses the move screen's resource set, with the same keys as the left side of the copy
            // screen.
            System.Resources.ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpMove");
            groupBox2.Text = rm.GetString("Res_grpGroupBox2");
            label1.Text = rm.GetString("Res_lbl1");
            label3.Text = rm.GetString("Res_lbl3");
            m_ClearUpDeleteReturnButton.Text = rm.GetString("Res_strBack");
            // Passes the same arguments as the copy screen's left side: the count label and false.
            m_Pane = new ClearUpFolderPane(m_ClearUpDeleteRecentlyOpenedFolderComboBox, m_ClearUpDeleteDriveNameComboBox, m_ClearUpDeleteDisplayFolderNameTreeView, m_ClearUpDeleteDataFileNameDataGridView, m_ClearUpDeleteSelectFileNumbersLable, false);
        }

        private void IClearUpDelete_Load(object sender, EventArgs e)
        {
            // Flag is public; setting it back to true makes the next Load fill the pane again.
            if (Flag)
            {
                m_Pane.BindData();
                Flag = false;
            }
        }

        /// <summary>
        /// After a delete: the recent folders and the records of the latest one again.
        /// </summary>
        public void BindRecent()
        {
            m_Pane.BindRecent();
        }

        private void ClearUpDeleteReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// The group is widened to 800, so the grid (x=260, width 534) ends at 794, inside it.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new GroupBox();
            this.groupBox2 = new GroupBox();
            this.label1 = new Label();
            this.label3 = new Label();
            this.m_ClearUpDeleteDisplayFolderNameTreeView = new TreeView();
            this.m_ClearUpDeleteDriveNameComboBox = new ComboBox();
            this.m_ClearUpDeleteSelectFileNumbersLable = new Label();
            this.m_ClearUpDeleteDataFileNameDataGridView = new DataGridView();
            this.m_ClearUpDeleteRecentlyOpenedFolderComboBox = new ComboBox();
            this.m_ClearUpDeleteReturnButton = new Button();
            this.SuspendLayout();
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Controls.Add(this.m_ClearUpDeleteRecentlyOpenedFolderComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpDeleteDriveNameComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpDeleteDisplayFolderNameTreeView);
            this.groupBox2.Controls.Add(this.m_ClearUpDeleteDataFileNameDataGridView);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.m_ClearUpDeleteSelectFileNumbersLable);
            this.groupBox2.Location = new Point(15, 16);
            this.groupBox2.Size = new Size(800, 369);
            this.label1.AutoSize = true;
            this.label1.Location = new Point(7, 19);
            this.m_ClearUpDeleteRecentlyOpenedFolderComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_ClearUpDeleteRecentlyOpenedFolderComboBox.Location = new Point(6, 35);
            this.m_ClearUpDeleteRecentlyOpenedFolderComboBox.Size = new Size(788, 20);
            this.m_ClearUpDeleteDriveNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_ClearUpDeleteDriveNameComboBox.Location = new Point(6, 59);
            this.m_ClearUpDeleteDriveNameComboBox.Size = new Size(250, 20);
            this.m_ClearUpDeleteDisplayFolderNameTreeView.Location = new Point(6, 82);
            this.m_ClearUpDeleteDisplayFolderNameTreeView.Size = new Size(250, 234);
            this.m_ClearUpDeleteDataFileNameDataGridView.AllowUserToAddRows = false;
            this.m_ClearUpDeleteDataFileNameDataGridView.RowHeadersVisible = false;
            this.m_ClearUpDeleteDataFileNameDataGridView.Location = new Point(260, 82);
            this.m_ClearUpDeleteDataFileNameDataGridView.Size = new Size(534, 234);
            this.label3.AutoSize = true;
            this.label3.Location = new Point(260, 321);
            this.m_ClearUpDeleteSelectFileNumbersLable.AutoSize = true;
            this.m_ClearUpDeleteSelectFileNumbersLable.Location = new Point(760, 321);
            this.m_ClearUpDeleteSelectFileNumbersLable.Text = "0";
            this.m_ClearUpDeleteReturnButton.Location = new Point(839, 368);
            this.m_ClearUpDeleteReturnButton.Size = new Size(87, 31);
            this.m_ClearUpDeleteReturnButton.Click += new EventHandler(this.ClearUpDeleteReturnButton_Click);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Controls.Add(this.m_ClearUpDeleteReturnButton);
            this.groupBox1.Location = new Point(0, -2);
            this.groupBox1.Size = new Size(932, 405);
            this.Controls.Add(this.groupBox1);
            this.Name = "IClearUpDelete";
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Size = new Size(932, 404);
            this.Load += new EventHandler(this.IClearUpDelete_Load);
            this.ResumeLayout(false);
        }
    }
}
