/*
 * Drives a screen built from the static read-side data: a summary label for the selected device, a
 * one-column grid of the distinct saved data files, and buttons that open the selected file in a
 * viewer, move to the setup window, reselect a device or go back. The constructor loads button
 * images from an Image folder next to the executable and creates the grid's only column.
 * updateWindow must then be called to fill the summary and the rows from
 * MinitypeDataMeterReadDataStruct. The row the user enters is kept in selectedFileName, which the
 * graph and table buttons hand to ViewerManager.OpenViewer. WriteREC and WriteXML persist the
 * device's settings; WriteXML first copies recSetting field by field into the shared set-side
 * structure.
 */
using System;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Reflection;
using System.Security.Cryptography;
using System.Media;

namespace Daltedor
{
    public partial class IMinitypeDataMeterReadEndTwo : UserControl
    {
        /// <summary>
        /// Builds the control without data rows; the caller fills it later through updateWindow.
        /// The resource manager rm is a field initializer, so it already exists when this body runs
        /// and reads captions from it.
        /// </summary>
        public IMinitypeDataMeterReadEndTwo()
        {
            // Must run first, because the image, grid and caption steps below all touch controls
            // that InitializeComponent creates.
            InitializeComponent();
            // Loads the five images from disk; any missing file makes the constructor fail before
            // the captions are set.
            InavalidShowImage();        //初始化图片
            // Adds the file-name column here, once, so updateWindow can add rows with a single
            // cell each. Calling it again would add a second column.
            InvalidDataGridControl();   //初始化数据列表

            // The designer leaves button and label texts as blanks; the real captions come from
            // the Res_DataMiniReadEndTwo resources set up in the designer file.
            m_MinitypeDataMeterReadEndTwoSelectButton.Text =rm.GetString("Res_btnReselect");
            m_MinitypeDataMeterReadEndTwoReturnButton.Text = rm.GetString("Res_btnReturn");
            m_MinitypeDataMeterReadEndTwoSetupButton.Text = rm.GetString("Res_btnSetingChange");
            m_MinitypeDataMeterReadEndTwoGraphButton.Text = rm.GetString("Res_btnShowGraph");
            m_MinitypeDataMeterReadEndTwoTableButton.Text = rm.GetString("Res_btnShowTable");
            groupBox4.Text = rm.GetString("Res_grp4");
            groupBox5.Text = rm.GetString("Res_grp5");
            label1.Text = rm.GetString("Res_lbl1");
            label4.Text = rm.GetString("Res_lbl4");
            label7.Text = rm.GetString("Res_lbl7");
            label8.Text = rm.GetString("Res_lbl8");
        }

        #region 初始化图片

        /// <summary>
        /// 设置界面的图片
        /// </summary>
        private void InavalidShowImage()
        {
            // Starts from the full path of the running executable, file name included.
            strPath = Application.ExecutablePath;
            // Cuts at the last separator to keep only the executable's folder, e.g. a path ending
            // in "\App.exe" becomes the folder that holds it.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // The image folder is a fixed subfolder of the executable's folder; these parts are
            // joined with literal backslashes.
            strFilePaht += "\\Image\\MinitypeDataMeterRead";
            // Each image is loaded once and kept in a field for the life of the control;
            // m_ImageOne goes to the label, the other four go to the buttons.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgLR5000.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgGraph_ONx32.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgTable_x32.png");
            m_ImageFour = ImageFile.FromFile(strFilePaht + "\\imgLR5000_ONx32.png");
            m_ImageFive = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");
            // The picture label shows the first image; it has no text of its own.
            m_ShowImageTwoLabel.Image = m_ImageOne;

            // The same three settings are applied to each of the four buttons: image centred,
            // drawn before the caption text.
            m_MinitypeDataMeterReadEndTwoGraphButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_MinitypeDataMeterReadEndTwoGraphButton.Image = m_ImageTwo;
            m_MinitypeDataMeterReadEndTwoGraphButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            m_MinitypeDataMeterReadEndTwoTableButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_MinitypeDataMeterReadEndTwoTableButton.Image = m_ImageThree;
            m_MinitypeDataMeterReadEndTwoTableButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            m_MinitypeDataMeterReadEndTwoSetupButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_MinitypeDataMeterReadEndTwoSetupButton.Image = m_ImageFour;
            m_MinitypeDataMeterReadEndTwoSetupButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            m_MinitypeDataMeterReadEndTwoReturnButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_MinitypeDataMeterReadEndTwoReturnButton.Image = m_ImageFive;
            m_MinitypeDataMeterReadEndTwoReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }
        #endregion


        #region 数据列表处理
        /// <summary>
        /// 初始化
        /// </summary>
        private void InvalidDataGridControl()
        {
            //header
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            // Overrides parts of the designer setup: header height resizing is turned off first,
            // so the fixed header height of 23 assigned just below is the one kept, and only one
            // row can be selected at a time.
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.MultiSelect = false;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            // Fixed header height in pixels, used together with DisableResizing above.
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ColumnHeadersHeight = 23;

            //row
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.RowTemplate.Height = 25;
            // Rows are fixed at the template height of 25 set just above, since AutoSizeRowsMode
            // is None, and users cannot delete them.
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.AllowUserToDeleteRows = false;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.RowHeadersVisible = false;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.NotSet;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.ColumnHeadersVisible = true;

            //列
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Columns.Add("Column1", rm.GetString("Res_strFileName"));
            // Columns[0] is the column just added, as the designer defines no columns; it fills
            // the grid width and cannot be resized or sorted.
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Columns[0].Resizable = DataGridViewTriState.False;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        /// <summary>
        /// 设置选择设备摘要
        /// </summary>
        private void MinitypeDataMeterReadEndTwoSetDataABS()
        {
            // Builds the three-line summary text shown in the header label from the device
            // currently chosen on the read side.
            string strinfo = rm.GetString("Res_strDataMiniInfo");
            // The model name is used twice: shown as is, and as the key that looks up the product
            // name below.
            string strModeName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
            Daltedor.LibLRBuss.ModelName mn = new Daltedor.LibLRBuss.ModelName();
            System.Collections.Generic.Dictionary<string, string> dic = mn.ListModelNameProductsName;
            // The Dictionary indexer throws KeyNotFoundException if the model name is not a key of
            // ListModelNameProductsName, so the summary is not set in that case.
            string strName = dic[MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName];
            // The serial number is wrapped in parentheses, e.g. serial 123 becomes "(123)".
            string strSerialNumber = "(" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ")";
            string strRemark = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
           
            // Lines are split with "\r"; line two joins model name, product name and bracketed
            // serial with no spaces, e.g. "M" + "P" + "(123)" gives "MP(123)".
            m_MinitypeDataMeterReadEndTwoDataABSLabel.Text = strinfo + "\r" + strModeName + strName + strSerialNumber + "\r" + strRemark;
        }

        /// <summary>
        /// 刷新界面数据
        /// </summary>
        public void updateWindow()
        {
            // Refreshes the summary label first, then rebuilds the file list from scratch, so rows
            // from an earlier call never remain.
            MinitypeDataMeterReadEndTwoSetDataABS();
            m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows.Clear();
            string strFilePath = "";
            string strFileName = "";
            string strFile = "";
            // Holds the combined file paths in first-seen order; it is used only to drop
            // duplicates before rows are added.
            System.Collections.ArrayList fileList = new System.Collections.ArrayList();

            // Walks every entry of the shared dataInfoList; each entry must be a
            // MinitypeDataMeterReadShowEquipmentDataABSStruct, or the casts below throw.
            for (int i = 0; i < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.dataInfoList.Count; i++)
            {
                strFilePath = ((MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.dataInfoList[i]).m_strNewDataPath;
                strFileName = ((MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.dataInfoList[i]).m_strNewDataName;
                // Entries with a null or whitespace-only path or name are skipped. Trim is used
                // only for this test; the untrimmed values are combined.
                if (strFilePath != null && strFileName != null && strFilePath.Trim() != "" && strFileName.Trim() != "")
                {
                    // Path.Combine returns the file name alone if it is already a rooted path.
                    strFile = Path.Combine(strFilePath, strFileName);
                    // ArrayList.IndexOf compares with string equality, which is case-sensitive, so
                    // two entries differing only in letter case both become rows. Example: entries
                    // (A, x), (A, x), (A, "") give one row, "A\x".
                    if (fileList.IndexOf(strFile) == -1)
                    {
                        fileList.Add(strFile);
                    }
                }
            }

            // One row per distinct path, in the order the paths were first seen.
            for (int i = 0; i < fileList.Count; i++)
            {
                m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows.Add(new object[] { fileList[i] });
            }

            // Selects the first row and stores its path directly, so the graph and table buttons
            // have a file even before the user clicks a row.
            if (m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows.Count > 0)
            {
                m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows[0].Cells[0].Selected = true;
                selectedFileName = (String)m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows[0].Cells[0].Value;
            }
            else
            {
                // With no rows the selection is cleared, so both viewer buttons then pass an empty
                // string to OpenViewer.
                selectedFileName = "";
            }
        }
        #endregion


        //重新选择设备
        private void MinitypeDataMeterReadEndTwoSelectButton_Click(object sender, System.EventArgs e)
        {

            ((MainWindow)(this.ParentForm)).MinitypeDataMeterReadReturnToSelectWindow();
            ((MainWindow)(this.ParentForm)).MinitypeDataMeterReadWindowVisibleSeting();
        }

        //返回本地模式窗口
        private void MinitypeDataMeterReadEndTwoReturnButton_Click(object sender, System.EventArgs e)
        {
            ((MainWindow)(this.ParentForm)).ShowOrHideChildWindow(0);
        }

        //显示设备设置转换到的窗口
        private void MinitypeDataMeterReadEndTwoSetupButton_Click(object sender, System.EventArgs e)
        {
            // Copies model name, serial number and comment from the read-side selection into the
            // set-side selection. This must come before the window switch below, so the setup
            // window starts from the same device.
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber;
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
            ((MainWindow)(this.ParentForm)).MinitypeDataMeterReadToSetupWindow();
        }

        /// <summary>
        /// Save setting information to REC File
        /// </summary>
        public void WriteREC()
        {
            // Builds the REC file path under the user's local application data folder.
            String pPathKai = Application.LocalUserAppDataPath;
            // Application.LocalUserAppDataPath ends in a product-version folder; dropping the last
            // segment puts the settings folder one level up, shared across versions.
            String pCombinePath = pPathKai.Substring(0, pPathKai.LastIndexOf(Path.DirectorySeparatorChar));
            pCombinePath += "\\LR5000Setings"; 
            pCombinePath += "\\Module";
            String pFilePath = pCombinePath + "\\" + "LR5000";
            // One INI file per device, named by serial number, e.g. serial 123 gives "REC_123.ini"
            // in the LR5000 folder.
            String pFilename = "REC_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ".ini";
            // What is written comes from ReadWriteIniFile itself; only the target path is passed.
            ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileOfMinitypeDataMeter(pFilePath + "\\" + pFilename);
        }

        /// <summary>
        /// Builds the set-side XML data from the read settings and writes it, but only when
        /// FindSetXmlFileIsExist returns false for the selected serial number.
        /// </summary>
        public void WriteXML()
        {
            // When the lookup returns true, the whole method does nothing.
            if (!ReadOrWriteXmlFile.ReadWriteXml.FindSetXmlFileIsExist(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber))
            {
                // The communication object is fetched from the parent MainWindow and used here
                // only for its value converters.
                SerialCommunication.SerialCommunicationClass scomm = (SerialCommunication.SerialCommunicationClass)(((MainWindow)(this.ParentForm)).GetCommunicationObject());

                // Maps the numeric ModuleKind to its model-name string; a value matching none of
                // the nine cases leaves m_strEquipmentSetModelName as it was before.
                switch (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.ModuleKind)
                {
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5001):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5001";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5011):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5011";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5021):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5021";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5031):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5031";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5041):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5041";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5042):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5042";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5043):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5043";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5051):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5051";
                        break;
                    case (int)(Brilavel.LR5000.Lib.Define.enumLR5000ModuleKind.LR5061):
                        DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5061";
                        break;
                }
                // The serial number in recSetting is an int and is stored as its decimal string.
                int tmp = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.SerialNumber;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iSaveHour = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.SaveHour;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber = tmp.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetMachineGenusComment = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.ModuleComment;
                // For this field and the channel enable and filter fields, the negated flag is
                // converted, so they store the inverse of the recSetting value; the alarm output
                // fields below are converted without negation.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetSaveElectricPowerSet = scomm.BoolToInt(!(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.AutoDispOff));
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneRemark = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1_Comment;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoRemark = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2_Comment;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneCHUser = scomm.BoolToInt(!(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Enabled));
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneMeterageArea = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Range;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWorryUnnecessarily = scomm.BoolToInt(!(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Filter));
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWarmUpTime = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.PreheatSec;
                // Scaling A, B and the alarm limits are stored as strings through ToString.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.A.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.B.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingUnit = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.UnitString;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneUpperLimitValue = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Alarm.HiLimt.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLowerLimitValue = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Alarm.LoLimit.ToString();
                // Only CH1 gets a warm-up time assignment; CH2 fields mirror CH1 apart from that.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneAlarmInput = scomm.BoolToInt(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Alarm.Output);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoCHUser = scomm.BoolToInt(!(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Enabled));
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoMeterageArea = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Range;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoWorryUnnecessarily = scomm.BoolToInt(!(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Filter));
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.A.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.B.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingUnit = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.UnitString;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoUpperLimitValue = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Alarm.HiLimt.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLowerLimitValue = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Alarm.LoLimit.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoAlarmInput = scomm.BoolToInt(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Alarm.Output);
                // Interval index, start time and stop time go through scomm converters to become
                // strings; start and stop methods and record mode are copied as numbers.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterInterval = scomm.RegisterIntervalIntToString(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.IntervalIndex);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStartMethod = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.RecStartMethod;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStartTime = scomm.IntTransformString(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.RecStartTime);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStopMethod = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.RecStopMethod;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStopTime = scomm.IntTransformString(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.RecStopTime);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetSavePrecontractTimeData = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.SaveLastData;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterMode = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.RecMode;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUsrScaling = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.Enabeled;
                // The pairs are stored in this order: SourceData1 and DestinationData1 become
                // OriginalDataA and OriginalDataB, SourceData2 and DestinationData2 become
                // ScalingResultA and ScalingResultB.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.SourceData1.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.DestinationData1.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.SourceData2.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.DestinationData2.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneAssistantUnit = scomm.AssistantUnitIntToString(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.Exp);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLetterColumns = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.UnitString;
                // A negative DpPoint is stored as flag false with place 1; zero or more is stored
                // as flag true with DpPoint itself, e.g. -1 gives (false, 1) and 2 gives (true,
                // 2).
                if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.DpPoint < 0)
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = false;
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = 1;
                }
                else
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = true;
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.DpPoint;
                }
                // The original-data and scaling-result fields get fixed values here, not values
                // from recSetting.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalData = "100";
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResult = "";
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColOne = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Scaling.SettingMethod_Example;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUsrScaling = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.Enabeled;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.SourceData1.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.DestinationData1.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultA = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.SourceData2.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultB = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.DestinationData2.ToString();
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoAssistantUnit = scomm.AssistantUnitIntToString(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.Exp);
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLetterColumns = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.UnitString;
                if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.DpPoint < 0)
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = false;
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = 1;
                }
                else
                {
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = true;
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.DpPoint;
                }
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalData = "100";
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResult = "";
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColTwo = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Scaling.SettingMethod_Example;
                // The alarm-enabled flags for both channels are copied as booleans, unlike the
                // converted alarm output values.
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUserAlarm = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH1.Alarm.Enabled;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUserAlarm = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting.CH2.Alarm.Enabled;

                // Writes the file from the filled shared structure, so all the assignments above
                // must come first.
                ReadOrWriteXmlFile.ReadWriteXml.WriteReadNullXmlMinitypeDataMenterSetXmlFile();

            }

        }


        /// <summary>
        /// 显示时间数据图
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void m_MinitypeDataMeterReadEndTwoGraphButton_Click(object sender, EventArgs e)
        {
            // Opens the file stored for the current row with the flag true; the table button
            // passes the same path with false.
            String filePath = selectedFileName;
            SerialCommunication.ViewerManager.OpenViewer(filePath, true);

        }

        /// <summary>
        /// 显示时间数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void m_MinitypeDataMeterReadEndTwoTableButton_Click(object sender, EventArgs e)
        {
            // Same as the graph button except the flag is false; with an empty grid the path is an
            // empty string.
            String filePath = selectedFileName;  
            SerialCommunication.ViewerManager.OpenViewer(filePath, false);
        }

        /// <summary>
        /// 显示本次最新的保存信息
        /// </summary>
        public void ShowGraph()
        {
            // Takes the path from the last save recorded for the selected serial number, not from
            // the grid selection.
            String filepath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePathForEquipment(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber);
            SerialCommunication.ViewerManager.OpenViewer(filepath, true);
            // The flag is set after the viewer has been asked to open.
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = true;
        }

        /// <summary>
        /// 下标触发
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void m_MinitypeDataMeterReadEndTwoDataABSDataGridView_CellEnter(object sender, DataGridViewCellEventArgs e)
        {
            // Ignores cell entries while the control is hidden, e.g. those raised while rows are
            // rebuilt off screen; updateWindow sets the selection itself.
            if (!Visible)
            {
                return;
            }
            // A row index of -1 means a header cell and is skipped.
            if (e.RowIndex >= 0)
            {
                // Every cell holds a path string added by updateWindow, so the cast keeps the
                // value as the new selection.
                selectedFileName = (String)m_MinitypeDataMeterReadEndTwoDataABSDataGridView.Rows[e.RowIndex].Cells[0].Value;
            }
        }



    }
}
