/*
 * Lets the user choose how data read from the selected devices is saved, then starts the read.
 * There are two modes: one file per device, or all devices combined into one file. In per-device
 * mode, file names come either from the shared option set or from three naming combo boxes plus a
 * folder. The constructor and DataCollectorReadSaveMethodLoad fill the controls from the persisted
 * settings in DataCollectorReadOldDeploy and from DataStruct.OptionSetReadMeansDataStruct. The
 * Start button writes a name and path into each record of m_ArrayListReadDataTmpStruct, or sets
 * the combined-file path, stores the choices, and runs a modal read dialog. Afterwards it keeps
 * those choices only if the read reports that it ended; otherwise it restores a snapshot held in
 * this control's fields.
 */
using System;
using System.Text;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    /// <summary>
    /// 数据采集保存方式设定页面
    /// </summary>
    public partial class IDataCollectorReadSaveMethod : UserControl
    {
        /// <summary>
        /// 资源文件对象
        /// </summary>
        ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_DataCollectorRead.Res_CollectorSaveMethod");

        /// <summary>
        /// Fetched from the parent MainWindow on each Start click and passed to the read dialog; it
        /// stays null until the first click.
        /// </summary>
        SerialCommunication.SerialCommunicationClass serialCommunication;
        /// <summary>
        /// Snapshot of the persisted save settings, taken by InvalidControl and refreshed after a
        /// read that ended. If the read dialog returns without the end flag, the Start handler
        /// copies these values back into DataCollectorReadOldDeploy, undoing what that click wrote.
        /// </summary>
        bool m_bSaveByMultyFileFile;
        bool m_bSaveByOptions;
        /// <summary>
        /// Stored as indexes into the naming combo boxes, despite the str prefix. Each of the three
        /// lists has seven entries, 0 to 6, and 6 means the part is not used.
        /// </summary>
        int m_strNamingOption1;
        int m_strNamingOption2;
        int m_strNamingOption3;
        /// <summary>
        /// Folder for custom naming. When the persisted value is empty, InvalidControl falls back
        /// to the option set's paper file path.
        /// </summary>
        string m_strNamingSaveFolder;
        /// <summary>
        /// Full path of the combined file. When the persisted value is empty, InvalidControl falls
        /// back to the paper file path combined with the resource text Res_strData.
        /// </summary>
        string m_strSingleFileName;
        /// <summary>
        /// Persisted state of the graph check box, copied to the control on load and read back into
        /// the settings on Start.
        /// </summary>
        bool m_bGraphShow;
        /// <summary>
        /// Loaded once by InavalidShowImage. The three images are attached to a label and to the
        /// Start and Return buttons.
        /// </summary>
        System.Drawing.Image m_ImageOne;
        System.Drawing.Image m_ImageTwo;
        System.Drawing.Image m_ImageThree;

        /// <summary>
        /// Last accepted selection of each naming combo box, used to revert a change that would set
        /// all three to "not used". These are field initializers, so they read the persisted
        /// options when the instance is created, before the constructor body runs. The Start
        /// handler refreshes them after each read dialog.
        /// </summary>
        int Option1SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1;
        int Option2SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2;
        int Option3SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3;
        /// <summary>
        /// 数据采集，保存方式页面构造函数
        /// </summary>
        public IDataCollectorReadSaveMethod()
        {
            // Must come first: every later step in the constructor sets properties on controls
            // that InitializeComponent creates.
            InitializeComponent();

            // Loads the images before InvalidControl runs; the two calls do not depend on each
            // other's results.
            InavalidShowImage();
            // Fills every control from the persisted settings. This includes the combo box
            // selections, which fire the SelectedIndexChanged handlers while the page is still
            // being built.
            InvalidControl();

            // The designer leaves placeholder texts, so every visible caption comes from the
            // resource manager here. The same key Res_btnRefor is reused for both browse buttons,
            // and Res_lblFolder for both folder labels.
            label1.Text                                         = rm.GetString("Res_lbl1");
            label2.Text                                         = rm.GetString("Res_lbl2");
            m_DataCollectorReadSaveMethodMultiFilesRadioButton.Text       = rm.GetString("Res_rdoRespective");
            m_DataCollectorReadSaveMethodDefaultRadioButton.Text          = rm.GetString("Res_rdoByOption");
            groupBox4.Text                                      = rm.GetString("Res_grp4");
            FolderLabel1.Text                                    = rm.GetString("Res_lblFolder");
            m_DataCollectorReadSaveMethodMultiFolderCheckBox.Text         = rm.GetString("Res_chkRespective");
            m_DataCollectorReadSaveMethodEditButton.Text                  = rm.GetString("Res_btnEdit");
            m_DataCollectorReadSaveMethodNamingRadioButton.Text           = rm.GetString("Res_rdoByNaming");
            FolderLabel2.Text                                    = rm.GetString("Res_lblFolder");
            m_DataCollectorReadSaveMethodRefor1Button.Text                = rm.GetString("Res_btnRefor");
            label5.Text                                         = rm.GetString("Res_lbl5");
            label13.Text                                        = rm.GetString("Res_lbl13");


            m_DataCollectorReadSaveMethodSingleFileRadioButton.Text       = rm.GetString("Res_rdoComposite");
            FileLabel.Text                                       = rm.GetString("Res_lblFile");
            m_DataCollectorReadSaveMethodReforButton.Text                 = rm.GetString("Res_btnRefor");
            m_DataCollectorReadSaveMethodGraphCheckBox.Text               = rm.GetString("Res_chkShowGraph");
            label12.Text                                        = rm.GetString("Res_lbl12");
            label15.Text                                        = rm.GetString("Res_lbl15");
            label16.Text                                        = rm.GetString("Res_lbl16");

            m_DataCollectorReadSaveMethodAgainButton.Text                 = rm.GetString("Res_btnReselect");
            m_DataCollectorReadSaveMethodStartButton.Text                 = rm.GetString("Res_btnStart");
            m_DataCollectorReadSaveMethodReturnButton.Text                = rm.GetString("Res_btnReturn");

        }
        /// <summary>
        /// 更改图片显示与路径
        /// </summary>
        private void InavalidShowImage()
        {
            // Takes the directory of the running executable by cutting the path at its last
            // separator. For example, C:\App\run.exe gives C:\App, to which the image subfolder is
            // appended.
            string strPath = Application.ExecutablePath;
            string strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // The subfolder is joined with literal backslashes, not Path.Combine, so this path
            // form assumes a Windows-style separator.
            strFilePaht = strFilePaht + "\\Image\\DataCollectorRead";

            // The images are loaded through ImageFile.FromFile. All three files must exist under
            // Image\DataCollectorRead next to the executable.
            m_ImageOne   = ImageFile.FromFile(strFilePaht + "\\imgLR5092.png");
            m_ImageTwo   = ImageFile.FromFile(strFilePaht + "\\imgLR5092_01x32.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");

            // The first image fills an otherwise empty label that sits beside the device summary.
            m_ShowImageTwoLabel.Image = m_ImageOne;
            // With ImageBeforeText, each button shows its icon to the left of its resource
            // caption, centred as a unit.
            m_DataCollectorReadSaveMethodStartButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            m_DataCollectorReadSaveMethodStartButton.Image = m_ImageTwo;
            m_DataCollectorReadSaveMethodStartButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            m_DataCollectorReadSaveMethodReturnButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            m_DataCollectorReadSaveMethodReturnButton.Image = m_ImageThree;
            m_DataCollectorReadSaveMethodReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }
        #region 选择条件页面数据初始化
        /// <summary>
        /// 保存方式页面数据初始化
        /// </summary>
        private void InvalidControl()
        {
            // Snapshots the persisted settings into fields, so that a read which does not end can
            // be rolled back in the Start handler.
            m_bSaveByMultyFileFile = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile;
            m_bSaveByOptions = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions;
            m_strNamingOption1 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1;
            m_strNamingOption2 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2;
            m_strNamingOption3 = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3;

            // An empty persisted folder falls back to the option set's paper file path, so the
            // custom-naming folder starts with a usable value.
            if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder.Length > 0)
            {
                m_strNamingSaveFolder = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder;
            }
            else
            {
                m_strNamingSaveFolder = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }

            // Same fallback for the combined file. For example, if the paper path is D:\Data and
            // Res_strData is "Data", the default is D:\Data\Data.
            if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName.Length > 0)
            {
                m_strSingleFileName = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName;
            }
            else
            {
                // No extension is added here. The browse dialog filters on .hrp2, but the Start
                // handler takes whatever name is typed.
                m_strSingleFileName = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath,rm.GetString("Res_strData"));
            }

            // Held in the snapshot field and applied to the check box near the end of this method.
            m_bGraphShow = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow;

            #region 选择保存文件方式
            // Restores the radio buttons and enabled states of the last session. Per-device mode
            // enables the naming panel and disables the combined-file controls; the else branch
            // does the opposite.
            if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
            {
                this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Checked = true;
                this.m_DataCollectorReadSaveMethodPanel.Enabled                 = true;
                this.FileLabel.Enabled                                           = false;
                this.m_DataCollectorReadSaveMethodSaveFileTextBox.Enabled         = false;
                this.m_DataCollectorReadSaveMethodReforButton.Enabled             = false;
                #region 选择命名方式一
                // Inside the panel, "save by options" enables the read-only option-set display and
                // its Edit button, and disables the custom-naming controls. The other choice
                // inverts each of those states.
                if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions)
                {
                    this.m_DataCollectorReadSaveMethodDefaultRadioButton.Checked    = true;
                    this.FolderLabel1.Enabled                                        = true;
                    this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Enabled       = true;
                    this.m_DataCollectorReadSaveMethodEditButton.Enabled              = true;

                    this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Enabled   = false;
                    this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Enabled   = false;
                    this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Enabled   = false;
                    this.m_DataCollectorReadSaveMethodSampleLabel.Enabled             = false;
                    this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Enabled      = false;
                    this.FolderLabel2.Enabled                                        = false;
                    this.m_DataCollectorReadSaveMethodRefor1Button.Enabled            = false;
                }
                #endregion
                #region 选择命名方式二
                else
                {
                    // Custom naming enables the three naming combo boxes, the sample label, the
                    // folder box and its browse button.
                    this.m_DataCollectorReadSaveMethodNamingRadioButton.Checked     = true;
                    this.FolderLabel1.Enabled                                        = false;
                    this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Enabled       = false;
                    this.m_DataCollectorReadSaveMethodEditButton.Enabled              = false;

                    this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Enabled   = true;
                    this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Enabled   = true;
                    this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Enabled   = true;
                    this.m_DataCollectorReadSaveMethodSampleLabel.Enabled             = true;
                    this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Enabled      = true;
                    this.FolderLabel2.Enabled                                        = true;
                    this.m_DataCollectorReadSaveMethodRefor1Button.Enabled            = true;
                }
                #endregion
            }
            #endregion
            #region 选择合成一个文件，把所有选择的设备都放在一个文件之中进行保存
            else
            {
                // Disabling the panel disables every control inside it, so both naming sub-modes
                // become inactive together.
                this.m_DataCollectorReadSaveMethodSingleFileRadioButton.Checked = true;
                this.m_DataCollectorReadSaveMethodPanel.Enabled = false;
                this.FileLabel.Enabled = true;
                this.m_DataCollectorReadSaveMethodSaveFileTextBox.Enabled = true;
                this.m_DataCollectorReadSaveMethodReforButton.Enabled = true;
            }
            #endregion

            // The option-set folder is only shown here. It changes through the dialog opened by
            // the Edit button, which writes to the shared option set, and the page then reloads
            // this box from it.
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.ReadOnly = true;

            // These option-set controls stay disabled in every mode, since they only mirror values
            // kept in DataStruct.OptionSetReadMeansDataStruct.
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Enabled = false;
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Enabled = false;
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Enabled = false;
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Enabled = false;
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Enabled = false;
            #region 选择保存路径方式
            // Shows the option set's paper folder and its per-device subfolder flag, as they are
            // used on Start when "save by options" is chosen.
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Checked =
                              DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            // Builds the four subfolder patterns. Their order, 0 to 3, must match the cases in
            // DataCollectorReadSaveMethodEditSubFolderName, which builds the real subfolder names.
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu") + "＋" + rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo") + "＋" + rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Items.
                          Insert(2, rm.GetString("Res_strSerialNo") + "＋" + rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.Items.
                          Insert(3, rm.GetString("Res_strKishyuComment") + "＋" + rm.GetString("Res_strSerialNo"));
            #endregion
            #region 选择保存文件方式
            //命名方式一
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.Clear();
            // Item order 0 to 6 must match the cases of DataCollectorReadSaveMethodEditNameOption
            // and DataCollectorReadSaveMethodChangeSample. Index 6 is the "not used" entry, which
            // both methods turn into an empty part.
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.Items.
                         Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            //命名方式二
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.Items.
                         Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            //命名方式三
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.Items.
                         Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");

            // Selects the stored option-set indexes. The ComboBox.SelectedIndex setter throws
            // ArgumentOutOfRangeException for values below -1 or at or above the item count, so
            // stored values must be between -1 and 3 here and between -1 and 6 for the three name
            // options.
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.SelectedIndex  =
                              DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.SelectedIndex =
                              DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.SelectedIndex =
                              DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.SelectedIndex =
                              DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
            #endregion
            #region 选择命名方式二
            // The custom-naming lists are rebuilt the same way, with the same seven entries in the
            // same order. Clearing first keeps the lists from growing when
            // DataCollectorReadSaveMethodLoad calls this method again.
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.
                          Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");

            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.
                          Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");

            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.Clear();
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(0, rm.GetString("Res_strKishyu"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(3, rm.GetString("Res_strStartDay"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(4, rm.GetString("Res_strStartTime"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.
                          Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");

            // Each assignment that changes an index fires the matching SelectedIndexChanged
            // handler. The handler stores the index as the last accepted one and refreshes the
            // sample label. If the stored values are 6, 6, 6, the third handler sees all three at
            // 6 and reverts its own box to Option3SelectedIndex, which is also 6.
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex = m_strNamingOption1;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex = m_strNamingOption2;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex = m_strNamingOption3;

            // DropDownList stops free typing. The sample method looks up each box's Text in its
            // item list, so typed text that matched no item would give index -1 and an empty part.
            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;

            // After the fallback above, m_strNamingSaveFolder is empty only when the paper file
            // path is also empty; in that case this else branch shows the same empty path.
            if (m_strNamingSaveFolder.Length > 0)
            {
                this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Text = m_strNamingSaveFolder;
            }
            else
            {
                this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
            // Refreshes the sample label explicitly, so it matches the loaded selections even when
            // no SelectedIndexChanged event ran.
            DataCollectorReadSaveMethodChangeSample();
            #endregion
            #region 选择合成文件
            // The combined-file path goes to both the text box and the open-file dialog, so the
            // browse button opens on the current file name.
            if (m_strSingleFileName.Length > 0)
            {
                this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text               = m_strSingleFileName;
                // Presetting FileName means the browse handler's length check normally passes,
                // even when the user leaves the dialog without choosing.
                this.m_DataCollectorReadSaveMethodOpenFileDialog.FileName            = m_strSingleFileName;
            }
            else
            {
                this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text               = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
                this.m_DataCollectorReadSaveMethodOpenFileDialog.FileName            = System.IO.Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            #endregion
            #region 获取是否显示图表
            // Restores the graph choice of the last session; the Start handler writes it back to
            // the settings.
            this.m_DataCollectorReadSaveMethodGraphCheckBox.Checked = m_bGraphShow;
            #endregion

            // Presets the folder dialog, so the custom-naming browse button opens on the current
            // folder. If the user cancels, this preset is what gets copied back into the text box.
            if (m_strNamingSaveFolder.Length > 0)
            {
                this.m_DataCollectorReadSaveMethodFolderBrowserDialog.SelectedPath   = m_strNamingSaveFolder;
            }
            else
            {
                this.m_DataCollectorReadSaveMethodFolderBrowserDialog.SelectedPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
        }
        #endregion

        /// <summary>
        /// 在数据采集界面中显示选中装置的软件号、型号、机型名称注释
        /// </summary>
        public void SetDataABS()
        {
            // Builds a three-line summary of the selected device for the label at the top right.
            // The first line is a resource heading; the second joins the trimmed model name, a
            // resource type text and the serial number in parentheses; the third is the comment.
            // For example, model " X1 " with serial "7" gives "X1" + type text + "(7)" on the
            // second line.
            string strSetDataABS       = rm.GetString("Res_strDataMiniInfo");
            string strModeName         = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName.Trim();
            string strTypeData         = rm.GetString("Res_strTypeData10"); ;
            string strSerialNum        = "(" + DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber + ")";
            string strMachineGenusComm = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment;
            // Lines are separated by carriage returns only, which the label shows as line breaks.
            m_DataCollectorReadSaveMethodDataABSLabel.Text       = strSetDataABS + "\r" + strModeName + strTypeData + strSerialNum + "\r" + strMachineGenusComm;
        }

        /// <summary>
        /// 详细设置页面返回数据保存方式页面信息
        /// </summary>
        public void DataCollectorReadSaveMethodUpdateView()
        {
            // Refreshes the read-only option-set display from
            // DataStruct.OptionSetReadMeansDataStruct, for use when another page has changed those
            // shared values. It sets the same six properties as the tail of the Edit button
            // handler.
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Text               = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Checked          = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.SelectedIndex     = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
        }

        #region 更换设置，从窗口撤销
        /// <summary>
        /// 更换设置按钮触发函数
        /// 重新选择设备界面
        /// </summary>
        private void DataCollectorReadSaveMethodAgainButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).DataCollectorReadReturnToSelectWindow();
        }
        #endregion
        #region 开始运行
        /// <summary>
        /// 开始按钮清发函数
        /// </summary>
        private void DataCollectorReadSaveMethodStartButton_Click(object sender, EventArgs e)
        {
            // Requires the control to be hosted on a MainWindow, because the cast throws for any
            // other parent form. The communication object is passed to the read dialog below.
            serialCommunication = (SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
            // Per-device mode computes a new name and path for each record in the shared read
            // list. Combined mode sets a single name and path for all devices instead.
            if (m_DataCollectorReadSaveMethodMultiFilesRadioButton.Checked)//独立运行选项
            {
                // "Save by options": the name comes from the three option-set combo boxes, and the
                // folder from the option set's paper path, optionally with a per-device subfolder.
                if (m_DataCollectorReadSaveMethodDefaultRadioButton.Checked) //选择使用保存选项，按照保存路径下保存
                {
                    // Each record is read from the list, edited and written back at the same
                    // index, so the list ends up holding the new name and path for every device.
                    for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Count; i++)
                    {
                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct fileStruct = new DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct();
                        fileStruct = (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i];
                        // Joins the three name parts. Each non-empty part already starts with "_",
                        // so for example model "A", serial "7" and "not used" give "_A" + "_7" +
                        // "", which is "_A_7".
                        fileStruct.m_strNewDataName = DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodSaveOption1ComboBox.SelectedIndex, fileStruct) + DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodSaveOption2ComboBox.SelectedIndex, fileStruct) +
                            DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodSaveOption3ComboBox.SelectedIndex, fileStruct);
                        // Drops the leading underscore that the first non-empty part brings. In
                        // the example above, "_A_7" becomes "A_7".
                        if (fileStruct.m_strNewDataName.Length > 0 && fileStruct.m_strNewDataName.Substring(0, 1) == "_")
                        {
                            fileStruct.m_strNewDataName = fileStruct.m_strNewDataName.Substring(1);
                        }
                        // If all three parts are empty, the name becomes a single "_", so a record
                        // never gets an empty file name.
                        if (fileStruct.m_strNewDataName.Length == 0)
                        {
                            fileStruct.m_strNewDataName = "_";
                        }
                        // The option set's paper folder is the base path. With the subfolder flag
                        // unchecked, every device's file goes directly into it.
                        fileStruct.m_strNewDataPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
                        if (m_DataCollectorReadSaveMethodMultiFolderCheckBox.Checked)//选择在保存路径下按照机型创建文件夹
                        {
                            // Adds a per-device subfolder built from the selected pattern. For
                            // example, pattern 0 with model "A" and serial "7" gives base\A_7. A
                            // pattern index outside 0 to 3 yields an empty name, and Path.Combine
                            // then returns the base path unchanged.
                            fileStruct.m_strNewDataPath = System.IO.Path.Combine(fileStruct.m_strNewDataPath, DataCollectorReadSaveMethodEditSubFolderName(m_DataCollectorReadSaveMethodSaveFolderComboBox.SelectedIndex, fileStruct));
                        }
                        // Writing the edited record back at index i replaces the list entry, which
                        // is what later stages read.
                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i] = fileStruct;
                    }
                }
                else//选择自定义命名方式
                {
                    // Custom naming follows the same steps as above, but takes the three parts
                    // from the naming combo boxes and uses one folder, from the custom folder text
                    // box, for all devices with no subfolders.
                    for (int i = 0; i < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct.Count; i++)
                    {
                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct fileStruct = new DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct();
                        fileStruct = (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct)DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i];
                        // Uses SelectedIndex directly. The guard handlers keep the three indexes
                        // from all being "not used" at once, but an empty name is still possible,
                        // since a part can resolve to an empty device field.
                        fileStruct.m_strNewDataName = DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex, fileStruct) + DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex, fileStruct) +
                            DataCollectorReadSaveMethodEditNameOption(m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex, fileStruct);
                        if (fileStruct.m_strNewDataName.Length > 0 && fileStruct.m_strNewDataName.Substring(0, 1) == "_")
                        {
                            fileStruct.m_strNewDataName = fileStruct.m_strNewDataName.Substring(1);
                        }
                        if (fileStruct.m_strNewDataName.Length == 0)
                        {
                            fileStruct.m_strNewDataName = "_";
                        }

                        // The folder text is used as typed. It is not checked or created here.
                        fileStruct.m_strNewDataPath = this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Text;

                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListReadDataTmpStruct[i] = fileStruct;
                    }
                    // Persists the custom-naming choices before the read runs. They stay only if
                    // the read ends; otherwise the snapshot restore below overwrites them.
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1      = this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex;
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2      = this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex;
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3      = this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex;
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder   = this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Text;
                }
            }
            else //合并成一个文件
            {
                // Example: "D:\Data\run.hrp2" gives the name "run" and the path "D:\Data". A bare
                // file name gives an empty path. An empty text box does not start a run.
                if (this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text.Trim().Length == 0)
                {
                    return;
                }
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text);
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadSaveFilePath.m_strNewDataPath = System.IO.Path.GetDirectoryName(this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text);

                // Persists the full combined-file path typed in the box. The name and directory
                // above are split from that same text, so all three stay consistent.
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName = this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text;
            }
            // Records the graph choice, which the read dialog can read from the shared settings.
            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = this.m_DataCollectorReadSaveMethodGraphCheckBox.Checked;

            // Both mode flags are written from the current radio buttons, so the read dialog and
            // the next page load see the modes chosen for this run.
            if (this.m_DataCollectorReadSaveMethodMultiFilesRadioButton.Checked)
            {
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = true;
            }
            else
            {
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = false;
            }
            // The "save by options" flag is written even in combined mode, where it only decides
            // which naming sub-mode shows next time.
            if (this.m_DataCollectorReadSaveMethodDefaultRadioButton.Checked)
            {
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = true;
            }
            else
            {
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = false;
            }
            // The read dialog gets the communication object obtained above.
            IDataCollectorReadDegree fDataCollectorReadDegree = new IDataCollectorReadDegree(serialCommunication);

            // subWindowOn stays true only while the modal read dialog is open. The flag is set
            // around each modal dialog on this page.
            DataStructFile.DataStruct.subWindowOn = true;
            fDataCollectorReadDegree.ShowDialog();
            DataStructFile.DataStruct.subWindowOn = false;

            // Re-reads the last accepted naming indexes from the settings. This happens before the
            // restore below, so after a read that did not end they keep the values this click
            // wrote.
            Option1SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1;
            Option2SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2;
            Option3SelectedIndex = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3;

            // The read dialog reports completion through this shared flag. Only a completed read
            // makes this click's settings the new snapshot.
            if (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd)
            {
                // Takes the settings just used as the new baseline. A later read that does not end
                // will then roll back to them.
                m_bSaveByMultyFileFile                  = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile;
                m_bSaveByOptions                        = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions;
                m_strSingleFileName                     = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName;
                m_strNamingSaveFolder                   = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder;
                m_strNamingOption1                      = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1;
                m_strNamingOption2                      = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2;
                m_strNamingOption3                      = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3;
                m_bGraphShow                            = DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow;
                // Clears the flag so the next Start begins from a not-ended state, then tells the
                // main window to move on.
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadStatesDataStruct.m_DataCollectorReadEnd = false;
                ((MainWindow)this.ParentForm).DataCollectorReadToReadEnd();
            }
            else
            {
                // The read did not end, so every setting this click wrote is rolled back from the
                // snapshot. The shared settings are left as they were before Start.
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = m_bSaveByMultyFileFile;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = m_bSaveByOptions;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName = m_strSingleFileName;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder = m_strNamingSaveFolder;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1 = m_strNamingOption1;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2 = m_strNamingOption2;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3 = m_strNamingOption3;
                DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = m_bGraphShow;
            }
        }
        #endregion

        #region 返回数据采集主画面
        /// <summary>
        /// 返回按钮，开启数据采集主画面，关闭数据采集保存方式页面
        /// </summary>
        private void DataCollectorReadSaveMethodReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }
        #endregion

        #region 数据保存方式页面触发函数
        /// <summary>
        /// 选择分别保存为多个文件
        /// </summary>
        private void DataCollectorReadSaveMethodMultiFilesRadioButton_Click(object sender, EventArgs e)
        {
            // Per-device mode: enables the naming panel and disables the combined-file controls.
            // It only toggles controls; the mode is read from the radio buttons when Start is
            // clicked.
            this.m_DataCollectorReadSaveMethodPanel.Enabled               = true;
            this.FileLabel.Enabled                                       = false;
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.Enabled     = false;
            this.m_DataCollectorReadSaveMethodReforButton.Enabled         = false;
        }

        /// <summary>
        /// 单选按钮，按保存选项命名
        /// </summary>
        private void DataCollectorReadSaveMethodDefaultRadioButton_Click(object sender, EventArgs e)
        {
            // Enables the option-set display and its Edit button, and disables the custom-naming
            // controls. The designer wires this to Click, not CheckedChanged.
            this.FolderLabel1.Enabled                                    = true;
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Enabled   = true;
            this.m_DataCollectorReadSaveMethodEditButton.Enabled          = true;

            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Enabled   = false;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Enabled   = false;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Enabled   = false;
            this.m_DataCollectorReadSaveMethodSampleLabel.Enabled             = false;
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Enabled      = false;
            this.FolderLabel2.Enabled                                        = false;
            this.m_DataCollectorReadSaveMethodRefor1Button.Enabled            = false;
        }

        /// <summary>
        /// 选中方式二，使用自定义命名方式
        /// </summary>
        private void DataCollectorReadSaveMethodNamingRadioButton_Click(object sender, EventArgs e)
        {
            // Custom naming: the exact inverse of the option-set handler, so whichever sub-mode is
            // chosen last decides which controls can be edited.
            this.FolderLabel1.Enabled                                    = false;
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Enabled   = false;
            this.m_DataCollectorReadSaveMethodEditButton.Enabled          = false;

            this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Enabled   = true;
            this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Enabled   = true;
            this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Enabled   = true;
            this.m_DataCollectorReadSaveMethodSampleLabel.Enabled             = true;
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Enabled      = true;
            this.FolderLabel2.Enabled                                        = true;
            this.m_DataCollectorReadSaveMethodRefor1Button.Enabled            = true;
        }

        /// <summary>
        /// 选中按钮，合并保存为一个文件
        /// </summary>
        private void DataCollectorReadSaveMethodSingleFileRadioButton_Click(object sender, EventArgs e)
        {
            // Combined-file mode: disabling the panel disables both naming sub-modes at once, and
            // the file box and its browse button become usable.
            this.m_DataCollectorReadSaveMethodPanel.Enabled               = false;
            this.FileLabel.Enabled                                       = true;
            this.m_DataCollectorReadSaveMethodSaveFileTextBox.Enabled     = true;
            this.m_DataCollectorReadSaveMethodReforButton.Enabled         = true;
        }

        /// <summary>
        /// 获取命名方式示例
        /// </summary>
        private void DataCollectorReadSaveMethodChangeSample()
        {
            // Builds a preview name for the custom-naming selections, using fixed sample strings
            // in place of real device values.
            string strTotal   = "";
            string SaveOption1 = "";
            string SaveOption2 = "";
            string SaveOption3 = "";
            // The index is found by looking up the box's Text in its items. Index 6 ("not used")
            // and -1 (no match) hit no case, so those parts stay empty.
            int opt1 = this.m_DataCollectorReadSaveMethodNamingOption1ComboBox.Items.IndexOf(m_DataCollectorReadSaveMethodNamingOption1ComboBox.Text);
            // The cases follow the item order: model, serial number, comment, start day, start
            // time, save day. The sample values stand in for the real fields that
            // DataCollectorReadSaveMethodEditNameOption uses on Start.
            switch (opt1)
            {
                case 0:
                    SaveOption1 = "LR5001";
                    break;
                case 1:
                    SaveOption1 = "100222430";
                    break;
                case 2:
                    SaveOption1 = rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    SaveOption1 = "20100410";
                    break;
                case 4:
                    SaveOption1 = "20100410_090000";
                    break;
                case 5:
                    SaveOption1 = "20100411";
                    break;
            }
            // The second and third parts start with "_", the same way the real naming joins its
            // parts.
            int opt2 = this.m_DataCollectorReadSaveMethodNamingOption2ComboBox.Items.IndexOf(m_DataCollectorReadSaveMethodNamingOption2ComboBox.Text);
            switch (opt2)
            {
                case 0:
                    SaveOption2 = "_LR5001";
                    break;
                case 1:
                    SaveOption2 = "_100222430";
                    break;
                case 2:
                    SaveOption2 = "_" + rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    SaveOption2 = "_20100410";
                    break;
                case 4:
                    SaveOption2 = "_20100410_090000";
                    break;
                case 5:
                    SaveOption2 = "_20100411";
                    break;
            }
            int opt3 = this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.Items.IndexOf(m_DataCollectorReadSaveMethodNamingOption3ComboBox.Text);
            switch (opt3)
            {
                case 0:
                    SaveOption3 = "_LR5001";
                    break;
                case 1:
                    SaveOption3 = "_100222430";
                    break;
                case 2:
                    SaveOption3 = "_" + rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    SaveOption3 = "_20100410";
                    break;
                case 4:
                    SaveOption3 = "_20100410_090000";
                    break;
                case 5:
                    SaveOption3 = "_20100411";
                    break;
            }
            // If part one is "not used" and the others are set, for example index 6, 0, 1, the
            // result is "" + "_LR5001" + "_100222430". The leading "_" is then removed below.
            strTotal = SaveOption1 + SaveOption2 + SaveOption3;
            // Only the leading "_" is removed. If all parts are empty, the preview stays empty,
            // while the real name on Start becomes "_".
            if (strTotal.Length > 0)
            {
                if (strTotal.Substring(0, 1) == "_")
                {
                    strTotal = strTotal.Substring(1);
                }
            }
            // The preview is wrapped in parentheses after a resource prefix.
            this.m_DataCollectorReadSaveMethodSampleLabel.Text = "(" + rm.GetString("Res_strSample") + " " + strTotal + ")";
        }
        /// <summary>
        /// 选择命名方式中按钮触发事件
        /// </summary>
        private void DataCollectorReadSaveMethodEditButton_Click(object sender, EventArgs e)
        {
            // Opens the option-set editor as a modal dialog. That dialog writes to
            // DataStruct.OptionSetReadMeansDataStruct, and this page reads the values back
            // afterwards.
            IMinitypeDataMeterReadSetSaveMethod fMinitypeDataMeterReadSetSaveMethod = new IMinitypeDataMeterReadSetSaveMethod();
            DataStructFile.DataStruct.subWindowOn = true;
            fMinitypeDataMeterReadSetSaveMethod.ShowDialog();
            DataStructFile.DataStruct.subWindowOn = false;

            // Reloads the read-only display from the shared option set after the dialog closes,
            // with the same assignments as DataCollectorReadSaveMethodUpdateView. The display is
            // reloaded whether or not the user changed anything.
            this.m_DataCollectorReadSaveMethodSaveFolderTextBox.Text               = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_DataCollectorReadSaveMethodMultiFolderCheckBox.Checked          = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            this.m_DataCollectorReadSaveMethodSaveFolderComboBox.SelectedIndex     = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_DataCollectorReadSaveMethodSaveOption1ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_DataCollectorReadSaveMethodSaveOption2ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_DataCollectorReadSaveMethodSaveOption3ComboBox.SelectedIndex    = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
        }

        /// <summary>
        /// 选择命名方式中固定存储位置
        /// </summary>
        private void DataCollectorReadSaveMethodRefor1Button_Click(object sender, EventArgs e)
        {
            // Picks the custom-naming folder. The dialog opens on the SelectedPath preset by
            // InvalidControl or left from the previous use.
            DataStructFile.DataStruct.subWindowOn = true;
            this.m_DataCollectorReadSaveMethodFolderBrowserDialog.Description = rm.GetString("Res_strReforWindowTitle");
            this.m_DataCollectorReadSaveMethodFolderBrowserDialog.ShowNewFolderButton = false;
            // The ShowDialog result is not checked, so the next line copies SelectedPath either
            // way. On cancel, that is the path the dialog opened with.
            this.m_DataCollectorReadSaveMethodFolderBrowserDialog.ShowDialog();
            // Writes only to the text box. The settings change when Start copies this text into
            // the persisted naming folder.
            this.m_DataCollectorReadSaveMethodSaveFolder2TextBox.Text = this.m_DataCollectorReadSaveMethodFolderBrowserDialog.SelectedPath;
            DataStructFile.DataStruct.subWindowOn = false;
        }

        /// <summary>
        /// 选择合成一个数据文件
        /// </summary>
        private void DataCollectorReadSaveMethodReforButton_Click(object sender, EventArgs e)
        {
            // Picks the combined file. With CheckFileExists off, the user can type a new file name
            // instead of choosing an existing one.
            DataStructFile.DataStruct.subWindowOn = true;
            // Only .hrp2 files are listed, but the chosen name is used as returned and no
            // extension is forced.
            this.m_DataCollectorReadSaveMethodOpenFileDialog.Filter = "(*.hrp2)|*.hrp2";
            this.m_DataCollectorReadSaveMethodOpenFileDialog.CheckFileExists = false;
            this.m_DataCollectorReadSaveMethodOpenFileDialog.ShowDialog();
            // The FileName check runs whatever the dialog result was. Because FileName was preset
            // on load, the text box usually receives a value.
            if(this.m_DataCollectorReadSaveMethodOpenFileDialog.FileName.Length>0)
            {
                this.m_DataCollectorReadSaveMethodSaveFileTextBox.Text = this.m_DataCollectorReadSaveMethodOpenFileDialog.FileName;
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }
        #endregion

        /// <summary>
        /// 根据方式对保存文件的命名进行转换
        /// </summary>
        /// <param name="opt"></param>
        /// <param name="fileStruct"></param>
        /// <returns></returns>
        internal static string DataCollectorReadSaveMethodEditNameOption(int opt, DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct fileStruct)
        {
            // Maps one naming index to a device field of the record. Unknown indexes, including 6
            // for "not used", give "".
            string strOption = "";
            // Cases 0 to 5 match the order of the naming and option-set combo box items. Callers
            // pass SelectedIndex values straight from those boxes.
            switch (opt)
            {
                case 0:
                    strOption = fileStruct.m_strEquipmentModelName;
                    break;
                case 1:
                    strOption = fileStruct.m_strEquipmentSerialNumber;
                    break;
                case 2:
                    strOption = fileStruct.m_strEquipmentMachineGenusComment;
                    break;
                case 3:
                    strOption = fileStruct.m_strStartYYYYMMDD;
                    break;
                case 4:
                    // Formats with the invariant culture as eight date digits, "_", then six time
                    // digits (15 characters), so the part does not depend on the user's locale.
                    strOption = fileStruct.m_datStartYYYYMMDD_HHMMSS.ToString("yyyyMMdd_HHmmss", System.Globalization.DateTimeFormatInfo.InvariantInfo);
                    break;
                case 5:
                    // Uses the current date in the current culture's short date pattern and
                    // removes any "/" characters, so the result follows the machine's date
                    // settings.
                    strOption = DateTime.Now.ToShortDateString().Replace("/", "");
                    break;
            }
            // Adds "_" only to non-empty parts. An empty device field therefore adds nothing, and
            // callers only need to strip one leading underscore after joining.
            if (strOption != "") { return "_" + strOption; }
            else { return strOption; }
        }

        /// <summary>
        /// Builds the per-device subfolder name from two record fields joined by "_". Indexes 0 to
        /// 3 match the subfolder combo box items; any other index returns "".
        /// </summary>
        internal static string DataCollectorReadSaveMethodEditSubFolderName(int opt, DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct fileStruct)
        {
            string strOption = "";
            switch (opt)
            {
                // Fields are joined as they are, so an empty field leaves a bare "_" at the start
                // or end of the name, such as "A_" for model "A" with an empty serial number.
                case 0:
                    strOption = fileStruct.m_strEquipmentModelName + "_" + fileStruct.m_strEquipmentSerialNumber;
                    break;
                case 1:
                    strOption = fileStruct.m_strEquipmentSerialNumber + "_" + fileStruct.m_strEquipmentModelName;
                    break;
                case 2:
                    strOption = fileStruct.m_strEquipmentSerialNumber + "_" + fileStruct.m_strEquipmentMachineGenusComment;
                    break;
                case 3:
                    strOption = fileStruct.m_strEquipmentMachineGenusComment + "_" + fileStruct.m_strEquipmentSerialNumber;
                    break;
            }
            // The Start handler passes this to Path.Combine as the last segment, so an empty
            // result leaves the base folder unchanged.
            return strOption;
        }
        /// <summary>
        /// Public entry point for reloading the page from the persisted settings. It reruns the
        /// full initialisation, including the snapshot fields.
        /// </summary>
        public void DataCollectorReadSaveMethodLoad()
        {
            // InvalidControl clears and rebuilds every list, so repeated calls do not add
            // duplicate items.
            InvalidControl();
        }

        /// <summary>
        /// 判断命名方式1输入框中处于可编辑状态还是不可编辑状态，为了防止3个同时为不保存
        /// </summary>
        private void DataCollectorReadSaveMethodNamingOption1ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Rejects a change that would make all three naming parts "not used" (index 6). For
            // example, with boxes two and three at 6, choosing 6 here reverts this box to its last
            // accepted index.
            if (m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6
                && this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                // Setting SelectedIndex fires this handler again. The reverted index is normally
                // not 6, so the second pass stores it and refreshes the sample.
                m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex = Option1SelectedIndex;
                return;
            }

            // Records the accepted index as the revert target and updates the preview.
            Option1SelectedIndex = m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex;
            DataCollectorReadSaveMethodChangeSample();
        }


        /// <summary>
        /// 判断命名方式2输入框中处于可编辑状态还是不可编辑状态，为了防止3个同时为不保存
        /// </summary>
        private void DataCollectorReadSaveMethodNamingOption2ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Same guard for the second box: only the box that was just changed is reverted, to
            // its own last accepted index.
            if (m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6
                && this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex = Option2SelectedIndex;
                return;
            }

            Option2SelectedIndex = m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex;
            DataCollectorReadSaveMethodChangeSample();
        }


        /// <summary>
        /// 判断命名方式3输入框中处于可编辑状态还是不可编辑状态，为了防止3个同时为不保存
        /// </summary>
        private void DataCollectorReadSaveMethodNamingOption3ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Same guard for the third box. If the three indexes were 6, 6 and 6 before the
            // change, the stored revert target is 6 and the revert cannot leave that state.
            if (m_DataCollectorReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && m_DataCollectorReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6
                && this.m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex = Option3SelectedIndex;
                return;
            }

            Option3SelectedIndex = m_DataCollectorReadSaveMethodNamingOption3ComboBox.SelectedIndex;
            DataCollectorReadSaveMethodChangeSample();
        }
    }
}
