/*
 * Lists the records held by the chosen collector and lets the user tick which ones to read.
 * ShowCurrentSelectDataInfo asks the collector over the serial link, first for its memory and then
 * for its card, and turns each answer into a record in the shared abstract list. ShowFilterValues
 * and ShowRecords then filter that list into the grid, whose row tags point back into it, so the
 * list must be filled before SetReadRecords runs. SetReadRecords copies the ticked records into
 * the shared temporary list. The base screen then moves on to the save-method screen, while the
 * derived screen names each record from the options and opens the read dialog at once. The static
 * helpers take the serial link as an argument rather than a screen field.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Resources;
using System.Threading;
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;
using Brilavel.LR5000Utility;
using Daltedor.LibLRBuss;
using DataCollectorReadDataStructFile;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// Reading a data collector: the records that the chosen collector holds in its memory and on
    /// its card, the ones not read yet checked; the user picks those to read, then goes on to
    /// the choice of how they are saved (IDataCollectorReadSaveMethod). The records are kept in
    /// m_ArrayListDataCollectorReadDataAbstractStruct, the ones picked in m_ArrayListReadDataTmpStruct.
    /// </summary>
    public class IDataCollectorReadSelectEquipmentTwo : UserControl
    {
        /// <summary>
        /// Used for the captions and column headers, and by ShowRecords for the text of the
        /// read-status column.
        /// </summary>
        protected ResourceManager rm;
        /// <summary>
        /// Set from MainWindow in ShowCurrentSelectDataInfo; ShowRecords uses it to turn the
        /// interval index into text.
        /// </summary>
        private SerialCommunicationClass m_SerialCommunication;

        private GroupBox m_DataCollectorReadSelectGroupBox;
        private DataGridView m_DataCollectorReadSelectDataGridView;
        private RadioButton m_ShowAllRadioButton;
        private RadioButton m_ByKishyuRadioButton;
        private RadioButton m_BySerialNoRadioButton;
        private RadioButton m_ByCommentRadioButton;
        private ComboBox m_TypeDataComboBox;
        private CheckBox m_ShowOldDataCheckBox;
        private Label m_NoDataLabel;
        private Button m_RenewButton;
        protected Button m_NextButton;
        private Button m_ReturnButton;

        /// <summary>
        /// The public screen uses the "Two" resource set and the next-screen caption; the derived
        /// screen passes its own resource set and caption key.
        /// </summary>
        public IDataCollectorReadSelectEquipmentTwo() : this("JalvoZa.Res_DataCollectorRead.Res_SelectCollectorTwo", "Res_btnToNext")
        {
        }

        protected IDataCollectorReadSelectEquipmentTwo(string strResource, string strNextKey)
        {
            rm = ResClass.GetResourceManager(strResource);
            InitializeComponent();
            m_DataCollectorReadSelectGroupBox.Text = rm.GetString("Res_grp");
            m_ShowAllRadioButton.Text = rm.GetString("Res_rdoShowAll");
            m_ByKishyuRadioButton.Text = rm.GetString("Res_rdoByKishyu");
            m_BySerialNoRadioButton.Text = rm.GetString("Res_rdoBySerialNo");
            m_ByCommentRadioButton.Text = rm.GetString("Res_rdoByComment");
            m_ShowOldDataCheckBox.Text = rm.GetString("Res_chkShowOldData");
            m_NoDataLabel.Text = rm.GetString("Res_lblNoData");
            m_RenewButton.Text = rm.GetString("Res_btnRenew");
            m_NextButton.Text = rm.GetString(strNextKey);
            m_ReturnButton.Text = rm.GetString("Res_btnReturn");
            // Column 0 is the tick box, the only column left editable. The seven read-only text
            // columns follow in the same order as the values added in ShowRecords. Each is named
            // by its resource key.
            m_DataCollectorReadSelectDataGridView.Columns.Add(new DataGridViewCheckBoxColumn());
            foreach (string strKey in new string[] { "Res_strKishyu", "Res_strSerialNo", "Res_strKishyuComment", "Res_strCHinfo", "Res_strInterval", "Res_strPeriod", "Res_strReaded" })
            {
                m_DataCollectorReadSelectDataGridView.Columns.Add(strKey, rm.GetString(strKey));
                m_DataCollectorReadSelectDataGridView.Columns[strKey].ReadOnly = true;
            }
            m_DataCollectorReadSelectDataGridView.Columns[0].HeaderText = rm.GetString("Res_strReadData");
            m_DataCollectorReadSelectDataGridView.Columns[0].Width = 40;
        }

        /// <summary>
        /// Reads the records of the chosen collector, its memory and then its card, and shows them.
        /// </summary>
        public void ShowCurrentSelectDataInfo()
        {
            // The list is cleared first, so when no collector is chosen or none answers, the grid
            // is empty and the no-data label shows.
            DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct.Clear();
            string strSerialNumber = DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber;
            if (strSerialNumber != "" && this.ParentForm is MainWindow)
            {
                m_SerialCommunication = (SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
                this.Cursor = Cursors.WaitCursor;
                // Memory (false) first, then the card (true); records are appended in that order,
                // and each keeps which one it came from.
                foreach (bool bIsSDCard in new bool[] { false, true })
                {
                    foreach (ClassLR5000Info.InfoLR5092RecData recData in ReceiveRecordInfo(m_SerialCommunication, strSerialNumber, bIsSDCard))
                    {
                        DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct.Add(MakeRecord(m_SerialCommunication, recData, bIsSDCard));
                    }
                }
                this.Cursor = Cursors.Default;
            }
            ShowFilterValues();
            ShowRecords();
        }

        /// <summary>The records the collector holds in its memory or on its card; none when it does not answer.</summary>
        internal static ArrayList ReceiveRecordInfo(SerialCommunicationClass serialCommunication, string strSerialNumber, bool bIsSDCard)
        {
            ArrayList recordInfo = new ArrayList();
            // The link's result list is cleared before the request, so no answers from an earlier
            // request remain.
            serialCommunication.Receive_LR5092DataInfo_ClearArrayList();
            if (!serialCommunication.Receive_LR5092DataInfoStart(strSerialNumber, bIsSDCard))
            {
                return recordInfo;
            }
            // Blocks the calling thread, checking every 50 ms, until the link reports that reading
            // has finished.
            while (serialCommunication.Receive_LR5092DataInfo_IsReading)
            {
                Thread.Sleep(50);
            }
            // Only an OK status copies the results; any other status returns the empty list, the
            // same as a failed start.
            if (serialCommunication.Receive_LR5092DataInfo_LastCommStatus == Brilavel.LR5000.Comm.ClassCommManager.CommStatus.OK)
            {
                serialCommunication.Get_Receive_LR5092DataInfo(ref recordInfo);
            }
            return recordInfo;
        }

        /// <summary>A record of a logger as the reading screens keep it; read when the PC holds it whole.</summary>
        internal static DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct MakeRecord(SerialCommunicationClass serialCommunication, ClassLR5000Info.InfoLR5092RecData recData, bool bIsSDCard)
        {
            ClassLR5000Info.LR5000Settings setting = recData.Setting;
            setting.SerialNumber = recData.SerialNumber;
            // Only the last entry of the list is used: for the times, the record count and the
            // read test. The list must hold at least one entry.
            ClassLR5000Info.InfoRecBase infoRecBase = recData.InfoRecoedDataList[recData.InfoRecoedDataList.Count - 1];
            DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = new DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct();
            record.m_strEquipmentModelName = serialCommunication.ModuleNameIntToString(setting.ModuleKind);
            record.m_strEquipmentSerialNumber = recData.SerialNumber.ToString();
            record.m_strEquipmentMachineGenusComment = setting.ModuleComment;
            // Counts as read only when the judgement is CollectOver; any other result leaves the
            // record unread, so its row starts ticked.
            record.m_bIsReaded = new JudgeCollect().JudgeLR5092Data(setting, infoRecBase) == ClassLR5000Info.JudgeCALCResult.CollectOver;
            record.m_bUseCH1 = setting.CH1.Enabled;
            record.m_bUseCH2 = setting.CH2.Enabled;
            record.m_strRecordID = recData.RecordID.ToString();
            record.m_strStartYYYYMMDD = Tool.ToDate(infoRecBase.StartTime).ToString("yyyyMMdd", DateTimeFormatInfo.InvariantInfo);
            record.m_strCH1Comment = setting.CH1_Comment;
            record.m_strCH2Comment = setting.CH2_Comment;
            record.m_strCH1Unit = setting.CH1.Scaling.UnitString;
            record.m_strCH2Unit = setting.CH2.Scaling.UnitString;
            record.m_strRegisterIntervalIndex = setting.IntervalIndex;
            record.m_datStartYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.StartTime);
            record.m_datFirstYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.FirstDataTime);
            record.m_datEndYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.LastDataTime);
            record.m_iRegisterTimes = infoRecBase.RecordTimeCount;
            record.m_iRecMode = setting.RecMode;
            record.m_lsSetting = setting;
            // The record keeps a one-element list holding only that last entry.
            record.m_aryInfoRecoedDataList = new List<ClassLR5000Info.InfoRecBase>(new ClassLR5000Info.InfoRecBase[] { infoRecBase });
            record.m_bIsSDdata = bIsSDCard;
            // Name and path stay empty here; the save-method screen or ReadByOptions fills them
            // in.
            record.m_strNewDataName = "";
            record.m_strNewDataPath = "";
            return record;
        }

        /// <summary>The values of the field the records are picked by, in the drop-down.</summary>
        private void ShowFilterValues()
        {
            // Rebuilds the drop-down with the distinct values of the field picked by the filter
            // button, in first-seen order. Under "show all", FilterValue returns null, so the
            // drop-down stays empty and disabled.
            m_TypeDataComboBox.Items.Clear();
            m_TypeDataComboBox.Enabled = !m_ShowAllRadioButton.Checked;
            foreach (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record in DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct)
            {
                string strValue = FilterValue(record);
                if (strValue != null && !m_TypeDataComboBox.Items.Contains(strValue))
                {
                    m_TypeDataComboBox.Items.Add(strValue);
                }
            }
            if (m_TypeDataComboBox.Items.Count > 0)
            {
                // Choosing the first value raises SelectedIndexChanged, which runs ShowRecords
                // through Filter_Changed.
                m_TypeDataComboBox.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Null means "show all", which is no filter.
        /// </summary>
        private string FilterValue(DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record)
        {
            if (m_ByKishyuRadioButton.Checked)
            {
                return record.m_strEquipmentModelName;
            }
            if (m_BySerialNoRadioButton.Checked)
            {
                return record.m_strEquipmentSerialNumber;
            }
            if (m_ByCommentRadioButton.Checked)
            {
                return record.m_strEquipmentMachineGenusComment;
            }
            return null;
        }

        /// <summary>
        /// The records that the filter lets through, the ones read before only with "show old
        /// data"; the unread ones are checked. The row's Tag is the record's place in the list.
        /// </summary>
        private void ShowRecords()
        {
            m_DataCollectorReadSelectDataGridView.Rows.Clear();
            for (int i = 0; i < DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct.Count; i++)
            {
                DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct[i];
                string strFilter = FilterValue(record);
                // Skips read records unless old data is shown, and skips records whose field
                // differs from the drop-down's choice. For example, filtering by serial with "123"
                // chosen skips a record with serial "456". Under "show all" only the read test
                // applies.
                if ((record.m_bIsReaded && !m_ShowOldDataCheckBox.Checked) || (strFilter != null && strFilter != (string)m_TypeDataComboBox.SelectedItem))
                {
                    continue;
                }
                // With both channels on the text is "CH1:<comment> CH2:<comment>"; with only CH2
                // it is "CH2:<comment>".
                string strCHInfo = (record.m_bUseCH1 ? "CH1:" + record.m_strCH1Comment + " " : "") + (record.m_bUseCH2 ? "CH2:" + record.m_strCH2Comment : "");
                // Runs from the first to the last data time, in invariant format with hours that
                // have no leading zero.
                string strPeriod = record.m_datFirstYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo) + "～" + record.m_datEndYYYYMMDD_HHMMSS.ToString("yyyy-MM-dd H:mm:ss", DateTimeFormatInfo.InvariantInfo);
                // The tick starts as the opposite of the read flag, so unread records are ticked.
                int iRow = m_DataCollectorReadSelectDataGridView.Rows.Add(!record.m_bIsReaded, record.m_strEquipmentModelName, record.m_strEquipmentSerialNumber, record.m_strEquipmentMachineGenusComment,
                    strCHInfo, m_SerialCommunication.RegisterIntervalIntToString(record.m_strRegisterIntervalIndex), strPeriod, rm.GetString(record.m_bIsReaded ? "Res_strReaded1" : "Res_strReaded2"));
                // Hidden records make row and list indexes differ, so the row keeps its list index
                // for SetReadRecords.
                m_DataCollectorReadSelectDataGridView.Rows[iRow].Tag = i;
            }
            m_NoDataLabel.Visible = m_DataCollectorReadSelectDataGridView.Rows.Count == 0;
        }

        /// <summary>
        /// The checked records go into m_ArrayListReadDataTmpStruct, the ones read before to be
        /// read again; the save choices of the collector's REC file are taken up. False when none
        /// is checked.
        /// </summary>
        protected bool SetReadRecords()
        {
            // Commits a tick that is still being edited, so Cells[0] holds its new value.
            m_DataCollectorReadSelectDataGridView.EndEdit();
            DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Clear();
            foreach (DataGridViewRow row in m_DataCollectorReadSelectDataGridView.Rows)
            {
                // Convert.ToBoolean turns a null cell value into false.
                if (Convert.ToBoolean(row.Cells[0].Value))
                {
                    DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStruct.m_ArrayListDataCollectorReadDataAbstractStruct[(int)row.Tag];
                    // Records read before are marked to be read again.
                    record.m_bReLoad = record.m_bIsReaded;
                    DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Add(record);
                }
            }
            if (DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Count == 0)
            {
                return false;
            }
            // Loads the collector's REC file, which sits in the LR5092 application folder under
            // the name "REC_" + serial + ".ini". It is read only when at least one record is
            // ticked.
            ReadOrWriteIniFile.ReadWriteIniFile.ReadRECFileOfDataCollector(LR5092.PublicClass.GetApplicationPath("LR5092") + "\\REC_" + DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber + ".ini");
            return true;
        }

        /// <summary>Next: how the records picked are saved.</summary>
        protected virtual void NextButton_Click(object sender, EventArgs e)
        {
            // With nothing ticked, the screen stays put.
            if (SetReadRecords())
            {
                ((MainWindow)this.ParentForm).DataCollectorReadToSaveMethod();
            }
        }

        private void ReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        private void RenewButton_Click(object sender, EventArgs e)
        {
            // Asks the collector again and rebuilds the rows, so the user's ticks are replaced by
            // the defaults.
            ShowCurrentSelectDataInfo();
        }

        private void FilterRadioButton_CheckedChanged(object sender, EventArgs e)
        {
            // CheckedChanged fires both for the button losing its check and for the one gaining
            // it; only the newly checked one rebuilds, so a switch rebuilds once.
            if (((RadioButton)sender).Checked)
            {
                ShowFilterValues();
                ShowRecords();
            }
        }

        private void Filter_Changed(object sender, EventArgs e)
        {
            // Rows are rebuilt from the list, so ticks made by the user return to their defaults.
            ShowRecords();
        }

        /// <summary>
        /// The Name comes from the runtime type, so the derived screen gets its own name.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_DataCollectorReadSelectGroupBox = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadSelectDataGridView = new System.Windows.Forms.DataGridView();
            this.m_ShowAllRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ByKishyuRadioButton = new System.Windows.Forms.RadioButton();
            this.m_BySerialNoRadioButton = new System.Windows.Forms.RadioButton();
            this.m_ByCommentRadioButton = new System.Windows.Forms.RadioButton();
            this.m_TypeDataComboBox = new System.Windows.Forms.ComboBox();
            this.m_ShowOldDataCheckBox = new System.Windows.Forms.CheckBox();
            this.m_NoDataLabel = new System.Windows.Forms.Label();
            this.m_RenewButton = new System.Windows.Forms.Button();
            this.m_NextButton = new System.Windows.Forms.Button();
            this.m_ReturnButton = new System.Windows.Forms.Button();
            this.m_DataCollectorReadSelectGroupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadSelectDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // m_DataCollectorReadSelectGroupBox
            // 
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_ShowAllRadioButton);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_ByKishyuRadioButton);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_BySerialNoRadioButton);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_ByCommentRadioButton);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_TypeDataComboBox);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_ShowOldDataCheckBox);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_RenewButton);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_NoDataLabel);
            this.m_DataCollectorReadSelectGroupBox.Controls.Add(this.m_DataCollectorReadSelectDataGridView);
            this.m_DataCollectorReadSelectGroupBox.Location = new System.Drawing.Point(45, -7);
            this.m_DataCollectorReadSelectGroupBox.Name = "m_DataCollectorReadSelectGroupBox";
            this.m_DataCollectorReadSelectGroupBox.Size = new System.Drawing.Size(664, 355);
            this.m_DataCollectorReadSelectGroupBox.TabIndex = 0;
            this.m_DataCollectorReadSelectGroupBox.TabStop = false;
            // 
            // m_ShowAllRadioButton
            // 
            this.m_ShowAllRadioButton.Checked = true;
            this.m_ShowAllRadioButton.Location = new System.Drawing.Point(10, 18);
            this.m_ShowAllRadioButton.Name = "m_ShowAllRadioButton";
            this.m_ShowAllRadioButton.Size = new System.Drawing.Size(110, 20);
            this.m_ShowAllRadioButton.TabIndex = 0;
            this.m_ShowAllRadioButton.CheckedChanged += new System.EventHandler(this.FilterRadioButton_CheckedChanged);
            // 
            // m_ByKishyuRadioButton
            // 
            this.m_ByKishyuRadioButton.Location = new System.Drawing.Point(125, 18);
            this.m_ByKishyuRadioButton.Name = "m_ByKishyuRadioButton";
            this.m_ByKishyuRadioButton.Size = new System.Drawing.Size(110, 20);
            this.m_ByKishyuRadioButton.TabIndex = 1;
            this.m_ByKishyuRadioButton.CheckedChanged += new System.EventHandler(this.FilterRadioButton_CheckedChanged);
            // 
            // m_BySerialNoRadioButton
            // 
            this.m_BySerialNoRadioButton.Location = new System.Drawing.Point(240, 18);
            this.m_BySerialNoRadioButton.Name = "m_BySerialNoRadioButton";
            this.m_BySerialNoRadioButton.Size = new System.Drawing.Size(110, 20);
            this.m_BySerialNoRadioButton.TabIndex = 2;
            this.m_BySerialNoRadioButton.CheckedChanged += new System.EventHandler(this.FilterRadioButton_CheckedChanged);
            // 
            // m_ByCommentRadioButton
            // 
            this.m_ByCommentRadioButton.Location = new System.Drawing.Point(355, 18);
            this.m_ByCommentRadioButton.Name = "m_ByCommentRadioButton";
            this.m_ByCommentRadioButton.Size = new System.Drawing.Size(110, 20);
            this.m_ByCommentRadioButton.TabIndex = 3;
            this.m_ByCommentRadioButton.CheckedChanged += new System.EventHandler(this.FilterRadioButton_CheckedChanged);
            // 
            // m_TypeDataComboBox
            // 
            this.m_TypeDataComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_TypeDataComboBox.Location = new System.Drawing.Point(470, 42);
            this.m_TypeDataComboBox.Name = "m_TypeDataComboBox";
            this.m_TypeDataComboBox.Size = new System.Drawing.Size(140, 20);
            this.m_TypeDataComboBox.TabIndex = 4;
            this.m_TypeDataComboBox.SelectedIndexChanged += new System.EventHandler(this.Filter_Changed);
            // 
            // m_ShowOldDataCheckBox
            // 
            this.m_ShowOldDataCheckBox.Location = new System.Drawing.Point(10, 42);
            this.m_ShowOldDataCheckBox.Name = "m_ShowOldDataCheckBox";
            this.m_ShowOldDataCheckBox.Size = new System.Drawing.Size(300, 20);
            this.m_ShowOldDataCheckBox.TabIndex = 5;
            this.m_ShowOldDataCheckBox.CheckedChanged += new System.EventHandler(this.Filter_Changed);
            // 
            // m_RenewButton
            // 
            this.m_RenewButton.Location = new System.Drawing.Point(573, 14);
            this.m_RenewButton.Name = "m_RenewButton";
            this.m_RenewButton.Size = new System.Drawing.Size(85, 26);
            this.m_RenewButton.TabIndex = 6;
            this.m_RenewButton.Click += new System.EventHandler(this.RenewButton_Click);
            // 
            // m_NoDataLabel
            // 
            this.m_NoDataLabel.Location = new System.Drawing.Point(10, 180);
            this.m_NoDataLabel.Name = "m_NoDataLabel";
            this.m_NoDataLabel.Size = new System.Drawing.Size(644, 20);
            this.m_NoDataLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.m_NoDataLabel.Visible = false;
            // 
            // m_DataCollectorReadSelectDataGridView
            // 
            this.m_DataCollectorReadSelectDataGridView.AllowUserToAddRows = false;
            this.m_DataCollectorReadSelectDataGridView.AllowUserToDeleteRows = false;
            this.m_DataCollectorReadSelectDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            this.m_DataCollectorReadSelectDataGridView.Location = new System.Drawing.Point(10, 66);
            this.m_DataCollectorReadSelectDataGridView.Name = "m_DataCollectorReadSelectDataGridView";
            this.m_DataCollectorReadSelectDataGridView.RowHeadersVisible = false;
            this.m_DataCollectorReadSelectDataGridView.Size = new System.Drawing.Size(644, 280);
            this.m_DataCollectorReadSelectDataGridView.TabIndex = 7;
            // 
            // m_NextButton
            // 
            this.m_NextButton.Location = new System.Drawing.Point(527, 358);
            this.m_NextButton.Name = "m_NextButton";
            this.m_NextButton.Size = new System.Drawing.Size(85, 40);
            this.m_NextButton.TabIndex = 8;
            this.m_NextButton.Click += new System.EventHandler(this.NextButton_Click);
            // 
            // m_ReturnButton
            // 
            this.m_ReturnButton.Location = new System.Drawing.Point(620, 358);
            this.m_ReturnButton.Name = "m_ReturnButton";
            this.m_ReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_ReturnButton.TabIndex = 9;
            this.m_ReturnButton.Click += new System.EventHandler(this.ReturnButton_Click);
            // 
            // IDataCollectorReadSelectEquipmentTwo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.m_DataCollectorReadSelectGroupBox);
            this.Controls.Add(this.m_NextButton);
            this.Controls.Add(this.m_ReturnButton);
            this.Name = GetType().Name;
            this.Size = new System.Drawing.Size(712, 404);
            this.m_DataCollectorReadSelectGroupBox.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadSelectDataGridView)).EndInit();
            this.ResumeLayout(false);
        }
    }

    /// <summary>
    /// Reading a data collector, the records saved as the options name them: Start reads the
    /// records picked at once, each into its own file named by the options.
    /// </summary>
    public class IDataCollectorReadSelectEquipment : IDataCollectorReadSelectEquipmentTwo
    {
        /// <summary>
        /// Uses its own resource set and shows the start caption on the next button.
        /// </summary>
        public IDataCollectorReadSelectEquipment() : base("JalvoZa.Res_DataCollectorRead.Res_SelectCollector", "Res_btnStart")
        {
        }

        /// <summary>
        /// Skips the save-method screen: it reads at once and goes to the end screen only when
        /// every record was read.
        /// </summary>
        protected override void NextButton_Click(object sender, EventArgs e)
        {
            if (!SetReadRecords())
            {
                return;
            }
            if (ReadByOptions((SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()))
            {
                ((MainWindow)this.ParentForm).DataCollectorReadToReadEnd();
            }
        }

        /// <summary>
        /// Reads the records of m_ArrayListReadDataTmpStruct, each into its own file named as the
        /// options say (IDataCollectorReadDegree); true when all of them were read.
        /// </summary>
        internal static bool ReadByOptions(SerialCommunicationClass serialCommunication)
        {
            for (int i = 0; i < DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Count; i++)
            {
                DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct record = (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i];
                // The name is three option-chosen parts joined in order, each built from the
                // record by DataCollectorReadSaveMethodEditNameOption.
                record.m_strNewDataName = IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne, record)
                    + IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo, record)
                    + IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree, record);
                // Drops a single leading "_": parts "", "_123" and "" give "123", and "__x" gives
                // "_x". If every part is empty, the name becomes "_".
                if (record.m_strNewDataName.StartsWith("_"))
                {
                    record.m_strNewDataName = record.m_strNewDataName.Substring(1);
                }
                if (record.m_strNewDataName.Length == 0)
                {
                    record.m_strNewDataName = "_";
                }
                // The base folder comes from the options; when the option flag is set, a subfolder
                // named from the record is added under it.
                record.m_strNewDataPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
                if (DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave)
                {
                    record.m_strNewDataPath = System.IO.Path.Combine(record.m_strNewDataPath, IDataCollectorReadSaveMethod.DataCollectorReadSaveMethodEditSubFolderName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment, record));
                }
                // Stores the changed record back in the list; if the record is a value type, the
                // ArrayList only hands out a copy of it.
                DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i] = record;
            }
            // These flags tell the read dialog to save each record to its own file, named by the
            // options.
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = true;
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = true;
            IDataCollectorReadDegree dataCollectorReadDegree = new IDataCollectorReadDegree(serialCommunication);
            // subWindowOn is true only while the modal read dialog is open.
            DataStructFile.DataStruct.subWindowOn = true;
            dataCollectorReadDegree.ShowDialog();
            DataStructFile.DataStruct.subWindowOn = false;
            bool bIsReadEnd = DataCollectorReadDataStruct.DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd;
            // The end flag is read and then reset to false, so the next read starts with it
            // cleared.
            DataCollectorReadDataStruct.DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd = false;
            return bIsReadEnd;
        }
    }
}
