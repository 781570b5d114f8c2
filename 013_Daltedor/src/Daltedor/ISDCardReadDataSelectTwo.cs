/*
 * Shows the records held in the shared static list
 * SDCardReadDataStruct.m_SDCReadShowNewStructArray1 as rows in a grid and lets the user tick the
 * ones to read, narrowing the visible rows by device type, serial number or comment text. The
 * constructor builds the columns, texts and type list once. ShowSDCardData must then be called
 * each time the screen is shown, while the control sits on a MainWindow, to fill one row per list
 * entry; each row's Tag keeps that entry's list index. SearchData recomputes which rows are
 * visible from the filter and the show-read check box, and clears the tick on hidden rows. The
 * Next button copies the ticked entries into m_SDCReadCheckedDataStructArray, loads or defaults
 * the save settings and hands over to the parent form.
 */
#region

using System;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Globalization;
using System.IO;
using System.Resources;
using System.Drawing;
using SDCardReadDataAndISeeDataWndStructFile;
using ISDCardReadDataStruct = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct;
using ISCardReadDataReadedDataStruct = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISCardReadDataReadedDataStruct;
using ReadOrWriteIniFile;
using SerialCommunication;

#endregion

namespace Daltedor
{
    /// <summary>
    /// 在SD卡中读数据二级菜单界面
    /// </summary>
    public partial class ISDCardReadDataSelectTwo : UserControl
    {
        /// <summary>
        /// 资源管理器对象
        /// </summary>
        private ResourceManager resManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardRead.Res_DataSelectTwo");

        /// <summary>
        /// 在SD卡中读数据二级菜单界面无参构造函数
        /// </summary>
        public ISDCardReadDataSelectTwo()
        {
            // The designer controls must exist before anything below touches them. The type list
            // is filled last, and ShowSDCardData later relies on it having items when it sets
            // SelectedIndex to 0.
            InitializeComponent();

            InavalidShowImage();
            ViewISDCRSelectTwoControl();
            ViewISDCRSTwoSearchTypeDataComboBox();
        }

        /// <summary>
        /// Full path of the running executable, kept after InavalidShowImage has used it.
        /// </summary>
        private string strPath;   //原始路径
        /// <summary>
        /// Image folder derived from strPath: the executable's directory plus \Image\SDCardRead.
        /// </summary>
        private string strFilePaht;  //路径
        /// <summary>
        /// Picture shown in m_ShowImageLabel.
        /// </summary>
        private Image m_ImageOne;    //xml文件图片
        /// <summary>
        /// Icon placed before the text on the back-to-main button.
        /// </summary>
        private Image m_ImageTwo;   //其他文件图片
        /// <summary>
        /// Taken from the parent MainWindow in ShowSDCardData and used there only to turn each
        /// record's interval number into display text.
        /// </summary>
        private SerialCommunicationClass serialCommunication;

        /// <summary>
        /// Loads the two pictures from the Image\SDCardRead folder next to the executable and puts
        /// them on the label and the back-to-main button.
        /// </summary>
        private void InavalidShowImage()
        {
            strPath = Application.ExecutablePath;
            // The directory is cut at the last separator of the executable path, but the subfolder
            // and file names are joined with a literal backslash.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += "\\Image\\SDCardRead";
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\" + "imgSD.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\" + "imgHome_x16.png");
            m_ShowImageLabel.Image = this.m_ImageOne;
            m_ISDCRTwoBackToMainFormButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_ISDCRTwoBackToMainFormButton.Image = m_ImageTwo;
            m_ISDCRTwoBackToMainFormButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// 在SD卡中读数据二级菜单界面控件汉化
        /// </summary>
        private void ViewISDCRSelectTwoControl()
        {
            // Every visible text comes from the Res_DataSelectTwo resources. The trailing comments
            // show the Chinese default for each key.
            m_ISDCRTwoBackToAppintButton.Text = resManger.GetString("Res_btnBackToAppint");//"返回以前画面";
            m_ISDCRTwoBackToMainFormButton.Text = resManger.GetString("Res_btnBackToMain");//"返回主面板";
            m_ISDCRTwoReadSelectedDataButton.Text = resManger.GetString("Res_btnNextForm");//"下一步";
            m_ISDCRSTwoSearchDataButton.Text = resManger.GetString("Res_btnSearchData");//"检 索";
            m_ISDCRDSTwoControlViewDataCheckBox.Text = resManger.GetString("Res_chkfunction");//"显示已经读取的数据";
            m_ISDCRTwoSearchGroupBox.Text = resManger.GetString("Res_grpSearchGroup");//"检索";
            label2.Text = resManger.GetString("Res_lblContentList");//"内容列表";
            label1.Text = resManger.GetString("Res_lblDescribe1");//"在SD卡中保存中有已读/未读数据，请选择希望读取的数据或检索";
            Label3.Text = resManger.GetString("Res_lblDescribe2");//"请勾选要读取的数据！";
            m_ISDCRSTwoAllDataRadioButton.Text = resManger.GetString("Res_rdoAlldata");//"全部数据";
            m_ISDCRSTwoCommentDataRadioButton.Text = resManger.GetString("Res_rdoSearchCommentData");//"检索注释";
            m_ISDCRSTwoNameDataRadioButton.Text = resManger.GetString("Res_rdoSearchNameData");//"检索名称数据";
            m_ISDCRSTwoSerialDataRadioButton.Text = resManger.GetString("Res_rdoSearchSerialData");//"检索序列号";

            this.m_ISDCRTwoSearchGroupBox.ForeColor = Color.Black;
            this.Label3.ForeColor = Color.Red;
            // Label3 stays hidden until Next is clicked with nothing ticked, and the button's
            // Leave handler hides it again. Label4 is the no-data message used by ShowSDCardData.
            this.Label3.Visible = false;
            this.Label4.Visible = false;
            this.Label4.Text = resManger.GetString("Res_lblNoData"); //"没有要读取的数据！";

            // Column order is fixed and used by number everywhere else. Check is inserted at 0
            // into the empty grid, the six text columns take 1 to 6, and ComputerData is inserted
            // at 7. So cell 0 is the user's tick and cell 7 is the record's already-read flag.
            DataGridViewCheckBoxColumn checkBox2 = new DataGridViewCheckBoxColumn();
            checkBox2.Name = "Check";
            checkBox2.HeaderText = resManger.GetString("Res_colCheck3") + "\r\n" + resManger.GetString("Res_colCheck4");
            m_ISDRSTwoDataGridView.Columns.Insert(0, checkBox2);
            m_ISDRSTwoDataGridView.Columns.Add("Type", resManger.GetString("Res_colType")); //"资料种类"
            m_ISDRSTwoDataGridView.Columns.Add("Content", resManger.GetString("Res_colComment")); //"内容"
            m_ISDRSTwoDataGridView.Columns.Add("Serial", resManger.GetString("Res_colSerial")); //"序列号"
            m_ISDRSTwoDataGridView.Columns.Add("CHData", resManger.GetString("Res_colCHData")); //"CH信息"
            m_ISDRSTwoDataGridView.Columns.Add("TimeSpan", resManger.GetString("Res_colTimeSpan")); //"时间间隔"
            m_ISDRSTwoDataGridView.Columns.Add("TimeInterval", resManger.GetString("Res_colTimeInterval")); //"记录间隔"

            DataGridViewCheckBoxColumn checkBox1 = new DataGridViewCheckBoxColumn();
            checkBox1.Name = "ComputerData";
            checkBox1.HeaderText = resManger.GetString("Res_colCheck1") + "\r\n" + resManger.GetString("Res_colCheck2"); //"已经被"读进"电脑中的数据"
            m_ISDRSTwoDataGridView.Columns.Insert(7, checkBox1);
            // With the selection fore colour equal to the selection back colour, the read flag's
            // tick mark is not drawn apart from the highlight in a selected row.
            checkBox1.FlatStyle = FlatStyle.Flat;
            checkBox1.DefaultCellStyle.BackColor = Color.White;
            checkBox1.DefaultCellStyle.ForeColor = Color.LightGray;
            checkBox1.DefaultCellStyle.SelectionBackColor = SystemColors.Highlight;
            checkBox1.DefaultCellStyle.SelectionForeColor = SystemColors.Highlight;

            // Columns 1 to 7 are read-only, which leaves column 0 as the only cell the user can
            // change.
            m_ISDRSTwoDataGridView.Columns[1].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[2].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[3].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[4].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[5].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[6].ReadOnly = true;
            m_ISDRSTwoDataGridView.Columns[7].ReadOnly = true;//禁用编辑

            // The two check columns cannot be sorted. Clicking any text column header re-sorts the
            // rows, so code that needs the record for a row reads the row's Tag rather than
            // trusting its position.
            m_ISDRSTwoDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_ISDRSTwoDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[2].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[3].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[4].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[5].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[6].SortMode = DataGridViewColumnSortMode.Automatic;
            m_ISDRSTwoDataGridView.Columns[7].SortMode = DataGridViewColumnSortMode.NotSortable;


            m_ISDRSTwoDataGridView.Columns[0].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[1].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[2].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[3].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[4].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[5].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[6].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_ISDRSTwoDataGridView.Columns[7].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;

            m_ISDRSTwoDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            m_ISDRSTwoDataGridView.MultiSelect = false;
            m_ISDRSTwoDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            // Rows are 40 pixels high with wrapping on so that two-line cells fit: the CH column
            // holds CH1 and CH2 on separate lines, and the time-range column holds start and end
            // on separate lines.
            m_ISDRSTwoDataGridView.ColumnHeadersHeight = 35;
            m_ISDRSTwoDataGridView.RowTemplate.Height = 40;
            m_ISDRSTwoDataGridView.AllowUserToDeleteRows = false;
            m_ISDRSTwoDataGridView.RowHeadersVisible = false;
            m_ISDRSTwoDataGridView.BackgroundColor = SystemColors.ActiveCaptionText;
            m_ISDRSTwoDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            m_ISDRSTwoDataGridView.ColumnHeadersVisible = true;
            m_ISDRSTwoDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            m_ISDRSTwoDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
            // Minimum widths match the starting widths, so columns 0 to 6 cannot be shrunk below
            // them.
            m_ISDRSTwoDataGridView.Columns[0].MinimumWidth = 55;
            m_ISDRSTwoDataGridView.Columns[1].MinimumWidth = 50;
            m_ISDRSTwoDataGridView.Columns[2].MinimumWidth = 135;
            m_ISDRSTwoDataGridView.Columns[3].MinimumWidth = 75;
            m_ISDRSTwoDataGridView.Columns[4].MinimumWidth = 135;
            m_ISDRSTwoDataGridView.Columns[5].MinimumWidth = 45;
            m_ISDRSTwoDataGridView.Columns[6].MinimumWidth = 128;
            m_ISDRSTwoDataGridView.Columns[7].MinimumWidth = 55;
            m_ISDRSTwoDataGridView.Columns[0].Width = 55;
            m_ISDRSTwoDataGridView.Columns[1].Width = 50;
            m_ISDRSTwoDataGridView.Columns[2].Width = 135;
            m_ISDRSTwoDataGridView.Columns[3].Width = 75;
            m_ISDRSTwoDataGridView.Columns[4].Width = 135;
            m_ISDRSTwoDataGridView.Columns[5].Width = 45;
            m_ISDRSTwoDataGridView.Columns[6].Width = 128;
            // Column 7 takes whatever width is left after the fixed columns.
            m_ISDRSTwoDataGridView.Columns[7].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            // Setting this raises CheckedChanged, which runs ChangeCondition and disables all
            // three filter inputs.
            m_ISDCRSTwoAllDataRadioButton.Checked = true;

            // Limits the comment search text to 20 characters.
            m_ISDCRSTwoCommentDataTextBox.MaxLength = 20;
            m_ISDRSTwoDataGridView.RowHeadersVisible = false;
            m_ISDRSTwoDataGridView.AllowUserToAddRows = false;

            toolStripMenuItem1.Text = resManger.GetString("Res_cmsAllCheck");
            toolStripMenuItem2.Text = resManger.GetString("Res_cmsNoAlltCheck");
        }

        /// <summary>
        ///  在SD卡中读数据二级菜单界面初始化ISDRS_SelectTwoDataGridView控件
        /// </summary>
        public void ShowSDCardData()
        {
            // Rows are rebuilt from scratch, so the grid row at position index is the one added
            // for list entry index during this loop.
            m_ISDRSTwoDataGridView.Rows.Clear();
            m_ISDCRDSTwoControlViewDataCheckBox.Checked = false;
            m_ISDCRSTwoAllDataRadioButton.Checked = true;
            // The no-data view is used only when reading has finished and the list is empty. While
            // reading is still under way, an empty grid is shown instead.
            if (ISCardReadDataReadedDataStruct.m_bIsReadEnd && SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count == 0)
            {
                this.Label4.Visible = true;
                this.m_ISDRSTwoDataGridView.Visible = false;
                this.m_ISDCRTwoSearchGroupBox.Visible = false;
                this.m_ISDCRDSTwoControlViewDataCheckBox.Visible = false;
                this.m_ISDCRTwoReadSelectedDataButton.Visible = false;
                this.label2.Visible = false;
            }
            else
            {
                this.Label4.Visible = false;
                this.m_ISDRSTwoDataGridView.Visible = true;
                this.m_ISDCRTwoSearchGroupBox.Visible = true;
                this.m_ISDCRDSTwoControlViewDataCheckBox.Visible = true;
                this.m_ISDCRTwoReadSelectedDataButton.Visible = true;
                this.label2.Visible = true;

                // Requires the control to be hosted in a MainWindow; the cast fails otherwise.
                serialCommunication = (SerialCommunicationClass)((MainWindow)(base.ParentForm)).GetCommunicationObject();

                ISDCardReadDataStruct CollectionOne = new ISDCardReadDataStruct();
                for (int index = 0; index < SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count; index++)
                {
                    CollectionOne = (ISDCardReadDataStruct)SDCardReadDataStruct.m_SDCReadShowNewStructArray1[index];
                    // The record's interval is stored as text. It is parsed to an int and turned
                    // back into display text by the communication object.
                    string timeinter = serialCommunication.RegisterIntervalIntToString(int.Parse(CollectionOne.m_strSDCReadDataTimeInterval));
                    // The CH1-disabled and CH2-disabled branches add the same single-channel row.
                    // Only when both flags are true does the CH cell list CH2 on a second line. In
                    // every branch the tick starts false, the interval goes to column 5 and the
                    // "start ～ end" range goes to column 6.
                    if (CollectionOne.m_boolSDCReadDataCH1Enabled == false)
                    {
                        m_ISDRSTwoDataGridView.Rows.Add(new object[]{
                                false,  
                                Convert.ToString(CollectionOne.m_strSDCReadDataType),
                                Convert.ToString(CollectionOne.m_strSDCReadDataComment),
                                Convert.ToString(CollectionOne.m_strSDCReadDataSerial),
                                "CH1(" + CollectionOne.m_strSDCReadDataCHInfo1 + ")",
                                timeinter, 
                                (CollectionOne.m_datStartYYYYMMDD_HHMMSS) + "\r\n～" + (CollectionOne.m_datEndYYYYMMDD_HHMMSS)});
                        // The already-read flag is not in the Add array. It is written into column
                        // 7 afterwards, addressing the row just added by its loop index.
                        m_ISDRSTwoDataGridView.Rows[index].Cells[7].Value = CollectionOne.m_boolSDCReadDataIsReaded;
                    }
                    else
                        if (CollectionOne.m_boolSDCReadDataCH2Enabled == false)
                        {
                            m_ISDRSTwoDataGridView.Rows.Add(new object[]{
                                false,  
                                Convert.ToString(CollectionOne.m_strSDCReadDataType),
                                Convert.ToString(CollectionOne.m_strSDCReadDataComment),
                                Convert.ToString(CollectionOne.m_strSDCReadDataSerial),
                                "CH1(" + CollectionOne.m_strSDCReadDataCHInfo1 + ")",
                                timeinter, 
                                (CollectionOne.m_datStartYYYYMMDD_HHMMSS) + "\r\n～" + (CollectionOne.m_datEndYYYYMMDD_HHMMSS)});
                            m_ISDRSTwoDataGridView.Rows[index].Cells[7].Value = CollectionOne.m_boolSDCReadDataIsReaded;
                        }
                        else
                        {
                            m_ISDRSTwoDataGridView.Rows.Add(new object[]{
                                false,  
                                Convert.ToString(CollectionOne.m_strSDCReadDataType),
                                Convert.ToString(CollectionOne.m_strSDCReadDataComment),
                                Convert.ToString(CollectionOne.m_strSDCReadDataSerial),
                                "CH1(" + CollectionOne.m_strSDCReadDataCHInfo1 + ")" + "\r\n" + "CH2(" + CollectionOne.m_strSDCReadDataCHInfo2 + ")",
                                timeinter, 
                                (CollectionOne.m_datStartYYYYMMDD_HHMMSS) + "\r\n～" + (CollectionOne.m_datEndYYYYMMDD_HHMMSS)});
                            m_ISDRSTwoDataGridView.Rows[index].Cells[7].Value = CollectionOne.m_boolSDCReadDataIsReaded;
                        }

                    // Entries already read start hidden. This matches SearchData with the
                    // show-read box unticked, which this method has just set.
                    if (CollectionOne.m_boolSDCReadDataIsReaded)
                    {
                        m_ISDRSTwoDataGridView.Rows[index].Visible = false;
                    }
                    else
                    {
                        m_ISDRSTwoDataGridView.Rows[index].Visible = true;
                    }
                    // The Tag ties the row to its list entry even after the user sorts the grid.
                    m_ISDRSTwoDataGridView.Rows[index].Tag = index;
                }
                this.m_ISDRSTwoDataGridView.Columns[5].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;   
            }
            // Both the empty and the filled case reset the type filter, rebuild the serial list
            // from the current data and clear the comment text.
            this.m_ISDCRSTwoDataComboBox.SelectedIndex = 0;
            ViewISDCRSTwoSearchSerialDataComboBox();
            this.m_ISDCRSTwoCommentDataTextBox.Text = "";
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面恢复该界面
        /// </summary>
        public void RevertForm()
        {
            // Setting the All radio raises CheckedChanged on the radios involved, so
            // ChangeCondition disables the inputs again.
            m_ISDCRSTwoAllDataRadioButton.Checked = true;
            m_ISDCRSTwoNameDataRadioButton.Checked = false;
            m_ISDCRSTwoSerialDataRadioButton.Checked = false;
            m_ISDCRSTwoCommentDataRadioButton.Checked = false;

            m_ISDCRSTwoDataComboBox.SelectedIndex = 0;
            m_ISDRSTwoDataGridView.Visible = true;
            // Only clears the rows. ShowSDCardData must run again before the screen can show
            // records.
            m_ISDRSTwoDataGridView.Rows.Clear();
            m_ISDCRSTwoCommentDataTextBox.Text = "";
            m_ISDCRDSTwoControlViewDataCheckBox.Checked = false;
            m_ISDCRTwoReadSelectedDataButton.Visible = true;
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面初始化检索数据种类
        /// </summary>
        private void ViewISDCRSTwoSearchTypeDataComboBox()
        {
            // Nine fixed device types in resource order. The Name filter in SearchData compares
            // against the first six characters of the chosen text.
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData1"));//"温度计"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData2"));//"热电偶"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData3"));//"数据记录仪"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData4"));//"通讯卡"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData5"));//"电气测量仪器"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData6"));//"未知设备"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData7"));//"数据记录仪（仅记录功能）"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData8"));//"专用电气测量仪器"
            m_ISDCRSTwoDataComboBox.Items.Add(resManger.GetString("Res_cboTypeData9"));//"温度/电压计"
            // DropDownList makes the type a pick from the list only; free typing is not allowed.
            this.m_ISDCRSTwoDataComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            if (m_ISDCRSTwoDataComboBox.Items.Count > 0)
            {
                m_ISDCRSTwoDataComboBox.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// 在SD卡中读数据二级菜单界面初始化序列号
        /// </summary>
        private void ViewISDCRSTwoSearchSerialDataComboBox()
        {
            // Collects each distinct serial once, walking the list from its last entry to its
            // first.
            m_ISDCRSTwoSerialDataComboBox.Items.Clear();
            Hashtable Htable = new Hashtable();
            // i is the entry count and j counts up, so i - j - 1 runs from the last index down to
            // 0. With serials [A, B, A], A goes in under key 0, B under key 1, and the first A is
            // skipped as a duplicate.
            for (int i = SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count, j = 0; j < i; j++)
            {
                if (!Htable.ContainsValue(((ISDCardReadDataStruct)(SDCardReadDataStruct.m_SDCReadShowNewStructArray1[i - j - 1])).m_strSDCReadDataSerial))
                {
                    Htable.Add(j, ((ISDCardReadDataStruct)(SDCardReadDataStruct.m_SDCReadShowNewStructArray1[i - j - 1])).m_strSDCReadDataSerial);
                }
            }

            // The combo follows Hashtable enumeration order, which is not guaranteed to be the
            // order of insertion.
            foreach (DictionaryEntry eleOne in Htable)
            {
                m_ISDCRSTwoSerialDataComboBox.Items.Add(eleOne.Value);
            }
            if (m_ISDCRSTwoSerialDataComboBox.Items.Count > 0)
            {
                // With no records, the serial list stays empty and nothing is selected.
                m_ISDCRSTwoSerialDataComboBox.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// 在SD卡中读数据二级菜单界面检索数据
        /// </summary>
        private void SearchData()
        {
            if (SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count < 0)
            {
                return;
            }

            // Assumes exactly one grid row per list entry, as ShowSDCardData builds. Row position
            // picks the grid row, and its Tag picks the matching record.
            for (int index = 0; index < SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count; index++)
            {
                ISDCardReadDataStruct CollectionOne = new ISDCardReadDataStruct();
                CollectionOne = (ISDCardReadDataStruct)SDCardReadDataStruct.m_SDCReadShowNewStructArray1[Convert.ToInt32(m_ISDRSTwoDataGridView.Rows[index].Tag)];
                // Visibility is decided in two steps. First, read entries are shown only when the
                // show-read box is ticked and unread entries are always shown. Then the selected
                // filter can hide more rows, and the All radio adds no further filter.
                if ((m_ISDCRDSTwoControlViewDataCheckBox.Checked == true) || ((m_ISDCRDSTwoControlViewDataCheckBox.Checked == false) && (CollectionOne.m_boolSDCReadDataIsReaded == false)))
                {
                    m_ISDRSTwoDataGridView.Rows[index].Visible = true;
                }
                else
                {
                    m_ISDRSTwoDataGridView.Rows[index].Visible = false;
                }
                if (m_ISDRSTwoDataGridView.Rows[index].Visible)
                {
                    if (m_ISDCRSTwoNameDataRadioButton.Checked)
                    {
                        // The Name filter keeps a row only when its trimmed type equals the first
                        // six characters of the trimmed type combo text.
                        if (CollectionOne.m_strSDCReadDataType.Trim() != (this.m_ISDCRSTwoDataComboBox.Text.Trim().Substring(0, 6)))
                        {
                            m_ISDRSTwoDataGridView.Rows[index].Visible = false;
                        }
                    }
                    else
                        if (m_ISDCRSTwoSerialDataRadioButton.Checked)
                        {
                            // The Serial filter needs an exact match after trimming both sides.
                            if (CollectionOne.m_strSDCReadDataSerial.Trim() != (m_ISDCRSTwoSerialDataComboBox.Text.Trim()))
                            {
                                m_ISDRSTwoDataGridView.Rows[index].Visible = false;
                            }
                        }
                        else
                            if (m_ISDCRSTwoCommentDataRadioButton.Checked)
                            {
                                // The Comment filter is a case-sensitive substring test. An empty
                                // search text matches every comment because IndexOf of an empty
                                // string returns 0.
                                if (CollectionOne.m_strSDCReadDataComment.IndexOf(m_ISDCRSTwoCommentDataTextBox.Text.Trim()) == -1)
                                {
                                    m_ISDRSTwoDataGridView.Rows[index].Visible = false;
                                }
                            }
                }
                // A hidden row loses its tick, so Next can only collect rows the user can see.
                if (m_ISDRSTwoDataGridView.Rows[index].Visible == false)
                {
                    m_ISDRSTwoDataGridView.Rows[index].Cells[0].Value = false;
                }
            }
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面点击检索数据
        /// </summary>
        private void ISDCRSTwoSearchDataButton_Click(object sender, EventArgs e)
        {
            // Re-applies the current filter to the rows already loaded.
            SearchData();
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面返回以前界面
        /// </summary>
        private void ISDCRTwoBackToAppintButton_Click(object sender, EventArgs e)
        {
            // Resets this screen before asking the parent to switch to the previous SD card window
            // (index 0).
            this.RevertForm();
            ((MainWindow)(base.ParentForm)).ShoworHideSDCardChildWindow(0);
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面点击下一步
        /// </summary>
        private void ISDCRTwoReadSelectedDataButton_Click(object sender, EventArgs e)
        {
            // With nothing ticked, only the red hint is shown and no data or settings change.
            if (StartButtonCol() == false)
            {
                Label3.Visible = true;
                return;
            }
            else
            {
                // The checked list is rebuilt on each click, so a second click does not add
                // entries twice.
                SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Clear();
                for (int index = 0; index < SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count; index++)
                {
                    // Walks grid rows by position and takes each ticked row's record through its
                    // Tag. The records are added in the grid's current display order, which
                    // differs from list order after a sort.
                    if (Convert.ToBoolean(m_ISDRSTwoDataGridView.Rows[index].Cells[0].Value))
                    {
                        SDCardDataStructs = (ISDCardReadDataStruct)SDCardReadDataStruct.m_SDCReadShowNewStructArray1[Convert.ToInt32(m_ISDRSTwoDataGridView.Rows[index].Tag)];
                        //已读数据重新命名
                        if (Convert.ToBoolean(m_ISDRSTwoDataGridView.Rows[index].Cells[7].Value))
                        {
                            // A row whose already-read cell is ticked gets m_bReLoad set on the
                            // record added to the checked list.
                            SDCardDataStructs.m_bReLoad = true;
                        }
                        SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Add(SDCardDataStructs);
                    }
                }

                // Settings live in LR5000Setings\Module\SD\REC.ini under the parent of the local
                // app data folder.
                string s = Application.LocalUserAppDataPath;
                string CurrentFilePath = s.Substring(0, s.LastIndexOf(Path.DirectorySeparatorChar));
                CurrentFilePath += "\\LR5000Setings";
                CurrentFilePath += @"\Module";

                string pathOfSDCard = CurrentFilePath + @"\SD";
                string fileOfSDCard = "REC.ini";
                string fullofFile;
                fullofFile = pathOfSDCard + @"\" + fileOfSDCard;
                if (!File.Exists(fullofFile))
                {
                    // With no saved REC.ini, fixed defaults are written into the shared save-state
                    // settings. Otherwise the last saved REC.ini is read into them. Either way,
                    // SDCardReadToSaveMethod runs with those settings in place.
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = true;
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = true;
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1 = 6;
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2 = 6;
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3 = 5;
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder = "";
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName = "";
                    SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = true;
                }
                else
                {
                    //读取用户最后一次保存的REC.ini配置信息
                    ReadOrWriteIniFile.ReadWriteIniFile.ReadRECFileOfSDCard(fullofFile);
                }
                ((MainWindow)(base.ParentForm)).SDCardReadToSaveMethod();
            }
        }
        /// <summary>
        /// 在SD卡中读数据二级菜单界面返回主界面
        /// </summary>
        private void ISDCRTwoBackToMainFormButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)(base.ParentForm)).ShowOrHideChildWindow(0);
        }
        /// <summary>
        /// 根据选择的选项，选择保存文件路径/文件名
        /// </summary>
        /// <param name="opt">选中选项的索引</param>
        /// <param name="SDCardData">当前记录的结构数据</param>
        /// <returns>名称</returns>
        private string ISDCRSelectSetName(Int32 opt, ISDCardReadDataStruct SDCardData)
        {
            // Maps a naming option to one record field: 0 type, 1 serial, 2 comment, 3 start date
            // text, 4 start time as yyyyMMdd_HHmmss, 5 today's date.
            string str = "";
            switch (opt)
            {
                case 0:
                    str = SDCardData.m_strSDCReadDataType;
                    break;
                case 1:
                    str = SDCardData.m_strSDCReadDataSerial;
                    break;
                case 2:
                    str = SDCardData.m_strSDCReadDataComment;
                    break;
                case 3:
                    str = SDCardData.m_strStartYYYYMMDD;
                    break;
                case 4:
                    str = SDCardData.m_datStartYYYYMMDD_HHMMSS.ToString("yyyyMMdd_HHmmss", DateTimeFormatInfo.InvariantInfo);
                    break;
                case 5:
                    // Today's short date in the current culture with slashes removed, so the
                    // result depends on the culture's date pattern.
                    str = DateTime.Now.ToShortDateString().Replace("/", "");
                    break;
            }
            // A non-empty part gets a leading underscore so parts can be appended one after
            // another. For example, option 1 with serial 123 gives "_123". Unknown options and
            // empty fields give "".
            if (str != "")
            {
                return "_" + str;
            }
            else
            {
                return str;
            }
        }
        /// <summary>
        ///选择保存文件路径/文件名(编辑子文件夹名点确定按钮)
        /// </summary>
        /// <param name="opt">选中选项的索引</param>
        /// <param name="SDCardData">当前记录的结构数据</param>
        /// <returns>名称</returns>
        private string ISDCRSelectEditSubFolderName(Int32 opt, ISDCardReadDataStruct SDCardData)
        {
            // Joins two record fields with an underscore in the order the option picks. Options 0
            // and 1 pair type with serial; 2 and 3 pair serial with comment. Any other option
            // returns "".
            string str = "";
            switch (opt)
            {
                case 0:
                    str = SDCardData.m_strSDCReadDataType + "_" + SDCardData.m_strSDCReadDataSerial;
                    break;
                case 1:
                    str = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataType;
                    break;
                case 2:
                    str = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataComment;
                    break;
                case 3:
                    str = SDCardData.m_strSDCReadDataComment + "_" + SDCardData.m_strSDCReadDataSerial;
                    break;
            }
            return str;
        }
        /// <summary>
        /// 监控是否有选择数据
        /// </summary>
        /// <returns>真或假</returns>
        private Boolean StartButtonCol()
        {
            // True as soon as any row's column 0 is ticked, hidden rows included. SearchData
            // clears the ticks on rows it hides.
            bool bStartCol = false;
            if (this.m_ISDRSTwoDataGridView.Rows.Count > 0)
            {
                for (int index = 0; index < this.m_ISDRSTwoDataGridView.Rows.Count; index++)
                {
                    if (Convert.ToBoolean(this.m_ISDRSTwoDataGridView.Rows[index].Cells[0].Value))
                    {
                        bStartCol = true;
                        break;
                    }
                }
            }
            return bStartCol;
        }

        /// <summary>
        /// Record for the ticked row being handled, set inside the Next button loop.
        /// </summary>
        private SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardDataStructs;
        private void ISDCRDSTwoControlViewDataCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            // SearchData indexes rows by the list count, so it runs only once rows have been
            // loaded.
            if (this.m_ISDRSTwoDataGridView.Rows.Count > 0)
            {
                SearchData();
            }
        }

        private void m_ISDCRTwoReadSelectedDataButton_Leave(object sender, System.EventArgs e)
        {
            // Hides the nothing-ticked hint once focus leaves the Next button.
            this.Label3.Visible = false;
        }

        private void toolStripMenuItem1_Click(object sender, System.EventArgs e)
        {
            //在SD卡中读数据二级菜单界面选全部复选框
            for (int index = 0; index < SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count; index++)
            {
                // Ticks only visible rows, so hidden (filtered or read) rows stay unticked.
                if (this.m_ISDRSTwoDataGridView.Rows[index].Visible)
                {
                    // Ends any cell edit in progress before the tick value is set from code.
                    m_ISDRSTwoDataGridView.EndEdit();
                    m_ISDRSTwoDataGridView.Rows[index].Cells[0].Value = true;
                }
            }
        }

        private void toolStripMenuItem2_Click(object sender, System.EventArgs e)
        {
            //在SD卡中读数据二级菜单界面清空全部复选框
            for (int index = 0; index < SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Count; index++)
            {
                // Clears the tick on visible rows only. Hidden rows already had theirs cleared by
                // SearchData.
                if (this.m_ISDRSTwoDataGridView.Rows[index].Visible)
                {
                    m_ISDRSTwoDataGridView.EndEdit();
                    m_ISDRSTwoDataGridView.Rows[index].Cells[0].Value = false;
                }
            }
        }

        private void ChangeCondition()
        {
            // Enables only the input for the selected filter radio. The All radio, or no radio at
            // all, disables all three inputs.
            if (m_ISDCRSTwoNameDataRadioButton.Checked)
            {
                m_ISDCRSTwoDataComboBox.Enabled = true;
                m_ISDCRSTwoSerialDataComboBox.Enabled = false;
                m_ISDCRSTwoCommentDataTextBox.Enabled = false;
            }
            else if (m_ISDCRSTwoSerialDataRadioButton.Checked)
            {
                m_ISDCRSTwoDataComboBox.Enabled = false;
                m_ISDCRSTwoSerialDataComboBox.Enabled = true;
                m_ISDCRSTwoCommentDataTextBox.Enabled = false;
            }
            else if (m_ISDCRSTwoCommentDataRadioButton.Checked)
            {
                m_ISDCRSTwoDataComboBox.Enabled = false;
                m_ISDCRSTwoSerialDataComboBox.Enabled = false;
                m_ISDCRSTwoCommentDataTextBox.Enabled = true;
            }
            else
            {
                m_ISDCRSTwoDataComboBox.Enabled = false;
                m_ISDCRSTwoSerialDataComboBox.Enabled = false;
                m_ISDCRSTwoCommentDataTextBox.Enabled = false;
            }
        }

        private void m_ISDCRSTwoAllDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
        {
            // Each switch between radios raises CheckedChanged on both the button losing the check
            // and the one gaining it. ChangeCondition runs twice, with the same result.
            ChangeCondition();
        }

        private void m_ISDCRSTwoNameDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
        {
            ChangeCondition();
        }

        private void m_ISDCRSTwoSerialDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
        {
            ChangeCondition();
        }

        private void m_ISDCRSTwoCommentDataRadioButton_CheckedChanged(object sender, System.EventArgs e)
        {
            ChangeCondition();
        }
    }
}
