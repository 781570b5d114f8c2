/*
 * Searches a folder for the record files with the extension from PublicMethods.GetHrpExtension and
 * shows one grid row for each record that matches. FindRecords reads only the second line of each
 * file. A hidden FilePathName column carries the full path, which the graph and table buttons pass
 * to ViewerManager. Each search of an existing folder moves that folder to the end of the shared
 * recent-view list. The list is cut to 10 and written to the options XML. OnVisibleChanged offers
 * those folders again, after the options data folder.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.IO;
using System.Resources;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using DataStructFile;
using Daltedor.OperationRecorder;
using SDCReadAndISeeDataClass;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// See data (screen 7): the records (.hrp2) of a folder, all of them or those whose name,
    /// serial number or comment holds the text given, shown as a graph or a table in the viewer.
    /// The folders searched are kept as the recent view folders of the options.
    /// </summary>
    public class ISeeDataWnd : UserControl
    {
        private ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_SeeDataWnd.Res_SeeDataWnd");
        private GroupBox m_SeeDataConditionGroupBox;
        private Label m_SeeDataFindPathLabel;
        private ComboBox m_SeeDataFindPathComboBox;
        private RadioButton m_SeeDataAllRadioButton;
        private RadioButton m_SeeDataNameRadioButton;
        private RadioButton m_SeeDataSerialRadioButton;
        private RadioButton m_SeeDataCommentRadioButton;
        private Label m_SeeDataFindContentLabel;
        private TextBox m_SeeDataFindContentTextBox;
        private Button m_SeeDataSearchButton;
        private Label m_SeeDataNotFoundLabel;
        private DataGridView m_SeeDataDataGridView;
        private Button m_SeeDataViewCurveButton;
        private Button m_SeeDataViewTableButton;
        private Button m_SeeDataReturnButton;

        public ISeeDataWnd()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Each time the screen is shown, the folders offered are the data folder of the options
        /// and the recent view folders, newest first.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if (!this.Visible)
            {
                return;
            }
            // The list is rebuilt on every show. The options data folder is entry 0, and the
            // recent folders follow newest first, because new ones are appended at the end of the
            // shared list.
            m_SeeDataFindPathComboBox.Items.Clear();
            m_SeeDataFindPathComboBox.Items.Add(DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath);
            for (int i = DataStruct.m_ArrayListRecentOpenFolderWithViewData.Count - 1; i >= 0; i--)
            {
                string strFolder = ((DataStruct.RecentOpenFolderWithViewData)DataStruct.m_ArrayListRecentOpenFolderWithViewData[i]).m_strRecentOpen;
                // A recent folder equal to one already listed, such as the data folder itself, is
                // not repeated.
                if (!m_SeeDataFindPathComboBox.Items.Contains(strFolder))
                {
                    m_SeeDataFindPathComboBox.Items.Add(strFolder);
                }
            }
            // Index 1 is the newest recent folder. It exists only if some recent folder differs
            // from the data folder; otherwise the data folder is selected.
            m_SeeDataFindPathComboBox.SelectedIndex = m_SeeDataFindPathComboBox.Items.Count > 1 ? 1 : 0;
        }

        /// <summary>
        /// The records of the folder that meet the condition: one row a record, from its first
        /// module line (ComID,ModuleID,ModuleType,MemberCount,"Comment",RecordID,start).
        /// </summary>
        public DataTable FindRecords(string strFolder, int iCondition, string strContent)
        {
            // The header texts come from the resources. FilePathName must stay last, under that
            // fixed name, because the search button hides it and OpenSelectedRecord reads it by
            // name.
            DataTable table = new DataTable();
            table.Columns.Add(rm.GetString("Rec_dgvrViewSummaryName"));
            table.Columns.Add(rm.GetString("Rec_dgvrViewSummaryType"));
            table.Columns.Add(rm.GetString("Rec_dgvrViewSummarySerial"));
            table.Columns.Add(rm.GetString("Rec_dgvrViewSummaryComment"));
            table.Columns.Add(rm.GetString("Rec_dgvrViewSummaryStartDay"));
            table.Columns.Add("FilePathName");
            if (!Directory.Exists(strFolder))
            {
                // A missing folder still returns the columns, so the caller can bind the result
                // and hide FilePathName.
                return table;
            }
            SDCReadAndSeeDataClass typeName = new SDCReadAndSeeDataClass();
            foreach (string strFile in Directory.GetFiles(strFolder, "*" + PublicMethods.GetHrpExtension()))
            {
                // Files with fewer than two lines have no module line and are skipped.
                string[] lines = File.ReadAllLines(strFile, ConstClass.Shiftjis);
                if (lines.Length < 2)
                {
                    continue;
                }
                // The first quoted text is cut out before the split, so that commas inside the
                // comment do not add fields. For example, 3,1,12,2,"a,b",5,X becomes
                // 3,1,12,2,,5,X: that is seven values, with the comment a,b. Every copy of that
                // quoted text on the line is removed.
                Match comment = Regex.Match(lines[1], "\"[^\"]*\"");
                string[] values = (comment.Success ? lines[1].Replace(comment.Value, "") : lines[1]).Split(',');
                // A line without exactly seven fields is not a record line, and the file is
                // skipped.
                if (values.Length != 7)
                {
                    continue;
                }
                string strName = Path.GetFileNameWithoutExtension(strFile);
                string strComment = comment.Success ? comment.Value.Trim('"') : values[4];
                string strType;
                try
                {
                    // A type that is not a number, or that ConvertToType rejects, is shown as its
                    // raw text.
                    strType = typeName.ConvertToType(Convert.ToInt32(values[2]));
                }
                catch (Exception)
                {
                    strType = values[2];
                }
                // The condition picks the field: 1 is the file name, 2 is the first value, 3 is
                // the comment, and 0 keeps every record. The match is a case-insensitive
                // substring. With a condition set and no text, every record is dropped.
                string[] fields = { strName, values[0], strComment };
                if (iCondition > 0 && (strContent.Length == 0 || fields[iCondition - 1].IndexOf(strContent, StringComparison.OrdinalIgnoreCase) < 0))
                {
                    continue;
                }
                table.Rows.Add(strName, strType, values[0], strComment, values[6], strFile);
            }
            return table;
        }

        private void SeeDataSearchButton_Click(object sender, EventArgs e)
        {
            string strFolder = m_SeeDataFindPathComboBox.Text.Trim();
            // The All radio button, and no checked button, both give condition 0.
            int iCondition = m_SeeDataNameRadioButton.Checked ? 1 : m_SeeDataSerialRadioButton.Checked ? 2 : m_SeeDataCommentRadioButton.Checked ? 3 : 0;
            m_SeeDataDataGridView.DataSource = FindRecords(strFolder, iCondition, m_SeeDataFindContentTextBox.Text.Trim());
            m_SeeDataDataGridView.Columns["FilePathName"].Visible = false;
            // The grid does not offer a new-row line, so zero rows means nothing was found.
            m_SeeDataNotFoundLabel.Visible = m_SeeDataDataGridView.Rows.Count == 0;
            if (Directory.Exists(strFolder))
            {
                // Every existing copy of the folder is removed first, so it appears only once and
                // only as the newest. The comparison is an exact, case-sensitive string match.
                for (int i = DataStruct.m_ArrayListRecentOpenFolderWithViewData.Count - 1; i >= 0; i--)
                {
                    if (((DataStruct.RecentOpenFolderWithViewData)DataStruct.m_ArrayListRecentOpenFolderWithViewData[i]).m_strRecentOpen == strFolder)
                    {
                        DataStruct.m_ArrayListRecentOpenFolderWithViewData.RemoveAt(i);
                    }
                }
                DataStruct.RecentOpenFolderWithViewData recent = new DataStruct.RecentOpenFolderWithViewData();
                recent.m_strRecentOpen = strFolder;
                DataStruct.m_ArrayListRecentOpenFolderWithViewData.Add(recent);
                // Only one entry is added each time, so removing index 0 (the oldest) keeps the
                // list at 10 or fewer.
                if (DataStruct.m_ArrayListRecentOpenFolderWithViewData.Count > 10)
                {
                    DataStruct.m_ArrayListRecentOpenFolderWithViewData.RemoveAt(0);
                }
                ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
            }
        }

        private void OpenSelectedRecord(bool bIsShowGraph)
        {
            // With no row selected, nothing is opened.
            if (m_SeeDataDataGridView.CurrentRow != null)
            {
                ViewerManager.OpenViewer(m_SeeDataDataGridView.CurrentRow.Cells["FilePathName"].Value.ToString(), bIsShowGraph);
            }
        }

        private void SeeDataViewCurveButton_Click(object sender, EventArgs e)
        {
            OpenSelectedRecord(true);
        }

        private void SeeDataViewTableButton_Click(object sender, EventArgs e)
        {
            OpenSelectedRecord(false);
        }

        private void SeeDataReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// The four radio buttons are laid out in a row 165 pixels apart, with tab indexes 1 to 4.
        /// All is checked at the start.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_SeeDataConditionGroupBox = new System.Windows.Forms.GroupBox();
            this.m_SeeDataFindPathLabel = new System.Windows.Forms.Label();
            this.m_SeeDataFindPathComboBox = new System.Windows.Forms.ComboBox();
            this.m_SeeDataAllRadioButton = new System.Windows.Forms.RadioButton();
            this.m_SeeDataNameRadioButton = new System.Windows.Forms.RadioButton();
            this.m_SeeDataSerialRadioButton = new System.Windows.Forms.RadioButton();
            this.m_SeeDataCommentRadioButton = new System.Windows.Forms.RadioButton();
            this.m_SeeDataFindContentLabel = new System.Windows.Forms.Label();
            this.m_SeeDataFindContentTextBox = new System.Windows.Forms.TextBox();
            this.m_SeeDataSearchButton = new System.Windows.Forms.Button();
            this.m_SeeDataNotFoundLabel = new System.Windows.Forms.Label();
            this.m_SeeDataDataGridView = new System.Windows.Forms.DataGridView();
            this.m_SeeDataViewCurveButton = new System.Windows.Forms.Button();
            this.m_SeeDataViewTableButton = new System.Windows.Forms.Button();
            this.m_SeeDataReturnButton = new System.Windows.Forms.Button();
            this.m_SeeDataConditionGroupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_SeeDataDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // m_SeeDataConditionGroupBox: the folder and the condition
            // 
            this.m_SeeDataConditionGroupBox.Controls.AddRange(new Control[] { this.m_SeeDataFindPathLabel, this.m_SeeDataFindPathComboBox, this.m_SeeDataAllRadioButton, this.m_SeeDataNameRadioButton,
                this.m_SeeDataSerialRadioButton, this.m_SeeDataCommentRadioButton, this.m_SeeDataFindContentLabel, this.m_SeeDataFindContentTextBox, this.m_SeeDataSearchButton });
            this.m_SeeDataConditionGroupBox.Location = new System.Drawing.Point(8, 0);
            this.m_SeeDataConditionGroupBox.Size = new System.Drawing.Size(916, 110);
            this.m_SeeDataConditionGroupBox.Text = rm.GetString("Rec_grpDisplayconditions");
            this.m_SeeDataFindPathLabel.Location = new System.Drawing.Point(10, 24);
            this.m_SeeDataFindPathLabel.Size = new System.Drawing.Size(120, 16);
            this.m_SeeDataFindPathLabel.Text = rm.GetString("Rec_lblFindFilePath");
            this.m_SeeDataFindPathComboBox.Location = new System.Drawing.Point(134, 20);
            this.m_SeeDataFindPathComboBox.Size = new System.Drawing.Size(660, 20);
            this.m_SeeDataFindPathComboBox.TabIndex = 0;
            int iRadio = 0;
            foreach (RadioButton radio in new RadioButton[] { this.m_SeeDataAllRadioButton, this.m_SeeDataNameRadioButton, this.m_SeeDataSerialRadioButton, this.m_SeeDataCommentRadioButton })
            {
                radio.Location = new System.Drawing.Point(134 + iRadio * 165, 48);
                radio.Size = new System.Drawing.Size(160, 20);
                radio.TabIndex = 1 + iRadio;
                iRadio++;
            }
            this.m_SeeDataAllRadioButton.Checked = true;
            this.m_SeeDataAllRadioButton.Text = rm.GetString("Rec_rdoAlldata");
            this.m_SeeDataNameRadioButton.Text = rm.GetString("Rec_rdoSearchNameData");
            this.m_SeeDataSerialRadioButton.Text = rm.GetString("Rec_rdoSearchSerialData");
            this.m_SeeDataCommentRadioButton.Text = rm.GetString("Rec_rdoSearchCommentData");
            this.m_SeeDataFindContentLabel.Location = new System.Drawing.Point(10, 78);
            this.m_SeeDataFindContentLabel.Size = new System.Drawing.Size(120, 16);
            this.m_SeeDataFindContentLabel.Text = rm.GetString("Rec_lblFindContent");
            this.m_SeeDataFindContentTextBox.Location = new System.Drawing.Point(134, 74);
            this.m_SeeDataFindContentTextBox.Size = new System.Drawing.Size(400, 19);
            this.m_SeeDataFindContentTextBox.TabIndex = 5;
            this.m_SeeDataSearchButton.Location = new System.Drawing.Point(804, 18);
            this.m_SeeDataSearchButton.Size = new System.Drawing.Size(100, 30);
            this.m_SeeDataSearchButton.TabIndex = 6;
            this.m_SeeDataSearchButton.Text = rm.GetString("Rec_btnSearchData");
            this.m_SeeDataSearchButton.Click += new System.EventHandler(this.SeeDataSearchButton_Click);
            // 
            // m_SeeDataDataGridView: the records found
            // 
            this.m_SeeDataDataGridView.AllowUserToAddRows = false;
            this.m_SeeDataDataGridView.AllowUserToDeleteRows = false;
            this.m_SeeDataDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.m_SeeDataDataGridView.Location = new System.Drawing.Point(8, 118);
            this.m_SeeDataDataGridView.MultiSelect = false;
            this.m_SeeDataDataGridView.ReadOnly = true;
            this.m_SeeDataDataGridView.RowHeadersVisible = false;
            this.m_SeeDataDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_SeeDataDataGridView.Size = new System.Drawing.Size(916, 300);
            this.m_SeeDataDataGridView.TabIndex = 7;
            this.m_SeeDataNotFoundLabel.Location = new System.Drawing.Point(12, 426);
            this.m_SeeDataNotFoundLabel.Size = new System.Drawing.Size(400, 16);
            this.m_SeeDataNotFoundLabel.Text = rm.GetString("Rec_lblNotFoundData1");
            this.m_SeeDataNotFoundLabel.Visible = false;
            // 
            // buttons
            // 
            this.m_SeeDataViewCurveButton.Location = new System.Drawing.Point(560, 428);
            this.m_SeeDataViewCurveButton.Size = new System.Drawing.Size(120, 40);
            this.m_SeeDataViewCurveButton.TabIndex = 8;
            this.m_SeeDataViewCurveButton.Text = rm.GetString("Rec_btnFindViewCurve");
            this.m_SeeDataViewCurveButton.Click += new System.EventHandler(this.SeeDataViewCurveButton_Click);
            this.m_SeeDataViewTableButton.Location = new System.Drawing.Point(686, 428);
            this.m_SeeDataViewTableButton.Size = new System.Drawing.Size(120, 40);
            this.m_SeeDataViewTableButton.TabIndex = 9;
            this.m_SeeDataViewTableButton.Text = rm.GetString("Rec_btnFindViewTable");
            this.m_SeeDataViewTableButton.Click += new System.EventHandler(this.SeeDataViewTableButton_Click);
            this.m_SeeDataReturnButton.Location = new System.Drawing.Point(838, 428);
            this.m_SeeDataReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_SeeDataReturnButton.TabIndex = 10;
            this.m_SeeDataReturnButton.Text = rm.GetString("Rec_btnBackToMain1");
            this.m_SeeDataReturnButton.Click += new System.EventHandler(this.SeeDataReturnButton_Click);
            // 
            // ISeeDataWnd
            // 
            this.Controls.AddRange(new Control[] { this.m_SeeDataConditionGroupBox, this.m_SeeDataDataGridView, this.m_SeeDataNotFoundLabel,
                this.m_SeeDataViewCurveButton, this.m_SeeDataViewTableButton, this.m_SeeDataReturnButton });
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "ISeeDataWnd";
            this.Size = new System.Drawing.Size(932, 474);
            this.m_SeeDataConditionGroupBox.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.m_SeeDataDataGridView)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
