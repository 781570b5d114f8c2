/*
 * A user control with two matching panes for moving files: the left pane picks source files in a
 * grid with a check box column, and the right pane shows the destination folder's files. Each pane
 * has a recent-folder list, a drive list, a folder tree and a file grid, and all of their filling
 * is handed to one shared objClearUpPublicClass instance. Load applies resource text every time
 * but binds data only on the first Load, guarded by Flag. The drive list must have a selected
 * value before a tree or grid is bound, because its SelectedValue is converted to a string and
 * reduced to a path root for those calls. The count of checked files lives only in a label's text,
 * is raised and lowered by the left grid's click handler up to a cap of 100, and is recounted from
 * the left grid's DataTable by Bindlbl.
 */
using System;
using System.Text;
using System.Windows.Forms;
using Daltedor.ClearUpPublic;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    /// <summary>
    /// ファイルの移動インターフェイス
    /// </summary>
    public partial class IClearUpMove : UserControl
    {
        #region 変数の定義
        //ClearUpモジュールのクラス
        ClearUpPublicClass objClearUpPublicClass;

        //パス文字
        string strPath, strFilePaht;

        // リソースファイル 
        private System.Resources.ResourceManager rm;

        /// <summary>
        /// Loaded once from the ClearUp image folder and shown in pictureBox1, which sits between
        /// the left group (ending near x 380) and the right group (starting at x 492).
        /// </summary>
        private System.Drawing.Image m_ImageOne;
        /// <summary>
        /// Small icon placed on the return button, before its text.
        /// </summary>
        private System.Drawing.Image m_ImageTwo;

        /// <summary>
        /// Lets IClearUpMove_Load bind data only while true; it is cleared after the first binding,
        /// and since it is public, outside code can set it back to true so the next Load binds
        /// again.
        /// </summary>
        public bool Flag = true;
        #endregion

        /// <summary>
        /// フォームを初期化する
        /// </summary>
        public IClearUpMove()
        {
            // Must come first, because InavalidShowImage writes to pictureBox1 and the return
            // button, which only exist once the designer code has run.
            InitializeComponent();
            //初始化资源
            rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpMove");
            // Images are loaded before the helper object exists; nothing here depends on that
            // helper.
            InavalidShowImage();

            // The one helper shared by every handler below, for both panes.
            objClearUpPublicClass = new ClearUpPublicClass();
        }
        /// <summary>
        /// Builds the image folder from the running executable's location, loads the two images and
        /// places them on the picture box and the return button.
        /// </summary>
        private void InavalidShowImage()
        {
            //パス文字
            strPath = System.Windows.Forms.Application.ExecutablePath;
            // Cuts the file name off the executable path, for example "C:\App\Daltedor.exe"
            // becomes "C:\App".
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));

            // Continuing the example, the folder becomes "C:\App\Image\ClearUp"; the suffix is
            // written with a fixed backslash, unlike the separator search above.
            strFilePaht += @"\Image\ClearUp";


            // Both images are taken from the folder built above, by fixed file names.
            m_ImageOne = ImageFile.FromFile(strFilePaht + @"\imgR2.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + @"\imgHome_x16.png");

            // The first image fills the picture box placed between the two panes.
            pictureBox1.Image = m_ImageOne;

            // Centres the icon within the button before it is attached.
            this.m_ClearUpMoveReturnButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Icon shown on the return button, whose designer text starts with spaces.
            this.m_ClearUpMoveReturnButton.Image = m_ImageTwo;
            // Icon is laid out before the text rather than over it.
            this.m_ClearUpMoveReturnButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
        }
        #region 控件事件
            /// <summary>
            /// 页面加载时操作
            /// </summary>
            /// <param name="sender"></param>
            /// <param name="e"></param>
        private void IClearUpMove_Load(object sender, EventArgs e)
        {
           // Runs on every Load, so resource text is reapplied even when data binding is skipped.
           BindControlRes();

           // Only the first Load, or one after Flag is set back to true, rebinds both panes.
           if (Flag)
           {
               // On this path BindData also ends with Bindlbl, which replaces the resource text
               // that BindControlRes just put on the count label.
               BindData();
               // Cleared after binding so later Loads of this control keep the data already shown.
               Flag = false;
           }
        }
        /// <summary>
        /// 绑定页面数据方法
        /// </summary>
        public void BindData()
        {
            //加载最近打开文件夹下拉框
            objClearUpPublicClass.BindRecentlyOpenFilePath(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox);
            //加载目的地最近打开的文件夹
            objClearUpPublicClass.BindRecentlyOpenFilePathRight(m_ClearUpMoveRecentlyOpenedFolderRightComboBox);
            //加载驱动器列表框-左
            objClearUpPublicClass.BindDriverToComboBox(m_ClearUpMoveDriveNameLeftComboBox, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem);
            //加载驱动器列表-右
            objClearUpPublicClass.BindDriverToComboBox(m_ClearUpMoveDriveNameRightComboBox, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem);
            //加载驱动器的根目录-左
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
            //加载驱动器的根目录-右
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
            //定位最近打开的文件夹下拉框
            objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem);
            //定位目的地最近打开的文件夹
            objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem);
            //删除最近打开的无用的路径
            objClearUpPublicClass.DelRecentlyOpendFolder(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox);
            // Stale recent entries are removed only after the trees have been positioned. The
            // grids below are then bound from the entry left selected. Their drive argument is the
            // root of the drive value, for example "D:\" from "D:\Data".
            objClearUpPublicClass.DelRecentlyOpendFolderRight(m_ClearUpMoveRecentlyOpenedFolderRightComboBox);
            //加载XML文件到数据网格视图--左
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString()));
            //加载XML文件到数据网格视图--右
            objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString()));

            //删除datagridview中的不存在的文件
            objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpMoveDisplayDataFileNameLeftDataGridView);
            //删除datagridview中的不存在的文件
            objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpMoveDisplayDataFileNameRightDataGridView);

            //绑定label
            Bindlbl();
        }
        /// <summary>
        /// 为用户控件绑定最近文件列表
        /// </summary>
        public void BindRecent()
        {
            //加载最近打开文件夹下拉框
            objClearUpPublicClass.BindRecentlyOpenFilePath(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox);
            //加载XML文件到数据网格视图-左
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString()));

            //加载最近打开文件夹下拉框
            objClearUpPublicClass.BindRecentlyOpenFilePathRight(m_ClearUpMoveRecentlyOpenedFolderRightComboBox);
            //加载XML文件到数据网格视图-右
            objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString()));
            //绑定label
            Bindlbl();
        }
        /// <summary>
        /// 返回功能按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }
        /// <summary>
        /// 最近打开的驱动器--改变索引触发的操作方法
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveRecentlyOpenedFolderLeftComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Takes the existing-folder path when the chosen recent entry is still on disk;
            // otherwise warns and drops stale entries.
            if (System.IO.Directory.Exists(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem.ToString()))
            {
                //绑定驱动器列表框
                m_ClearUpMoveDriveNameLeftComboBox.SelectedValue = System.IO.Path.GetPathRoot(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem.ToString());
                //绑定驱动器的根目录
                objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
                //定位最近打开的文件夹
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem.ToString());
                //加载XML文件到数据网格视图
                objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem.ToString(), null);
                // Returning here skips the Bindlbl call at the end, so the count label is not
                // recounted after this branch; the grid is bound with the folder and a null drive
                // argument.
                return;
            }
            else
            {
                //弹出提示框
                MessageBox.Show(rm.GetString("Res_str1") + System.Environment.NewLine + @"   " + m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem.ToString() + System.Environment.NewLine + rm.GetString("Res_str2"), rm.GetString("Res_str3"), MessageBoxButtons.OK, MessageBoxIcon.Warning);

                //移除无效文件夹路径
                objClearUpPublicClass.DelRecentlyOpendFolder(m_ClearUpMoveRecentlyOpenedFolderLeftComboBox);
                //绑定驱动器列表框
                objClearUpPublicClass.BindDriverToComboBox(m_ClearUpMoveDriveNameLeftComboBox, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem);
                //绑定驱动器的根目录
                objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
                //定位最近打开的文件夹
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem);
                //加载XML文件到数据网格视图
                objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, m_ClearUpMoveRecentlyOpenedFolderLeftComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString()));
                //删除datagridview中的不存在的文件
                objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpMoveDisplayDataFileNameLeftDataGridView);
            }
            //绑定label
            Bindlbl();
        }
        /// <summary>
        /// 目的地最近打开的文件夹改变索引时触发的方法
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveRecentlyOpenedFolderRightComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Same flow as the left recent list, for the destination pane, using the grid binding
            // without check boxes.
            if (System.IO.Directory.Exists(m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem.ToString()))
            {
                //绑定驱动器列表框
                m_ClearUpMoveDriveNameRightComboBox.SelectedValue = System.IO.Path.GetPathRoot(m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem.ToString());
                //绑定驱动器的根目录
                objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
                //定位最近打开的文件夹
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem.ToString());
                //加载XML文件到数据网格视图
                objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem.ToString(), null);
                // Returning here skips the Bindlbl call below, as on the left side.
                return;
            }
            else
            {
                //弹出提示框
                MessageBox.Show(rm.GetString("Res_str1") + System.Environment.NewLine + @"   " + m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem.ToString() + System.Environment.NewLine + rm.GetString("Res_str2"), rm.GetString("Res_str3"), MessageBoxButtons.OK, MessageBoxIcon.Warning);

                //移除无效文件夹路径
                objClearUpPublicClass.DelRecentlyOpendFolderRight(m_ClearUpMoveRecentlyOpenedFolderRightComboBox);
                //绑定驱动器列表框
                objClearUpPublicClass.BindDriverToComboBox(m_ClearUpMoveDriveNameRightComboBox, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem);
                //绑定驱动器的根目录
                objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
                //定位最近打开的文件夹
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem);
                //加载XML文件到数据网格视图
                objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, m_ClearUpMoveRecentlyOpenedFolderRightComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString()));
                //删除datagridview中的不存在的文件
                objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpMoveDisplayDataFileNameRightDataGridView);
            }
            //绑定label
            Bindlbl();
        }
        /// <summary>
        /// 驱动器--左-改变索引触发的操作方法
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDriveNameLeftComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            //绑定驱动器的根目录
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameLeftTreeView, m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
            //加载XML文件到数据网格视图--左
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, null, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString()));
        }
        /// <summary>
        /// 驱动器列表--右-改变索引触发的方法
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDriveNameRightComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            //绑定驱动器的根目录
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpMoveDisplayFolderNameRightTreeView, m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
            //加载XML文件到数据网格视图--右
            objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, null, System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString()));
        }
        /// <summary>
        /// 要移动的文件路径--显示文件夹和.hrp文件名方法---左
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDisplayFolderNameLeftTreeView_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {

            // Only left clicks act; any other button leaves the tree and grid unchanged.
            if (e.Button == MouseButtons.Left)
            {
                // Resets the colours of whatever node is SelectedNode when the click arrives, so a
                // highlight set elsewhere does not linger.
                if (m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode != null)
                {
                    m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.BackColor = System.Drawing.Color.White;
                    m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.ForeColor = System.Drawing.Color.Black;
                }
                if (m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode != null)
                {
                    m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.BackColor = System.Drawing.Color.White;
                    m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.ForeColor = System.Drawing.Color.Black;
                }
                // The node's Name holds its folder path; the two branches differ only in how the
                // clicked node's children are added, and both then bind the grid for that folder.
                if (!objClearUpPublicClass.CheckDataFolder(e.Node.Name))
                {
                    //显示驱动器的子文件夹
                    objClearUpPublicClass.AddFolderChildWithTreeView(e.Node);

                    //加载XML文件到数据网格视图--左
                    string DriverName = System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
                    // The grid is bound from the clicked folder together with the root of the
                    // drive list's value, for example "D:\" from "D:\Data".
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, e.Node.Name, DriverName);
                }
                else
                {
                    //显示驱动器下的文件的内的test1文件夹
                    objClearUpPublicClass.AddFolderNotHrpWithTreeView(e.Node);

                    //加载XML文件到数据网格视图--左
                    string DriverName = System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString());
                    // Same binding as the other branch, after the children have been added in the
                    // other way.
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpMoveDisplayDataFileNameLeftDataGridView, e.Node.Name, DriverName);
                }
            }
        }
        /// <summary>
        /// 要移动的文件路径--显示文件夹和.hrp文件名方法---右
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDisplayFolderNameRightTreeView_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // Only left clicks act on the destination tree.
            if (e.Button == MouseButtons.Left)
            {
                // Resets the colours of the node that is SelectedNode when the click arrives.
                if (m_ClearUpMoveDisplayFolderNameRightTreeView.SelectedNode != null)
                {
                    m_ClearUpMoveDisplayFolderNameRightTreeView.SelectedNode.BackColor = System.Drawing.Color.White;
                    m_ClearUpMoveDisplayFolderNameRightTreeView.SelectedNode.ForeColor = System.Drawing.Color.Black;
                }

                //加载传入的文件夹
                if (!objClearUpPublicClass.CheckDataFolder(e.Node.Name))
                {
                    //显示驱动器的子文件夹
                    objClearUpPublicClass.AddFolderChildWithTreeView(e.Node);

                    //加载XML文件到数据网格视图--右
                    string DriverName = System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
                    // Destination grid is bound without check boxes, from the clicked folder and
                    // the drive root.
                    objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, e.Node.Name, DriverName);
                }
                else
                {
                    //显示驱动器下的文件的内的test1文件夹
                    objClearUpPublicClass.AddFolderNotHrpWithTreeView(e.Node);

                    //加载XML文件到数据网格视图--右
                    string DriverName = System.IO.Path.GetPathRoot(m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString());
                    // Same binding as the other branch, after the children have been added in the
                    // other way.
                    objClearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMoveDisplayDataFileNameRightDataGridView, e.Node.Name, DriverName);
                }
            }
        }
        /// <summary>
        /// 取消全部勾选
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveCancelSelectAllButton_Click(object sender, EventArgs e)
        {
            // Reference folder that decides which grid rows are kept.
            string strFilePath = "";
            // With no node selected, the drive list's value is the reference; otherwise the
            // selected node's Name, which holds its folder path.
            if (m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode == null)
            {
                strFilePath = m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString();
            }
            else
            {
                strFilePath = m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.Name;
            }
            // Walks from the last row down so that RemoveAt does not shift the rows still to be
            // visited; walking upward would skip the row after each removal.
            for (int i = m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows.Count - 1; i >= 0; i--)
            {
                try
                {
                    // Takes the folder part of the file path, for example "D:\Data\a.xml" gives
                    // "D:\Data". If the cell is null or has no separator, this throws, and the
                    // catch leaves that row untouched.
                    string strTestPath = m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[i].Cells["FilePathName"].Value.ToString().Substring(0, m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[i].Cells["FilePathName"].Value.ToString().LastIndexOfAny(new char[] { '\\', '/' }));
                    // string.Equals is ordinal and case-sensitive, so "D:\data" and "D:\Data" do
                    // not match and that row is removed.
                    if (!strFilePath.Equals(strTestPath))
                    {
                        // Rows from any other folder are dropped from the grid.
                        m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows.RemoveAt(i);
                        continue;
                    }
                }
                catch
                {
                    // Rows whose path cannot be split are left in place and unchanged.
                    continue;
                }

                // Column 0 is the check box column; every kept row is unchecked.
                m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[i].Cells[0].Value = false;
                // ReadOnly stops the grid's own editing of the box; the CellClick handler below
                // still changes the value in code.
                m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[i].Cells[0].ReadOnly = true;
            }
            // The count is set directly instead of through Bindlbl.
            m_ClearUpMoveSelectFileNumbersLable.Text = "0";
        }
        /// <summary>
        /// 单击文件名打开注释窗体或选择文件--左
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDisplayDataFileNameLeftDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Any column from 1 up opens the message dialog; column 0, the check box, is handled
            // below.
            if (e.RowIndex >= 0 && e.ColumnIndex >= 1)
            {
                // The dialog is given the left grid's column 2 value for that row; the right grid
                // uses column 1.
                IClearUpShowMessage frmShowMessage = new IClearUpShowMessage(m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[2].Value.ToString());
                frmShowMessage.StartPosition = FormStartPosition.CenterParent;
                // Modal, so the handler waits here until the dialog closes.
                frmShowMessage.ShowDialog();
            }
            // Clicks on the check box column toggle the row and adjust the count label by one.
            if (e.ColumnIndex == 0 && e.RowIndex >= 0)
            {
                // At the cap of 100 only unchecking is allowed, for example a checked row goes to
                // false and the label to "99", while an unchecked row only brings a warning.
                if (m_ClearUpMoveSelectFileNumbersLable.Text == "100")
                {
                    // The cell value is cast straight to bool, so the column must hold bool
                    // values.
                    if ((bool)m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value)
                    {
                        m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                        // Count is read back from the label text, so that text must be a whole
                        // number.
                        m_ClearUpMoveSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpMoveSelectFileNumbersLable.Text) - 1).ToString();
                    }
                    else
                    {
                        //弹出提示框
                        MessageBox.Show(rm.GetString("Res_str4"), rm.GetString("Res_str3"), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                {
                    // Below the cap the click toggles freely, for example an unchecked row at "5"
                    // becomes checked and the label "6".
                    if (!(bool)m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value)
                    {
                        m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = true;
                        m_ClearUpMoveSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpMoveSelectFileNumbersLable.Text) + 1).ToString();

                    }
                    else
                    {
                        // Unchecking a checked row lowers the count, for example "6" back to "5".
                        m_ClearUpMoveDisplayDataFileNameLeftDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                        m_ClearUpMoveSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpMoveSelectFileNumbersLable.Text) - 1).ToString();
                    }
                }
            }
        }
        /// <summary>
        /// 单击文件名打开注释窗体--右-
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpMoveDisplayDataFileNameRightDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header clicks report row index -1 and have no row to read.
            if (e.RowIndex < 0)
            {
                return;
            }
            // Any column, including the row header, opens the dialog with the right grid's column
            // 1 value.
            IClearUpShowMessage frmShowMessage = new IClearUpShowMessage(m_ClearUpMoveDisplayDataFileNameRightDataGridView.Rows[e.RowIndex].Cells[1].Value.ToString());
            frmShowMessage.StartPosition = FormStartPosition.CenterParent;
            // Modal, as on the left grid.
            frmShowMessage.ShowDialog();
        }
       
        #endregion

        #region 自定义函数

        /// <summary>
        /// 绑定控件
        /// </summary>
        private void Bindlbl()
        {
            // Counting works only when the left grid is bound to a DataTable; otherwise the label
            // keeps its current text.
            System.Data.DataTable dt = m_ClearUpMoveDisplayDataFileNameLeftDataGridView.DataSource as System.Data.DataTable;
            int num = 0;
            if (dt != null)
            {
                // Counts over the table's rows, not the grid's rows, so rows removed from the grid
                // but still in the table are included.
                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // A bool true becomes "True", while false or DBNull does not match, for
                    // example rows true, false, true give "2".
                    if (dt.Rows[i]["ClearUpCheckBox"].ToString() == "True")
                    {
                        num++;
                    }
                }
                // Written only inside the DataTable branch, so an unbound grid leaves the old
                // count on screen.
                m_ClearUpMoveSelectFileNumbersLable.Text = num.ToString();
            }
        }
        /// <summary>
        /// 绑定文本
        /// </summary>
        private void BindControlRes()
        {
            // Without a resource manager every control keeps its designer text.
            if (null == rm)
            {
                return;
            }

            // Labels 1 to 6 take their text from resources by matching key numbers.
            this.label1.Text = rm.GetString("Res_lbl1");
            this.label2.Text = rm.GetString("Res_lbl2");
            this.label3.Text = rm.GetString("Res_lbl3");
            this.label4.Text = rm.GetString("Res_lbl4");
            this.label5.Text = rm.GetString("Res_lbl5");
            this.label6.Text = rm.GetString("Res_lbl6");

            // Replaces the designer text of the return button; its icon is set separately in
            // InavalidShowImage.
            this.m_ClearUpMoveReturnButton.Text = rm.GetString("Res_strBack");

            // Group captions for the source pane and the destination pane.
            this.groupBox2.Text = rm.GetString("Res_grpGroupBox2");
            this.groupBox3.Text = rm.GetString("Res_grpGroupBox3");

            // Caption of the button whose handler unchecks all rows.
            this.m_ClearUpMoveCancelSelectAllButton.Text = rm.GetString("Res_btnMoveCancelSelectAll");
            // The count label gets resource text here; on a first Load, BindData's Bindlbl then
            // replaces it with the real count, but later Loads leave this text in place.
            this.m_ClearUpMoveSelectFileNumbersLable.Text = rm.GetString("Res_lblMoveSelectFileNumbers");
        }
        #endregion
    }
}
