/*
 * Shows the two most recent recording sessions of one serial-port data logger so the user can pick
 * which data to read next. The constructor builds the layout, images, localized text and two empty
 * 5-row grids. ShowCurrentSelectDataInfo then queries the device through the parent MainWindow's
 * serial object. It fills three shared, index-aligned lists in MinitypeDataMeterReadDataStruct and
 * shows index 0 in the first grid and index 1 in the second. The two CellPainting handlers merge
 * the CH1/CH2 cells of the interval, period and count rows. The Next button stores the radio
 * choice and reload flag in shared state before handing control back to MainWindow.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.IO;
using System.Globalization;
using System.Resources;
using Daltedor.LibLRBuss;
using ReadOrWriteIniFile;
using SerialCommunication;
using MinitypeDataMeterReadDataStructFile;
using Brilavel.LR5000Utility;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;
using Daltedor;

namespace Daltedor
{
	/// <summary>
	/// Must be hosted on a MainWindow: every handler and ShowCurrentSelectDataInfo cast ParentForm
	/// to MainWindow, so any other parent makes that cast throw.
	/// </summary>
	public class IMinitypeDataMeterReadSelectEquipmentTwo : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Set only by InavalidShowImage; the Next button handler declares locals with the same two
		/// names, which hide these fields inside that handler.
		/// </summary>
		private string strPath;
		private string strFilePaht;

		/// <summary>
		/// Supplies every localized caption and grid label; all texts in this control come from
		/// this one resource set, looked up by key.
		/// </summary>
		private System.Resources.ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_SelectDataMiniTwo");

		/// <summary>
		/// Null until ShowCurrentSelectDataInfo fetches it from the parent window; besides the
		/// device queries it also converts interval indexes to display text.
		/// </summary>
		SerialCommunicationClass SerialCommunication;
		/// <summary>
		/// Grades each record against its settings; only a result of exactly 5 marks a record as
		/// already read.
		/// </summary>
		LibLRBuss.JudgeCollect judgeCollect = new JudgeCollect();
		/// <summary>
		/// Kept in fields because the return button and the image label keep referring to them
		/// after loading.
		/// </summary>
		System.Drawing.Image m_ImageOne;
		System.Drawing.Image m_ImageTwo;

		/// <summary>
		/// Designer container; Dispose releases it only when it is non-null.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox m_MinitypeDataMeterReadShowDataSelectGroupBox;
		private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadAllButton;
		private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadOldButton;
		private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadNewButton;
		private System.Windows.Forms.GroupBox m_MinitypeDataMeterReadShowDataInfoGroupBox2;
		private System.Windows.Forms.DataGridView m_MinitypeDataMeterReadShowDataInfoDataGridView2;
		private System.Windows.Forms.Button m_MinitypeDataMeterReadReturnButton;
		private System.Windows.Forms.Button m_MinitypeDataMeterReadNextButton;
		private System.Windows.Forms.GroupBox m_MinitypeDataMeterReadShowDataInfoGroupBox;
		private System.Windows.Forms.Label m_MinitypeDataMeterReadShowNoDataLabel;
		private System.Windows.Forms.DataGridView m_MinitypeDataMeterReadShowDataInfoDataGridView;
		private System.Windows.Forms.CheckBox m_MinitypeDataMeterReadAgainCheckBox;
		private System.Windows.Forms.Label m_MinitypeDataMeterReadAlarmLabel2;
		private System.Windows.Forms.Label m_MinitypeDataMeterReadAlarmLabel1;
		private System.Windows.Forms.PictureBox m_MinitypeDataMeterReadPictureBox;
		private System.Windows.Forms.Label m_ShowImageTwoLabel;

		/// <summary>
		/// InitializeComponent has to run first because the two setup methods and the caption
		/// assignments below all touch controls it creates.
		/// </summary>
		public IMinitypeDataMeterReadSelectEquipmentTwo()
		{
			InitializeComponent();
			InavalidShowImage();
			InvalidDataGridControl();

			m_MinitypeDataMeterReadReturnButton.Text = rm.GetString("Res_btnReturn");
			m_MinitypeDataMeterReadNextButton.Text = rm.GetString("Res_btnToNext");
			m_MinitypeDataMeterReadAgainCheckBox.Text = rm.GetString("Res_chk");
			m_MinitypeDataMeterReadShowDataInfoGroupBox.Text = rm.GetString("Res_grp1");
			m_MinitypeDataMeterReadShowDataInfoGroupBox2.Text = rm.GetString("Res_grp2");
			m_MinitypeDataMeterReadShowDataSelectGroupBox.Text = rm.GetString("Res_grp3");
			m_MinitypeDataMeterReadAlarmLabel1.Text = rm.GetString("Res_lblAlarm1");
			m_MinitypeDataMeterReadAlarmLabel2.Text = rm.GetString("Res_lblAlarm2");
			m_MinitypeDataMeterReadShowNoDataLabel.Text = rm.GetString("Res_lblNoData");

			m_MinitypeDataMeterReadAllButton.Text = rm.GetString("Res_rdoAll");
			m_MinitypeDataMeterReadNewButton.Text = rm.GetString("Res_rdoNew");
			m_MinitypeDataMeterReadOldButton.Text = rm.GetString("Res_rdoOld");

		}

		/// <summary>
		/// Loads the button icon and the large device picture from the Image\MinitypeDataMeterRead
		/// folder beside the executable; the folder is found by cutting the executable path at its
		/// last directory separator.
		/// </summary>
		private void InavalidShowImage()
		{
			strPath = Application.ExecutablePath;
			strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			strFilePaht += "\\Image\\MinitypeDataMeterRead";
			m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");
			m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgLR5000.png");
			m_ShowImageTwoLabel.Image = m_ImageTwo;
			// Places the icon before the localized caption on the return button.
			m_MinitypeDataMeterReadReturnButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
			m_MinitypeDataMeterReadReturnButton.Image = m_ImageOne;
			m_MinitypeDataMeterReadReturnButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
		}

		/// <summary>
		/// Gives both grids the same fixed shape that ShowCurrentSelectDataInfo and the paint
		/// handlers rely on. That shape is a 70-pixel label column and two Fill columns titled CH1
		/// and CH2, with exactly five rows. Rows are written by index (0 comment, 1 unit, 2
		/// interval, 3 period, 4 count), so adding, removing or sorting rows would misalign them.
		/// </summary>
		private void InvalidDataGridControl()
		{
			m_MinitypeDataMeterReadShowDataInfoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.MultiSelect = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.ColumnHeadersHeight = 22;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.RowTemplate.Height = 22;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.AllowUserToDeleteRows = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.RowHeadersVisible = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.BackgroundColor = SystemColors.ActiveCaptionText;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.False;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.ColumnHeadersVisible = true;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns.Add("Column1", "");
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns.Add("Column2", "CH1");
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns.Add("Column3", "CH2");
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[0].Width = 70;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[0].Resizable = DataGridViewTriState.False;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].Width = 138;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].Width = 138;
			// Sorting is disabled so a header click can never reorder the indexed rows.
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			// Each cell is seeded with an empty string so the paint handlers, which call
			// Value.ToString(), never see a null value before data arrives.
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Add(new Object[] { "", "", "" });


			m_MinitypeDataMeterReadShowDataInfoDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.MultiSelect = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.ColumnHeadersHeight = 22;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.RowTemplate.Height = 22;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.AllowUserToDeleteRows = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.RowHeadersVisible = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.BackgroundColor = SystemColors.ActiveCaptionText;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.DefaultCellStyle.WrapMode = DataGridViewTriState.False;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.ColumnHeadersVisible = true;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.BackgroundColor = SystemColors.ButtonHighlight;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns.Add("Column1", "");
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns.Add("Column2", "CH1");
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns.Add("Column3", "CH2");
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[0].Width = 70;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[0].Resizable = DataGridViewTriState.False;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].Width = 138;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].Width = 138;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].SortMode = DataGridViewColumnSortMode.NotSortable;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Add(new Object[] { "", "", "" });
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Add(new Object[] { "", "", "" });

			// The reload box starts unchecked and the warning icon and both alarm labels start
			// hidden; they appear only when ShowCurrentSelectDataInfo finds nothing new to read.
			m_MinitypeDataMeterReadAgainCheckBox.Checked = false;

			// Loaded from Application.StartupPath rather than from the executable path used in
			// InavalidShowImage.
			m_MinitypeDataMeterReadPictureBox.Image = ImageFile.FromFile(Application.StartupPath + "\\Image\\MinitypeDataMeterRead\\imgInfo_x44.png");
			m_MinitypeDataMeterReadPictureBox.Visible = false;
			m_MinitypeDataMeterReadAlarmLabel1.Visible = false;
			m_MinitypeDataMeterReadAlarmLabel2.Visible = false;
		}

		/// <summary>
		/// Reads the selected device's settings and its two record headers over the serial link,
		/// then rebuilds the shared lists and both grids. The device is the serial number in
		/// MinitypeDataMeterReadShowEquipmentCheckedSelectStruct. If any device call fails the
		/// method returns at once: the controls stay in the reset state set at its start, the lists
		/// keep what was added so far and the grids keep their previous values.
		/// </summary>
		public void ShowCurrentSelectDataInfo()
		{
			m_MinitypeDataMeterReadNewButton.Checked = true;
			m_MinitypeDataMeterReadShowNoDataLabel.Visible = false;
			// Clearing the box can raise CheckedChanged, which looks at the lists before they are
			// cleared; the next lines reset Next to enabled regardless.
			m_MinitypeDataMeterReadAgainCheckBox.Checked = false;
			m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = false;
			m_MinitypeDataMeterReadShowDataInfoGroupBox2.Visible = false;
			m_MinitypeDataMeterReadShowDataSelectGroupBox.Visible = false;
			m_MinitypeDataMeterReadPictureBox.Visible = false;
			m_MinitypeDataMeterReadAlarmLabel1.Visible = false;
			m_MinitypeDataMeterReadAlarmLabel2.Visible = false;
			m_MinitypeDataMeterReadNextButton.Enabled = true;
			// The three shared lists are parallel: index i in each holds the display struct,
			// record header and settings of the same record, so every add or swap below touches
			// all three together.
			MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Clear();
			LR5000Settings aaRecSetting = new LR5000Settings();
			InfoLR5000RecData aaRecoedData = new InfoLR5000RecData();

			InfoRecBase recoedData1, recoedData2;
			LR5000Settings LR5000Settings1 = new LR5000Settings();
			LR5000Settings LR5000Settings2 = new LR5000Settings();
			MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Clear();
			MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Clear();
			MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct statesStruct1 = new MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct();
			MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct statesStruct2 = new MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct();

			// The communication object is taken from the parent each time rather than cached at
			// construction, because ParentForm is not available inside the constructor.
			SerialCommunication = (SerialCommunicationClass)(((MainWindow)(this.ParentForm)).GetCommunicationObject());

			if (!SerialCommunication.Receive_LR5000Setting(MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber, ref aaRecSetting))
			{
				return;
			}

			// The device-wide settings are shared through
			// MinitypeDataMeterReadDataStruct.recSetting for later steps.
			MinitypeDataMeterReadDataStruct.recSetting = aaRecSetting;
			if (!SerialCommunication.ReadMinitypeDataMeterDataInfo(MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber, ref aaRecoedData))
			{
				return;
			}

			// One read returns both record headers; each is used only when its RecordTimeCount is
			// above zero, so an empty slot adds nothing.
			recoedData1 = aaRecoedData.infoRecoedData1;
			recoedData2 = aaRecoedData.infoRecoedData2;
			if (recoedData1.RecordTimeCount > 0)
			{
				// Per-record settings are fetched by RecordID; channel enable flags, comments,
				// units and interval all come from these settings, not from the device-wide ones.
				if (!SerialCommunication.Receive_LR5000DataSetting(MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber, recoedData1.RecordID, ref LR5000Settings1))
				{
					return;
				}
				MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData1);
				MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings1);
				// Identity fields are copied from the equipment the user selected, so each list
				// entry carries its device's model, serial and comment.
				statesStruct1 = new MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct();
				statesStruct1.m_strMinitypeDataMeterReadSelectModeName = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
				statesStruct1.m_strMinitypeDataMeterReadSelectSerialNumber = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber;
				statesStruct1.m_strMinitypeDataMeterReadSelectMachineGenusComment = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
				statesStruct1.m_bMinitypeDataMeterReadSelectNewDataIsReaded = false;
				statesStruct1.m_bMinitypeDataMeterReadSelectUseCH1 = LR5000Settings1.CH1.Enabled;
				statesStruct1.m_bMinitypeDataMeterReadSelectUseCH2 = LR5000Settings1.CH2.Enabled;
				statesStruct1.m_strMinitypeDataMeterReadSelectRecordID = recoedData1.RecordID.ToString();
				// Tool.ToDate values go into fields named with a str prefix, yet lines below
				// format them with a date-time pattern, so they hold dates, not text.
				statesStruct1.m_strMinitypeDataMeterReadSelectStartYYYYMMDD = Tool.ToDate(recoedData1.StartTime);
				statesStruct1.m_strMinitypeDataMeterReadSelectCH1Comment = LR5000Settings1.CH1_Comment;
				statesStruct1.m_strMinitypeDataMeterReadSelectCH2Comment = LR5000Settings1.CH2_Comment;
				// Only for these two model names are both channel units prefixed with "m"; all
				// other models show the unit string unchanged.
				if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName == "LR5031" || MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName == "LR5041")
				{
					statesStruct1.m_strMinitypeDataMeterReadSelectCH1Unit = "m" + LR5000Settings1.CH1.UnitString;
					statesStruct1.m_strMinitypeDataMeterReadSelectCH2Unit = "m" + LR5000Settings1.CH2.UnitString;
				}
				else
				{
					statesStruct1.m_strMinitypeDataMeterReadSelectCH1Unit = LR5000Settings1.CH1.UnitString;
					statesStruct1.m_strMinitypeDataMeterReadSelectCH2Unit = LR5000Settings1.CH2.UnitString;
				}
				statesStruct1.m_strMinitypeDataMeterReadSelectRegisterInterval = LR5000Settings1.IntervalSec.ToString();
				statesStruct1.m_iMinitypeDataMeterReadSelectIntervalIndex = LR5000Settings1.IntervalIndex;
				statesStruct1.m_iMinitypeDataMeterReadSelectIntervalSec = LR5000Settings1.IntervalSec;
				statesStruct1.m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS = Tool.ToDate(recoedData1.StartTime);
				statesStruct1.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS = Tool.ToDate(recoedData1.FirstDataTime);
				statesStruct1.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS = Tool.ToDate(recoedData1.LastDataTime);
				// Convert.ToInt32 throws OverflowException if the record count does not fit in an
				// int.
				statesStruct1.m_iMinitypeDataMeterReadSelectRegisterTimes = Convert.ToInt32(recoedData1.RecordTimeCount);
				statesStruct1.m_strNewDataName = "";
				statesStruct1.m_strNewDataPath = "";

				statesStruct1.m_iRecMode = LR5000Settings1.RecMode;
				// The read flag decides list order and whether Next is allowed, so it must be set
				// before the struct is added.
				short valid1 = judgeCollect.JudgeData(LR5000Settings1, recoedData1);
				if (valid1 == 5)
				{
					statesStruct1.m_bMinitypeDataMeterReadSelectNewDataIsReaded = true;
				}
				else
				{
					statesStruct1.m_bMinitypeDataMeterReadSelectNewDataIsReaded = false;
				}

				MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct1);

			}

			// Builds the second record's struct exactly as for the first, then inserts it so that
			// unread records come first and, among records with the same flag, the later start
			// time comes first.
			if (recoedData2.RecordTimeCount > 0)
			{
				if (!SerialCommunication.Receive_LR5000DataSetting(MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber, recoedData2.RecordID, ref LR5000Settings2))
				{
					return;
				}
				statesStruct2 = new MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct();
				statesStruct2.m_strMinitypeDataMeterReadSelectModeName = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
				statesStruct2.m_strMinitypeDataMeterReadSelectSerialNumber = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber;
				statesStruct2.m_strMinitypeDataMeterReadSelectMachineGenusComment = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
				statesStruct2.m_bMinitypeDataMeterReadSelectNewDataIsReaded = false;
				statesStruct2.m_bMinitypeDataMeterReadSelectUseCH1 = LR5000Settings2.CH1.Enabled;
				statesStruct2.m_bMinitypeDataMeterReadSelectUseCH2 = LR5000Settings2.CH2.Enabled;
				statesStruct2.m_strMinitypeDataMeterReadSelectRecordID = recoedData2.RecordID.ToString();
				statesStruct2.m_strMinitypeDataMeterReadSelectStartYYYYMMDD = Tool.ToDate(recoedData2.StartTime);
				statesStruct2.m_strMinitypeDataMeterReadSelectCH1Comment = LR5000Settings2.CH1_Comment;
				statesStruct2.m_strMinitypeDataMeterReadSelectCH2Comment = LR5000Settings2.CH2_Comment;
				if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName == "LR5031" || MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName == "LR5041")
				{
					statesStruct2.m_strMinitypeDataMeterReadSelectCH1Unit = "m" + LR5000Settings2.CH1.UnitString;
					statesStruct2.m_strMinitypeDataMeterReadSelectCH2Unit = "m" + LR5000Settings2.CH2.UnitString;
				}
				else
				{
					statesStruct2.m_strMinitypeDataMeterReadSelectCH1Unit = LR5000Settings2.CH1.UnitString;
					statesStruct2.m_strMinitypeDataMeterReadSelectCH2Unit = LR5000Settings2.CH2.UnitString;
				}
				statesStruct2.m_strMinitypeDataMeterReadSelectRegisterInterval = LR5000Settings2.IntervalSec.ToString();
				statesStruct2.m_iMinitypeDataMeterReadSelectIntervalIndex = LR5000Settings2.IntervalIndex;
				statesStruct2.m_iMinitypeDataMeterReadSelectIntervalSec = LR5000Settings2.IntervalSec;
				statesStruct2.m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS = Tool.ToDate(recoedData2.StartTime);
				statesStruct2.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS = Tool.ToDate(recoedData2.FirstDataTime);
				statesStruct2.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS = Tool.ToDate(recoedData2.LastDataTime);
				statesStruct2.m_iMinitypeDataMeterReadSelectRegisterTimes = Convert.ToInt32(recoedData2.RecordTimeCount);
				statesStruct2.m_strNewDataName = "";
				statesStruct2.m_strNewDataPath = "";

				statesStruct2.m_iRecMode = LR5000Settings2.RecMode;
				short valid2 = judgeCollect.JudgeData(LR5000Settings2, recoedData2);
				if (valid2 == 5)
				{
					statesStruct2.m_bMinitypeDataMeterReadSelectNewDataIsReaded = true;
				}
				else
				{
					statesStruct2.m_bMinitypeDataMeterReadSelectNewDataIsReaded = false;
				}
				// Count above zero here means the first record was added, so statesStruct1 holds
				// real values and the comparison below is meaningful.
				if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 0)
				{
					if (statesStruct2.m_bMinitypeDataMeterReadSelectNewDataIsReaded == statesStruct1.m_bMinitypeDataMeterReadSelectNewDataIsReaded)
					{
						// Example: first record started earlier than the second and both are
						// unread, so the second moves to index 0 and the first is appended after
						// it. With equal start times the first record keeps index 0.
						if (recoedData2.StartTime > recoedData1.StartTime)
						{
							// Index 0 is overwritten and the displaced first record is appended,
							// which swaps the two while keeping all three lists aligned.
							MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = statesStruct2;
							MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct1);

							MinitypeDataMeterReadDataStruct.m_ListInfoRecBase[0] = recoedData2;
							MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData1);
							MinitypeDataMeterReadDataStruct.m_ListLR5000Settings[0] = LR5000Settings2;
							MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings1);
						}
						else
						{
							MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct2);
							MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData2);
							MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings2);
						}
					}
					else if (statesStruct1.m_bMinitypeDataMeterReadSelectNewDataIsReaded == true)
					{
						// First record is already read and the second is not, so the unread second
						// record takes index 0.
						MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = statesStruct2;
						MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct1);

						MinitypeDataMeterReadDataStruct.m_ListInfoRecBase[0] = recoedData2;
						MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData1);
						MinitypeDataMeterReadDataStruct.m_ListLR5000Settings[0] = LR5000Settings2;
						MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings1);
					}
					else
					{
						// First record unread and second already read: the second stays behind it
						// at index 1.
						MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct2);
						MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData2);
						MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings2);
					}

				}
				else
				{
					// Only the second slot had data, so it becomes the sole entry at index 0.
					MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Add(statesStruct2);
					MinitypeDataMeterReadDataStruct.m_ListInfoRecBase.Add(recoedData2);
					MinitypeDataMeterReadDataStruct.m_ListLR5000Settings.Add(LR5000Settings2);
				}
			}




			// The entry at index 0 always goes to the upper grid; the lower grid is filled only
			// when a second entry exists.
			if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 0)
			{
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct states1 = (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0];

				m_MinitypeDataMeterReadShowDataInfoDataGridView.Visible = true;
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[0].SetValues(new Object[] { rm.GetString("Res_strCHComment"), states1.m_strMinitypeDataMeterReadSelectCH1Comment, states1.m_strMinitypeDataMeterReadSelectCH2Comment });
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[1].SetValues(new Object[] { rm.GetString("Res_strUnit"), states1.m_strMinitypeDataMeterReadSelectCH1Unit, states1.m_strMinitypeDataMeterReadSelectCH2Unit });
				// Interval, period and count are written into both channel columns so the paint
				// handler can draw them once, centered across CH1 and CH2.
				string strShowInterval1 = SerialCommunication.RegisterIntervalIntToString(states1.m_iMinitypeDataMeterReadSelectIntervalIndex);
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[2].SetValues(new Object[] { rm.GetString("Res_strInterval"), strShowInterval1, strShowInterval1 });
				// InvariantInfo keeps the date pattern and separators fixed whatever the current
				// culture; the period cell reads first data time, a wave dash, then last data
				// time.
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[3].SetValues(new Object[] { rm.GetString("Res_strPeriod"), states1.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) + "～" + states1.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo), states1.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) + "～" + states1.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) });
				// The count is followed by a localized suffix from the resource set.
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[4].SetValues(new Object[] { rm.GetString("Res_strCount"), states1.m_iMinitypeDataMeterReadSelectRegisterTimes.ToString() + rm.GetString("Res_strKai"), states1.m_iMinitypeDataMeterReadSelectRegisterTimes.ToString() + rm.GetString("Res_strKai") });
				// A channel that is disabled in the record's settings has its column hidden; the
				// paint handler reads this visibility to choose where to center text.
				if (!states1.m_bMinitypeDataMeterReadSelectUseCH2)
				{
					m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].Visible = false;
				}
				else
				{
					m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].Visible = true;
				}
				if (!states1.m_bMinitypeDataMeterReadSelectUseCH1)
				{
					m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].Visible = false;
				}
				else
				{
					m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].Visible = true;
				}

				// The lower group box and the radio group stay hidden when the second record is
				// already read; the grid's own Visible flag is set true either way, but it only
				// shows while its group box is visible.
				if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 1)
				{
					if (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1]).m_bMinitypeDataMeterReadSelectNewDataIsReaded == true)
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = false;
						m_MinitypeDataMeterReadShowDataInfoGroupBox2.Visible = false;
						m_MinitypeDataMeterReadShowDataSelectGroupBox.Visible = false;
					}
					else
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = true;
						m_MinitypeDataMeterReadShowDataInfoGroupBox2.Visible = true;
						m_MinitypeDataMeterReadShowDataSelectGroupBox.Visible = true;
					}
					MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct states2 = (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1];

					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = true;
					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[0].SetValues(new Object[] { rm.GetString("Res_strCHComment"), states2.m_strMinitypeDataMeterReadSelectCH1Comment, states2.m_strMinitypeDataMeterReadSelectCH2Comment });
					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[1].SetValues(new Object[] { rm.GetString("Res_strUnit"), states2.m_strMinitypeDataMeterReadSelectCH1Unit, states2.m_strMinitypeDataMeterReadSelectCH2Unit });
					string strShowInterval2 = SerialCommunication.RegisterIntervalIntToString(states2.m_iMinitypeDataMeterReadSelectIntervalIndex);
					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[2].SetValues(new Object[] { rm.GetString("Res_strInterval"), strShowInterval2, strShowInterval2 });
					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[3].SetValues(new Object[] { rm.GetString("Res_strPeriod"), states2.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) + "～" + states2.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo), states2.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) + "～" + states2.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) });
					m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[4].SetValues(new Object[] { rm.GetString("Res_strCount"), states2.m_iMinitypeDataMeterReadSelectRegisterTimes.ToString() + rm.GetString("Res_strKai"), states2.m_iMinitypeDataMeterReadSelectRegisterTimes.ToString() + rm.GetString("Res_strKai") });
					if (!states2.m_bMinitypeDataMeterReadSelectUseCH2)
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].Visible = false;
					}
					else
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].Visible = true;
					}
					if (!states2.m_bMinitypeDataMeterReadSelectUseCH1)
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].Visible = false;
					}
					else
					{
						m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].Visible = true;
					}
				}

				// When every listed record is already read (both of two, or the only one) and
				// reload is not ticked, Next is disabled and the info icon with both alarm labels
				// is shown. The user can then tick reload to re-enable Next.
				if ((m_MinitypeDataMeterReadAgainCheckBox.Checked == false) && ((MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 1 && ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0]).m_bMinitypeDataMeterReadSelectNewDataIsReaded && ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1]).m_bMinitypeDataMeterReadSelectNewDataIsReaded) || (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count == 1 && ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0]).m_bMinitypeDataMeterReadSelectNewDataIsReaded)))
				{
					m_MinitypeDataMeterReadNextButton.Enabled = false;
					m_MinitypeDataMeterReadPictureBox.Visible = true;
					m_MinitypeDataMeterReadAlarmLabel1.Visible = true;
					m_MinitypeDataMeterReadAlarmLabel2.Visible = true;
				}
			}
			else
			{
				// No record had data: both grids are hidden, the no-data label shown and Next
				// disabled, with no alarm.
				m_MinitypeDataMeterReadShowDataInfoDataGridView.Visible = false;
				m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = false;
				m_MinitypeDataMeterReadShowNoDataLabel.Visible = true;
				m_MinitypeDataMeterReadNextButton.Enabled = false;
				m_MinitypeDataMeterReadPictureBox.Visible = false;
				m_MinitypeDataMeterReadAlarmLabel1.Visible = false;
				m_MinitypeDataMeterReadAlarmLabel2.Visible = false;
			}
		}

		/// <summary>
		/// Custom drawing for the upper grid. Cells in CH1/CH2 columns from row 2 down (interval,
		/// period, count) are painted so their shared text looks like one centered value across
		/// both columns. The header row, the label column and rows 0–1 fall to the else branch and
		/// get the grid's normal painting.
		/// </summary>
		private void MinitypeDataMeterReadShowDataInfoDataGridView_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
		{

			if (e.ColumnIndex > 0 && e.RowIndex > 1 && e.RowIndex < m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows.Count)
			{
				// Brushes and pen are created per cell and released by the using blocks.
				using (Brush gridBrush = new SolidBrush(m_MinitypeDataMeterReadShowDataInfoDataGridView.GridColor), backColorBrush = new SolidBrush(e.CellStyle.BackColor))
				using (Pen gridLinePen = new Pen(gridBrush))
				{
					e.Graphics.FillRectangle(backColorBrush, e.CellBounds);


					// Only the last column gets a right border line, so no divider is drawn
					// between CH1 and CH2 in these rows, which makes the pair look like a single
					// cell.
					if (e.ColumnIndex == m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns.Count - 1)
					{
						e.Graphics.DrawLine(gridLinePen, e.CellBounds.Right - 1,
						   e.CellBounds.Top, e.CellBounds.Right - 1,
						   e.CellBounds.Bottom);
					}

					// Every custom-painted cell gets its bottom grid line, because Handled = true
					// suppresses the default borders.
					e.Graphics.DrawLine(gridLinePen, e.CellBounds.Left,
					   e.CellBounds.Bottom - 1, e.CellBounds.Right - 1,
					   e.CellBounds.Bottom - 1);


					// Both widths are read from the current row because the Fill columns resize
					// with the grid; their sum is the width of the merged area.
					int iCell1Width = m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[e.RowIndex].Cells[1].Size.Width;
					int iCell2Width = m_MinitypeDataMeterReadShowDataInfoDataGridView.Rows[e.RowIndex].Cells[2].Size.Width;
					int iCell12Width = iCell1Width + iCell2Width;
					// Requires a non-null cell value; the empty strings seeded at setup guarantee
					// this before data is shown.
					int iStringHegiht = (int)e.Graphics.MeasureString(e.Value.ToString(), e.CellStyle.Font).Height;
					int iStringWidth = (int)e.Graphics.MeasureString(e.Value.ToString(), e.CellStyle.Font).Width;
					int iCellHeight = e.CellBounds.Height;
					// Both channels visible: both cells draw the same string at the same absolute
					// spot. Example: widths 138 and 138 with text 100 wide; column 1 draws at its
					// left + (276 - 100) / 2 = +88. Column 2 draws at its left + 88 - 138 = -50,
					// the same point, because column 2 starts 138 pixels to the right.
					if (m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].Visible == true && m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].Visible == true)
					{
						if (e.ColumnIndex == 1)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell12Width - iStringWidth) / 2,
								e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}

						else if (e.ColumnIndex == 2)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell12Width - iStringWidth) / 2 - iCell1Width,
								e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					else if (m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[2].Visible == false)
					{
						// CH2 hidden: the text is centered within column 1's own width only.
						if (e.ColumnIndex == 1)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell1Width - iStringWidth) / 2, e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					else if (m_MinitypeDataMeterReadShowDataInfoDataGridView.Columns[1].Visible == false)
					{
						// CH1 hidden: the text is centered within column 2's own width only.
						if (e.ColumnIndex == 2)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell2Width - iStringWidth) / 2, e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					// Marks the cell as fully painted so the grid does not draw its default
					// content over the custom text.
					e.Handled = true;
				}
			}
			else
			{
				// Normal cells are painted explicitly with background and content, then flagged as
				// handled.
				e.Handled = true;
				e.PaintBackground(e.CellBounds, true);
				e.PaintContent(e.CellBounds);
			}

		}

		/// <summary>
		/// Same merged-cell painting as the upper grid's handler, applied to the lower grid and
		/// reading its own column widths and visibility.
		/// </summary>
		private void MinitypeDataMeterReadShowDataInfoDataGridView2_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
		{
			if (e.ColumnIndex > 0 && e.RowIndex > 1 && e.RowIndex < m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows.Count)
			{
				using (Brush gridBrush = new SolidBrush(m_MinitypeDataMeterReadShowDataInfoDataGridView2.GridColor), backColorBrush = new SolidBrush(e.CellStyle.BackColor))
				using (Pen gridLinePen = new Pen(gridBrush))
				{
					e.Graphics.FillRectangle(backColorBrush, e.CellBounds);


					if (e.ColumnIndex == m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns.Count - 1)
					{
						e.Graphics.DrawLine(gridLinePen, e.CellBounds.Right - 1,
						   e.CellBounds.Top, e.CellBounds.Right - 1,
						   e.CellBounds.Bottom);
					}

					e.Graphics.DrawLine(gridLinePen, e.CellBounds.Left,
					   e.CellBounds.Bottom - 1, e.CellBounds.Right - 1,
					   e.CellBounds.Bottom - 1);


					int iCell1Width = m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[e.RowIndex].Cells[1].Size.Width;
					int iCell2Width = m_MinitypeDataMeterReadShowDataInfoDataGridView2.Rows[e.RowIndex].Cells[2].Size.Width;
					int iCell12Width = iCell1Width + iCell2Width;
					int iStringHegiht = (int)e.Graphics.MeasureString(e.Value.ToString(), e.CellStyle.Font).Height;
					int iStringWidth = (int)e.Graphics.MeasureString(e.Value.ToString(), e.CellStyle.Font).Width;
					int iCellHeight = e.CellBounds.Height;
					if (m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].Visible == true && m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].Visible == true)
					{
						if (e.ColumnIndex == 1)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell12Width - iStringWidth) / 2,
								e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}

						else if (e.ColumnIndex == 2)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell12Width - iStringWidth) / 2 - iCell1Width,
								e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					else if (m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[2].Visible == false)
					{
						if (e.ColumnIndex == 1)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell1Width - iStringWidth) / 2, e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					else if (m_MinitypeDataMeterReadShowDataInfoDataGridView2.Columns[1].Visible == false)
					{
						if (e.ColumnIndex == 2)
						{
							e.Graphics.DrawString((String)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (iCell2Width - iStringWidth) / 2, e.CellBounds.Y + (iCellHeight - iStringHegiht) / 2);
						}
					}
					e.Handled = true;
				}
			}
			else
			{
				e.Handled = true;
				e.PaintBackground(e.CellBounds, true);
				e.PaintContent(e.CellBounds);
			}
		}

		/// <summary>
		/// Loads the saved read options for the selected device, records the user's choices in
		/// shared state, then asks MainWindow to continue to the save step. The shared flags are
		/// all set before that final call.
		/// </summary>
		private void MinitypeDataMeterReadNextButton_Click(object sender, EventArgs e)
		{
			// The settings folder is a sibling of the per-user application data folder: the last
			// path segment is cut off and LR5000Setings\Module\LR5000 appended.
			string strPath = Application.LocalUserAppDataPath;
			string strFilePaht = strPath.Substring(0, strPath.LastIndexOf(Path.DirectorySeparatorChar));
			strFilePaht += "\\LR5000Setings";
			strFilePaht += "\\Module";
			string strFilePathLR5000 = strFilePaht + "\\LR5000";

			// One options file per device, named REC_ followed by the selected serial number and
			// .ini.
			string strLoadINIFileString = "REC_" + MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ".ini";

			// With no saved file, fixed defaults are placed in MinitypeDataMeterReadOldDeploy:
			// naming by options, graph shown, empty names and folder, and the three naming options
			// set to 6, 6 and 5.
			if (!File.Exists(strFilePathLR5000 + "\\" + strLoadINIFileString))
			{
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions = true;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = "";
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName = "";
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1 = 6;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2 = 6;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3 = 5;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder = "";
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = true;
			}
			else
			{
				// An existing file is read through ReadRECFileOfMinitypeDataMeter instead of
				// applying the defaults.
				ReadOrWriteIniFile.ReadWriteIniFile.ReadRECFileOfMinitypeDataMeter(strFilePathLR5000 + "\\" + strLoadINIFileString);
			}

			// Exactly one of the three flags ends up true; when neither New nor Old is checked,
			// All is chosen.
			if (m_MinitypeDataMeterReadNewButton.Checked == true)
			{
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly = true;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly = false;
			}
			else if (m_MinitypeDataMeterReadOldButton.Checked == true)
			{
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly = true;
			}
			else
			{
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll = true;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly = false;
				MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly = false;
			}
			// The reload choice travels with the selection flags so the next step can tell whether
			// already-read data should be read again.
			MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadReLoad = m_MinitypeDataMeterReadAgainCheckBox.Checked;
			((MainWindow)(this.ParentForm)).MinitypeDataMeterReadToSaveMethod();
		}

		/// <summary>
		/// Asks MainWindow to switch its child view with index 0.
		/// </summary>
		private void MinitypeDataMeterReadReturnButton_Click(object sender, EventArgs e)
		{
			((MainWindow)(this.ParentForm)).ShowOrHideChildWindow(0);
		}

		/// <summary>
		/// Recomputes whether Next may be pressed whenever reload is toggled. With reload ticked
		/// and any record listed, Next is enabled. Otherwise Next is enabled only if at least one
		/// listed record is not yet read. Example: two records both read and reload unticked gives
		/// false, so Next is disabled.
		/// </summary>
		private void m_MinitypeDataMeterReadAgainCheckBox_CheckedChanged(object sender, EventArgs e)
		{
			if (m_MinitypeDataMeterReadAgainCheckBox.Checked == true && MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 0)
			{
				m_MinitypeDataMeterReadNextButton.Enabled = true;
			}
			else if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count < 0)
			{
				m_MinitypeDataMeterReadNextButton.Enabled = false;
			}
			else
			{
				// Starts false so an empty list also leaves Next disabled; the loop stops at the
				// first unread record.
				bool b = false;
				for (int i = 0; i < MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count; i++)
				{
					if (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[i]).m_bMinitypeDataMeterReadSelectNewDataIsReaded == false)
					{
						b = true;
						break;
					}
				}//end for  i
				m_MinitypeDataMeterReadNextButton.Enabled = b;
			}
		}

		/// <summary>
		/// Double-clicking the info icon reveals the lower grid and the data selection group when a
		/// second record exists, even if that record is already read and was hidden.
		/// </summary>
		private void m_MinitypeDataMeterReadPictureBox_DoubleClick(object sender, EventArgs e)
		{
			if (MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct.Count > 1)
			{
				m_MinitypeDataMeterReadShowDataInfoDataGridView2.Visible = true;
				m_MinitypeDataMeterReadShowDataInfoGroupBox2.Visible = true;
				m_MinitypeDataMeterReadShowDataSelectGroupBox.Visible = true;
			}
		}

		/// <summary>
		/// Standard control disposal: the component container is released only when disposing is
		/// true, then the base class cleans up the child controls.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Creates and lays out every child control, sets the grids' read-only cell styles, and
		/// wires the click, double-click, CheckedChanged and CellPainting handlers used above.
		/// </summary>
		private void InitializeComponent()
		{
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
			this.m_MinitypeDataMeterReadAlarmLabel2 = new System.Windows.Forms.Label();
			this.m_MinitypeDataMeterReadAgainCheckBox = new System.Windows.Forms.CheckBox();
			this.m_MinitypeDataMeterReadAlarmLabel1 = new System.Windows.Forms.Label();
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox = new System.Windows.Forms.GroupBox();
			this.m_MinitypeDataMeterReadAllButton = new System.Windows.Forms.RadioButton();
			this.m_MinitypeDataMeterReadOldButton = new System.Windows.Forms.RadioButton();
			this.m_MinitypeDataMeterReadNewButton = new System.Windows.Forms.RadioButton();
			this.m_MinitypeDataMeterReadPictureBox = new System.Windows.Forms.PictureBox();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2 = new System.Windows.Forms.GroupBox();
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2 = new System.Windows.Forms.DataGridView();
			this.m_MinitypeDataMeterReadReturnButton = new System.Windows.Forms.Button();
			this.m_MinitypeDataMeterReadNextButton = new System.Windows.Forms.Button();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox = new System.Windows.Forms.GroupBox();
			this.m_MinitypeDataMeterReadShowNoDataLabel = new System.Windows.Forms.Label();
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView = new System.Windows.Forms.DataGridView();
			this.groupBox1.SuspendLayout();
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadPictureBox)).BeginInit();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadShowDataInfoDataGridView2)).BeginInit();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadShowDataInfoDataGridView)).BeginInit();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadAlarmLabel2);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadAgainCheckBox);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadAlarmLabel1);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadShowDataSelectGroupBox);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadPictureBox);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadShowDataInfoGroupBox2);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadReturnButton);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadNextButton);
			this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadShowDataInfoGroupBox);
			this.groupBox1.Location = new System.Drawing.Point(2, -8);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(710, 411);
			this.groupBox1.TabIndex = 1;
			this.groupBox1.TabStop = false;
			// 
			// m_ShowImageTwoLabel
			// 
			this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(525, 33);
			this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
			this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(160, 120);
			this.m_ShowImageTwoLabel.TabIndex = 2;
			// 
			// m_MinitypeDataMeterReadAlarmLabel2
			// 
			this.m_MinitypeDataMeterReadAlarmLabel2.AutoSize = true;
			this.m_MinitypeDataMeterReadAlarmLabel2.Location = new System.Drawing.Point(93, 378);
			this.m_MinitypeDataMeterReadAlarmLabel2.Name = "m_MinitypeDataMeterReadAlarmLabel2";
			this.m_MinitypeDataMeterReadAlarmLabel2.Size = new System.Drawing.Size(13, 12);
			this.m_MinitypeDataMeterReadAlarmLabel2.TabIndex = 22;
			this.m_MinitypeDataMeterReadAlarmLabel2.Text = "  ";
			// 
			// m_MinitypeDataMeterReadAgainCheckBox
			// 
			this.m_MinitypeDataMeterReadAgainCheckBox.AutoSize = true;
			this.m_MinitypeDataMeterReadAgainCheckBox.Location = new System.Drawing.Point(253, 379);
			this.m_MinitypeDataMeterReadAgainCheckBox.Name = "m_MinitypeDataMeterReadAgainCheckBox";
			this.m_MinitypeDataMeterReadAgainCheckBox.Size = new System.Drawing.Size(32, 16);
			this.m_MinitypeDataMeterReadAgainCheckBox.TabIndex = 4;
			this.m_MinitypeDataMeterReadAgainCheckBox.Text = "  ";
			this.m_MinitypeDataMeterReadAgainCheckBox.UseVisualStyleBackColor = true;
			this.m_MinitypeDataMeterReadAgainCheckBox.CheckedChanged += new System.EventHandler(this.m_MinitypeDataMeterReadAgainCheckBox_CheckedChanged);
			// 
			// m_MinitypeDataMeterReadAlarmLabel1
			// 
			this.m_MinitypeDataMeterReadAlarmLabel1.AutoSize = true;
			this.m_MinitypeDataMeterReadAlarmLabel1.Location = new System.Drawing.Point(93, 362);
			this.m_MinitypeDataMeterReadAlarmLabel1.Name = "m_MinitypeDataMeterReadAlarmLabel1";
			this.m_MinitypeDataMeterReadAlarmLabel1.Size = new System.Drawing.Size(13, 12);
			this.m_MinitypeDataMeterReadAlarmLabel1.TabIndex = 21;
			this.m_MinitypeDataMeterReadAlarmLabel1.Text = "  ";
			// 
			// m_MinitypeDataMeterReadShowDataSelectGroupBox
			// 
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Controls.Add(this.m_MinitypeDataMeterReadAllButton);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Controls.Add(this.m_MinitypeDataMeterReadOldButton);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Controls.Add(this.m_MinitypeDataMeterReadNewButton);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.ForeColor = System.Drawing.SystemColors.ControlText;
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Location = new System.Drawing.Point(506, 187);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Name = "m_MinitypeDataMeterReadShowDataSelectGroupBox";
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Size = new System.Drawing.Size(194, 116);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.TabIndex = 3;
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.TabStop = false;
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.Text = "  ";
			// 
			// m_MinitypeDataMeterReadAllButton
			// 
			this.m_MinitypeDataMeterReadAllButton.AutoSize = true;
			this.m_MinitypeDataMeterReadAllButton.Location = new System.Drawing.Point(7, 76);
			this.m_MinitypeDataMeterReadAllButton.Name = "m_MinitypeDataMeterReadAllButton";
			this.m_MinitypeDataMeterReadAllButton.Size = new System.Drawing.Size(31, 16);
			this.m_MinitypeDataMeterReadAllButton.TabIndex = 2;
			this.m_MinitypeDataMeterReadAllButton.TabStop = true;
			this.m_MinitypeDataMeterReadAllButton.Text = "  ";
			this.m_MinitypeDataMeterReadAllButton.UseVisualStyleBackColor = true;
			// 
			// m_MinitypeDataMeterReadOldButton
			// 
			this.m_MinitypeDataMeterReadOldButton.AutoSize = true;
			this.m_MinitypeDataMeterReadOldButton.Location = new System.Drawing.Point(7, 54);
			this.m_MinitypeDataMeterReadOldButton.Name = "m_MinitypeDataMeterReadOldButton";
			this.m_MinitypeDataMeterReadOldButton.Size = new System.Drawing.Size(31, 16);
			this.m_MinitypeDataMeterReadOldButton.TabIndex = 1;
			this.m_MinitypeDataMeterReadOldButton.Text = "  ";
			this.m_MinitypeDataMeterReadOldButton.UseVisualStyleBackColor = true;
			// 
			// m_MinitypeDataMeterReadNewButton
			// 
			this.m_MinitypeDataMeterReadNewButton.AutoSize = true;
			this.m_MinitypeDataMeterReadNewButton.Checked = true;
			this.m_MinitypeDataMeterReadNewButton.Location = new System.Drawing.Point(7, 32);
			this.m_MinitypeDataMeterReadNewButton.Name = "m_MinitypeDataMeterReadNewButton";
			this.m_MinitypeDataMeterReadNewButton.Size = new System.Drawing.Size(31, 16);
			this.m_MinitypeDataMeterReadNewButton.TabIndex = 0;
			this.m_MinitypeDataMeterReadNewButton.TabStop = true;
			this.m_MinitypeDataMeterReadNewButton.Text = "  ";
			this.m_MinitypeDataMeterReadNewButton.UseVisualStyleBackColor = true;
			// 
			// m_MinitypeDataMeterReadPictureBox
			// 
			this.m_MinitypeDataMeterReadPictureBox.Location = new System.Drawing.Point(38, 353);
			this.m_MinitypeDataMeterReadPictureBox.Name = "m_MinitypeDataMeterReadPictureBox";
			this.m_MinitypeDataMeterReadPictureBox.Size = new System.Drawing.Size(46, 46);
			this.m_MinitypeDataMeterReadPictureBox.TabIndex = 20;
			this.m_MinitypeDataMeterReadPictureBox.TabStop = false;
			this.m_MinitypeDataMeterReadPictureBox.DoubleClick += new System.EventHandler(this.m_MinitypeDataMeterReadPictureBox_DoubleClick);
			// 
			// m_MinitypeDataMeterReadShowDataInfoGroupBox2
			// 
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.Controls.Add(this.m_MinitypeDataMeterReadShowDataInfoDataGridView2);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.ForeColor = System.Drawing.SystemColors.ControlText;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.Location = new System.Drawing.Point(17, 187);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.Name = "m_MinitypeDataMeterReadShowDataInfoGroupBox2";
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.Size = new System.Drawing.Size(472, 155);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.TabIndex = 1;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.TabStop = false;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.Text = "  ";
			// 
			// m_MinitypeDataMeterReadShowDataInfoDataGridView2
			// 
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.AllowUserToAddRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.AllowUserToDeleteRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.AllowUserToResizeRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle2.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.DefaultCellStyle = dataGridViewCellStyle2;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.Location = new System.Drawing.Point(6, 15);
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.Name = "m_MinitypeDataMeterReadShowDataInfoDataGridView2";
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.ReadOnly = true;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.RowHeadersVisible = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.RowTemplate.Height = 21;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.ShowCellToolTips = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.Size = new System.Drawing.Size(460, 134);
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.TabIndex = 0;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.TabStop = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView2.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.MinitypeDataMeterReadShowDataInfoDataGridView2_CellPainting);
			// 
			// m_MinitypeDataMeterReadReturnButton
			// 
			this.m_MinitypeDataMeterReadReturnButton.Location = new System.Drawing.Point(620, 366);
			this.m_MinitypeDataMeterReadReturnButton.Name = "m_MinitypeDataMeterReadReturnButton";
			this.m_MinitypeDataMeterReadReturnButton.Size = new System.Drawing.Size(85, 40);
			this.m_MinitypeDataMeterReadReturnButton.TabIndex = 6;
			this.m_MinitypeDataMeterReadReturnButton.Text = "  ";
			this.m_MinitypeDataMeterReadReturnButton.UseVisualStyleBackColor = true;
			this.m_MinitypeDataMeterReadReturnButton.Click += new System.EventHandler(this.MinitypeDataMeterReadReturnButton_Click);
			// 
			// m_MinitypeDataMeterReadNextButton
			// 
			this.m_MinitypeDataMeterReadNextButton.Location = new System.Drawing.Point(530, 366);
			this.m_MinitypeDataMeterReadNextButton.Name = "m_MinitypeDataMeterReadNextButton";
			this.m_MinitypeDataMeterReadNextButton.Size = new System.Drawing.Size(85, 40);
			this.m_MinitypeDataMeterReadNextButton.TabIndex = 5;
			this.m_MinitypeDataMeterReadNextButton.Text = "  ";
			this.m_MinitypeDataMeterReadNextButton.UseVisualStyleBackColor = true;
			this.m_MinitypeDataMeterReadNextButton.Click += new System.EventHandler(this.MinitypeDataMeterReadNextButton_Click);
			// 
			// m_MinitypeDataMeterReadShowDataInfoGroupBox
			// 
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Controls.Add(this.m_MinitypeDataMeterReadShowNoDataLabel);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Controls.Add(this.m_MinitypeDataMeterReadShowDataInfoDataGridView);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.ForeColor = System.Drawing.SystemColors.ControlText;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Location = new System.Drawing.Point(17, 25);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Name = "m_MinitypeDataMeterReadShowDataInfoGroupBox";
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Size = new System.Drawing.Size(472, 155);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.TabIndex = 0;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.TabStop = false;
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.Text = "  ";
			// 
			// m_MinitypeDataMeterReadShowNoDataLabel
			// 
			this.m_MinitypeDataMeterReadShowNoDataLabel.AutoSize = true;
			this.m_MinitypeDataMeterReadShowNoDataLabel.Location = new System.Drawing.Point(19, 30);
			this.m_MinitypeDataMeterReadShowNoDataLabel.Name = "m_MinitypeDataMeterReadShowNoDataLabel";
			this.m_MinitypeDataMeterReadShowNoDataLabel.Size = new System.Drawing.Size(13, 12);
			this.m_MinitypeDataMeterReadShowNoDataLabel.TabIndex = 1;
			this.m_MinitypeDataMeterReadShowNoDataLabel.Text = "  ";
			this.m_MinitypeDataMeterReadShowNoDataLabel.Visible = false;
			// 
			// m_MinitypeDataMeterReadShowDataInfoDataGridView
			// 
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.AllowUserToAddRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.AllowUserToDeleteRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.AllowUserToResizeRows = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
			dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle3.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle3;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle4.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.DefaultCellStyle = dataGridViewCellStyle4;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.Location = new System.Drawing.Point(6, 15);
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.Name = "m_MinitypeDataMeterReadShowDataInfoDataGridView";
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.ReadOnly = true;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.RowHeadersVisible = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.RowTemplate.Height = 21;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.ShowCellToolTips = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.Size = new System.Drawing.Size(460, 134);
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.TabIndex = 0;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.TabStop = false;
			this.m_MinitypeDataMeterReadShowDataInfoDataGridView.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.MinitypeDataMeterReadShowDataInfoDataGridView_CellPainting);
			// 
			// IMinitypeDataMeterReadSelectEquipmentTwo
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.groupBox1);
			this.Name = "IMinitypeDataMeterReadSelectEquipmentTwo";
			this.Size = new System.Drawing.Size(712, 404);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.ResumeLayout(false);
			this.m_MinitypeDataMeterReadShowDataSelectGroupBox.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadPictureBox)).EndInit();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadShowDataInfoDataGridView2)).EndInit();
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.ResumeLayout(false);
			this.m_MinitypeDataMeterReadShowDataInfoGroupBox.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadShowDataInfoDataGridView)).EndInit();
			this.ResumeLayout(false);

		}
	}
}
