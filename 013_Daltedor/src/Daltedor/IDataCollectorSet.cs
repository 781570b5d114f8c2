/*
 * A settings page for a data collector, built as a WinForms user control. The constructor builds
 * the designer controls and then loads button icons from an Image\DataCollectorSeting folder next
 * to the executable. It then replaces the texts with resource strings, adds the columns of the two
 * grids in code, and starts a one-second clock. Grid button clicks open add, edit and delete
 * dialogs, and the send, read and return buttons call into the hosting form. Those calls cast
 * ParentForm to MainWindow, so the control only works when placed on that form. The comment text,
 * the clock checkbox and the SD row list are shared with the rest of the program through static
 * members of LR5092CollectorSet.
 */
using System;
using System.Data;
using System.Drawing;
using System.Text;
using System.Resources;
using System.ComponentModel;
using System.Windows.Forms;
using DataStructFile;
using Brilavel.LR5000.Lib;
using LR5092;
using Brilavel.LR5000Utility;
using Daltedor.LRCheckInput;



namespace Daltedor
{
	/// <summary>
	/// IBtnDataCollectorSet の概要の説明です。
	/// </summary>
    public class IDataCollectorSet : UserControl
    {
        /// <summary>
        /// ユーザー イメージリストを利用した画像イメージの格納パス
        /// </summary>
        private string strPath;
        /// <summary>
        /// ユーザー ファイル フォルダのパス
        /// </summary>
        private string strFilePaht;
        /// <summary>
        /// 最初データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageOne;
        /// <summary>
        /// 二番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageTwo;
        /// <summary>
        /// 三番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageThree;
        /// <summary>
        /// 四番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageFour;
        /// <summary>
        /// 五番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageFive;
        /// <summary>
        /// 六番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageSix;
        /// <summary>
        /// 七番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageSeven;
        /// <summary>
        /// 八番目データグリッドビューでのイメージの画像
        /// </summary>
        private Image m_ImageEight;

        /// <summary>
        /// Owns the components created with it, here the clock timer, so Dispose releases them
        /// together.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private GroupBox groupBox1;
        private GroupBox groupBox3;
        private Button BtnReturn;
        private GroupBox groupBox2;
        private GroupBox groupBox4;
        private Label lblCurrectTime;
        private Label label3;
        private Label label2;
        /// <summary>
        /// Drives DataCollectorSetSystemTimer_Tick; the constructor sets its interval and starts
        /// it.
        /// </summary>
        private Timer CollectorSetTimer;
        /// <summary>
        /// The grids, buttons, checkbox, label and text box below are public, so code outside this
        /// control can read and change them directly.
        /// </summary>
        public DataGridView DgvSDMessage;
        public DataGridView DgvRecordMessage;
        public CheckBox ChkSytemTimeSame;
        public Button BtnSendSeting;
        public Button BtnReadSeting;
        public Button BtnSendSystemTime;
        public Button BtnSendAllSeting;
        public Label lblCurrentSelectEquipment;
        public TextBox TxtModelComment;

        /// <summary>
        /// Source of every localized string on this page: control captions, grid headers, the clock
        /// prefix and the dialog titles.
        /// </summary>
        private ResourceManager resoManger = ResClass.GetResourceManager("JalvoZa.Res_DataCollectorSet.Res_DataCollectorSet");

        /// <summary>
        /// Holds the last time string formatted by the timer tick; within this control only the
        /// tick handler reads it.
        /// </summary>
        private string m_strSystemTime = "";

		/// <summary>
		/// IBtnDataCollectorSet の初期化
		/// </summary>
        public IDataCollectorSet()
		{
			//
            // 起動時UI描画
            //
            InitializeComponent();
            //访问图形列表成下，加载图象
            InavalidShowImage();

            // Runs after InitializeComponent, so the resource strings overwrite the Japanese
            // captions set by the designer.
            ViewControlText();
            // Adds the grid columns at runtime and must run once only: a second call would append
            // another full set of columns.
            InvalidDataGridControl();
            // The first tick fires one second after start, so the time label, which has no
            // designer text, stays blank until then.
            CollectorSetTimer.Interval = 1000;
            CollectorSetTimer.Enabled = true;
            //限制文本框输入
            LRCheckInput.LRCheckInput.CheckInputNumChar(TxtModelComment);
		}
        /// <summary>
        /// 获得图象的列表，并把图象加载到按钮上
        /// </summary>
        private void InavalidShowImage()
        {
            // ExecutablePath includes the file name of the program itself.
            strPath = Application.ExecutablePath;//获取上级文件夹路径
            // Cuts at the last separator to keep only the folder, e.g. "<dir>\Daltedor.exe"
            // becomes "<dir>".
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // Joins with literal backslashes, so the icons are read from
            // "<dir>\Image\DataCollectorSeting\".
            strFilePaht += @"\Image\DataCollectorSeting";
            m_ImageOne = ImageFile.FromFile(strFilePaht + @"\imgAdd_x16.png");//获得图象
            m_ImageTwo = ImageFile.FromFile(strFilePaht + @"\imgEdit_x16.png");//获得图象
            m_ImageThree = ImageFile.FromFile(strFilePaht + @"\imgDelete_x16.png");//获得图象
            m_ImageFour = ImageFile.FromFile(strFilePaht + @"\imgLR5092_01x22.png");//获得图象
            m_ImageFive = ImageFile.FromFile(strFilePaht + @"\imgLR5092_02x32.png");//获得图象
            // Loads the same file as the previous line; the two send buttons end up with the same
            // icon.
            m_ImageSix = ImageFile.FromFile(strFilePaht + @"\imgLR5092_02x32.png");//获得图象
            m_ImageSeven = ImageFile.FromFile(strFilePaht + @"\imgLR5092_02x22.png");//获得图象
            m_ImageEight = ImageFile.FromFile(strFilePaht + @"\imgHome_x16.png");//获得图象
            // The read button aligns its icon to the left; every other button centers it. All of
            // them draw the image before the text.
            BtnReadSeting.ImageAlign = ContentAlignment.MiddleLeft;
            BtnReadSeting.Image = m_ImageFour;
            BtnReadSeting.TextImageRelation = TextImageRelation.ImageBeforeText;
            BtnSendSeting.ImageAlign = ContentAlignment.MiddleCenter;
            BtnSendSeting.Image = m_ImageFive;
            BtnSendSeting.TextImageRelation = TextImageRelation.ImageBeforeText;
            BtnSendAllSeting.ImageAlign = ContentAlignment.MiddleCenter;
            BtnSendAllSeting.Image = m_ImageSix;
            BtnSendAllSeting.TextImageRelation = TextImageRelation.ImageBeforeText;
            BtnSendSystemTime.ImageAlign = ContentAlignment.MiddleCenter;
            BtnSendSystemTime.Image = m_ImageSeven;
            BtnSendSystemTime.TextImageRelation = TextImageRelation.ImageBeforeText;
            BtnReturn.ImageAlign = ContentAlignment.MiddleCenter;
            BtnReturn.Image = m_ImageEight;
            BtnReturn.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        #region 加载画面文本编码
        /// <summary>
        /// Copies resource strings onto each captioned control. The captions of the read and send
        /// buttons are set again here, so editing them in the designer has no effect at runtime.
        /// </summary>
        private void ViewControlText()
        {
            BtnReadSeting.Text = resoManger.GetString("Res_btnReadSet");
            groupBox4.Text = resoManger.GetString("Res_grp4");
            label2.Text = resoManger.GetString("Res_lbl2");//机种批注
            ChkSytemTimeSame.Text = resoManger.GetString("Res_chkConsistent");//与系统时间一致!
            label3.Text = resoManger.GetString("Res_lbl3");//保存在数据收集器上的数据迷你
            groupBox2.Text = resoManger.GetString("Res_grp2");
            BtnSendSeting.Text = resoManger.GetString("Res_btnSendSet");
            BtnSendAllSeting.Text = resoManger.GetString("Res_btnSendAllSet");
            BtnSendSystemTime.Text = resoManger.GetString("Res_btnSendSysTime");
            BtnReturn.Text = resoManger.GetString("Res_btnReturn");
        }
        #endregion

        #region 系统实时时间
        /// <summary>
        /// Formats the local time with a numeric month and day without leading zeros and a 24-hour
        /// clock. It shows the result as "( " + the Res_Str1 prefix + time + ")".
        /// </summary>
        private void DataCollectorSetSystemTimer_Tick(object sender, EventArgs e)
        {
            string strDtTimeFormat = "yyyy-M-d HH:mm:ss";
            DateTime nowTime = DateTime.Now;
            m_strSystemTime = nowTime.ToString(strDtTimeFormat);
            // The label text is rebuilt in three assignments, so the label can change up to three
            // times per tick.
            lblCurrectTime.Text = "( " + resoManger.GetString("Res_Str1");
            lblCurrectTime.Text += m_strSystemTime;
            lblCurrectTime.Text += ")";
        }
        #endregion

        #region 画面DataGrid控件初始化

        /// <summary>
        /// Sets up both grids after the designer code has run, so these values override the
        /// designer values. For example, the record grid's AllowUserToAddRows ends up true even
        /// though the designer sets it false.
        /// </summary>
        private void InvalidDataGridControl()
        {

            #region DgvRecordMessage初始化
            //禁止改变列头宽度
            DgvRecordMessage.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            //只能选择一行
            DgvRecordMessage.MultiSelect = false;
            //点击选择整行
            DgvRecordMessage.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            //设定每行高
            DgvRecordMessage.ColumnHeadersHeight = 20;
            // Row height is taken from the template when rows are created, so it must be set
            // before any rows are added.
            DgvRecordMessage.RowTemplate.Height = 30;
            //禁止删除行
            DgvRecordMessage.AllowUserToDeleteRows = false;
            //允许添加行
            DgvRecordMessage.AllowUserToAddRows = true;
            //不显示行头
            DgvRecordMessage.RowHeadersVisible = false;
            //改变表格背景
            DgvRecordMessage.BackgroundColor = SystemColors.ButtonHighlight; 
            // With auto row sizing off, rows keep their 30 px height and wrapped text is clipped
            // inside that height.
            DgvRecordMessage.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            DgvRecordMessage.DefaultCellStyle.WrapMode = DataGridViewTriState.True;

            // Nine columns, indexes 0 to 8. Column 0 is a DataGridViewButtonColumnAdd and the rest
            // are text columns. The names assigned by index below must match this order.
            DgvRecordMessage.Columns.AddRange(new DataGridViewColumn[]{new DataGridViewButtonColumnAdd(),
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(),
            new DataGridViewTextBoxColumn(),
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), 
            new DataGridViewTextBoxColumn(), 
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()});

            
            //设定名称
            DgvRecordMessage.Columns[0].Name = "ColAdd";
            // Columns are named by index here and looked up by name afterwards. Reordering the
            // array above requires updating this index list.
            DgvRecordMessage.Columns[0].HeaderText = "";
            DgvRecordMessage.Columns[1].Name = "KindName";
            DgvRecordMessage.Columns[1].HeaderText = resoManger.GetString("Res_Str2");
            DgvRecordMessage.Columns[2].Name = "ModuleComment";
            DgvRecordMessage.Columns[2].HeaderText = resoManger.GetString("Res_Str3");
            DgvRecordMessage.Columns[3].Name = "CH1Comment";
            DgvRecordMessage.Columns[3].HeaderText = resoManger.GetString("Res_CH1");
            DgvRecordMessage.Columns[4].Name = "CH2Comment";
            DgvRecordMessage.Columns[4].HeaderText = resoManger.GetString("Res_CH2");
            DgvRecordMessage.Columns[5].Name = "Interval";
            DgvRecordMessage.Columns[5].HeaderText = resoManger.GetString("Res_Str4");
            DgvRecordMessage.Columns[6].Name = "RecStartMethod";
            DgvRecordMessage.Columns[6].HeaderText = resoManger.GetString("Res_Str5");
            DgvRecordMessage.Columns[7].Name = "RecStopMethod";
            DgvRecordMessage.Columns[7].HeaderText = resoManger.GetString("Res_Str6");
            DgvRecordMessage.Columns[8].Name = "RecMode";
            DgvRecordMessage.Columns[8].HeaderText = resoManger.GetString("Res_Str7");
            // The widths add up to 26+80+120+100+100+90+120+120+100 = 856 px, more than the 562 px
            // grid, so the grid scrolls sideways.
            DgvRecordMessage.Columns["ColAdd"].Width = 26;
            DgvRecordMessage.Columns["KindName"].Width = 80;
            DgvRecordMessage.Columns["ModuleComment"].Width = 120;
            DgvRecordMessage.Columns["CH1Comment"].Width = 100;
            DgvRecordMessage.Columns["CH2Comment"].Width = 100;
            DgvRecordMessage.Columns["Interval"].Width = 90;
            DgvRecordMessage.Columns["RecStartMethod"].Width = 120;
            DgvRecordMessage.Columns["RecStopMethod"].Width = 120;
            DgvRecordMessage.Columns["RecMode"].Width = 100;
            //设定只读属性
            DgvRecordMessage.Columns["ColAdd"].ReadOnly = true;
            // Freezing the button column keeps it visible during horizontal scrolling, and it
            // cannot be resized.
            DgvRecordMessage.Columns["ColAdd"].Frozen = true;
            DgvRecordMessage.Columns["ColAdd"].Resizable = DataGridViewTriState.False;
            // Every cell is read-only; values change only through the edit dialog opened from the
            // button column.
            DgvRecordMessage.Columns["KindName"].ReadOnly = true;
            DgvRecordMessage.Columns["ModuleComment"].ReadOnly = true;
            DgvRecordMessage.Columns["CH1Comment"].ReadOnly = true;
            DgvRecordMessage.Columns["CH2Comment"].ReadOnly = true;
            DgvRecordMessage.Columns["Interval"].ReadOnly = true;
            DgvRecordMessage.Columns["RecStartMethod"].ReadOnly = true;
            DgvRecordMessage.Columns["RecStopMethod"].ReadOnly = true;
            DgvRecordMessage.Columns["RecMode"].ReadOnly = true;
            //设定列头的排序方式
            DgvRecordMessage.Columns["ColAdd"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["KindName"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["ModuleComment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["CH1Comment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["CH2Comment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["Interval"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["RecStartMethod"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvRecordMessage.Columns["RecStopMethod"].SortMode = DataGridViewColumnSortMode.NotSortable;
            // Same settings as the record grid, except for the extra leading columns.
            DgvRecordMessage.Columns["RecMode"].SortMode = DataGridViewColumnSortMode.NotSortable;           

            #endregion

            #region DgvSDMessage初始化
            //禁止改变列头宽度
            DgvSDMessage.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            //只能选择一行
            DgvSDMessage.MultiSelect = false;
            //点击选择整行
            DgvSDMessage.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            //设定每行高
            DgvSDMessage.ColumnHeadersHeight = 20;
            // The designer gives this grid AutoSize header height; the DisableResizing set above
            // replaces it at runtime.
            DgvSDMessage.RowTemplate.Height = 30;
            //禁止删除行
            DgvSDMessage.AllowUserToDeleteRows = false;
            //允许添加行
            DgvSDMessage.AllowUserToAddRows = true;
            //不显示行头
            DgvSDMessage.RowHeadersVisible = false;
            //改变表格背景
            DgvSDMessage.BackgroundColor = SystemColors.ButtonHighlight;
            DgvSDMessage.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            DgvSDMessage.DefaultCellStyle.WrapMode = DataGridViewTriState.True;

            // Eleven columns, indexes 0 to 10. Column 0 is a DataGridViewButtonColumnAdd and the
            // rest are text columns, including the edit and index columns at 1 and 2.
            DgvSDMessage.Columns.AddRange(new DataGridViewColumn[]{new DataGridViewButtonColumnAdd(),
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(),
            new DataGridViewTextBoxColumn(),
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), 
            new DataGridViewTextBoxColumn(), 
            new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(),new DataGridViewTextBoxColumn()});

            //设定名称
            DgvSDMessage.Columns[0].Name = "ColAddAndDel";
            // The two button columns and the index column carry no header text.
            DgvSDMessage.Columns[0].HeaderText = "";
            DgvSDMessage.Columns[1].Name = "ColEdi";
            DgvSDMessage.Columns[1].HeaderText = "";
            DgvSDMessage.Columns[2].Name = "ColIndex";
            DgvSDMessage.Columns[2].HeaderText = "";
            DgvSDMessage.Columns[3].Name = "KindName";
            DgvSDMessage.Columns[3].HeaderText = resoManger.GetString("Res_Str2");
            DgvSDMessage.Columns[4].Name = "ModuleComment";
            DgvSDMessage.Columns[4].HeaderText = resoManger.GetString("Res_Str3");
            DgvSDMessage.Columns[5].Name = "CH1Comment";
            DgvSDMessage.Columns[5].HeaderText = resoManger.GetString("Res_CH1");
            DgvSDMessage.Columns[6].Name = "CH2Comment";
            DgvSDMessage.Columns[6].HeaderText = resoManger.GetString("Res_CH2");
            DgvSDMessage.Columns[7].Name = "Interval";
            DgvSDMessage.Columns[7].HeaderText = resoManger.GetString("Res_Str4");
            DgvSDMessage.Columns[8].Name = "RecStartMethod";
            DgvSDMessage.Columns[8].HeaderText = resoManger.GetString("Res_Str5");
            DgvSDMessage.Columns[9].Name = "RecStopMethod";
            DgvSDMessage.Columns[9].HeaderText = resoManger.GetString("Res_Str6");
            DgvSDMessage.Columns[10].Name = "RecMode";
            DgvSDMessage.Columns[10].HeaderText = resoManger.GetString("Res_Str7");

            // The widths add up to 26+26+20+80+120+100+100+90+120+120+100 = 902 px, inside a 562
            // px grid.
            DgvSDMessage.Columns["ColAddAndDel"].Width = 26;
            DgvSDMessage.Columns["ColEdi"].Width = 26;
            DgvSDMessage.Columns["ColIndex"].Width = 20;
            DgvSDMessage.Columns["KindName"].Width = 80;
            DgvSDMessage.Columns["ModuleComment"].Width = 120;
            DgvSDMessage.Columns["CH1Comment"].Width = 100;
            DgvSDMessage.Columns["CH2Comment"].Width = 100;
            DgvSDMessage.Columns["Interval"].Width = 90;
            DgvSDMessage.Columns["RecStartMethod"].Width = 120;
            DgvSDMessage.Columns["RecStopMethod"].Width = 120;
            DgvSDMessage.Columns["RecMode"].Width = 100;

            //设定只读属性
            DgvSDMessage.Columns["ColAddAndDel"].ReadOnly = true;
            DgvSDMessage.Columns["ColEdi"].ReadOnly = true;
            DgvSDMessage.Columns["ColIndex"].ReadOnly = true;
            DgvSDMessage.Columns["KindName"].ReadOnly = true;
            DgvSDMessage.Columns["ModuleComment"].ReadOnly = true;
            DgvSDMessage.Columns["CH1Comment"].ReadOnly = true;
            DgvSDMessage.Columns["CH2Comment"].ReadOnly = true;
            DgvSDMessage.Columns["Interval"].ReadOnly = true;
            DgvSDMessage.Columns["RecStartMethod"].ReadOnly = true;
            DgvSDMessage.Columns["RecStopMethod"].ReadOnly = true;
            DgvSDMessage.Columns["RecMode"].ReadOnly = true;
            // Columns 0 to 3 are frozen, so 26+26+20+80 = 152 px stay fixed on the left while the
            // rest scroll.
            DgvSDMessage.Columns["ColAddAndDel"].Frozen = true;
            DgvSDMessage.Columns["ColAddAndDel"].Resizable = DataGridViewTriState.False;
            DgvSDMessage.Columns["ColEdi"].Frozen = true;
            DgvSDMessage.Columns["ColEdi"].Resizable = DataGridViewTriState.False;
            DgvSDMessage.Columns["ColIndex"].Frozen = true;
            DgvSDMessage.Columns["ColIndex"].Resizable = DataGridViewTriState.False;
            DgvSDMessage.Columns["KindName"].Frozen = true;
            DgvSDMessage.Columns["KindName"].Resizable = DataGridViewTriState.False;
            //设定列头的排序方式
            DgvSDMessage.Columns["ColAddAndDel"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["ColEdi"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["ColIndex"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["KindName"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["ModuleComment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["CH1Comment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["CH2Comment"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["Interval"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["RecStartMethod"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["RecStopMethod"].SortMode = DataGridViewColumnSortMode.NotSortable;
            DgvSDMessage.Columns["RecMode"].SortMode = DataGridViewColumnSortMode.NotSortable;
           
            #endregion


            
        }

        #endregion

        /// <summary>
        /// Asks the main window to switch child views, passing 0.
        /// </summary>
        private void DataCollectSetReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)ParentForm).ShowOrHideChildWindow(0);
        }


        /// <summary>
        /// All drawing of the SD grid's cells is handed to LR5092CollectorSet.DgvCellPainting.
        /// </summary>
        private void DgvSDMessage_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            LR5092CollectorSet.DgvCellPainting(DgvSDMessage, e);
        }
        
        /// <summary>
        /// Reacts only to columns 0 and 1. The type of the current cell, not the column index,
        /// picks delete, add or edit, so the same column can act differently per row.
        /// </summary>
        private void DgvSDMessage_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 0 || e.ColumnIndex == 1)
            {
                // Delete path: asks for confirmation and acts only when the dialog returns OK.
                if (DgvSDMessage.CurrentCell is DataGridViewButtonCellDel)
                {
                    IDataCollectorSetDel frmDel = new IDataCollectorSetDel();
                    frmDel.ShowDialog();
                    if (frmDel.DialogResult == DialogResult.OK)
                    {
                        // The grid row and the list entry are removed at the same index, which
                        // relies on the two staying in step.
                        DgvSDMessage.Rows.RemoveAt(e.RowIndex);
                        LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.RemoveAt(e.RowIndex);
                        // At most 16 entries are allowed. Dropping below that, e.g. from 16 to 15,
                        // brings back the new-row line for adding.
                        if (LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count < 16)
                        {
                            DgvSDMessage.AllowUserToAddRows = true;
                        }
                    }
                }
                else if (DgvSDMessage.CurrentCell is DataGridViewButtonCellAdd)
                {

                    // Passes the row index plus one (row 0 gives 1) and 1; the edit path below
                    // passes 0 instead. Only the Add button is shown.
                    IDataCollectorSetEdit frmEdit = new IDataCollectorSetEdit(e.RowIndex + 1, 1, (MainWindow)ParentForm);
                    frmEdit.BtnAdd.Visible = true;
                    frmEdit.BtnUpdate.Visible = false;
                    frmEdit.Text = resoManger.GetString("Res_Str8");
                    frmEdit.ShowDialog(this);
                }
                else if (DgvSDMessage.CurrentCell is DataGridViewButtonCellEdi)
                {
                    // Edit path, with the same row-plus-one index and 0. The dialog layout depends
                    // on whether the list is full.
                    IDataCollectorSetEdit frmEdit = new IDataCollectorSetEdit(e.RowIndex + 1, 0, (MainWindow)ParentForm);
                    // Below 16 entries the dialog offers both Add and Update with the Res_Str8
                    // title.
                    if (LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Count < 16)
                    {
                        DataStruct.subWindowOn = true;
                        frmEdit.BtnAdd.Visible = true;
                        frmEdit.BtnUpdate.Visible = true;
                        frmEdit.Text = resoManger.GetString("Res_Str8");
                    }
                    else
                    {
                        // At 16 entries Add is hidden, so only Update remains, with the Res_Str9
                        // title.
                        DataStruct.subWindowOn = true;
                        frmEdit.BtnAdd.Visible = false;
                        frmEdit.BtnAdd.Visible = false;
                        frmEdit.BtnUpdate.Visible = true;
                        frmEdit.Text = resoManger.GetString("Res_Str9");
                    }
                    // Passing this control as owner keeps the dialog modal over this page.
                    frmEdit.ShowDialog(this);
                }
            }
        }



        /// <summary>
        /// Only column 0 reacts. Unlike the SD grid, the row index is passed as is (row 0 gives 0),
        /// and the current cell type picks edit or add.
        /// </summary>
        private void DgvRecordMessage_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 0)
            {
                IDataCollectorSetEdit frmEdit = null;
                if (DgvRecordMessage.CurrentCell is DataGridViewButtonCellEdi)
                {
                    // The shared subWindowOn flag is set before the dialog opens; nothing in this
                    // control clears it.
                    DataStruct.subWindowOn = true;
                    frmEdit = new IDataCollectorSetEdit(e.RowIndex, 0, (MainWindow)ParentForm);
                    frmEdit.BtnAdd.Visible = false;
                    frmEdit.BtnUpdate.Visible = true;
                    frmEdit.Text = resoManger.GetString("Res_Str9");
                    frmEdit.ShowDialog(this);
                }
                else if (DgvRecordMessage.CurrentCell is DataGridViewButtonCellAdd)
                {
                    DataStruct.subWindowOn = true;
                    // Add mode is chosen by the second argument 1 and by showing only the Add
                    // button.
                    frmEdit = new IDataCollectorSetEdit(e.RowIndex, 1, (MainWindow)ParentForm);
                    frmEdit.BtnAdd.Visible = true;
                    frmEdit.BtnUpdate.Visible = false;
                    frmEdit.Text = resoManger.GetString("Res_Str8");
                    frmEdit.ShowDialog(this);
                }
            }
        }



        /// <summary>
        /// Sends the settings after checking the model comment and getting confirmation. The
        /// success dialog appears only when MainWindow.SendMessage returns true.
        /// </summary>
        private void BtnSendSeting_Click(object sender, EventArgs e)
        { 
            //设定迷你注释发送的时候，输入
            //项目的验证,同时未知列消息「,」
            string inputString = "";
            // When the check fails, inputString holds the text shown in the warning, and nothing
            // is sent.
            if (!Tool.CheckCommentString(TxtModelComment.Text, ref inputString))
            {
                IMinitypeDataMeterSetScalingSetingInputError frmError = new IMinitypeDataMeterSetScalingSetingInputError();
                // If the comment has a comma, 「,」 is added to the warning text.
                if (TxtModelComment.Text.IndexOf(',') > -1)
                {
                    inputString += "「,」";
                }
                IMinitypeDataMeterSetCommentCharacterAdmonition frmCodeBoundaryAlarm = new IMinitypeDataMeterSetCommentCharacterAdmonition();
                frmCodeBoundaryAlarm.ShowErrorNewsString(inputString); 
                frmCodeBoundaryAlarm.ShowDialog();
                return;
            }

            // The argument 0 marks this confirmation as the single send; the send-all handler
            // passes 1.
            IDataCollectorSetSendMsg frmMsg = new IDataCollectorSetSendMsg(0);
            frmMsg.ShowDialog();
            if (frmMsg.DialogResult == DialogResult.OK)
            {
                if (((MainWindow)ParentForm).SendMessage())
                {
                    IDataCollectorSetSendOK frmSendOK = new IDataCollectorSetSendOK();
                    frmSendOK.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Same check, confirmation and result flow as BtnSendSeting_Click, but it passes 1 to the
        /// dialog and calls SendAllMessage.
        /// </summary>
        private void BtnSendAllSeting_Click(object sender, EventArgs e)
        {
            //设定迷你注释发送的时候，输入
            //项目的验证,同时未知列消息「,」
            string inputString = "";
            // A failed comment check stops before the confirmation dialog is shown.
            if (!Tool.CheckCommentString(TxtModelComment.Text, ref inputString))
            {
                IMinitypeDataMeterSetScalingSetingInputError frmError = new IMinitypeDataMeterSetScalingSetingInputError();
                if (TxtModelComment.Text.IndexOf(',') > -1)
                {
                    inputString += "「,」";
                }
                IMinitypeDataMeterSetCommentCharacterAdmonition frmCodeBoundaryAlarm = new IMinitypeDataMeterSetCommentCharacterAdmonition();
                frmCodeBoundaryAlarm.ShowErrorNewsString(inputString);
                frmCodeBoundaryAlarm.ShowDialog();
                return;
            }

            IDataCollectorSetSendMsg frmMsg = new IDataCollectorSetSendMsg(1);
            frmMsg.ShowDialog();
            if (frmMsg.DialogResult == DialogResult.OK)
            {
                // The success dialog appears only when the send-all call returns true.
                if (((MainWindow)ParentForm).SendAllMessage())
                {
                    IDataCollectorSetSendOK frmSendOK = new IDataCollectorSetSendOK();
                    frmSendOK.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Reading the settings is handled entirely by the main window.
        /// </summary>
        private void BtnReadSeting_Click(object sender, EventArgs e)
        {
            ((MainWindow)ParentForm).BindAndShowProgress();
        }



        /// <summary>
        /// Sending the PC clock is handled entirely by the main window.
        /// </summary>
        private void BtnSendSystemTime_Click(object sender, EventArgs e)
        {
            ((MainWindow)ParentForm).Send_LR5000Clock();
        }

        /// <summary>
        /// Every change, typed or set in code, is copied straight into the shared
        /// LR5092CollectorSet.ModuleComment. MaxLength 20 limits only what the user types.
        /// </summary>
        private void TxtModelComment_TextChanged(object sender, EventArgs e)
        {
            LR5092CollectorSet.ModuleComment = TxtModelComment.Text;
        }

        /// <summary>
        /// Copies the checkbox state into the shared fSendClock flag each time it changes.
        /// </summary>
        private void ChkSytemTimeSame_CheckedChanged(object sender, EventArgs e)
        {
            LR5092CollectorSet.fSendClock = ChkSytemTimeSame.Checked;
        }

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Only a disposing call releases the components; that disposes the timer and stops its
            // ticks.
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            // The base control then disposes the child controls it holds.
            base.Dispose(disposing);
        }

		#region コンポーネント デザイナで生成されたコード
        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.BtnReturn = new System.Windows.Forms.Button();
            this.BtnSendSystemTime = new System.Windows.Forms.Button();
            this.BtnSendAllSeting = new System.Windows.Forms.Button();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.DgvSDMessage = new System.Windows.Forms.DataGridView();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.lblCurrectTime = new System.Windows.Forms.Label();
            this.BtnSendSeting = new System.Windows.Forms.Button();
            this.DgvRecordMessage = new System.Windows.Forms.DataGridView();
            this.label3 = new System.Windows.Forms.Label();
            this.ChkSytemTimeSame = new System.Windows.Forms.CheckBox();
            this.label2 = new System.Windows.Forms.Label();
            this.BtnReadSeting = new System.Windows.Forms.Button();
            this.lblCurrentSelectEquipment = new System.Windows.Forms.Label();
            this.CollectorSetTimer = new System.Windows.Forms.Timer(this.components);
            this.TxtModelComment = new System.Windows.Forms.TextBox();
            this.groupBox1.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DgvSDMessage)).BeginInit();
            this.groupBox4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DgvRecordMessage)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.BtnSendAllSeting);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.BtnReadSeting);
            this.groupBox1.Controls.Add(this.lblCurrentSelectEquipment);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(712, 475);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.BtnReturn);
            this.groupBox3.Controls.Add(this.BtnSendSystemTime);
            this.groupBox3.Font = new System.Drawing.Font("宋体", 9F);
            this.groupBox3.Location = new System.Drawing.Point(1, 410);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(711, 65);
            this.groupBox3.TabIndex = 11;
            this.groupBox3.TabStop = false;
            // 
            // BtnReturn
            // 
            this.BtnReturn.Location = new System.Drawing.Point(621, 20);
            this.BtnReturn.Name = "BtnReturn";
            this.BtnReturn.Size = new System.Drawing.Size(85, 40);
            this.BtnReturn.TabIndex = 8;
            this.BtnReturn.Text = "   戻る";
            this.BtnReturn.UseVisualStyleBackColor = true;
            this.BtnReturn.Click += new System.EventHandler(this.DataCollectSetReturnButton_Click);
            // 
            // BtnSendSystemTime
            // 
            this.BtnSendSystemTime.Enabled = false;
            this.BtnSendSystemTime.Location = new System.Drawing.Point(25, 15);
            this.BtnSendSystemTime.Name = "BtnSendSystemTime";
            this.BtnSendSystemTime.Size = new System.Drawing.Size(153, 40);
            this.BtnSendSystemTime.TabIndex = 7;
            this.BtnSendSystemTime.Text = "パソコンの時刻を送信";
            this.BtnSendSystemTime.UseVisualStyleBackColor = true;
            this.BtnSendSystemTime.Click += new System.EventHandler(this.BtnSendSystemTime_Click);
            // 
            // BtnSendAllSeting
            // 
            this.BtnSendAllSeting.Font = new System.Drawing.Font("宋体", 9F);
            this.BtnSendAllSeting.Location = new System.Drawing.Point(603, 357);
            this.BtnSendAllSeting.Name = "BtnSendAllSeting";
            this.BtnSendAllSeting.Size = new System.Drawing.Size(100, 49);
            this.BtnSendAllSeting.TabIndex = 6;
            this.BtnSendAllSeting.Text = "全ての設定を送信";
            this.BtnSendAllSeting.UseVisualStyleBackColor = true;
            this.BtnSendAllSeting.Enabled = false;
            this.BtnSendAllSeting.Click += new System.EventHandler(this.BtnSendAllSeting_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.DgvSDMessage);
            this.groupBox2.Font = new System.Drawing.Font("宋体", 9F);
            this.groupBox2.ForeColor = System.Drawing.Color.Black;
            this.groupBox2.Location = new System.Drawing.Point(10, 208);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(587, 198);
            this.groupBox2.TabIndex = 9;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "SDカード(データコレクタ内)に保存するデータミニの設定";
            // 
            // DgvSDMessage
            // 
            this.DgvSDMessage.AllowUserToResizeRows = false;
            this.DgvSDMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.DgvSDMessage.Location = new System.Drawing.Point(12, 16);
            this.DgvSDMessage.Name = "DgvSDMessage";
            this.DgvSDMessage.RowHeadersVisible = false;
            this.DgvSDMessage.RowTemplate.Height = 30;
            this.DgvSDMessage.Size = new System.Drawing.Size(562, 175);

            this.DgvSDMessage.TabIndex = 5;
            this.DgvSDMessage.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.DgvSDMessage_CellPainting);
            this.DgvSDMessage.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DgvSDMessage_CellContentClick);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.lblCurrectTime);
            this.groupBox4.Controls.Add(this.BtnSendSeting);
            this.groupBox4.Controls.Add(this.DgvRecordMessage);
            this.groupBox4.Controls.Add(this.label3);
            this.groupBox4.Controls.Add(this.ChkSytemTimeSame);
            this.groupBox4.Controls.Add(this.TxtModelComment);
            this.groupBox4.Controls.Add(this.label2);
            this.groupBox4.Font = new System.Drawing.Font("宋体", 9F);
            this.groupBox4.ForeColor = System.Drawing.Color.Black;
            this.groupBox4.Location = new System.Drawing.Point(10, 43);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(693, 161);
            this.groupBox4.TabIndex = 8;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "基本設定";
            // 
            // lblCurrectTime
            // 
            this.lblCurrectTime.Location = new System.Drawing.Point(152, 45);
            this.lblCurrectTime.Name = "lblCurrectTime";
            this.lblCurrectTime.Size = new System.Drawing.Size(272, 14);
            this.lblCurrectTime.TabIndex = 6;
            // 
            // BtnSendSeting
            // 
            this.BtnSendSeting.Enabled = false;
            this.BtnSendSeting.Location = new System.Drawing.Point(580, 118);
            this.BtnSendSeting.Name = "BtnSendSeting";
            this.BtnSendSeting.Size = new System.Drawing.Size(107, 38);
            this.BtnSendSeting.TabIndex = 4;
            this.BtnSendSeting.Text = "設定を送信";
            this.BtnSendSeting.UseVisualStyleBackColor = true;
            this.BtnSendSeting.Click += new System.EventHandler(this.BtnSendSeting_Click);
            // 
            // DgvRecordMessage
            // 
            this.DgvRecordMessage.AllowUserToAddRows = false;
            this.DgvRecordMessage.AllowUserToDeleteRows = false;
            this.DgvRecordMessage.AllowUserToResizeRows = false;
            this.DgvRecordMessage.ColumnHeadersHeight = 20;
            this.DgvRecordMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("宋体", 9F);
            dataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.DgvRecordMessage.DefaultCellStyle = dataGridViewCellStyle7;
            this.DgvRecordMessage.Location = new System.Drawing.Point(12, 88);
            this.DgvRecordMessage.MultiSelect = false;
            this.DgvRecordMessage.Name = "DgvRecordMessage";
            this.DgvRecordMessage.RowHeadersVisible = false;
            this.DgvRecordMessage.RowTemplate.Height = 30;
            this.DgvRecordMessage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.DgvRecordMessage.Size = new System.Drawing.Size(562, 66);
            this.DgvRecordMessage.TabIndex = 3;
            this.DgvRecordMessage.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DgvRecordMessage_CellContentClick);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(10, 66);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(245, 12);
            this.label3.TabIndex = 3;
            this.label3.Text = "データコレクタに保存するデータミニの設定";
            // 
            // ChkSytemTimeSame
            // 
            this.ChkSytemTimeSame.AutoSize = true;
            this.ChkSytemTimeSame.Location = new System.Drawing.Point(10, 45);
            this.ChkSytemTimeSame.Name = "ChkSytemTimeSame";
            this.ChkSytemTimeSame.Size = new System.Drawing.Size(168, 16);
            this.ChkSytemTimeSame.TabIndex = 2;
            this.ChkSytemTimeSame.Text = "パソコンの時刻に合わせる";
            this.ChkSytemTimeSame.UseVisualStyleBackColor = true;
            this.ChkSytemTimeSame.CheckedChanged += new System.EventHandler(this.ChkSytemTimeSame_CheckedChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(8, 22);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(77, 12);
            this.label2.TabIndex = 0;
            this.label2.Text = "機種コメント";
            // 
            // BtnReadSeting
            // 
            this.BtnReadSeting.Font = new System.Drawing.Font("宋体", 9F);
            this.BtnReadSeting.Location = new System.Drawing.Point(580, 11);
            this.BtnReadSeting.Name = "BtnReadSeting";
            this.BtnReadSeting.Size = new System.Drawing.Size(126, 31);
            this.BtnReadSeting.TabIndex = 0;
            this.BtnReadSeting.Text = "設定を取り込む";
            this.BtnReadSeting.UseVisualStyleBackColor = true;
            this.BtnReadSeting.Enabled = false;
            this.BtnReadSeting.Click += new System.EventHandler(this.BtnReadSeting_Click);
            // 
            // lblCurrentSelectEquipment
            // 
            this.lblCurrentSelectEquipment.Font = new System.Drawing.Font("宋体", 9F);
            this.lblCurrentSelectEquipment.Location = new System.Drawing.Point(11, 22);
            this.lblCurrentSelectEquipment.Name = "lblCurrentSelectEquipment";
            this.lblCurrentSelectEquipment.Size = new System.Drawing.Size(423, 12);
            this.lblCurrentSelectEquipment.TabIndex = 6;
            // 
            // CollectorSetTimer
            // 
            this.CollectorSetTimer.Tick += new System.EventHandler(this.DataCollectorSetSystemTimer_Tick);
            // 
            // TxtModelComment
            // 
            this.TxtModelComment.Location = new System.Drawing.Point(99, 19);
            this.TxtModelComment.MaxLength = 20;
            this.TxtModelComment.Name = "TxtModelComment";
            this.TxtModelComment.Size = new System.Drawing.Size(180, 21);
            this.TxtModelComment.TabIndex = 1;
            this.TxtModelComment.TextChanged += new System.EventHandler(this.TxtModelComment_TextChanged);
            // 
            // IDataCollectorSet
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IDataCollectorSet";
            this.Size = new System.Drawing.Size(712, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.DgvSDMessage)).EndInit();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DgvRecordMessage)).EndInit();
            this.ResumeLayout(false);

        }

		#endregion

    }
}
