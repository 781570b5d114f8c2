/*
 * A WinForms user control for cutting data out of a saved data file: the user finds a file through
 * a recent-folder list, a drive list and a folder tree, picks an output file, then ticks rows and
 * a time range to cut. Most of the work (binding combo boxes, filling the tree, listing files,
 * loading a file's rows) is delegated to one ClearUpPublicClass instance, and the event handlers
 * here only decide which of its calls to make and in what order. Ticking a file in the file grid
 * loads its rows into the lower grid, stores that table in dt and enables the two date pickers.
 * The "all time" button later reads dt to set the widest range. All visible text comes from the
 * resource manager rm.
 */
using Brilavel.LR5000Utility;
using Daltedor.ClearUpPublic;
using Daltedor.OperationRecorder;
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Resources;
using System.Windows.Forms;
namespace Daltedor {
    /// <summary>
    /// The user control hosting the whole cut screen; the designer layout lives in
    /// InitializeComponent and the behaviour in the event handlers below.
    /// </summary>
    public class IClearUpCut : UserControl {
        
        /// <summary>
        /// Shared helper that every binding call goes through; it is created once in the
        /// constructor and reused by all handlers.
        /// </summary>
        private ClearUpPublicClass objClearUpPublicClass;
        /// <summary>
        /// Only InavalidShowImage uses strPath and strFilePaht, to locate the image folder beside
        /// the executable.
        /// </summary>
        private string strPath;
        private string strFilePaht;
        /// <summary>
        /// Load binds data only while this is true and then clears it. A host that sets it back to
        /// true makes the next Load rebind everything; BindData and BindRecent can also be called
        /// directly.
        /// </summary>
        public bool Flag = true;
        /// <summary>
        /// Table behind the cut grid, captured when a file is ticked and read by the all-time
        /// button. Unticking clears the grid but not dt; the all-time button is still guarded by
        /// the disabled begin picker.
        /// </summary>
        private DataTable dt;
        /// <summary>
        /// Source of every label, message and column name used here, including the begin/end column
        /// names looked up in dt.
        /// </summary>
        private ResourceManager rm;
        /// <summary>
        /// Images loaded from disk once: the first goes into the picture box, the second onto the
        /// return button.
        /// </summary>
        private Image m_ImageOne;
        private Image m_ImageTwo;
        private IContainer components;
        private GroupBox groupBox1;
        private GroupBox groupBox5;
        private Button m_ClearUpCutCancelSelectAllButton;
        private Button m_ClearUpCutSelectAllDataButton;
        private Label label6;
        private Button m_ClearUpCutReturnButton;
        private GroupBox groupBox4;
        private Label label5;
        private Button m_ClearUpCutSelectAllTimeButton;
        private Label m_ClearUpCutShoSelectTimelabel;
        private GroupBox groupBox3;
        private Button m_ClearUpCutReferenceButton;
        private Label label2;
        private GroupBox groupBox2;
        private DataGridView m_ClearUpCutDataFileNameDataGridView;
        private Label label4;
        private Label label1;
        private PictureBox pictureBox1;
        /// <summary>
        /// These controls are public so code outside this control can reach them.
        /// </summary>
        public DataGridView m_ClearUpCutDisplayCutDataGridView;
        public TextBox m_ClearUpCutFolderPathTextBox;
        public TreeView m_ClearUpCutDisplayFolderNameTreeView;
        public ComboBox m_ClearUpCutDriveNameComboBox;
        public ComboBox m_ClearUpCutRecentlyOpenedFolderComboBox;
        public DateTimePicker m_ClearUpCutSelectEndDateTimePicker;
        public DateTimePicker m_ClearUpCutSelectBeginDateTimePicker;

        /// <summary>
        /// InitializeComponent must run first because every later step touches controls it creates;
        /// the resource strings then overwrite the designer's default Japanese texts.
        /// </summary>
        public IClearUpCut()
        {
            this.InitializeComponent();
            this.rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpCut");
            this.InavalidShowImage();
            this.objClearUpPublicClass = new ClearUpPublicClass();
            this.groupBox5.Text = this.rm.GetString("Res_grpGroupBox5");
            this.m_ClearUpCutCancelSelectAllButton.Text = this.rm.GetString("Res_btnCancelSelectAll");
            this.m_ClearUpCutSelectAllDataButton.Text = this.rm.GetString("Res_btnSelectAllData");
            this.label6.Text = this.rm.GetString("Res_lbl6");
            this.groupBox4.Text = this.rm.GetString("Res_grpGroupBox4");
            this.m_ClearUpCutSelectAllTimeButton.Text = this.rm.GetString("Res_btnSelectAllTime");
            this.groupBox3.Text = this.rm.GetString("Res_grpGroupBox3");
            this.m_ClearUpCutReferenceButton.Text = this.rm.GetString("Res_btnCutReference");
            this.label2.Text = this.rm.GetString("Res_lbl2");
            this.groupBox2.Text = this.rm.GetString("Res_grpGroupBox2");
            this.label4.Text = this.rm.GetString("Res_lbl4");
            this.label1.Text = this.rm.GetString("Res_lbl1");
            this.m_ClearUpCutReturnButton.Text = this.rm.GetString("Res_strBack");
        }

        /// <summary>
        /// Builds the image folder from the executable's folder. For example, an executable at
        /// C:\App\x.exe gives C:\App\Image\ClearUp, and then C:\App\Image\ClearUp\imgR2.png.
        /// </summary>
        private void InavalidShowImage()
        {
            strPath = Application.ExecutablePath;
            // Cutting at the last directory separator drops the executable's file name and keeps
            // its folder.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += @"\Image\ClearUp";
            m_ImageOne = ImageFile.FromFile(strFilePaht + @"\imgR2.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + @"\imgHome_x16.png");
            pictureBox1.Image = m_ImageOne;
            m_ClearUpCutReturnButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_ClearUpCutReturnButton.Image = m_ImageTwo;
            m_ClearUpCutReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }
        /// <summary>
        /// Binding runs on the first Load only; the date pickers are reset to today and disabled on
        /// every Load, and stay disabled until a file is ticked in the file grid.
        /// </summary>
        private void IClearUpCut_Load(object sender, EventArgs e)
        {
            if (this.Flag) {
                this.BindData();
                this.Flag = false;
            }
            this.m_ClearUpCutSelectBeginDateTimePicker.Format = DateTimePickerFormat.Custom;
            this.m_ClearUpCutSelectBeginDateTimePicker.CustomFormat = this.rm.GetString("Res_strTime");
            // The picker is set through its Text property from the long date string, so the value
            // is parsed with the current culture.
            this.m_ClearUpCutSelectBeginDateTimePicker.Text = DateTime.Now.ToLongDateString();
            this.m_ClearUpCutSelectBeginDateTimePicker.Enabled = false;
            this.m_ClearUpCutSelectEndDateTimePicker.Format = DateTimePickerFormat.Custom;
            this.m_ClearUpCutSelectEndDateTimePicker.CustomFormat = this.rm.GetString("Res_strTime");
            this.m_ClearUpCutSelectEndDateTimePicker.Text = DateTime.Now.ToLongDateString();
            this.m_ClearUpCutSelectEndDateTimePicker.Enabled = false;
        }
        #region 共通方法
        /// <summary>
        /// 绑定数据显示在控件上
        /// </summary>
        public void BindData() {
            // The order matters: the recent-folder combo is filled first because the drive combo
            // is chosen from its selected item, the tree needs the drive's SelectedValue, and the
            // file grid needs both. The drive combo must end with a selected value, or
            // SelectedValue.ToString() throws.
            objClearUpPublicClass.BindRecentlyOpenFilePath(m_ClearUpCutRecentlyOpenedFolderComboBox);
            objClearUpPublicClass.BindDriverToComboBox(m_ClearUpCutDriveNameComboBox, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem);
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpCutDisplayFolderNameTreeView, m_ClearUpCutDriveNameComboBox.SelectedValue.ToString());
            objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpCutDisplayFolderNameTreeView, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem);//定位最近文件夹位置
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpCutDriveNameComboBox.SelectedValue.ToString()));
            // After the grid is filled, the helper is given the grid once more to drop entries it
            // rejects.
            objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpCutDataFileNameDataGridView);
        }
        /// <summary>
        /// 绑定最近文件夹路径
        /// </summary>
        public void BindRecent()
        {
            // Lighter refresh than BindData: only the recent-folder list and the file grid are
            // rebound, while the drive combo and tree stay as they are.
            objClearUpPublicClass.BindRecentlyOpenFilePath(m_ClearUpCutRecentlyOpenedFolderComboBox);
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpCutDriveNameComboBox.SelectedValue.ToString()));
        }
        #endregion
        #region 切出数据
        /// <summary>
        /// 跳转运行显示页面二
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutReturnButton_Click(object sender, EventArgs e)
        {
            // Assumes the control sits on a MainWindow form; the cast throws if ParentForm is
            // another form type, and a null ParentForm fails on the call.
            var MainWindow = ((MainWindow)this.ParentForm);
            MainWindow.ShowOrHideChildWindow(0);
        }
        /// <summary>
        /// 选择最近打开的文件夹
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutRecentlyOpenedFolderComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // A recent folder that no longer exists leaves the drive, tree and file grid unchanged
            // and only shows a warning with that folder's path between two resource strings.
            if (Directory.Exists(m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem.ToString())) {
                // The drive is chosen by the folder's root (GetPathRoot), which must match a
                // drive item's value.
                m_ClearUpCutDriveNameComboBox.SelectedValue = System.IO.Path.GetPathRoot(m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem.ToString());
                // The tree is rebuilt for the newly selected drive before the folder is located in
                // it, because locating needs the new nodes.
                objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpCutDisplayFolderNameTreeView, m_ClearUpCutDriveNameComboBox.SelectedValue.ToString());
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_ClearUpCutDisplayFolderNameTreeView, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem);//定位最近文件夹位置
                objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem.ToString(), null);
            } else {
                MessageBox.Show(rm.GetString("Res_str1") + Environment.NewLine + @"   " + m_ClearUpCutRecentlyOpenedFolderComboBox.SelectedItem.ToString() + Environment.NewLine + rm.GetString("Res_str2"), rm.GetString("Res_str3"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }
        /// <summary>
        /// 选择驱动显示目录
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutDriveNameComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Changing drive rebuilds the tree and lists files from the drive's root, so the file
            // grid always matches the selected drive.
            objClearUpPublicClass.BindDrivesRootFolder(m_ClearUpCutDisplayFolderNameTreeView, m_ClearUpCutDriveNameComboBox.SelectedValue.ToString());
            // The file list is bound from the drive root of the selected value.
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, System.IO.Path.GetPathRoot(m_ClearUpCutDriveNameComboBox.SelectedValue.ToString()), null);
        }
        /// <summary>
        /// 加载目录
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutDisplayFolderNameTreeView_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // Only left clicks act; the node currently selected is first set back to white
            // background and black text.
            if (e.Button == MouseButtons.Left) {
                if (this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode != null) {
                    this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode.BackColor = Color.White;
                    this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode.ForeColor = Color.Black;
                }
                if (this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode != null) {
                    this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode.BackColor = Color.White;
                    this.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode.ForeColor = Color.Black;
                }
                // A node's Name holds its folder path. Both branches then list that folder's files
                // in the grid, and they differ only in how child nodes are added to the clicked
                // node.
                if (!objClearUpPublicClass.CheckDataFolder(e.Node.Name)) {
                    objClearUpPublicClass.AddFolderChildWithTreeView(e.Node);
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, e.Node.Name, null);
                } else {
                    objClearUpPublicClass.AddFolderNotHrpWithTreeView(e.Node);
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpCutDataFileNameDataGridView, e.Node.Name, null);
                }
                // The file grid has just been replaced, so no file is ticked and the pickers are
                // disabled again.
                this.m_ClearUpCutSelectBeginDateTimePicker.Enabled = false;
                this.m_ClearUpCutSelectEndDateTimePicker.Enabled = false;
            }
        }
        /// <summary>
        /// 选择存储目录
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutReferenceButton_Click(object sender, EventArgs e)
        {
            // Opens a save dialog filtered to the hrp extension, with no overwrite prompt. It
            // starts in the typed path's folder if that folder exists, else in the Personal
            // folder. The name is prefilled only when the file already exists, either as typed or
            // with the hrp extension added. For example, D:\out\a with D:\out\a.hrp present
            // prefills D:\out\a.
            string strFileName = m_ClearUpCutFolderPathTextBox.Text.Trim();
            string strFilter = "*" + PublicMethods.GetHrpExtension() + "|*" + PublicMethods.GetHrpExtension();
            SaveFileDialog objSave = new SaveFileDialog();
            objSave.OverwritePrompt = false;
            objSave.Filter = strFilter;
            if (strFileName != "") {
                string chkDirectory = Path.GetDirectoryName(strFileName);

                if (chkDirectory != "" && Directory.Exists(chkDirectory)) {
                    objSave.InitialDirectory = chkDirectory;
                    if (Path.GetExtension(strFileName) != "") {
                        if (File.Exists(strFileName)) {
                            objSave.FileName = strFileName;
                        }
                    } else {
                        if (File.Exists(strFileName + PublicMethods.GetHrpExtension())) {
                            objSave.FileName = objSave.FileName = strFileName;
                        }
                    }
                } else {
                    objSave.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
                }
            } else {
                objSave.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }
            // The dialog result is not checked; any non-empty FileName, including a prefilled one
            // left after Cancel, is written back to the text box.
            objSave.ShowDialog(this);
            if (objSave.FileName != "") {
                m_ClearUpCutFolderPathTextBox.Text = objSave.FileName;
            }
        }
        /// <summary>
        /// 路径框KeyPress事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutFolderPathTextBox_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Swallows typed characters that are invalid in a path, except backspace (char 8);
            // text that is pasted is not filtered here.
            char[] objArray = Path.GetInvalidPathChars();
            char objchar = e.KeyChar;
            for (int i = 0; i < objArray.Length; i++) {
                if (objchar == objArray[i] && objchar != (char)8) {
                    e.Handled = true;
                    return;
                }
            }
        }
        /// <summary>
        /// 切出数据文件路径
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutDataFileNameDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Clicking the checkbox column loads that file's rows into the cut grid, enables the
            // pickers and lets the helper fill the pickers and time label from the loaded table.
            // The load also happens when the click unticks the row, and the grid is cleared again
            // further down.
            if (e.RowIndex >= 0 && e.ColumnIndex == 0) {
                string datasourceFilepath = m_ClearUpCutDataFileNameDataGridView.Rows[e.RowIndex].Cells["FilePathName"].Value.ToString();
                m_ClearUpCutSelectBeginDateTimePicker.Enabled = true;
                m_ClearUpCutSelectEndDateTimePicker.Enabled = true;
                objClearUpPublicClass.BindDataGridViewWithShowMessage(m_ClearUpCutDisplayCutDataGridView, datasourceFilepath);
                dt = m_ClearUpCutDisplayCutDataGridView.DataSource as DataTable;
                objClearUpPublicClass.SelectDateTimeData(m_ClearUpCutSelectBeginDateTimePicker, m_ClearUpCutSelectEndDateTimePicker, m_ClearUpCutShoSelectTimelabel, dt);
            }
            // Clicking any other column opens a modal details window for that row's file path.
            if (e.RowIndex >= 0 && e.ColumnIndex > 0) {

                new IClearUpShowMessage(m_ClearUpCutDataFileNameDataGridView.Rows[e.RowIndex].Cells["FilePathName"].Value.ToString()) { StartPosition = FormStartPosition.CenterParent}.ShowDialog();
            }
            // Single selection: every other row's checkbox is cleared, then this row's box is
            // toggled. The cell value must already be a bool for the cast to work.
            if (e.ColumnIndex == 0 && e.RowIndex >= 0) {
                for (int i = 0; i < m_ClearUpCutDataFileNameDataGridView.Rows.Count; i++) {
                    if (i != e.RowIndex) {
                        m_ClearUpCutDataFileNameDataGridView.Rows[i].Cells["ClearUpCheckBox"].Value = false;
                    }
                }
                // Ticking just sets true. Unticking resets both pickers to today, disables them
                // and empties the cut grid.
                if (!(bool)m_ClearUpCutDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value) {
                    this.m_ClearUpCutDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = true;
                } else {
                    this.m_ClearUpCutDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                    this.m_ClearUpCutSelectBeginDateTimePicker.Format = DateTimePickerFormat.Custom;
                    this.m_ClearUpCutSelectBeginDateTimePicker.CustomFormat = this.rm.GetString("Res_strTime");
                    this.m_ClearUpCutSelectBeginDateTimePicker.Text = DateTime.Now.ToLongDateString();
                    this.m_ClearUpCutSelectBeginDateTimePicker.Enabled = false;
                    this.m_ClearUpCutSelectEndDateTimePicker.Format = DateTimePickerFormat.Custom;
                    this.m_ClearUpCutSelectEndDateTimePicker.CustomFormat = this.rm.GetString("Res_strTime");
                    this.m_ClearUpCutSelectEndDateTimePicker.Text = DateTime.Now.ToLongDateString();
                    this.m_ClearUpCutSelectEndDateTimePicker.Enabled = false;
                    this.m_ClearUpCutDisplayCutDataGridView.DataSource = null;
                }
            }
        }
        /// <summary>
        /// 时间框KeyPress事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutSelectBeginDateTimePicker_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Only the digits '0' to '9' (codes 48 to 57) reach the picker; every other character,
            // backspace included, is swallowed.
            if (e.KeyChar < 48 || e.KeyChar > 57) {
                e.Handled = true;
            }
        }

        private void ClearUpCutSelectEndDateTimePicker_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar < 48 || e.KeyChar > 57) {
                e.Handled = true;
            }
        }
        #endregion
        #region 选择需要的时间数据
        /// <summary>
        /// 选中复选框
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutDisplayCutDataGridView_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Left-clicking a row's checkbox cell toggles it manually; other columns and header
            // clicks do nothing.
            if (e.RowIndex != -1 && e.ColumnIndex == 0) {
                if (e.Button == MouseButtons.Left) {
                    if (!(bool)m_ClearUpCutDisplayCutDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value) {
                        this.m_ClearUpCutDisplayCutDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = true;
                    } else {
                        this.m_ClearUpCutDisplayCutDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                    }
                }
            }
        }
        /// <summary>
        /// 取消全部选中
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutCancelSelectAllButton_Click(object sender, EventArgs e)
        {
            // Clears column 0 on every row of the cut grid.
            for (int i = 0; i < m_ClearUpCutDisplayCutDataGridView.Rows.Count; i++) {
                m_ClearUpCutDisplayCutDataGridView.Rows[i].Cells[0].Value = false;
            }
        }
        /// <summary>
        /// 全部选中
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutSelectAllDataButton_Click(object sender, EventArgs e)
        {
            // Sets column 0 to true on every row of the cut grid.
            for (int i = 0; i < m_ClearUpCutDisplayCutDataGridView.Rows.Count; i++) {
                m_ClearUpCutDisplayCutDataGridView.Rows[i].Cells[0].Value = true;
            }
        }
        /// <summary>
        /// 点击【全期间选择】按钮，状态栏依次【开始时间】【结束时间】标签鼠标置否且自动匹配
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpCutSelectAllTimeButton_Click(object sender, EventArgs e)
        {
            // The begin picker is enabled only after a file is ticked, so this check also ensures
            // dt holds a loaded table.
            if (!this.m_ClearUpCutSelectBeginDateTimePicker.Enabled) {
                return;
            }
            if (this.dt != null && this.dt.Rows.Count > 0 && this.dt != null && this.dt.Rows.Count > 0) {
                // Scans all rows for the earliest begin time and the latest end time, using column
                // names taken from resources. For example, rows 10:00–11:00 and 09:00–10:30 give
                // 09:00 to 11:00.
                DateTime dtStart = Convert.ToDateTime(this.dt.Rows[0][this.rm.GetString("Res_strBeginTime")]);
                DateTime dtEnd = Convert.ToDateTime(this.dt.Rows[0][this.rm.GetString("Res_strEndTime")]);
                for (int intRowIndex = 0; intRowIndex < this.dt.Rows.Count; intRowIndex++) {
                    if (Convert.ToDateTime(this.dt.Rows[intRowIndex][this.rm.GetString("Res_strBeginTime")]) < dtStart)
                        dtStart = Convert.ToDateTime(this.dt.Rows[intRowIndex][this.rm.GetString("Res_strBeginTime")]);
                    if (Convert.ToDateTime(this.dt.Rows[intRowIndex][this.rm.GetString("Res_strEndTime")]) > dtEnd)
                        dtEnd = Convert.ToDateTime(this.dt.Rows[intRowIndex][this.rm.GetString("Res_strEndTime")]);
                }
                this.m_ClearUpCutSelectBeginDateTimePicker.Value = dtStart;
                this.m_ClearUpCutSelectEndDateTimePicker.Value = dtEnd;
            }
        }
        #endregion

        #region 资源文件
        /// <summary>
        /// 绑定语言文件
        /// </summary>
        private void BindControlRes()
        {
            // Reapplies the resource texts to the group boxes, labels and buttons, and does
            // nothing when no resource manager is set.
            if (this.rm == null) {
                return;
            }
            this.groupBox2.Text = this.rm.GetString("Res_grpGroupBox2");
            this.groupBox3.Text = this.rm.GetString("Res_grpGroupBox3");
            this.groupBox4.Text = this.rm.GetString("Res_grpGroupBox4");
            this.groupBox5.Text = this.rm.GetString("Res_grpGroupBox5");
            this.label1.Text = this.rm.GetString("Res_lbl1");
            this.label2.Text = this.rm.GetString("Res_lbl2");
            this.label4.Text = this.rm.GetString("Res_lbl3");
            this.label6.Text = this.rm.GetString("Res_lbl6");
            this.m_ClearUpCutReturnButton.Text = this.rm.GetString("Res_strBack");
            this.m_ClearUpCutSelectAllDataButton.Text = this.rm.GetString("Res_btnSelectAllData");
            this.m_ClearUpCutCancelSelectAllButton.Text = this.rm.GetString("Res_btnCancelSelectAll");
            this.m_ClearUpCutReferenceButton.Text = this.rm.GetString("Res_btnCutReference");
            this.m_ClearUpCutSelectAllTimeButton.Text = this.rm.GetString("Res_btnSelectAllTime");
        }
        #endregion
        /// <summary>
        /// Designer layout: it creates and places the controls, sets the default Japanese texts and
        /// wires each event to its handler above.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpCutDisplayCutDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ClearUpCutCancelSelectAllButton = new System.Windows.Forms.Button();
            this.m_ClearUpCutSelectAllDataButton = new System.Windows.Forms.Button();
            this.label6 = new System.Windows.Forms.Label();
            this.m_ClearUpCutReturnButton = new System.Windows.Forms.Button();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.label5 = new System.Windows.Forms.Label();
            this.m_ClearUpCutSelectEndDateTimePicker = new DateTimePickerParse();
            this.m_ClearUpCutSelectBeginDateTimePicker = new DateTimePickerParse();
            this.m_ClearUpCutSelectAllTimeButton = new System.Windows.Forms.Button();
            this.m_ClearUpCutShoSelectTimelabel = new System.Windows.Forms.Label();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpCutReferenceButton = new System.Windows.Forms.Button();
            this.m_ClearUpCutFolderPathTextBox = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.m_ClearUpCutDataFileNameDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ClearUpCutDisplayFolderNameTreeView = new System.Windows.Forms.TreeView();
            this.m_ClearUpCutDriveNameComboBox = new System.Windows.Forms.ComboBox();
            this.m_ClearUpCutRecentlyOpenedFolderComboBox = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.groupBox5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpCutDisplayCutDataGridView)).BeginInit();
            this.groupBox4.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpCutDataFileNameDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.pictureBox1);
            this.groupBox1.Controls.Add(this.groupBox5);
            this.groupBox1.Controls.Add(this.m_ClearUpCutReturnButton);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 405);
            this.groupBox1.TabIndex = 3;
            this.groupBox1.TabStop = false;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Location = new System.Drawing.Point(387, 51);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(43, 39);
            this.pictureBox1.TabIndex = 3;
            this.pictureBox1.TabStop = false;
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.m_ClearUpCutDisplayCutDataGridView);
            this.groupBox5.Controls.Add(this.m_ClearUpCutCancelSelectAllButton);
            this.groupBox5.Controls.Add(this.m_ClearUpCutSelectAllDataButton);
            this.groupBox5.Controls.Add(this.label6);
            this.groupBox5.Location = new System.Drawing.Point(436, 153);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(488, 211);
            this.groupBox5.TabIndex = 2;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "切り出すデータ";
            // 
            // m_ClearUpCutDisplayCutDataGridView
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("宋体", 9F);
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.m_ClearUpCutDisplayCutDataGridView.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.m_ClearUpCutDisplayCutDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("宋体", 9F);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.m_ClearUpCutDisplayCutDataGridView.DefaultCellStyle = dataGridViewCellStyle2;
            this.m_ClearUpCutDisplayCutDataGridView.Location = new System.Drawing.Point(7, 35);
            this.m_ClearUpCutDisplayCutDataGridView.Name = "m_ClearUpCutDisplayCutDataGridView";
            this.m_ClearUpCutDisplayCutDataGridView.RowTemplate.Height = 21;
            this.m_ClearUpCutDisplayCutDataGridView.Size = new System.Drawing.Size(475, 170);
            this.m_ClearUpCutDisplayCutDataGridView.TabIndex = 2;
            this.m_ClearUpCutDisplayCutDataGridView.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.ClearUpCutDisplayCutDataGridView_CellMouseClick);
            // 
            // m_ClearUpCutCancelSelectAllButton
            // 
            this.m_ClearUpCutCancelSelectAllButton.Location = new System.Drawing.Point(377, 8);
            this.m_ClearUpCutCancelSelectAllButton.Name = "m_ClearUpCutCancelSelectAllButton";
            this.m_ClearUpCutCancelSelectAllButton.Size = new System.Drawing.Size(106, 25);
            this.m_ClearUpCutCancelSelectAllButton.TabIndex = 1;
            this.m_ClearUpCutCancelSelectAllButton.Text = "全ての選択を解除";
            this.m_ClearUpCutCancelSelectAllButton.UseVisualStyleBackColor = true;
            this.m_ClearUpCutCancelSelectAllButton.Click += new System.EventHandler(this.ClearUpCutCancelSelectAllButton_Click);
            // 
            // m_ClearUpCutSelectAllDataButton
            // 
            this.m_ClearUpCutSelectAllDataButton.Location = new System.Drawing.Point(306, 8);
            this.m_ClearUpCutSelectAllDataButton.Name = "m_ClearUpCutSelectAllDataButton";
            this.m_ClearUpCutSelectAllDataButton.Size = new System.Drawing.Size(68, 25);
            this.m_ClearUpCutSelectAllDataButton.TabIndex = 1;
            this.m_ClearUpCutSelectAllDataButton.Text = "全て選択";
            this.m_ClearUpCutSelectAllDataButton.UseVisualStyleBackColor = true;
            this.m_ClearUpCutSelectAllDataButton.Click += new System.EventHandler(this.ClearUpCutSelectAllDataButton_Click);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(7, 19);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(209, 12);
            this.label6.TabIndex = 0;
            this.label6.Text = "切り出すデータを選択してください。";
            // 
            // m_ClearUpCutReturnButton
            // 
            this.m_ClearUpCutReturnButton.Location = new System.Drawing.Point(839, 369);
            this.m_ClearUpCutReturnButton.Name = "m_ClearUpCutReturnButton";
            this.m_ClearUpCutReturnButton.Size = new System.Drawing.Size(87, 32);
            this.m_ClearUpCutReturnButton.TabIndex = 1;
            this.m_ClearUpCutReturnButton.Text = "   戻る";
            this.m_ClearUpCutReturnButton.UseVisualStyleBackColor = true;
            this.m_ClearUpCutReturnButton.Click += new System.EventHandler(this.ClearUpCutReturnButton_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.label5);
            this.groupBox4.Controls.Add(this.m_ClearUpCutSelectEndDateTimePicker);
            this.groupBox4.Controls.Add(this.m_ClearUpCutSelectBeginDateTimePicker);
            this.groupBox4.Controls.Add(this.m_ClearUpCutSelectAllTimeButton);
            this.groupBox4.Controls.Add(this.m_ClearUpCutShoSelectTimelabel);
            this.groupBox4.Location = new System.Drawing.Point(436, 85);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(488, 63);
            this.groupBox4.TabIndex = 0;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "切り出す期間";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(209, 27);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(11, 12);
            this.label5.TabIndex = 4;
            this.label5.Text = "~";
            // 
            // m_ClearUpCutSelectEndDateTimePicker
            // 
            this.m_ClearUpCutSelectEndDateTimePicker.CustomFormat = "";
            this.m_ClearUpCutSelectEndDateTimePicker.Enabled = false;
            this.m_ClearUpCutSelectEndDateTimePicker.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.m_ClearUpCutSelectEndDateTimePicker.Location = new System.Drawing.Point(221, 19);
            this.m_ClearUpCutSelectEndDateTimePicker.Name = "m_ClearUpCutSelectEndDateTimePicker";
            this.m_ClearUpCutSelectEndDateTimePicker.Size = new System.Drawing.Size(200, 21);
            this.m_ClearUpCutSelectEndDateTimePicker.TabIndex = 3;
            this.m_ClearUpCutSelectEndDateTimePicker.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.ClearUpCutSelectEndDateTimePicker_KeyPress);
            // 
            // m_ClearUpCutSelectBeginDateTimePicker
            // 
            this.m_ClearUpCutSelectBeginDateTimePicker.CustomFormat = "";
            this.m_ClearUpCutSelectBeginDateTimePicker.Enabled = false;
            this.m_ClearUpCutSelectBeginDateTimePicker.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.m_ClearUpCutSelectBeginDateTimePicker.Location = new System.Drawing.Point(8, 19);
            this.m_ClearUpCutSelectBeginDateTimePicker.Name = "m_ClearUpCutSelectBeginDateTimePicker";
            this.m_ClearUpCutSelectBeginDateTimePicker.Size = new System.Drawing.Size(200, 21);
            this.m_ClearUpCutSelectBeginDateTimePicker.TabIndex = 3;
            this.m_ClearUpCutSelectBeginDateTimePicker.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.ClearUpCutSelectBeginDateTimePicker_KeyPress);
            // 
            // m_ClearUpCutSelectAllTimeButton
            // 
            this.m_ClearUpCutSelectAllTimeButton.Location = new System.Drawing.Point(424, 20);
            this.m_ClearUpCutSelectAllTimeButton.Name = "m_ClearUpCutSelectAllTimeButton";
            this.m_ClearUpCutSelectAllTimeButton.Size = new System.Drawing.Size(58, 33);
            this.m_ClearUpCutSelectAllTimeButton.TabIndex = 2;
            this.m_ClearUpCutSelectAllTimeButton.Text = "全期間を      選択";
            this.m_ClearUpCutSelectAllTimeButton.UseVisualStyleBackColor = true;
            this.m_ClearUpCutSelectAllTimeButton.Click += new System.EventHandler(this.ClearUpCutSelectAllTimeButton_Click);
            // 
            // m_ClearUpCutShoSelectTimelabel
            // 
            this.m_ClearUpCutShoSelectTimelabel.Location = new System.Drawing.Point(6, 44);
            this.m_ClearUpCutShoSelectTimelabel.Name = "m_ClearUpCutShoSelectTimelabel";
            this.m_ClearUpCutShoSelectTimelabel.Size = new System.Drawing.Size(412, 12);
            this.m_ClearUpCutShoSelectTimelabel.TabIndex = 0;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.m_ClearUpCutReferenceButton);
            this.groupBox3.Controls.Add(this.m_ClearUpCutFolderPathTextBox);
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Location = new System.Drawing.Point(436, 16);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(439, 63);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "ファイルの出力先";
            // 
            // m_ClearUpCutReferenceButton
            // 
            this.m_ClearUpCutReferenceButton.Location = new System.Drawing.Point(351, 11);
            this.m_ClearUpCutReferenceButton.Name = "m_ClearUpCutReferenceButton";
            this.m_ClearUpCutReferenceButton.Size = new System.Drawing.Size(82, 28);
            this.m_ClearUpCutReferenceButton.TabIndex = 2;
            this.m_ClearUpCutReferenceButton.Text = "参照";
            this.m_ClearUpCutReferenceButton.UseVisualStyleBackColor = true;
            this.m_ClearUpCutReferenceButton.Click += new System.EventHandler(this.ClearUpCutReferenceButton_Click);
            // 
            // m_ClearUpCutFolderPathTextBox
            // 
            this.m_ClearUpCutFolderPathTextBox.Location = new System.Drawing.Point(9, 41);
            this.m_ClearUpCutFolderPathTextBox.Name = "m_ClearUpCutFolderPathTextBox";
            this.m_ClearUpCutFolderPathTextBox.Size = new System.Drawing.Size(424, 21);
            this.m_ClearUpCutFolderPathTextBox.TabIndex = 1;
            this.m_ClearUpCutFolderPathTextBox.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.ClearUpCutFolderPathTextBox_KeyPress);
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
            this.groupBox2.Controls.Add(this.m_ClearUpCutDataFileNameDataGridView);
            this.groupBox2.Controls.Add(this.m_ClearUpCutDisplayFolderNameTreeView);
            this.groupBox2.Controls.Add(this.m_ClearUpCutDriveNameComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpCutRecentlyOpenedFolderComboBox);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(15, 16);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(365, 363);
            this.groupBox2.TabIndex = 0;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "切り出すファイル";
            // 
            // m_ClearUpCutDataFileNameDataGridView
            // 
            this.m_ClearUpCutDataFileNameDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_ClearUpCutDataFileNameDataGridView.Location = new System.Drawing.Point(184, 89);
            this.m_ClearUpCutDataFileNameDataGridView.Name = "m_ClearUpCutDataFileNameDataGridView";
            this.m_ClearUpCutDataFileNameDataGridView.RowTemplate.Height = 21;
            this.m_ClearUpCutDataFileNameDataGridView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpCutDataFileNameDataGridView.TabIndex = 4;
            this.m_ClearUpCutDataFileNameDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.ClearUpCutDataFileNameDataGridView_CellClick);
            // 
            // m_ClearUpCutDisplayFolderNameTreeView
            // 
            this.m_ClearUpCutDisplayFolderNameTreeView.HideSelection = false;
            this.m_ClearUpCutDisplayFolderNameTreeView.Location = new System.Drawing.Point(5, 89);
            this.m_ClearUpCutDisplayFolderNameTreeView.Name = "m_ClearUpCutDisplayFolderNameTreeView";
            this.m_ClearUpCutDisplayFolderNameTreeView.Size = new System.Drawing.Size(176, 234);
            this.m_ClearUpCutDisplayFolderNameTreeView.TabIndex = 3;
            this.m_ClearUpCutDisplayFolderNameTreeView.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.ClearUpCutDisplayFolderNameTreeView_NodeMouseClick);
            // 
            // m_ClearUpCutDriveNameComboBox
            // 
            this.m_ClearUpCutDriveNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpCutDriveNameComboBox.FormattingEnabled = true;
            this.m_ClearUpCutDriveNameComboBox.Location = new System.Drawing.Point(6, 65);
            this.m_ClearUpCutDriveNameComboBox.Name = "m_ClearUpCutDriveNameComboBox";
            this.m_ClearUpCutDriveNameComboBox.Size = new System.Drawing.Size(175, 20);
            this.m_ClearUpCutDriveNameComboBox.TabIndex = 2;
            this.m_ClearUpCutDriveNameComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpCutDriveNameComboBox_SelectionChangeCommitted);
            // 
            // m_ClearUpCutRecentlyOpenedFolderComboBox
            // 
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.FormattingEnabled = true;
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.Location = new System.Drawing.Point(6, 35);
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.Name = "m_ClearUpCutRecentlyOpenedFolderComboBox";
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.Size = new System.Drawing.Size(353, 20);
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.TabIndex = 1;
            this.m_ClearUpCutRecentlyOpenedFolderComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpCutRecentlyOpenedFolderComboBox_SelectionChangeCommitted);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(187, 73);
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
            // IClearUpCut
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IClearUpCut";
            this.Size = new System.Drawing.Size(932, 404);
            this.Load += new System.EventHandler(this.IClearUpCut_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpCutDisplayCutDataGridView)).EndInit();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_ClearUpCutDataFileNameDataGridView)).EndInit();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// The component container is disposed only when disposing and only when it is non-null,
        /// before the base class disposes the controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null) {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
