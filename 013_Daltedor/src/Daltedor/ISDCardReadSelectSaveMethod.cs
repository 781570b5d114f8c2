/*
 * Lets the user choose where data read from the SD card is saved: one named file per data set,
 * either in the basic-settings folder or in a chosen folder, or all data in one record file. The
 * constructor loads images, then ViewISDCRSaveMethodControl copies the shared save state from
 * SDCardReadDataAndISeeDataWndStructFile into this control's fields and sets the radio buttons,
 * enabled states and combo boxes from it. The radio and combo handlers only change the view and
 * the live file-name sample. ISDCREndReadDataButton_Click is where the choices take effect: it
 * writes per-item file names and paths, plus the save flags, into the shared state and opens the
 * read dialog. Afterwards it either keeps that new state or puts back the values held in the
 * fields.
 */
using System;
using System.Drawing;
using System.Text;
using System.IO;
using System.Windows.Forms;
using System.Globalization;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    public partial class ISDCardReadSelectSaveMethod : UserControl
    {
        /// <summary>
        /// Last accepted index of each naming combo, seeded from the shared save state; the
        /// SelectedIndexChanged handlers fall back to it when a change would leave all three naming
        /// combos at index 6.
        /// </summary>
        int Option1SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1;
        int Option2SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2;
        int Option3SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3;

        #region 变量
        /// <summary>
        /// Snapshot of the shared save state, filled by ViewISDCRSaveMethodControl and refreshed
        /// after a completed read; ISDCREndReadDataButton_Click copies these back into the shared
        /// state when the read dialog returns OK but the read has not ended.
        /// </summary>
        bool m_bSaveByMultyFileFile = false;
        bool m_bSaveByOptions = false;
        /// <summary>
        /// Saved naming option indices for the three naming combos, applied as their SelectedIndex
        /// in ViewISDCRSaveMethodControl.
        /// </summary>
        int m_strNamingOption1;
        int m_strNamingOption2;
        int m_strNamingOption3;
        /// <summary>
        /// Folder for the add-name method; falls back to the basic-settings paper file path when no
        /// folder was saved.
        /// </summary>
        string m_strNamingSaveFolder;
        /// <summary>
        /// Full path of the single record file; defaults to the paper file path combined with the
        /// Res_strData resource string.
        /// </summary>
        string m_strSingleFileName;
        /// <summary>
        /// Initial checked state of the create-curve check box, taken from the shared save state.
        /// </summary>
        bool m_bGraphShow;

        /// <summary>
        /// Executable path and the image folder derived from it in InavalidShowImage.
        /// </summary>
        string strPath;
        string strFilePaht;

        /// <summary>
        /// Images loaded once at construction for the picture label, the read button and the
        /// back-to-main button.
        /// </summary>
        Image m_ImageOne;
        Image m_ImageTwo;
        Image m_ImageThree;

        #region 资源文件声明
        /// <summary>
        /// Resource manager for this control's localized texts; as a field initializer it is ready
        /// before the constructor body runs, so ViewISDCRSaveMethodControl can already use it for
        /// combo items.
        /// </summary>
        private System.Resources.ResourceManager resManger = ResClass.GetResourceManager("JalvoZa.Res_SDCardRead.Res_SelectSaveMethod");
        #endregion
        #endregion 变量

        #region 构造函数及其他
        public ISDCardReadSelectSaveMethod()
        {
            // Must run first, because every later step reads or writes the controls it creates.
            InitializeComponent();

            #region 图片初始化
            InavalidShowImage();
            #endregion

            #region 界面初始化
            // Sets enabled states, combo items and selections from the shared save state before
            // the texts below are applied.
            ViewISDCRSaveMethodControl();
            #endregion

            #region 本窗口资源文件赋值
            // The designer gives these controls no Text, so they stay blank until this block
            // assigns the localized strings.
            m_ISDCREndBackToMainFormButton.Text = resManger.GetString("Res_btnBackToMain");//返回按钮
            m_ISDCREndBackToSelectTwoButton.Text = resManger.GetString("Res_btnBackToSelectTwoForm");//返回按钮
            m_ISDCREndSaveBasicSetButton.Text = resManger.GetString("Res_btnBasicSet");//基本设置
            m_ISDCREndSaveAsOtherButton.Text = resManger.GetString("Res_btnOther");//其它按钮
            m_ISDCREndReadDataButton.Text = resManger.GetString("Res_btnReadData");//读取数据按钮
            // Both browse buttons share the Res_btnOther text.
            m_ISDCREndSaveAsRecordFileButton.Text = resManger.GetString("Res_btnOther");//其它按钮 
            m_ISDCREndSaveBasicSetCheckBox.Text = resManger.GetString("Res_chkBasicSet");//简易数据名设置检测按钮
            m_ISDCREndCreateCurveCheckBox.Text = resManger.GetString("Res_chkViewCurve");//是否创建曲线界面检测按钮
            groupBox3.Text = resManger.GetString("Res_grpCurrentSet");//当前设置群
            label1.Text = resManger.GetString("Res_lblDescribe1");//请选择存储方式
            label15.Text = resManger.GetString("Res_lblDescribe10");//错误信息（3）
            label3.Text = resManger.GetString("Res_lblDescribe2");//为选择文件夹保存设置的各项值。
            m_FolderName1Label.Text = resManger.GetString("Res_lblDescribe3");//可选择文件夹
            m_FolderName2Label.Text = resManger.GetString("Res_lblDescribe3");//可选择文件夹
            label10.Text = resManger.GetString("Res_lblDescribe5");//错误信息（1）
            label11.Text = resManger.GetString("Res_lblDescribe6");//错误信息（2）
            m_FileNameLabel.Text = resManger.GetString("Res_lblDescribe7");//存储文件
            label13.Text = resManger.GetString("Res_lblDescribe8");//提示1
            label14.Text = resManger.GetString("Res_lblDescribe9");//提示2
            m_ISDCREndSaveOtherFolderRadioButton.Text = resManger.GetString("Res_rdoSet1");//在其他文件夹保存
            m_ISDCREndSaveBaseSetRadioButton.Text = resManger.GetString("Res_rdoSet2");//基本设置文件夹保存方法
            m_ISDCREndAddNameRadioButton.Text = resManger.GetString("Res_rdoSet3");//添加附加名文件夹保存方法
            m_ISDCREndSaveOneRecordFileRadioButton.Text = resManger.GetString("Res_rdoSet4");//存储到记录文件
            // The group box text color is forced to black after its caption is assigned.
            groupBox3.ForeColor = Color.Black;
            #endregion
        }

        //加载图片
        private void InavalidShowImage()
        {
            // The image folder is the executable's directory plus Image\SDCardRead; the path is
            // cut at the last DirectorySeparatorChar to drop the executable name before the
            // subfolder is appended.
            strPath = Application.ExecutablePath;
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += "\\Image\\SDCardRead";
            // Loaded in the order they are assigned below: picture label, read button,
            // back-to-main button.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgSD.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgSD_02x32.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");

            m_ShowImageLabel.Image = m_ImageOne;
            // Both buttons show their image centered and placed before their text.
            m_ISDCREndReadDataButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_ISDCREndReadDataButton.Image = m_ImageTwo;
            m_ISDCREndReadDataButton.TextImageRelation = TextImageRelation.ImageBeforeText;
            m_ISDCREndBackToMainFormButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_ISDCREndBackToMainFormButton.Image = m_ImageThree;
            m_ISDCREndBackToMainFormButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// Rebuilds the whole view from the shared save state and the basic-settings values in
        /// DataStructFile. It also refreshes the snapshot fields that ISDCREndReadDataButton_Click
        /// restores after an unfinished read. Every combo is cleared before its items are inserted,
        /// so a repeated call through SDCardReadSaveMethodLoad does not duplicate items.
        /// </summary>
        private void ViewISDCRSaveMethodControl()
        {
            m_bSaveByMultyFileFile = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile;
            m_bSaveByOptions = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState;
            m_strNamingOption1 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1;
            m_strNamingOption2 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2;
            m_strNamingOption3 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3;

            // An empty saved folder means none was chosen yet, so the basic-settings paper file
            // path is used instead; the record file name below follows the same rule.
            if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder.Length > 0)
            {
                m_strNamingSaveFolder = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder;
            }
            else
            {
                m_strNamingSaveFolder = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
            if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName.Length > 0)
            {
                m_strSingleFileName = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName;
            }
            else
            {
                // Default record file: the paper file path joined with the localized Res_strData
                // name, so folder P and name N give P\N.
                m_strSingleFileName = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, resManger.GetString("Res_strData"));
            }
            m_bGraphShow = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow;

            // Multi-file saving selects the other-folder radio, enables the folder panel and
            // disables the record-file row; inside it, the option-state flag picks the
            // basic-settings or the add-name sub-mode. These enabled sets must stay the same as
            // the ones in the radio Click handlers below.
            if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile == true)
            {
                m_ISDCREndSaveOtherFolderRadioButton.Checked = true;
                m_ISDCRSaveMethodDefaultPanel.Enabled = true;
                m_FileNameLabel.Enabled = false;
                m_ISDCREndSaveLastRecordTextBox.Enabled = false;
                m_ISDCREndSaveAsRecordFileButton.Enabled = false;
                //
                if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState == true)
                {
                    // Basic-settings sub-mode: only the current-data folder and its settings
                    // button are active, while the naming combos, sample and save-as folder are
                    // off.
                    m_ISDCREndSaveBaseSetRadioButton.Checked = true;
                    m_FolderName1Label.Enabled = true;
                    m_ISDCREndSaveCurrentDataTextBox.Enabled = true;
                    m_ISDCREndSaveBasicSetButton.Enabled = true;
                    m_ISDCRNamingOption1ComboBox.Enabled = false;
                    m_ISDCRNamingOption2ComboBox.Enabled = false;
                    m_ISDCRNamingOption3ComboBox.Enabled = false;
                    m_ISDCREndSampleLabel.Enabled = false;
                    m_FolderName2Label.Enabled = false;
                    m_ISDCREndSaveAsTextBox.Enabled = false;
                    m_ISDCREndSaveAsOtherButton.Enabled = false;
                }
                else
                {
                    // Add-name sub-mode is the inverse: naming combos, sample and save-as folder
                    // are active, and the basic-settings folder and button are off.
                    m_ISDCREndAddNameRadioButton.Checked = true;
                    m_FolderName1Label.Enabled = false;
                    m_ISDCREndSaveCurrentDataTextBox.Enabled = false;
                    m_ISDCREndSaveBasicSetButton.Enabled = false;
                    m_ISDCRNamingOption1ComboBox.Enabled = true;
                    m_ISDCRNamingOption2ComboBox.Enabled = true;
                    m_ISDCRNamingOption3ComboBox.Enabled = true;
                    m_ISDCREndSampleLabel.Enabled = true;
                    m_FolderName2Label.Enabled = true;
                    m_ISDCREndSaveAsTextBox.Enabled = true;
                    m_ISDCREndSaveAsOtherButton.Enabled = true;
                }
            }
            else  //存储到记录文件
            {
                // Single record file: disabling the panel disables every control inside it at
                // once, both sub-mode radios included.
                m_ISDCREndSaveOneRecordFileRadioButton.Checked = true;
                m_ISDCRSaveMethodDefaultPanel.Enabled = false;
                m_FileNameLabel.Enabled = true;
                m_ISDCREndSaveLastRecordTextBox.Enabled = true;
                m_ISDCREndSaveAsRecordFileButton.Enabled = true;
            }

            // The basic-settings group is always display-only: its check box and four combos are
            // disabled and only mirror values edited in the dialog opened by the basic-settings
            // button.
            m_ISDCREndSaveCurrentDataTextBox.ReadOnly = true;
            m_ISDCREndSaveBasicSetCheckBox.Enabled = false;
            m_ISDCREndBasicTypeAndNumComboBox.Enabled = false;
            m_ISDCRSaveOption1ComboBox.Enabled = false;
            m_ISDCRSaveOption2ComboBox.Enabled = false;
            m_ISDCRSaveOption3ComboBox.Enabled = false;
            m_ISDCREndSaveCurrentDataTextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            m_ISDCREndSaveBasicSetCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;

            // Four folder-naming choices; the selected index is later passed to
            // m_ISDCRSelectEditSubFolderName, which handles 0 to 3.
            m_ISDCREndBasicTypeAndNumComboBox.Items.Clear();
            m_ISDCREndBasicTypeAndNumComboBox.Items.Insert(0, resManger.GetString("Res_cboTypeandNum1"));
            m_ISDCREndBasicTypeAndNumComboBox.Items.Insert(1, resManger.GetString("Res_cboTypeandNum2"));
            m_ISDCREndBasicTypeAndNumComboBox.Items.Insert(2, resManger.GetString("Res_cboTypeandNum3"));
            m_ISDCREndBasicTypeAndNumComboBox.Items.Insert(3, resManger.GetString("Res_cboTypeandNum4"));
            // Each file-name combo gets seven entries; m_ISDCRSelectSetName maps 0 to 5 to a data
            // field, and index 6 yields an empty segment.
            m_ISDCRSaveOption1ComboBox.Items.Clear();
            m_ISDCRSaveOption1ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRSaveOption1ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            m_ISDCRSaveOption2ComboBox.Items.Clear();
            m_ISDCRSaveOption2ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRSaveOption2ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            m_ISDCRSaveOption3ComboBox.Items.Clear();
            m_ISDCRSaveOption3ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRSaveOption3ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            // Stored indices must lie between -1 and the item count minus one, or the
            // SelectedIndex setter throws ArgumentOutOfRangeException.
            m_ISDCREndBasicTypeAndNumComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            m_ISDCRSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            m_ISDCRSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            m_ISDCRSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;

            m_ISDCRNamingOption1ComboBox.Items.Clear();
            m_ISDCRNamingOption1ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRNamingOption1ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            // Defaults 6, 6 and 5 are placed before the stored indices. Each assignment raises
            // SelectedIndexChanged, and because the third default is 5, the all-6 guard in the
            // handlers does not fire while the defaults are set.
            m_ISDCRNamingOption1ComboBox.SelectedIndex = 6;
            m_ISDCRNamingOption2ComboBox.Items.Clear();
            m_ISDCRNamingOption2ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRNamingOption2ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            m_ISDCRNamingOption2ComboBox.SelectedIndex = 6;
            m_ISDCRNamingOption3ComboBox.Items.Clear();
            m_ISDCRNamingOption3ComboBox.Items.Insert(0, resManger.GetString("Res_cboCloseDate1"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(1, resManger.GetString("Res_cboCloseDate2"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(2, resManger.GetString("Res_cboCloseDate3"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(3, resManger.GetString("Res_cboCloseDate4"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(4, resManger.GetString("Res_cboCloseDate5"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(5, resManger.GetString("Res_cboCloseDate6"));
            m_ISDCRNamingOption3ComboBox.Items.Insert(6, resManger.GetString("Res_cboCloseDate7"));
            m_ISDCRNamingOption3ComboBox.SelectedIndex = 5;

            // Stored naming indices replace the defaults; each actual change runs the
            // SelectedIndexChanged handler, which records it in Option*SelectedIndex and refreshes
            // the sample.
            m_ISDCRNamingOption1ComboBox.SelectedIndex = m_strNamingOption1;
            m_ISDCRNamingOption2ComboBox.SelectedIndex = m_strNamingOption2;
            m_ISDCRNamingOption3ComboBox.SelectedIndex = m_strNamingOption3;

            // DropDownList style makes Text equal the selected item, which
            // ISDCREndReadSaveMethodChangeSample relies on when it looks up indices by Text.
            m_ISDCREndBasicTypeAndNumComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRSaveOption1ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRSaveOption2ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRSaveOption3ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRNamingOption1ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRNamingOption2ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            m_ISDCRNamingOption3ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;

            if (m_strNamingSaveFolder.Length > 0)
            {
                m_ISDCREndSaveAsTextBox.Text = m_strNamingSaveFolder;
            }
            else
            {
                m_ISDCREndSaveAsTextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
            // Builds the sample once explicitly, which covers the case where the stored indices
            // raised no change event.
            ISDCREndReadSaveMethodChangeSample();

            if (m_strSingleFileName.Length > 0)
            {
                m_ISDCREndSaveLastRecordTextBox.Text = m_strSingleFileName;
                // Presetting the dialog's FileName makes the browse dialog start from the current
                // record file.
                m_ISDCRSaveMehtodOpenFileDialog.FileName = m_strSingleFileName;
            }
            else
            {
                m_ISDCREndSaveLastRecordTextBox.Text = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, resManger.GetString("Res_strData"));
                m_ISDCRSaveMehtodOpenFileDialog.FileName = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, resManger.GetString("Res_strData"));
            }

            m_ISDCREndCreateCurveCheckBox.Checked = m_bGraphShow;

            // The folder dialog starts at the saved folder, or at the paper file path when none
            // was saved; ISDCREndSaveAsOtherButton_Click copies its SelectedPath without checking
            // the dialog result.
            if (m_strNamingSaveFolder.Length > 0)
            {
                m_ISDCRSaveMethodFolderBrowserDialog.SelectedPath = m_strNamingSaveFolder;
            }
            else
            {
                m_ISDCRSaveMethodFolderBrowserDialog.SelectedPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }

        }

        /// <summary>
        /// 从SD卡读取保存方法窗体的界面更新
        /// </summary>
        public void SDCardReadSaveMethodLoad()
        {
            // Public entry for the host to rebuild the view from the current shared state.
            ViewISDCRSaveMethodControl();
        }

        /// <summary>
        /// 在同一文件夹点击"基本设置按钮".更新界面
        /// </summary>
        public void ISDCREndReadSaveMethodUpdateView()
        {
            // Refreshes only the basic-settings group from DataStructFile, with the same six
            // assignments made after the basic-settings dialog closes.
            m_ISDCREndSaveCurrentDataTextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            m_ISDCREndSaveBasicSetCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            m_ISDCREndBasicTypeAndNumComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            m_ISDCRSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            m_ISDCRSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            m_ISDCRSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
        }

        /// <summary>
        /// 改变样本样式
        /// </summary>
        private void ISDCREndReadSaveMethodChangeSample()
        {
            // Builds the sample from fixed example strings, not from real data, so the user sees
            // the shape of the name before any data is read.
            string wstrSave = "";
            string wstrNaming1 = "";
            string wstrNaming2 = "";
            string wstrNaming3 = "";

            // The index is found from the combo Text; an index of 6 or -1 matches no case and
            // leaves that segment empty.
            int iii = m_ISDCRNamingOption1ComboBox.Items.IndexOf(m_ISDCRNamingOption1ComboBox.Text);
            switch (iii)
            {
                case 0:
                    wstrNaming1 = "LR5001";
                    break;
                case 1:
                    wstrNaming1 = "100222430";
                    break;
                case 2:
                    wstrNaming1 = resManger.GetString("Res_lblSample1");
                    break;
                case 3:
                    wstrNaming1 = "20100410";
                    break;
                case 4:
                    wstrNaming1 = "20100410_090000";
                    break;
                case 5:
                    wstrNaming1 = "20100411";
                    break;
            }
            // The second and third segments carry a leading underscore, matching the separator
            // that m_ISDCRSelectSetName adds.
            int jjj = m_ISDCRNamingOption2ComboBox.Items.IndexOf(m_ISDCRNamingOption2ComboBox.Text);
            switch (jjj)
            {
                case 0:
                    wstrNaming2 = "_LR5001";
                    break;
                case 1:
                    wstrNaming2 = "_100222430";
                    break;
                case 2:
                    wstrNaming2 = "_" + resManger.GetString("Res_lblSample1");
                    break;
                case 3:
                    wstrNaming2 = "_20100410";
                    break;
                case 4:
                    wstrNaming2 = "_20100410_090000";
                    break;
                case 5:
                    wstrNaming2 = "_20100411";
                    break;
            }
            int kkk = m_ISDCRNamingOption3ComboBox.Items.IndexOf(m_ISDCRNamingOption3ComboBox.Text);
            switch (kkk)
            {
                case 0:
                    wstrNaming3 = "_LR5001";
                    break;
                case 1:
                    wstrNaming3 = "_100222430";
                    break;
                case 2:
                    wstrNaming3 = "_" + resManger.GetString("Res_lblSample1");
                    break;
                case 3:
                    wstrNaming3 = "_20100410";
                    break;
                case 4:
                    wstrNaming3 = "_20100410_090000";
                    break;
                case 5:
                    wstrNaming3 = "_20100411";
                    break;
            }
            // Joins the segments and drops a leading underscore left by an empty first segment.
            // Example: indices 6, 1, 3 give "" + "_100222430" + "_20100410", trimmed to
            // "100222430_20100410"; indices 0, 6, 3 give "LR5001_20100410".
            wstrSave = wstrNaming1 + wstrNaming2 + wstrNaming3;
            if (wstrSave.Length > 0)
            {
                if (wstrSave.Substring(0, 1) == "_")
                {
                    wstrSave = wstrSave.Substring(1);
                }
            }
            // Wraps the sample in parentheses after the localized Res_lblSample2 prefix.
            m_ISDCREndSampleLabel.Text = "(" + resManger.GetString("Res_lblSample2") + " " + wstrSave + ")";
        }

        /// <summary>
        /// Returns one file-name segment for a data item, chosen by combo index: 0 type, 1 serial,
        /// 2 comment, 3 start date string, 4 start time as yyyyMMdd_HHmmss in the invariant
        /// culture, 5 today's date. Any other index, including 6 and -1, gives an empty string.
        /// Every non-empty result is prefixed with "_", so callers strip the first character of the
        /// joined name.
        /// </summary>
        private string m_ISDCRSelectSetName(int opt, SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardData)
        {
            string wstr = "";
            switch (opt)
            {
                case 0:
                    wstr = SDCardData.m_strSDCReadDataType;
                    break;
                case 1:
                    wstr = SDCardData.m_strSDCReadDataSerial;
                    break;
                case 2:
                    wstr = SDCardData.m_strSDCReadDataComment;
                    break;
                case 3:
                    wstr = SDCardData.m_strStartYYYYMMDD;
                    break;
                case 4:
                    wstr = SDCardData.m_datStartYYYYMMDD_HHMMSS.ToString("yyyyMMdd_HHmmss", DateTimeFormatInfo.InvariantInfo);
                    break;
                case 5:
                    // Today's date uses the current culture's short date pattern with only '/'
                    // removed, so any other separator, such as '.' or '-', stays in the name.
                    wstr = DateTime.Now.ToShortDateString().Replace("/", "");
                    break;
            }
            // An empty field value also yields no segment, so a missing value never produces a
            // double underscore.
            if (wstr != "")
            {
                return "_" + wstr;
            }
            return wstr;

        }

        /// <summary>
        /// 编辑子文件夹名
        /// </summary>
        /// <param name="opt"></param>
        /// <returns></returns>
        private string m_ISDCRSelectEditSubFolderName(int opt, SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct SDCardData)
        {
            // Subfolder name for the basic-settings sub-mode: index 0 gives type_serial, 1
            // serial_type, 2 serial_comment and 3 comment_serial. Any other index returns "", and
            // Path.Combine with an empty second part returns the first path unchanged, so the item
            // goes straight into the paper file folder.
            string wstr = "";
            switch (opt)
            {
                case 0:
                    wstr = SDCardData.m_strSDCReadDataType + "_" + SDCardData.m_strSDCReadDataSerial;
                    break;
                case 1:
                    wstr = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataType;
                    break;
                case 2:
                    wstr = SDCardData.m_strSDCReadDataSerial + "_" + SDCardData.m_strSDCReadDataComment;
                    break;
                case 3:
                    wstr = SDCardData.m_strSDCReadDataComment + "_" + SDCardData.m_strSDCReadDataSerial;
                    break;
            }
            return wstr;
        }

        #endregion  相关函数分隔

        #region 事件
        /// <summary>
        /// 返回" 记录仪从SD卡中读取界面（2）"按钮,返回记录仪从SD卡中读取界面(3)
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ISDCREndBackToSelectTwoButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)ParentForm).SDCardReadReturnToAppintWindow();
        }
        /// <summary>
        /// "读取数据"按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ISDCREndReadDataButton_Click(object sender, EventArgs e)
        {
            // Builds save targets for every checked item, then stores the flags, then runs the
            // read dialog. The try covers only the target building; after an exception the message
            // is shown, and the flags and the dialog still run.
            try
            {
                // Other-folder mode: each checked item gets its own file name and folder.
                if (m_ISDCREndSaveOtherFolderRadioButton.Checked == true)
                {
                    // Basic-settings sub-mode: names come from the three display-only save-option
                    // combos, and the folder comes from the paper file path.
                    if (m_ISDCREndSaveBaseSetRadioButton.Checked == true)
                    {
                        for (int i = 0; i < SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Count; i++)
                        {
                            // The modified item is written back at index i so the shared list
                            // holds the new name and path.
                            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct m_NewWinPage = new SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct();
                            m_NewWinPage = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[i];

                            // Example: option indices 0, 1, 6 with type T and serial S give "_T" +
                            // "_S" + "" = "_T_S", and removing the leading underscore leaves
                            // "T_S".
                            m_NewWinPage.m_strSaveOneNewFileName = m_ISDCRSelectSetName(m_ISDCRSaveOption1ComboBox.SelectedIndex, m_NewWinPage) + m_ISDCRSelectSetName(m_ISDCRSaveOption2ComboBox.SelectedIndex, m_NewWinPage) + m_ISDCRSelectSetName(m_ISDCRSaveOption3ComboBox.SelectedIndex, m_NewWinPage);
                            if (m_NewWinPage.m_strSaveOneNewFileName.Length > 0 && m_NewWinPage.m_strSaveOneNewFileName.Substring(0, 1) == "_")
                            {
                                m_NewWinPage.m_strSaveOneNewFileName = m_NewWinPage.m_strSaveOneNewFileName.Substring(1);
                            }
                            // When every segment is empty, the name becomes a lone underscore so
                            // that it is never empty.
                            if (m_NewWinPage.m_strSaveOneNewFileName.Length == 0)
                            {
                                m_NewWinPage.m_strSaveOneNewFileName = "_";
                            }

                            // With the basic-settings check box ticked, a subfolder named from the
                            // type/serial/comment choice is appended under the paper file path.
                            m_NewWinPage.m_StrSaveOneNewFilePath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
                            if (m_ISDCREndSaveBasicSetCheckBox.Checked == true)
                            {
                                m_NewWinPage.m_StrSaveOneNewFilePath = System.IO.Path.Combine(m_NewWinPage.m_StrSaveOneNewFilePath, m_ISDCRSelectEditSubFolderName(m_ISDCREndBasicTypeAndNumComboBox.SelectedIndex, m_NewWinPage));
                            }
                            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[i] = m_NewWinPage;
                        }
                    }
                    else
                    {
                        // Add-name sub-mode: the same naming rule, but driven by the user-editable
                        // naming combos, and every item goes into the one chosen save-as folder.
                        for (int i = 0; i < SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray.Count; i++)
                        {
                            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct m_NewWinPage = new SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct();
                            m_NewWinPage = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[i];
                            m_NewWinPage.m_strSaveOneNewFileName = m_ISDCRSelectSetName(m_ISDCRNamingOption1ComboBox.SelectedIndex, m_NewWinPage) + m_ISDCRSelectSetName(m_ISDCRNamingOption2ComboBox.SelectedIndex, m_NewWinPage) + m_ISDCRSelectSetName(m_ISDCRNamingOption3ComboBox.SelectedIndex, m_NewWinPage);
                            if (m_NewWinPage.m_strSaveOneNewFileName.Length > 0 && m_NewWinPage.m_strSaveOneNewFileName.Substring(0, 1) == "_")
                            {
                                m_NewWinPage.m_strSaveOneNewFileName = m_NewWinPage.m_strSaveOneNewFileName.Substring(1);
                            }
                            if (m_NewWinPage.m_strSaveOneNewFileName.Length == 0)
                            {
                                m_NewWinPage.m_strSaveOneNewFileName = "_";
                            }
                            m_NewWinPage.m_StrSaveOneNewFilePath = m_ISDCREndSaveAsTextBox.Text;
                            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCheckedDataStructArray[i] = m_NewWinPage;
                        }
                        // Only this sub-mode stores the naming indices and the folder back into
                        // the shared save state, so the next view build shows them again.
                        SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1 = m_ISDCRNamingOption1ComboBox.SelectedIndex;
                        SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2 = m_ISDCRNamingOption2ComboBox.SelectedIndex;
                        SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3 = m_ISDCRNamingOption3ComboBox.SelectedIndex;
                        SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder = m_ISDCREndSaveAsTextBox.Text;
                    }
                }
                else
                {
                    // Single record file: the text box path is split into a file name without
                    // extension and a directory, so folder\rec.hrp2 gives rec and folder; the full
                    // path is kept as the saved file name.
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(m_ISDCREndSaveLastRecordTextBox.Text);
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataPath = System.IO.Path.GetDirectoryName(m_ISDCREndSaveLastRecordTextBox.Text);
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName = m_ISDCREndSaveLastRecordTextBox.Text;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }

            // These flags are written outside the try, so they are saved even when name building
            // failed.
            SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = m_ISDCREndCreateCurveCheckBox.Checked;
            if (m_ISDCREndSaveOtherFolderRadioButton.Checked == true)
            {
                SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = true;
            }
            else
            {
                SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = false;
            }
            if (m_ISDCREndSaveBaseSetRadioButton.Checked == true)
            {
                SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = true;
            }
            else
            {
                SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = false;
            }

            // The read dialog runs modally while subWindowOn is raised, and the flag is cleared
            // after the dialog closes, whatever it returns.
            ISDCardReadSelectData m_NewBeginMeasureForm = new ISDCardReadSelectData();
            DataStructFile.DataStruct.subWindowOn = true;

            // The naming guards' fallbacks are reloaded from the shared state, so they now match
            // the values just saved.
            Option1SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1;
            Option2SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2;
            Option3SelectedIndex = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3;

            // After an OK result, a finished read commits the shared state into the snapshot
            // fields, and an unfinished read copies the snapshot back. Any other result leaves the
            // newly written state in place.
            if (m_NewBeginMeasureForm.ShowDialog() == DialogResult.OK)
            {
                if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd == true)
                {
                    m_bSaveByMultyFileFile = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile;
                    m_bSaveByOptions = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState;
                    m_strSingleFileName = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName;
                    m_strNamingSaveFolder = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder;
                    m_strNamingOption1 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1;
                    m_strNamingOption2 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2;
                    m_strNamingOption3 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3;
                    m_bGraphShow = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow;
                    // The read-end flag is cleared once consumed, so the next read starts with it
                    // unset before the main window moves on.
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadStatesDataStruct.m_boolSDCReadDataIsReadEnd = false;
                    ((MainWindow)ParentForm).SDCardReadToReadEnd2();
                }
                else
                {
                    // Rollback: restores each shared save-state field from the snapshot taken when
                    // the view was built or after the last finished read.
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = m_bSaveByMultyFileFile;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = m_bSaveByOptions;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName = m_strSingleFileName;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder = m_strNamingSaveFolder;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1 = m_strNamingOption1;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2 = m_strNamingOption2;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3 = m_strNamingOption3;
                    SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = m_bGraphShow;
                }
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }
        /// <summary>
        /// "返回"按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ISDCREndBackToMainFormButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)ParentForm).ShowOrHideChildWindow(0);
        }
        /// <summary>
        /// 在其他文件夹保存按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ISDCREndSaveOtherFolderRadioButton_Click(object sender, EventArgs e)
        {
            // Other-folder radio: enables the folder panel and disables the record-file row, the
            // same states ViewISDCRSaveMethodControl sets for multi-file saving; sub-mode controls
            // inside the panel keep their last enabled state.
            m_ISDCRSaveMethodDefaultPanel.Enabled = true;
            m_FileNameLabel.Enabled = false;
            m_ISDCREndSaveLastRecordTextBox.Enabled = false;
            m_ISDCREndSaveAsRecordFileButton.Enabled = false;
        }

        /// <summary>
        /// Basic-settings sub-mode: the same enabled set as the matching branch in
        /// ViewISDCRSaveMethodControl.
        /// </summary>
        private void ISDCREndSaveBaseSetRadioButton_Click(object sender, EventArgs e)
        {
            m_FolderName1Label.Enabled = true;
            m_ISDCREndSaveCurrentDataTextBox.Enabled = true;
            m_ISDCREndSaveBasicSetButton.Enabled = true;
            m_ISDCRNamingOption1ComboBox.Enabled = false;
            m_ISDCRNamingOption2ComboBox.Enabled = false;
            m_ISDCRNamingOption3ComboBox.Enabled = false;
            m_ISDCREndSampleLabel.Enabled = false;
            m_FolderName2Label.Enabled = false;
            m_ISDCREndSaveAsTextBox.Enabled = false;
            m_ISDCREndSaveAsOtherButton.Enabled = false;
        }

        /// <summary>
        /// Add-name sub-mode: the inverse of the basic-settings set.
        /// </summary>
        private void ISDCREndAddNameRadioButton_Click(object sender, EventArgs e)
        {
            m_FolderName1Label.Enabled = false;
            m_ISDCREndSaveCurrentDataTextBox.Enabled = false;
            m_ISDCREndSaveBasicSetButton.Enabled = false;
            m_ISDCRNamingOption1ComboBox.Enabled = true;
            m_ISDCRNamingOption2ComboBox.Enabled = true;
            m_ISDCRNamingOption3ComboBox.Enabled = true;
            m_ISDCREndSampleLabel.Enabled = true;
            m_FolderName2Label.Enabled = true;
            m_ISDCREndSaveAsTextBox.Enabled = true;
            m_ISDCREndSaveAsOtherButton.Enabled = true;
        }

        /// <summary>
        /// Record-file radio: disables the whole panel and enables the record-file row; the radio
        /// states are only read when the read button is pressed.
        /// </summary>
        private void ISDCREndSaveOneRecordFileRadioButton_Click(object sender, EventArgs e)
        {
            m_ISDCRSaveMethodDefaultPanel.Enabled = false;
            m_FileNameLabel.Enabled = true;
            m_ISDCREndSaveLastRecordTextBox.Enabled = true;
            m_ISDCREndSaveAsRecordFileButton.Enabled = true;
        }
        /// <summary>
        /// 基本设置按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ISDCREndSaveBasicSetButton_Click(object sender, EventArgs e)
        {
            // Opens the basic-settings dialog modally; afterwards the display is refreshed from
            // DataStructFile however the dialog closed, so it always shows the stored values.
            IMinitypeDataMeterReadSetSaveMethod m_NewIMinitypeDataMeterReadSetSaveMethodForm = new IMinitypeDataMeterReadSetSaveMethod();
            DataStructFile.DataStruct.subWindowOn = true;

            m_NewIMinitypeDataMeterReadSetSaveMethodForm.ShowDialog();
            DataStructFile.DataStruct.subWindowOn = false;

            m_ISDCREndSaveCurrentDataTextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            m_ISDCREndSaveBasicSetCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            m_ISDCREndBasicTypeAndNumComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            m_ISDCRSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            m_ISDCRSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            m_ISDCRSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
        }

        /// <summary>
        /// Guard shared by the three naming combos: a change that leaves all three at index 6,
        /// which would make both the sample and the real file name empty, is undone by restoring
        /// the last accepted index. If the restored index differs, this handler runs again and
        /// takes the else branch.
        /// </summary>
        private void m_ISDCRNamingOption1ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (m_ISDCRNamingOption1ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption2ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption3ComboBox.SelectedIndex == 6)
            {
                m_ISDCRNamingOption1ComboBox.SelectedIndex = Option1SelectedIndex;
            }
            else
            {
                // An accepted change becomes the new fallback and updates the sample.
                Option1SelectedIndex = m_ISDCRNamingOption1ComboBox.SelectedIndex;
                ISDCREndReadSaveMethodChangeSample();
            }
        }

        /// <summary>
        /// The same all-6 guard for the second naming combo.
        /// </summary>
        private void m_ISDCRNamingOption2ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (m_ISDCRNamingOption1ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption2ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption3ComboBox.SelectedIndex == 6)
            {
                m_ISDCRNamingOption2ComboBox.SelectedIndex = Option2SelectedIndex;
            }
            else
            {
                Option2SelectedIndex = m_ISDCRNamingOption2ComboBox.SelectedIndex;
                ISDCREndReadSaveMethodChangeSample();
            }
        }

        /// <summary>
        /// The same all-6 guard for the third naming combo.
        /// </summary>
        private void m_ISDCRNamingOption3ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {

            if (m_ISDCRNamingOption1ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption2ComboBox.SelectedIndex == 6 && m_ISDCRNamingOption3ComboBox.SelectedIndex == 6)
            {
                m_ISDCRNamingOption3ComboBox.SelectedIndex = Option3SelectedIndex;
            }
            else
            {
                Option3SelectedIndex = m_ISDCRNamingOption3ComboBox.SelectedIndex;
                ISDCREndReadSaveMethodChangeSample();
            }

        }

        /// <summary>
        /// Folder choice for add-name mode; new folders cannot be created from the dialog. The
        /// result is not checked, so the text box takes SelectedPath either way, which after a
        /// cancel still holds the preset or previously chosen folder.
        /// </summary>
        private void ISDCREndSaveAsOtherButton_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.subWindowOn = true;
            m_ISDCRSaveMethodFolderBrowserDialog.Description = resManger.GetString("Res_fbdSaveAs");//请选择另存文件夹
            m_ISDCRSaveMethodFolderBrowserDialog.ShowNewFolderButton = false;
            m_ISDCRSaveMethodFolderBrowserDialog.ShowDialog();
            m_ISDCREndSaveAsTextBox.Text = m_ISDCRSaveMethodFolderBrowserDialog.SelectedPath;
            DataStructFile.DataStruct.subWindowOn = false;
        }

        private void ISDCREndSaveAsRecordFileButton_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.subWindowOn = true;
            // Only .hrp2 files are listed, and turning off CheckFileExists lets the user type a
            // new file name as the record file.
            m_ISDCRSaveMehtodOpenFileDialog.Filter = "(*.hrp2)|*.hrp2";
            m_ISDCRSaveMehtodOpenFileDialog.CheckFileExists = false;
            m_ISDCRSaveMehtodOpenFileDialog.ShowDialog();
            // An empty FileName leaves the current record path in the text box untouched.
            if (m_ISDCRSaveMehtodOpenFileDialog.FileName.Length > 0)
            {
            m_ISDCREndSaveLastRecordTextBox.Text = m_ISDCRSaveMehtodOpenFileDialog.FileName ;
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }

        #endregion


    }
}
