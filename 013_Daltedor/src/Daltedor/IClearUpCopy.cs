/*
 * Copies records from one folder to another on a two-sided screen, each side made of a
 * recent-folders drop-down, a drive drop-down, a folder tree and a records grid. The constructor
 * builds and lays out the controls, then sets their captions from the move screen's resource set.
 * It then hands each side's controls to a ClearUpFolderPane, which fills and refreshes them. Only
 * the left pane gets the selected-count label. The first Load fills both panes, and BindRecent
 * refreshes them again after a copy. The return button asks MainWindow to show child window 0.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using Daltedor.ClearUpPublic;

namespace Daltedor
{
    /// <summary>
    /// Data clear-up, copy: the records ticked on the left are copied into the folder chosen on
    /// the right (MainWindow.OperationClearUpCopyWindows). Laid out as the move screen.
    /// </summary>
    public class IClearUpCopy : UserControl
    {
        public TreeView m_ClearUpCopyDisplayFolderNameLeftTreeView;
        public TreeView m_ClearUpCopyDisplayFolderNameRightTreeView;
        public ComboBox m_ClearUpCopyDriveNameLeftComboBox;
        public ComboBox m_ClearUpCopyDriveNameRightComboBox;
        public DataGridView m_ClearUpCopyDisplayDataFileNameLeftDataGridView;
        public DataGridView m_ClearUpCopyDisplayDataFileNameRightDataGridView;
        public ComboBox m_ClearUpCopyRecentlyOpenedFolderLeftComboBox;
        public ComboBox m_ClearUpCopyRecentlyOpenedFolderRightComboBox;
        private Label m_ClearUpCopySelectFileNumbersLable;
        private GroupBox groupBox1;
        private GroupBox groupBox2;
        private GroupBox groupBox3;
        private Label label1;
        private Label label2;
        private Label label3;
        private Button m_ClearUpCopyReturnButton;

        /// <summary>
        /// Built in the constructor after InitializeComponent, because the controls handed to them
        /// are created there.
        /// </summary>
        private ClearUpFolderPane m_LeftPane;
        private ClearUpFolderPane m_RightPane;

        /// <summary>
        /// The sides are filled at the first Load only.
        /// </summary>
        public bool Flag = true;

        public IClearUpCopy()
        {
            InitializeComponent();
            // Same resource set and keys as the delete screen, so the captions match between the
            // two screens.
            System.Resources.ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpMove");
            groupBox2.Text = rm.GetString("Res_grpGroupBox2");
            groupBox3.Text = rm.GetString("Res_grpGroupBox3");
            label1.Text = rm.GetString("Res_lbl1");
            label2.Text = rm.GetString("Res_lbl2");
            label3.Text = rm.GetString("Res_lbl3");
            m_ClearUpCopyReturnButton.Text = rm.GetString("Res_strBack");
            // The left pane gets the count label and false; the right pane has no count label, so
            // it gets null and true.
            m_LeftPane = new ClearUpFolderPane(m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, m_ClearUpCopyDriveNameLeftComboBox, m_ClearUpCopyDisplayFolderNameLeftTreeView, m_ClearUpCopyDisplayDataFileNameLeftDataGridView, m_ClearUpCopySelectFileNumbersLable, false);
            m_RightPane = new ClearUpFolderPane(m_ClearUpCopyRecentlyOpenedFolderRightComboBox, m_ClearUpCopyDriveNameRightComboBox, m_ClearUpCopyDisplayFolderNameRightTreeView, m_ClearUpCopyDisplayDataFileNameRightDataGridView, null, true);
        }

        private void IClearUpCopy_Load(object sender, EventArgs e)
        {
            // Flag is public; setting it back to true makes the next Load fill both sides again.
            if (Flag)
            {
                m_LeftPane.BindData();
                m_RightPane.BindData();
                Flag = false;
            }
        }

        /// <summary>
        /// After a copy: the recent folders of both sides and their records again.
        /// </summary>
        public void BindRecent()
        {
            // Left side first, then right; each pane refreshes only its own controls.
            m_LeftPane.BindRecent();
            m_RightPane.BindRecent();
        }

        private void ClearUpCopyReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// Lays out one side in a 430×369 group. The recent drop-down spans 418 px, while the drive
        /// drop-down and the tree share a 200 px column. The grid starts at x=210 and is 214 wide,
        /// ending at 424, inside the group. Both drop-downs are list-only, so no path can be typed
        /// in.
        /// </summary>
        private static void LayoutSide(GroupBox group, Label label, ComboBox recent, ComboBox drive, TreeView tree, DataGridView grid)
        {
            group.Controls.Add(label);
            group.Controls.Add(recent);
            group.Controls.Add(drive);
            group.Controls.Add(tree);
            group.Controls.Add(grid);
            group.Size = new Size(430, 369);
            label.AutoSize = true;
            label.Location = new Point(7, 19);
            recent.DropDownStyle = ComboBoxStyle.DropDownList;
            recent.Location = new Point(6, 35);
            recent.Size = new Size(418, 20);
            drive.DropDownStyle = ComboBoxStyle.DropDownList;
            drive.Location = new Point(6, 59);
            drive.Size = new Size(200, 20);
            tree.Location = new Point(6, 82);
            tree.Size = new Size(200, 234);
            grid.AllowUserToAddRows = false;
            grid.RowHeadersVisible = false;
            grid.Location = new Point(210, 82);
            grid.Size = new Size(214, 234);
        }

        /// <summary>
        /// The right group sits at x=470, just past the left one (15 + 430). The count label and
        /// its caption go only in the left group, at y=321, below the grids, which end at 82 + 234
        /// = 316.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new GroupBox();
            this.groupBox2 = new GroupBox();
            this.groupBox3 = new GroupBox();
            this.label1 = new Label();
            this.label2 = new Label();
            this.label3 = new Label();
            this.m_ClearUpCopyDisplayFolderNameLeftTreeView = new TreeView();
            this.m_ClearUpCopyDisplayFolderNameRightTreeView = new TreeView();
            this.m_ClearUpCopyDriveNameLeftComboBox = new ComboBox();
            this.m_ClearUpCopyDriveNameRightComboBox = new ComboBox();
            this.m_ClearUpCopyDisplayDataFileNameLeftDataGridView = new DataGridView();
            this.m_ClearUpCopyDisplayDataFileNameRightDataGridView = new DataGridView();
            this.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox = new ComboBox();
            this.m_ClearUpCopyRecentlyOpenedFolderRightComboBox = new ComboBox();
            this.m_ClearUpCopySelectFileNumbersLable = new Label();
            this.m_ClearUpCopyReturnButton = new Button();
            this.SuspendLayout();
            LayoutSide(this.groupBox2, this.label1, this.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, this.m_ClearUpCopyDriveNameLeftComboBox, this.m_ClearUpCopyDisplayFolderNameLeftTreeView, this.m_ClearUpCopyDisplayDataFileNameLeftDataGridView);
            LayoutSide(this.groupBox3, this.label2, this.m_ClearUpCopyRecentlyOpenedFolderRightComboBox, this.m_ClearUpCopyDriveNameRightComboBox, this.m_ClearUpCopyDisplayFolderNameRightTreeView, this.m_ClearUpCopyDisplayDataFileNameRightDataGridView);
            this.groupBox2.Location = new Point(15, 16);
            this.groupBox3.Location = new Point(470, 16);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.m_ClearUpCopySelectFileNumbersLable);
            this.label3.AutoSize = true;
            this.label3.Location = new Point(210, 321);
            this.m_ClearUpCopySelectFileNumbersLable.AutoSize = true;
            this.m_ClearUpCopySelectFileNumbersLable.Location = new Point(380, 321);
            this.m_ClearUpCopySelectFileNumbersLable.Text = "0";
            this.m_ClearUpCopyReturnButton.Location = new Point(839, 368);
            this.m_ClearUpCopyReturnButton.Size = new Size(87, 31);
            this.m_ClearUpCopyReturnButton.Click += new EventHandler(this.ClearUpCopyReturnButton_Click);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.m_ClearUpCopyReturnButton);
            this.groupBox1.Location = new Point(0, -2);
            this.groupBox1.Size = new Size(932, 405);
            this.Controls.Add(this.groupBox1);
            this.Name = "IClearUpCopy";
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Size = new Size(932, 404);
            this.Load += new EventHandler(this.IClearUpCopy_Load);
            this.ResumeLayout(false);
        }
    }
}
