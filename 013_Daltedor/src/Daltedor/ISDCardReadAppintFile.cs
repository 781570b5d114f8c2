/*
 * The user picks a folder, which is scanned with all its subfolders. Each file that parses as
 * record data becomes one display record. The new list replaces the contents of the shared static
 * array, and then the main window switches child windows. The check box state is kept in a static
 * save-state field: the constructor loads it and each change writes it back, so it outlives this
 * control. Both navigation handlers cast ParentForm to MainWindow, so the control only works when
 * hosted by that form.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using Brilavel.LR5000.Lib;
using Brilavel.LR5000Utility;
using Daltedor.LibLRBuss;
using SDCardReadDataAndISeeDataWndStructFile;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// Reading an SD card, first step: the folder of the card (a drive or a folder the card was
    /// copied to). Next reads the record files on it (the collector's record data files) into
    /// m_SDCReadShowNewStructArray1, the ones the PC holds whole marked as read, and goes on to
    /// the choice of the records.
    /// </summary>
    public class ISDCardReadAppintFile : UserControl
    {
        private ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_SDCardRead.Res_AppintFile");

        private GroupBox m_ISDCRAppintFileGroupBox;
        private Label m_ISDCRDescribeLabel;
        private TextBox m_ISDCRFolderTextBox;
        private Button m_ISDCROpenFolderButton;
        private CheckBox m_ISDCRControlEffectCheckBox;
        private Button m_ISDCRNextFormButton;
        private Button m_ISDCRBTMainFormButton;
        private FolderBrowserDialog m_ISDCRFolderBrowserDialog;

        public ISDCardReadAppintFile()
        {
            // This must run first, because the controls assigned below are created inside it.
            InitializeComponent();
            // The six description strings are joined with CRLF. A key missing from the resource
            // set adds an empty string, because concatenating null gives an empty string.
            m_ISDCRDescribeLabel.Text = rm.GetString("Res_lblDescribe1") + "\r\n" + rm.GetString("Res_lblDescribe2") + "\r\n" + rm.GetString("Res_lblDescribe3")
                + "\r\n" + rm.GetString("Res_lblDescribe4") + "\r\n" + rm.GetString("Res_lblDescribe5") + "\r\n" + rm.GetString("Res_lblDescribe6");
            m_ISDCROpenFolderButton.Text = rm.GetString("Res_btnOpenFolder");
            m_ISDCRControlEffectCheckBox.Text = rm.GetString("Res_chkControlEffect");
            m_ISDCRNextFormButton.Text = rm.GetString("Res_btnNextForm");
            m_ISDCRBTMainFormButton.Text = rm.GetString("Res_btnBTMainForm");
            // CheckedChanged is already wired at this point. If the saved value differs from the
            // default false, it fires and writes the same value back to the static field.
            m_ISDCRControlEffectCheckBox.Checked = SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.ISDCRAppintFileControlEffect;
        }

        /// <summary>
        /// The records of the record files in a card folder and its subfolders; the other files
        /// are passed over.
        /// </summary>
        internal static ArrayList ReadCardRecords(string strCardFolder, SerialCommunicationClass serialCommunication)
        {
            ArrayList records = new ArrayList();
            JudgeCollect judgeCollect = new JudgeCollect();
            // Each file is read whole into memory and wrapped in a one-element ArrayList, which is
            // the input shape ConvRecDataFile_To_Class takes.
            foreach (string strFile in Directory.GetFiles(strCardFolder, "*", SearchOption.AllDirectories))
            {
                List<InfoLR5092RecData> recDataInfos = new List<InfoLR5092RecData>();
                List<ClassRecvedRecordData> receivedRecordDatas = new List<ClassRecvedRecordData>();
                // The lists are new for each file, so nothing carries over from the previous file.
                // A false return skips the file, so files that are not record data add no record.
                if (!SerialCommunicationClass.ConvRecDataFile_To_Class(new ArrayList(new object[] { File.ReadAllBytes(strFile) }), ref recDataInfos, ref receivedRecordDatas))
                {
                    continue;
                }
                // Only the first parsed entry is used, together with the last element of its
                // InfoRecoedDataList.
                InfoLR5092RecData recData = recDataInfos[0];
                LR5000Settings setting = recData.Setting;
                // The serial number is copied onto the setting before the setting is stored on the
                // record.
                setting.SerialNumber = recData.SerialNumber;
                InfoRecBase infoRecBase = recData.InfoRecoedDataList[recData.InfoRecoedDataList.Count - 1];
                SDCardReadDataStruct.ISDCardReadDataStruct record = new SDCardReadDataStruct.ISDCardReadDataStruct();
                record.m_iSDCReadRecordID = recData.RecordID.ToString();
                record.m_strSDCReadDataType = serialCommunication.ModuleNameIntToString(setting.ModuleKind);
                record.m_strSDCReadDataComment = setting.ModuleComment;
                record.m_strSDCReadDataSerial = recData.SerialNumber.ToString();
                record.m_strSDCReadDataCHInfo1 = setting.CH1_Comment;
                record.m_strSDCReadDataCHInfo2 = setting.CH2_Comment;
                record.m_strSDCReadDataTimeInterval = setting.IntervalIndex.ToString();
                record.m_boolSDCReadDataCH1Enabled = setting.CH1.Enabled;
                record.m_boolSDCReadDataCH2Enabled = setting.CH2.Enabled;
                // A record counts as read only when the judge returns CollectOver. Any other
                // result leaves it unread.
                record.m_boolSDCReadDataIsReaded = judgeCollect.JudgeLR5092Data(setting, infoRecBase) == JudgeCALCResult.CollectOver;
                record.m_strSaveOneNewFileName = "";
                record.m_StrSaveOneNewFilePath = "";
                record.m_receivedRecordDatas = receivedRecordDatas;
                record.m_lsSetting = setting;
                record.m_aryInfoRecoedDataList = new List<InfoRecBase>(new InfoRecBase[] { infoRecBase });
                record.m_iRegisterTimes = infoRecBase.RecordTimeCount;
                // The invariant culture keeps this an eight-digit year, month and day string under
                // any locale.
                record.m_strStartYYYYMMDD = Tool.ToDate(infoRecBase.StartTime).ToString("yyyyMMdd", DateTimeFormatInfo.InvariantInfo);
                record.m_datStartYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.StartTime);
                record.m_datFirstYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.FirstDataTime);
                record.m_datEndYYYYMMDD_HHMMSS = Tool.ToDate(infoRecBase.LastDataTime);
                record.m_iRecMode = setting.RecMode;
                records.Add(record);
            }
            // An empty folder, or one with no parsable files, returns an empty list. The records
            // keep the order in which GetFiles listed the files.
            return records;
        }

        private void ISDCROpenFolderButton_Click(object sender, EventArgs e)
        {
            // The dialog opens at the typed path. Cancelling leaves the text box unchanged.
            m_ISDCRFolderBrowserDialog.SelectedPath = m_ISDCRFolderTextBox.Text;
            if (m_ISDCRFolderBrowserDialog.ShowDialog() == DialogResult.OK)
            {
                m_ISDCRFolderTextBox.Text = m_ISDCRFolderBrowserDialog.SelectedPath;
            }
        }

        private void ISDCRControlEffectCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            // The value is stored statically, so a new instance of this control starts with the
            // last choice.
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.ISDCRAppintFileControlEffect = m_ISDCRControlEffectCheckBox.Checked;
        }

        /// <summary>
        /// Reads the records of the card folder and shows them, for saving as the options name
        /// them or under a name given now. Nothing happens while no folder of that name exists.
        /// </summary>
        private void ISDCRNextFormButton_Click(object sender, EventArgs e)
        {
            // Empty or nonexistent text fails this check, and the click then does nothing.
            if (!Directory.Exists(m_ISDCRFolderTextBox.Text))
            {
                return;
            }
            // The array is cleared before reading. If reading throws, it stays empty.
            SDCardReadDataStruct.m_SDCReadShowNewStructArray1.Clear();
            SDCardReadDataStruct.m_SDCReadShowNewStructArray1.AddRange(ReadCardRecords(m_ISDCRFolderTextBox.Text, (SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject()));
            // The read is flagged complete even when no records were found.
            SDCardReadDataStruct.ISCardReadDataReadedDataStruct.m_bIsReadEnd = true;
            ((MainWindow)this.ParentForm).ShoworHideSDCardChildWindow(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName ? 2 : 1);
        }

        /// <summary>
        /// This returns to child window 0 and leaves the shared record array untouched.
        /// </summary>
        private void ISDCRBTMainFormButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// This creates and lays out the controls and wires the four event handlers that the rest
        /// of the class relies on.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_ISDCRAppintFileGroupBox = new System.Windows.Forms.GroupBox();
            this.m_ISDCRDescribeLabel = new System.Windows.Forms.Label();
            this.m_ISDCRFolderTextBox = new System.Windows.Forms.TextBox();
            this.m_ISDCROpenFolderButton = new System.Windows.Forms.Button();
            this.m_ISDCRControlEffectCheckBox = new System.Windows.Forms.CheckBox();
            this.m_ISDCRNextFormButton = new System.Windows.Forms.Button();
            this.m_ISDCRBTMainFormButton = new System.Windows.Forms.Button();
            this.m_ISDCRFolderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.m_ISDCRAppintFileGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // m_ISDCRAppintFileGroupBox
            // 
            this.m_ISDCRAppintFileGroupBox.Controls.Add(this.m_ISDCRDescribeLabel);
            this.m_ISDCRAppintFileGroupBox.Controls.Add(this.m_ISDCRFolderTextBox);
            this.m_ISDCRAppintFileGroupBox.Controls.Add(this.m_ISDCROpenFolderButton);
            this.m_ISDCRAppintFileGroupBox.Controls.Add(this.m_ISDCRControlEffectCheckBox);
            this.m_ISDCRAppintFileGroupBox.Location = new System.Drawing.Point(3, 0);
            this.m_ISDCRAppintFileGroupBox.Name = "m_ISDCRAppintFileGroupBox";
            this.m_ISDCRAppintFileGroupBox.Size = new System.Drawing.Size(926, 410);
            this.m_ISDCRAppintFileGroupBox.TabIndex = 0;
            this.m_ISDCRAppintFileGroupBox.TabStop = false;
            // 
            // m_ISDCRDescribeLabel
            // 
            this.m_ISDCRDescribeLabel.Location = new System.Drawing.Point(20, 24);
            this.m_ISDCRDescribeLabel.Name = "m_ISDCRDescribeLabel";
            this.m_ISDCRDescribeLabel.Size = new System.Drawing.Size(880, 160);
            this.m_ISDCRDescribeLabel.TabIndex = 0;
            // 
            // m_ISDCRFolderTextBox
            // 
            this.m_ISDCRFolderTextBox.Location = new System.Drawing.Point(20, 200);
            this.m_ISDCRFolderTextBox.Name = "m_ISDCRFolderTextBox";
            this.m_ISDCRFolderTextBox.Size = new System.Drawing.Size(600, 19);
            this.m_ISDCRFolderTextBox.TabIndex = 1;
            // 
            // m_ISDCROpenFolderButton
            // 
            this.m_ISDCROpenFolderButton.Location = new System.Drawing.Point(630, 195);
            this.m_ISDCROpenFolderButton.Name = "m_ISDCROpenFolderButton";
            this.m_ISDCROpenFolderButton.Size = new System.Drawing.Size(120, 28);
            this.m_ISDCROpenFolderButton.TabIndex = 2;
            this.m_ISDCROpenFolderButton.Click += new System.EventHandler(this.ISDCROpenFolderButton_Click);
            // 
            // m_ISDCRControlEffectCheckBox
            // 
            this.m_ISDCRControlEffectCheckBox.Location = new System.Drawing.Point(20, 240);
            this.m_ISDCRControlEffectCheckBox.Name = "m_ISDCRControlEffectCheckBox";
            this.m_ISDCRControlEffectCheckBox.Size = new System.Drawing.Size(600, 20);
            this.m_ISDCRControlEffectCheckBox.TabIndex = 3;
            this.m_ISDCRControlEffectCheckBox.CheckedChanged += new System.EventHandler(this.ISDCRControlEffectCheckBox_CheckedChanged);
            // 
            // m_ISDCRNextFormButton
            // 
            this.m_ISDCRNextFormButton.Location = new System.Drawing.Point(750, 420);
            this.m_ISDCRNextFormButton.Name = "m_ISDCRNextFormButton";
            this.m_ISDCRNextFormButton.Size = new System.Drawing.Size(85, 40);
            this.m_ISDCRNextFormButton.TabIndex = 4;
            this.m_ISDCRNextFormButton.Click += new System.EventHandler(this.ISDCRNextFormButton_Click);
            // 
            // m_ISDCRBTMainFormButton
            // 
            this.m_ISDCRBTMainFormButton.Location = new System.Drawing.Point(842, 420);
            this.m_ISDCRBTMainFormButton.Name = "m_ISDCRBTMainFormButton";
            this.m_ISDCRBTMainFormButton.Size = new System.Drawing.Size(85, 40);
            this.m_ISDCRBTMainFormButton.TabIndex = 5;
            this.m_ISDCRBTMainFormButton.Click += new System.EventHandler(this.ISDCRBTMainFormButton_Click);
            // 
            // ISDCardReadAppintFile
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.m_ISDCRAppintFileGroupBox);
            this.Controls.Add(this.m_ISDCRNextFormButton);
            this.Controls.Add(this.m_ISDCRBTMainFormButton);
            this.Name = "ISDCardReadAppintFile";
            this.Size = new System.Drawing.Size(932, 474);
            this.m_ISDCRAppintFileGroupBox.ResumeLayout(false);
            this.m_ISDCRAppintFileGroupBox.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
