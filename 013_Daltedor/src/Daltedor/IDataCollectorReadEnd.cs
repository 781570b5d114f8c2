/*
 * Shows the last screen of a data-collector read: a summary of the selected device, a one-column
 * grid of the data files that the read saved, and buttons to open a file as a graph or a table,
 * reselect, change settings or go home. UpdateWindow fills the grid from the static
 * DataCollectorReadDataStruct and sets selectedFileName. CellEnter keeps that field in step with
 * the chosen row, and the graph, table and ShowGraph paths pass it to ViewerManager.OpenViewer.
 * WriteREC, WriteXML and WriteLR5092XML store per-serial-number ini and xml records; both XML
 * writers do nothing when their target file already exists and take the communication object from
 * the parent MainWindow. Every navigation handler casts ParentForm to MainWindow, so the control
 * works only while it is hosted in that form.
 */
using System;

using Brilavel.LR5000.Comm;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using LR5092;
using Daltedor;
using SerialCommunication;
using DataCollectorDataStructFile;
using DataCollectorReadDataStructFile;
using ReadOrWriteXmlFile;
using ReadOrWriteIniFile;
using DataStructFile;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    /// <summary>
    /// データコレクタ読込最後の画面を表す
    /// </summary>
    public partial class IDataCollectorReadEnd : UserControl
    {
        #region 字段

        //ResourceManager（リソースファイル管理）
        private System.Resources.ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_DataCollectorRead.Res_CollectorReadEnd");

        //记录当前行的路径
        private string selectedFileName = "";

        /// <summary>
        /// Holds the executable's full path while InavalidShowImage works out the image folder.
        /// UpdateWindow declares a local with the same name, so assignments there do not touch this
        /// field.
        /// </summary>
        private string strPath;

        /// <summary>
        /// Image folder built from the executable's directory. For example, an executable at
        /// C:\App\Daltedor.exe gives C:\App\Image\DataCollectorRead. Every image file name is
        /// appended to this value.
        /// </summary>
        private string strFilePaht;

        /// <summary>
        /// Communication object taken from MainWindow.GetCommunicationObject. It stays null until
        /// WriteXML or WriteLR5092XML runs with its XML file absent; only those two methods assign
        /// and use it.
        /// </summary>
        private SerialCommunicationClass Scc;

        /// <summary>
        /// The five images are loaded once in the constructor and kept as fields while the controls
        /// show them. One goes to the picture label; the other four go to the graph, table, setup
        /// and return buttons, in that order.
        /// </summary>
        private Image m_ImageOne;
        private Image m_ImageTwo;
        private Image m_ImageThree;
        private Image m_ImageFour;
        private Image m_ImageFive;

        #endregion
        

        #region 构造函数

        /// <summary>
        /// 构造函数
        /// </summary>
        public IDataCollectorReadEnd()
        {
            //初期化
            InitializeComponent();
            // These calls must come after InitializeComponent because they set properties on the
            // controls it creates. InvalidDataGridControl also adds the only grid column, and
            // every later Rows.Add call needs that column.
            InavalidShowImage();
            InvalidDataGridControl();

            // Replaces the placeholder text that the designer puts on each label, group box and
            // button with strings from the resource set named in the rm field. Key names must
            // match entries in that resource set.
            this.m_DataCollectorReadEndMessegeLabel.Text = rm.GetString("Res_lblMsg");
            this.groupBox4.Text = rm.GetString("Res_grp4");
            this.label3.Text = rm.GetString("Res_lbl3");
            this.m_DataCollectorReadEndGraphButton.Text = rm.GetString("Res_btnShowGraph");
            this.m_DataCollectorReadEndTableButton.Text = rm.GetString("Res_btnShowTable");
            this.groupBox5.Text = rm.GetString("Res_grp5");
            this.label7.Text = rm.GetString("Res_lbl7");
            this.label8.Text = rm.GetString("Res_lbl8");
            this.m_DataCollectorReadEndSetupButton.Text = rm.GetString("Res_btnSetingChange");
            this.m_DataCollectorReadEndAgainButton.Text = rm.GetString("Res_btnReselect");
            this.m_DataCollectorReadEndRetunButton.Text = rm.GetString("Res_btnReturn");
        }

        /// <summary>
        /// 显示图片
        /// </summary>
        private void InavalidShowImage()
        {
            // Takes everything before the last directory separator, which drops the executable
            // file name. The folder suffix is then appended with literal backslashes.
            strPath = Application.ExecutablePath;
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += "\\Image\\DataCollectorRead";

            // Each path is the image folder plus a fixed file name, so all five files must be
            // present in that folder when the control is built.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgLR5092.png");

            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgGraph_ONx32.png");

            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgTable_x32.png");

            m_ImageFour = ImageFile.FromFile(strFilePaht + "\\imgLR5092_ONx32.png");

            m_ImageFive = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");

            // Only the first image goes on the picture label; the other four become button icons
            // below.
            this.m_ShowImageTwoLabel.Image = m_ImageOne;

            // MiddleCenter alignment together with ImageBeforeText places the icon to the left of
            // the localized text, centered as a pair. Each icon button below repeats this same
            // three-step setup.
            this.m_DataCollectorReadEndGraphButton.ImageAlign = ContentAlignment.MiddleCenter;
            this.m_DataCollectorReadEndGraphButton.Image = m_ImageTwo;
            this.m_DataCollectorReadEndGraphButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            this.m_DataCollectorReadEndTableButton.ImageAlign = ContentAlignment.MiddleCenter;
            this.m_DataCollectorReadEndTableButton.Image = m_ImageThree;
            this.m_DataCollectorReadEndTableButton.TextImageRelation = TextImageRelation.ImageBeforeText;


            // The setup button gets the fourth image and the return button the fifth. The reselect
            // button is left without an icon.
            this.m_DataCollectorReadEndSetupButton.ImageAlign = ContentAlignment.MiddleCenter;
            this.m_DataCollectorReadEndSetupButton.Image = m_ImageFour;
            this.m_DataCollectorReadEndSetupButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            this.m_DataCollectorReadEndRetunButton.ImageAlign = ContentAlignment.MiddleCenter;
            this.m_DataCollectorReadEndRetunButton.Image = m_ImageFive;
            this.m_DataCollectorReadEndRetunButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// DataGridView控件
        /// </summary>
        private void InvalidDataGridControl()
        {
            // Runs after InitializeComponent, so these values override the designer's choices. The
            // header height changes from auto-size to a fixed 23 pixels, and the row template
            // height changes from 21 to 25.
            m_DataCollectorReadEndDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            // With multi-select off and full-row selection on, one click selects exactly one row.
            // This lets selectedFileName track a single file path.
            m_DataCollectorReadEndDataGridView.MultiSelect = false;
            m_DataCollectorReadEndDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            m_DataCollectorReadEndDataGridView.ColumnHeadersHeight = 23;  // 列ヘッダー高さ
            m_DataCollectorReadEndDataGridView.RowTemplate.Height = 25;  // 行高さ
            m_DataCollectorReadEndDataGridView.AllowUserToAddRows = false;
            m_DataCollectorReadEndDataGridView.AllowUserToDeleteRows = false;
            m_DataCollectorReadEndDataGridView.AllowUserToResizeRows = false;
            m_DataCollectorReadEndDataGridView.AllowUserToDeleteRows = false;
            m_DataCollectorReadEndDataGridView.RowHeadersVisible = false;
            // Turns off automatic row sizing and wrapping in body cells. Long paths therefore stay
            // on one 25-pixel line instead of growing the row.
            m_DataCollectorReadEndDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
            m_DataCollectorReadEndDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            m_DataCollectorReadEndDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.NotSet;
            m_DataCollectorReadEndDataGridView.ColumnHeadersVisible = true;
            // The grid's single column. Each row holds one full file path as a string in Cells[0];
            // UpdateWindow, CellEnter and WriteREC all read that cell.
            this.m_DataCollectorReadEndDataGridView.Columns.Add("Column1", this.rm.GetString("Res_strFileName"));

            // Fixing the width, filling the grid's width and turning off sorting keep rows in the
            // order UpdateWindow added them. This order matters because UpdateWindow selects row 0
            // and WriteREC reads the last row.
            this.m_DataCollectorReadEndDataGridView.Columns[0].Resizable = DataGridViewTriState.False;//固定列头大小   
            
            m_DataCollectorReadEndDataGridView.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            m_DataCollectorReadEndDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        #endregion

        #region 公共方法

        /// <summary>
        /// 数据摘要明细显示
        /// </summary>
        public void SetDataABS()
        {
            // Builds the summary label from four parts joined by "\r". With mode name " X1 ", a
            // resource text R and serial "123", the second part is "X1" + R + "(123)". The title
            // comes before it and the genus comment after it. Only the mode name is trimmed.
            string strModel = rm.GetString("Res_strDataMiniInfo");

            string strMachineName = DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName.Trim();

            string strMachineName2 = rm.GetString("Res_strTypeData10");

            string strSerialNumber = "(" + DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber + ")";

            string strGenus = DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment;

            m_DataCollectorReadEndABSDabel.Text = strModel + "\r" + strMachineName + strMachineName2 + strSerialNumber + "\r" + strGenus;
        }

        /// <summary>
        /// 刷新页面数据
        /// </summary>
        public void UpdateWindow()
        {
            // Refreshes the summary first, then rebuilds the grid from scratch. Because Rows.Clear
            // runs before any row is added, repeated calls never stack duplicate rows.
            this.SetDataABS();

            // This local strPath hides the field of the same name, so this method never changes
            // the image-folder state.
            string strPath = "";
            string strFileName = "";
            string strViewNameTemp = "";

            m_DataCollectorReadEndDataGridView.Rows.Clear();

            // In multi-file mode each completed-read entry contributes a path. Otherwise, a single
            // path comes from DataCollectorReadSaveFilePath.
            if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
            {
                // aryFile removes duplicates with a linear IndexOf, using ordinal, case-sensitive
                // string equality, and keeps first-seen order. Entries A, B, A give rows A, B, but
                // "C:\d\f" and "c:\d\f" both stay.
                System.Collections.ArrayList aryFile = new System.Collections.ArrayList();
                for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Count; i++)
                {
                    strPath = ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i])).m_strNewDataPath;
                    strFileName = ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i])).m_strNewDataName;
                    // An entry whose path or name is null, empty or only whitespace is skipped and
                    // leaves no row. An empty or all-invalid list therefore gives an empty grid.
                    if (strPath != null && strFileName != null && strPath.Trim() != "" && strFileName.Trim() != "")
                    {
                        // Path.Combine inserts a separator when needed: "C:\data" and "f.csv" give
                        // "C:\data\f.csv". A rooted file name would replace the folder entirely.
                        strViewNameTemp = System.IO.Path.Combine(strPath, strFileName);
                        if (aryFile.IndexOf(strViewNameTemp) == -1)
                        {
                            aryFile.Add(strViewNameTemp);
                        }
                    }
                }
                for (int i = 0; i < aryFile.Count; i++)
                {
                    m_DataCollectorReadEndDataGridView.Rows.Add(aryFile[i]);
                }
            }
            else
            {

                strFileName = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataName;
                strPath = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath;
                // The same null and whitespace check as in multi-file mode. This branch adds at
                // most one row.
                if (strFileName != null && strPath != null && strFileName.Trim() != "" && strPath.Trim() != "")
                {
                    strViewNameTemp = System.IO.Path.Combine(strPath, strFileName);
                    m_DataCollectorReadEndDataGridView.Rows.Add(strViewNameTemp);
                }
            }
            // On an empty list nothing is selected, and selectedFileName is emptied.
            if (m_DataCollectorReadEndDataGridView.Rows.Count > 0)
            {
                // CellEnter ignores events while the control is hidden, and UpdateWindow may run
                // before the control is shown. The first path is therefore copied into
                // selectedFileName here directly rather than through the event.
                m_DataCollectorReadEndDataGridView.Rows[0].Cells[0].Selected = true;
                selectedFileName = (string)m_DataCollectorReadEndDataGridView.Rows[0].Cells[0].Value;
            }
            else
            {
                selectedFileName = "";
            }
        }

        #endregion
        
        #region 事件处理

        /// <summary>
        /// 重选择按钮行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void DataCollectorReadEndAgainButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)(this.ParentForm)).DataCollectorReadReturnToSelectWindow();//回去选择界面
        }

        /// <summary>
        /// 返回按钮行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void DataCollectorReadEndRetunButton_Click(object sender, EventArgs e)
        {
            // Empties the shared completed-read list before going home, so a later UpdateWindow or
            // WriteREC in multi-file mode starts with no entries from this run. The reselect
            // button does not clear this list.
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Clear();
            ((MainWindow)(this.ParentForm)).ShowOrHideChildWindow(0);              //回去主界面
        }

        /// <summary>
        /// 设定确认按钮行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void DataCollectorReadEndSetupButton_Click(object sender, EventArgs e)
        {
            // Copies the mode name, serial number and genus comment from the read-side selection
            // into the set-side selection. This must finish before DataCollectorReadToSetupWindow
            // runs, so the setup screen opens on the same device.
            DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectModeName =
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName;

            DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectSerialNumber =
               DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber;

            DataCollectorDataStructFile.DataCollectorDataStruct.DataCollectorSetShowEquipmentCheckecSelectStruct.m_strDataCollectorSetSelectMachineGenusComment =
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment;

            ((MainWindow)(this.ParentForm)).DataCollectorReadToSetupWindow();       //页面移到设定确认界面
        }

        /// <summary>
        /// 更新REC模块
        /// </summary>
        public void WriteREC()
        {
            // Drops the last segment of the per-user local application-data path. The Module
            // folder below LR5000Setings is built under that parent folder.
            string strRule = System.Windows.Forms.Application.LocalUserAppDataPath;
            string strHomeFile = strRule.Substring(0, strRule.LastIndexOf(System.IO.Path.DirectorySeparatorChar));

            string strRECFilePath = strHomeFile + "\\LR5000Setings";
            strRECFilePath += "\\Module";

            // The collector's own REC file is Module\LR5092\REC_<serial>.ini; serial "123" gives
            // REC_123.ini. The stored value is the path in the grid's last row, so this method
            // needs UpdateWindow to have added at least one row first.
            string strRECFilePathMerter = strRECFilePath + "\\LR5092";
            string strRECFileNameMerter = "REC_" + DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber + ".ini";
            ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileOfDataCollector(strRECFilePathMerter + "\\" + strRECFileNameMerter, (string)m_DataCollectorReadEndDataGridView.Rows[m_DataCollectorReadEndDataGridView.RowCount - 1].Cells[0].Value);

            // One REC file per completed-read entry goes under Module\LR5000, named by that
            // entry's equipment serial number. The three branches below each set exactly one of
            // m_bByOptions, m_bByNaming and m_bByName to true. If two entries share a serial, the
            // later one writes the same file again.
            string strRECFilePathLR5000 = strRECFilePath + "\\LR5000";
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
            {
                // Options branch. Each entry's own folder and file name become the last file name
                // and save folder.
                if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions)
                {
                    for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Count; i++)
                    {
                        string strRECFileNameLR5000 = "REC_" + ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i])).m_strEquipmentSerialNumber + ".ini";

                        string filename = strRECFilePathLR5000 + "\\" + strRECFileNameLR5000;

                        DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct readCompletedStruct = ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i]));

                        // A fresh record object is built for every entry, so no field value
                        // carries over from one entry to the next before the write below.
                        DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC strDataCollectorReadMinitypeDataMeterREC = new DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC();
                        strDataCollectorReadMinitypeDataMeterREC.m_strSerialNumber = readCompletedStruct.m_strEquipmentSerialNumber;
                        strDataCollectorReadMinitypeDataMeterREC.m_strLastRecordID = readCompletedStruct.m_strRecordID;
                        strDataCollectorReadMinitypeDataMeterREC.m_strLastFileName = System.IO.Path.Combine(readCompletedStruct.m_strNewDataPath, readCompletedStruct.m_strNewDataName);
                        strDataCollectorReadMinitypeDataMeterREC.m_bByOptions = true;
                        strDataCollectorReadMinitypeDataMeterREC.m_bByName = false;
                        strDataCollectorReadMinitypeDataMeterREC.m_bByNaming = false;
                        strDataCollectorReadMinitypeDataMeterREC.m_strSaveFolder = readCompletedStruct.m_strNewDataPath;
                        strDataCollectorReadMinitypeDataMeterREC.m_strStartYYYYMMDD_HHMMSS = readCompletedStruct.m_datStartYYYYMMDD_HHMMSS.ToString();
                        // Only when the REC file does not exist yet does it get the fixed naming
                        // options "6", "6", "5", ReadAgain "False" and GraphShow "True". For an
                        // existing file, all five fields are passed as empty strings instead.
                        if (!System.IO.File.Exists(filename))
                        {// Mantis14010：【机器人用户无法保持设定确认画面的设定】
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption1 = "6";
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption2 = "6";
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption3 = "5";
                            strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "False";
                            strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "True";
                        }
                        else
                        {
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption1 = "";
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption2 = "";
                            strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption3 = "";
                            strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "";
                            strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "";
                        }

                        ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileForDataCollector(filename, strDataCollectorReadMinitypeDataMeterREC);
                    }
                }
                else
                {
                    // Naming branch. Unlike the other two branches, the three naming options
                    // always come from DataCollectorReadOldDeploy, whether or not the file exists.
                    // Only ReadAgain and GraphShow depend on the file's presence.
                    for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Count; i++)
                    {
                        string strRECFileNameLR5000 = "REC_" + ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i])).m_strEquipmentSerialNumber + ".ini";

                        string filename = strRECFilePathLR5000 + "\\" + strRECFileNameLR5000;

                        DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct readCompletedStruct = ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i]));

                        DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC strDataCollectorReadMinitypeDataMeterREC = new DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC();
                        strDataCollectorReadMinitypeDataMeterREC.m_strSerialNumber = readCompletedStruct.m_strEquipmentSerialNumber;
                        strDataCollectorReadMinitypeDataMeterREC.m_strLastRecordID = readCompletedStruct.m_strRecordID;
                        strDataCollectorReadMinitypeDataMeterREC.m_strLastFileName = System.IO.Path.Combine(readCompletedStruct.m_strNewDataPath, readCompletedStruct.m_strNewDataName);
                        strDataCollectorReadMinitypeDataMeterREC.m_bByOptions = false;
                        strDataCollectorReadMinitypeDataMeterREC.m_bByName = false;
                        strDataCollectorReadMinitypeDataMeterREC.m_bByNaming = true;
                        strDataCollectorReadMinitypeDataMeterREC.m_strSaveFolder = readCompletedStruct.m_strNewDataPath;
                        strDataCollectorReadMinitypeDataMeterREC.m_strStartYYYYMMDD_HHMMSS = readCompletedStruct.m_datStartYYYYMMDD_HHMMSS.ToString();
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption1 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1.ToString();
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption2 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2.ToString();
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption3 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3.ToString();

                        if (!System.IO.File.Exists(filename))
                        {
                            strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "False";
                            strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "True";
                        }
                        else
                        {
                            strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "";
                            strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "";
                        }

                        ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileForDataCollector(filename, strDataCollectorReadMinitypeDataMeterREC);
                    }
                }
            }
            else
            {

                // Single-file branch. It still loops over completed entries for the serial number,
                // record ID and start time. The save folder and last file name come from the
                // shared DataCollectorReadSaveFilePath, so every REC file written here points at
                // the same data file.
                for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct.Count; i++)
                {
                    string strRECFileNameLR5000 = "REC_" + ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i])).m_strEquipmentSerialNumber + ".ini";

                    string filename = strRECFilePathLR5000 + "\\" + strRECFileNameLR5000;
                    DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct readCompletedStruct = ((DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct[i]));
                    DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC strDataCollectorReadMinitypeDataMeterREC = new DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC();
                    strDataCollectorReadMinitypeDataMeterREC.m_strSerialNumber = readCompletedStruct.m_strEquipmentSerialNumber;
                    strDataCollectorReadMinitypeDataMeterREC.m_strLastRecordID = readCompletedStruct.m_strRecordID;
                    strDataCollectorReadMinitypeDataMeterREC.m_strLastFileName = (DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath + "\\" + DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataName).Replace("\\\\", "\\");
                    strDataCollectorReadMinitypeDataMeterREC.m_strLastFileName = System.IO.Path.Combine(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath, DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataName);
                    // Marks this record as saved by name; the options and naming flags are both
                    // false.
                    strDataCollectorReadMinitypeDataMeterREC.m_bByOptions = false;
                    strDataCollectorReadMinitypeDataMeterREC.m_bByName = true;
                    strDataCollectorReadMinitypeDataMeterREC.m_bByNaming = false;
                    strDataCollectorReadMinitypeDataMeterREC.m_strSaveFolder = DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath;
                    strDataCollectorReadMinitypeDataMeterREC.m_strStartYYYYMMDD_HHMMSS = readCompletedStruct.m_datStartYYYYMMDD_HHMMSS.ToString();

                    // The same first-write defaults as the options branch: fixed naming options,
                    // ReadAgain and GraphShow only when the file is new, and empty strings
                    // otherwise.
                    if (!System.IO.File.Exists(filename))
                    {// Mantis14010：【机器人用户无法保持设定确认画面的设定】
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption1 = "6";
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption2 = "6";
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption3 = "5";
                        strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "False";
                        strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "True";
                    }
                    else
                    {
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption1 = "";
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption2 = "";
                        strDataCollectorReadMinitypeDataMeterREC.m_strNamingOption3 = "";
                        strDataCollectorReadMinitypeDataMeterREC.m_strReadAgain = "";
                        strDataCollectorReadMinitypeDataMeterREC.m_strGraphShow = "";
                    }
                    ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileForDataCollector(filename, strDataCollectorReadMinitypeDataMeterREC);
                }
            }

            
        }

        /// <summary>
        /// 更新设置信息
        /// </summary>
        /// <param name="recSetting">设定信息</param>
        public void WriteXML(Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings recSetting)
        {


            // 数据采集XML不存在额外设置列或者采集一次xml设置时，xml赋值。
            if (!ReadWriteXml.FindSetXmlFileIsExist(recSetting.SerialNumber.ToString()))
            {
                // Runs only when ReadWriteXml.FindSetXmlFileIsExist reports no set file for this
                // serial number. It fills the static MinitypeDataMeterReadNullXmlDataStruct field
                // by field from recSetting, then writes it once at the end. Every field must be
                // assigned before that final write call.
                this.Scc = (SerialCommunicationClass)((MainWindow)(this.ParentForm)).GetCommunicationObject();
                // ModuleKind values 100 to 108 each map to one model-name string; for example, 103
                // gives "LR5031". Any other value leaves the model name unchanged, so it keeps
                // whatever an earlier call stored in this static struct.
                switch (recSetting.ModuleKind)
                {
                    case 100:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5001";
                        break;
                    case 101:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5011";
                        break;
                    case 102:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5021";
                        break;
                    case 103:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5031";
                        break;
                    case 104:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5041";
                        break;
                    case 105:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5042";
                        break;
                    case 106:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5043";
                        break;
                    case 107:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5051";
                        break;
                    case 108:
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5061";
                        break;
                    default:
                        break;
                }

                // The integer serial number is stored as its decimal string; 1234 becomes "1234".
                int SerialNumberTemp = recSetting.SerialNumber;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iSaveHour = recSetting.SaveHour;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber = SerialNumberTemp.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetMachineGenusComment = recSetting.ModuleComment;

                // Auto display-off, channel enable and filter are negated before BoolToInt, while
                // the alarm output values below are passed as they are. Keep this pairing when
                // adding fields of the same kind.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetSaveElectricPowerSet = Scc.BoolToInt(!recSetting.AutoDispOff);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneRemark = recSetting.CH1_Comment;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoRemark = recSetting.CH2_Comment;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneCHUser = Scc.BoolToInt(!recSetting.CH1.Enabled);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneMeterageArea = recSetting.CH1.Range;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWorryUnnecessarily = Scc.BoolToInt(!recSetting.CH1.Filter);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWarmUpTime = recSetting.CH1.PreheatSec;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingA = recSetting.CH1.Scaling.A.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingB = recSetting.CH1.Scaling.B.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingUnit = recSetting.CH1.Scaling.UnitString;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneUpperLimitValue = recSetting.CH1.Alarm.HiLimt.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLowerLimitValue = recSetting.CH1.Alarm.LoLimit.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneAlarmInput = Scc.BoolToInt(recSetting.CH1.Alarm.Output);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoCHUser = Scc.BoolToInt(!recSetting.CH2.Enabled);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoMeterageArea = recSetting.CH2.Range;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoWorryUnnecessarily = Scc.BoolToInt(!recSetting.CH2.Filter);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingA = recSetting.CH2.Scaling.A.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingB = recSetting.CH2.Scaling.B.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingUnit = recSetting.CH2.Scaling.UnitString;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoUpperLimitValue = recSetting.CH2.Alarm.HiLimt.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLowerLimitValue = recSetting.CH2.Alarm.LoLimit.ToString();


                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoAlarmInput = Scc.BoolToInt(recSetting.CH2.Alarm.Output);
                // The interval, start time and stop time are converted by the communication
                // object's helpers. Here the interval comes from IntervalIndex, while
                // WriteLR5092XML stores IntervalSec instead.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterInterval = Scc.RegisterIntervalIntToString(recSetting.IntervalIndex);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStartMethod = recSetting.RecStartMethod;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStartTime = Scc.IntTransformString(recSetting.RecStartTime);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStopMethod = recSetting.RecStopMethod;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStopTime = Scc.IntTransformString(recSetting.RecStopTime);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetSavePrecontractTimeData = recSetting.SaveLastData;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterMode = recSetting.RecMode;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUsrScaling = recSetting.CH1.Scaling.Enabeled;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataA = recSetting.CH1.Scaling.SourceData1.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataB = recSetting.CH1.Scaling.DestinationData1.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultA = recSetting.CH1.Scaling.SourceData2.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultB = recSetting.CH1.Scaling.DestinationData2.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneAssistantUnit = Scc.AssistantUnitIntToString(recSetting.CH1.Scaling.Exp);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLetterColumns = recSetting.CH1.Scaling.UnitString;

                // A negative DpPoint stores the flag false and the place 1; zero or more stores
                // the flag true and the value itself. For example, -1 gives false and 1, 0 gives
                // true and 0, and 3 gives true and 3.
                if (recSetting.CH1.Scaling.DpPoint < 0)
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = false;

                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = 1;
                }
                else
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = true;

                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = recSetting.CH1.Scaling.DpPoint;
                }

                // Original data is always "100" and the scaling result is always "", whatever
                // recSetting holds. Channel two below uses the same fixed pair.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalData = "100";

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResult = "";

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColOne = recSetting.CH1.Scaling.SettingMethod_Example;


                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUsrScaling = recSetting.CH2.Scaling.Enabeled;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataA = recSetting.CH2.Scaling.SourceData1.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataB = recSetting.CH2.Scaling.DestinationData1.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultA = recSetting.CH2.Scaling.SourceData2.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultB = recSetting.CH2.Scaling.DestinationData2.ToString();

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoAssistantUnit = Scc.AssistantUnitIntToString(recSetting.CH2.Scaling.Exp);

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLetterColumns = recSetting.CH2.Scaling.UnitString;

                // Same rule as channel one: a negative decimal point becomes the flag false with
                // place 1; otherwise the flag is true and the point value is kept.
                if (recSetting.CH2.Scaling.DpPoint < 0)
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = false;

                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = 1;
                }
                else
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = true;

                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = recSetting.CH2.Scaling.DpPoint;
                }

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalData = "100";

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResult = "";

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColTwo =recSetting.CH2.Scaling.SettingMethod_Example;

                // The alarm-enabled flags are copied last, just before the struct is written to
                // file.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUserAlarm = recSetting.CH1.Alarm.Enabled;

                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUserAlarm = recSetting.CH2.Alarm.Enabled;

                // Writes the struct filled above. Because the struct is static, values not set in
                // this call keep earlier contents.
                ReadWriteXml.WriteReadNullXmlMinitypeDataMenterSetXmlFile();
            }

            
        }

        /// <summary>
        /// 更新LR5092XML模块
        /// </summary>
        public void WriteLR5092XML()
        {
            // The target is SET_<serial>.xml in the folder returned for "LR5092"; serial "123"
            // gives ...\SET_123.xml. When that file already exists, no device request is sent and
            // nothing is written.
            if (!System.IO.File.Exists(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\SET_" + DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber + ".xml"))
            {
                this.Scc = (SerialCommunicationClass)((MainWindow)(this.ParentForm)).GetCommunicationObject();
                int serialNumber;
                // When the selected serial number is not a valid integer, TryParse leaves
                // serialNumber at 0, and the requests below are sent with 0.
                int.TryParse(DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber, out serialNumber);
                // Both static settings holders are replaced before the device is queried, so
                // values from a previous device do not stay in the list. Index 0 asks for the main
                // memory setting; SD entries use indices from 1 upward.
                LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings = new ClassLR5000Info.LR5000Settings();
                LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();
                Scc.CommManager.Recv_LR5092_LR5000Setting(serialNumber, 0, ref LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings);

                int sdSumCount = 0;
                ClassLR5000Info.enumSDCardStatus sd_status = ClassLR5000Info.enumSDCardStatus.Invalid;
                Scc.CommManager.Recv_LR5092SDCardStatus(serialNumber, ref sd_status);
                // SD entries are read only when the card status is NG or OK. Any other status
                // leaves sdSumCount at 0 and the SD list empty.
                if ((int)sd_status == (int)ClassLR5000Info.enumSDCardStatus.NG ||
                            (int)sd_status == (int)ClassLR5000Info.enumSDCardStatus.OK)
                {
                    Scc.CommManager.Recv_LR5092_LR5000SettingCount(serialNumber, ref sdSumCount);
                    // The loop is one-based and inclusive: a count of 3 requests indices 1, 2 and
                    // 3. A null reply is skipped, so the list can be shorter than the count.
                    for (int i = 1; i <= sdSumCount; i++)
                    {
                        ClassLR5000Info.LR5000Settings tmpSetting = new ClassLR5000Info.LR5000Settings();
                        Scc.CommManager.Recv_LR5092_LR5000Setting(serialNumber, i, ref tmpSetting);
                        if (tmpSetting != null)
                            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Add(tmpSetting);
                    }
                }

                //Set.xml
                LR5092.LR5092SetXml xx = new LR5092SetXml();
                // The module number is fixed. Serial and comment come from the read-side selection
                // as stored strings, not from the device reply.
                xx.ModuleNum = 151;
                xx.Serial = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber;
                xx.ModuleComment = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment;
                // The memory set is built only when the main-settings request left a non-null
                // object; it always gets SetNum 1. Every field is copied one-to-one from the
                // device settings.
                if (LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings != null)
                {
                    xx.MemerySet = new MemerySetXml();
                    xx.MemerySet.SetNum = 1;
                    xx.MemerySet.ModuleNum = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind;
                    xx.MemerySet.ModuleComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                    xx.MemerySet.AutoDispOff = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.AutoDispOff;
                    xx.MemerySet.CH1.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Enabled;
                    xx.MemerySet.CH1.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                    xx.MemerySet.CH1.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Range;
                    xx.MemerySet.CH1.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Filter;
                    xx.MemerySet.CH1.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.PreheatSec;
                    xx.MemerySet.CH1.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Enabeled;
                    xx.MemerySet.CH1.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.A;
                    xx.MemerySet.CH1.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.B;
                    xx.MemerySet.CH1.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.Exp;
                    xx.MemerySet.CH1.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.UnitString;
                    xx.MemerySet.CH1.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DpPoint;
                    xx.MemerySet.CH1.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SettingMethod_Example;
                    xx.MemerySet.CH1.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData1;
                    xx.MemerySet.CH1.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.SourceData2;
                    xx.MemerySet.CH1.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData1;
                    xx.MemerySet.CH1.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Scaling.DestinationData2;
                    xx.MemerySet.CH1.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Enabled;
                    xx.MemerySet.CH1.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.HiLimt;
                    xx.MemerySet.CH1.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.LoLimit;
                    xx.MemerySet.CH1.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1.Alarm.Output;
                    xx.MemerySet.CH2.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Enabled;
                    xx.MemerySet.CH2.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                    xx.MemerySet.CH2.Range = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Range;
                    xx.MemerySet.CH2.Filter = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Filter;
                    xx.MemerySet.CH2.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.PreheatSec;
                    xx.MemerySet.CH2.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Enabeled;
                    xx.MemerySet.CH2.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.A;
                    xx.MemerySet.CH2.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.B;
                    xx.MemerySet.CH2.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.Exp;
                    xx.MemerySet.CH2.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.UnitString;
                    xx.MemerySet.CH2.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DpPoint;
                    xx.MemerySet.CH2.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SettingMethod_Example;
                    xx.MemerySet.CH2.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData1;
                    xx.MemerySet.CH2.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.SourceData2;
                    xx.MemerySet.CH2.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData1;
                    xx.MemerySet.CH2.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Scaling.DestinationData2;
                    xx.MemerySet.CH2.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Enabled;
                    xx.MemerySet.CH2.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.HiLimt;
                    xx.MemerySet.CH2.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.LoLimit;
                    xx.MemerySet.CH2.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2.Alarm.Output;
                    xx.MemerySet.IntervalSec = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec;
                    xx.MemerySet.RecMode = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode;
                    xx.MemerySet.RecStartMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod;
                    xx.MemerySet.RecStartTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartTime;
                    xx.MemerySet.RecStopMethod = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod;
                    xx.MemerySet.RecStopTime = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopTime;
                    xx.MemerySet.SaveLastData = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.SaveLastData;
                }

                // SDList is created only when at least one SD entry was read. SetNum is 1 + list
                // position, so it runs without gaps: if device indices 1, 2 and 3 are requested
                // and 2 returns null, the two saved entries get SetNum 1 and 2.
                if (LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings != null && LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count > 0)
                {
                    xx.SDList = new List<LR5092.MemerySetXml>();
                    for (int i = 0; i < LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count; i++)
                    {
                        LR5092.MemerySetXml mx = new MemerySetXml();
                        mx.SetNum = 1 + i;
                        mx.ModuleNum = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleKind;
                        mx.ModuleComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].ModuleComment;
                        mx.AutoDispOff = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].AutoDispOff;
                        mx.CH1.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Enabled;
                        mx.CH1.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1_Comment;
                        mx.CH1.Range = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Range;
                        mx.CH1.Filter = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Filter;
                        mx.CH1.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.PreheatSec;
                        mx.CH1.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Enabeled;
                        mx.CH1.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.A;
                        mx.CH1.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.B;
                        mx.CH1.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.Exp;
                        mx.CH1.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.UnitString;
                        mx.CH1.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DpPoint;
                        mx.CH1.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SettingMethod_Example;
                        mx.CH1.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData1;
                        mx.CH1.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.SourceData2;
                        mx.CH1.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData1;
                        mx.CH1.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Scaling.DestinationData2;
                        mx.CH1.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Enabled;
                        mx.CH1.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.HiLimt;
                        mx.CH1.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.LoLimit;
                        mx.CH1.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH1.Alarm.Output;
                        mx.CH2.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Enabled;
                        mx.CH2.CHComment = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2_Comment;
                        mx.CH2.Range = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Range;
                        mx.CH2.Filter = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Filter;
                        mx.CH2.PreheatSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.PreheatSec;
                        mx.CH2.ScalingSetting.Enabeled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Enabeled;
                        mx.CH2.ScalingSetting.A = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.A;
                        mx.CH2.ScalingSetting.B = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.B;
                        mx.CH2.ScalingSetting.Exp = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.Exp;
                        mx.CH2.ScalingSetting.UintString = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.UnitString;
                        mx.CH2.ScalingSetting.DpPoiint = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DpPoint;
                        mx.CH2.ScalingSetting.SettingMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SettingMethod_Example;
                        mx.CH2.ScalingSetting.SourceData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData1;
                        mx.CH2.ScalingSetting.SourceData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.SourceData2;
                        mx.CH2.ScalingSetting.DestinationData1 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData1;
                        mx.CH2.ScalingSetting.DestinationData2 = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Scaling.DestinationData2;
                        mx.CH2.Alarm.Enabled = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Enabled;
                        mx.CH2.Alarm.HiLimt = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.HiLimt;
                        mx.CH2.Alarm.LoLimit = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.LoLimit;
                        mx.CH2.Alarm.Output = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].CH2.Alarm.Output;
                        mx.IntervalSec = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].IntervalSec;
                        mx.RecMode = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecMode;
                        mx.RecStartMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartMethod;
                        mx.RecStartTime = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStartTime;
                        mx.RecStopMethod = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopMethod;
                        mx.RecStopTime = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].RecStopTime;
                        mx.SaveLastData = LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings[i].SaveLastData;

                        xx.SDList.Add(mx);
                    }
                }

                // Writes to the same path that was checked at the start, because xx.Serial holds
                // the same selected serial string.
                LR5092.LR5092XmlSerializer<LR5092.LR5092SetXml> ser1 = new LR5092XmlSerializer<LR5092.LR5092SetXml>();
                ser1.SerializerSDCardSetData(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\SET_" + xx.Serial + ".xml", xx);
            }
        }

        /// <summary>
        /// DataGridView的光标选中事件行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void m_DataCollectorReadEndDataGridView_CellEnter(object sender, DataGridViewCellEventArgs e)
        {
            // Events raised while the control is hidden are ignored. UpdateWindow sets
            // selectedFileName itself for that case.
            if (!this.Visible)
            {
                return;
            }
            // A negative row index is skipped. The cast is valid because every row holds a string
            // path added by UpdateWindow.
            if (e.RowIndex >= 0)
            {
                selectedFileName = (string)m_DataCollectorReadEndDataGridView.Rows[e.RowIndex].Cells[0].Value;
            }
        }

        /// <summary>
        /// 图表按钮行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void m_DataCollectorReadEndGraphButton_Click(object sender, EventArgs e)
        {
            // Opens the selected path with the graph flag true. If the grid was empty,
            // selectedFileName is "" and that empty value is passed on.
            string filename = this.selectedFileName;

            ViewerManager.OpenViewer(filename, true);
            
        }

        /// <summary>
        /// 表格按钮行为
        /// </summary>
        /// <param name="sender">事件源</param>
        /// <param name="e">事件参数</param>
        private void m_DataCollectorReadEndTableButton_Click(object sender, EventArgs e)
        {
            // Same as the graph button, but passes false, which opens the table view of the
            // selected path.
            string filename = this.selectedFileName;

            ViewerManager.OpenViewer(filename, false);
        }

        /// <summary>
        /// 显示波形图表
        /// </summary>
        public void ShowGraph()
        {
            // Does the same as the graph button, then sets the shared m_bGraphShow flag to true
            // after the viewer call returns.
            string filename = this.selectedFileName;

            ViewerManager.OpenViewer(filename, true);

            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = true;

        }

        #endregion
        /// <summary>
        /// Empty handler that the designer attaches to groupBox1's Enter event. Removing it also
        /// means removing that subscription from InitializeComponent.
        /// </summary>
        private void groupBox1_Enter(object sender, EventArgs e)
        {

        }
    }
}
