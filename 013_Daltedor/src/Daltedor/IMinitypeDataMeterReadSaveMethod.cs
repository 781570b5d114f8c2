/*
 * Lets the user choose how data read from a meter device is named and where it is saved, then
 * starts the read. Three modes exist: name and folder from the shared option settings, paths
 * picked in file dialogs, or automatic names built from three part selectors plus a folder.
 * MinitypeDataMeterReadSaveMethodLoad runs InvalidControl, which snapshots earlier choices from
 * the shared MinitypeDataMeterReadOldDeploy state and fills the controls. The start button writes
 * names and paths into entries 0 and 1 of the shared data list, stores the choices, and runs a
 * modal progress dialog; unless the shared end flag is then set, the snapshot is restored.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using System.Resources;
using Daltedor.LibLRBuss;
using Brilavel.LR5000Utility;

namespace Daltedor
{
	/// <summary>
	/// MinitypeデータMeterのセーブ方法クラスです。
	/// </summary>
	public class IMinitypeDataMeterReadSaveMethod : UserControl
	{
		
        /// <summary>
        /// Designer component container; Dispose checks it for null before disposing it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Resource manager for every localized string on this control; field initializers run
        /// before the constructor body, so it is ready when the constructor reads button and label
        /// texts from it.
        /// </summary>
        private ResourceManager rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniSaveMethod");

        /// <summary>
        /// Communication object taken from the parent MainWindow when the start button is pressed
        /// and handed to the progress dialog that performs the read.
        /// </summary>
        private SerialCommunication.SerialCommunicationClass SerialCommunication;

        /// <summary>
        /// Last accepted index of the first naming part selector, seeded from the shared state when
        /// the control is constructed. The SelectedIndexChanged handler falls back to it when all
        /// three selectors would end up at index 6, the not-used entry.
        /// </summary>
        private int Option1SelectedIndex = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1;
        /// <summary>
        /// Same fallback index for the second naming part selector.
        /// </summary>
        private int Option2SelectedIndex = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2;
        /// <summary>
        /// Same fallback index for the third naming part selector.
        /// </summary>
        private int Option3SelectedIndex = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3;

        /// <summary>
        /// 新規/旧データのファイル名決定方法がオプション設定かどうかを表すフラグです。
        /// </summary>
        public static bool m_bByOptions = false;
        /// <summary>
        /// 新規/旧データのファイル名決定方法が「ファイル名」指定かどうかを表すフラグです。
        /// </summary>
        public static bool m_bByName = false;
        /// <summary>
        /// 新規/旧データのファイル名決定方法が自動命名かどうかを表すフラグです。
        /// </summary>
        public static bool m_bByNaming = false;

        /// <summary>
        /// もし、ファイル名の欄に入力があればこちらを優先する(片方)
        /// </summary>
        private string m_strMakeFileName;
        /// <summary>
        /// もし、ファイル名の欄に入力があればこちらを優先する(旧データ名)
        /// </summary>
        private string m_strMakeOldFileName;
        /// <summary>
        /// もし、自動命名のファイル名が指定されていればこちらをコピーする
        /// 【命名】オプションの一の選択番号
        /// </summary>
        private int m_strNamingOption1;
        /// <summary>
        /// もし、自動命名のファイル名が指定されていればこちらをコピーする
        /// 【命名】オプションの二の選択番号
        /// </summary>
        private int m_strNamingOption2;
        /// <summary>
        /// もし、自動命名のファイル名が指定されていればこちらをコピーする
        /// 【命名】オプションの三の選択番号
        /// </summary>
        private int m_strNamingOption3;
        /// <summary>
        /// もし、自動命名のファイル名が指定されていればこちらをコピーする
        /// ファイル保存先ディレクトリパスのデフォルト初期位置
        /// </summary>
        private string m_strNamingSaveFolder;

        /// <summary>
        /// Snapshot of the shared graph flag taken in InvalidControl; it sets the graph check box
        /// and is written back to the shared state when a read does not end with the end flag set.
        /// </summary>
        private bool m_bGraphShow;

        /// <summary>
        /// Full path of the running executable, used only to derive the image folder.
        /// </summary>
        string strPath;
        /// <summary>
        /// Image folder path built from the executable's directory in InavalidShowImage.
        /// </summary>
        string strFilePaht;

        /// <summary>
        /// Image placed on the start button.
        /// </summary>
        Image m_ImageOne;
        /// <summary>
        /// Image placed on the return button.
        /// </summary>
        Image m_ImageTwo;
        /// <summary>
        /// Image shown in m_ShowImageTwoLabel.
        /// </summary>
        Image m_ImageThree;
        /// <summary>
        /// Picture label in the top right area; declared apart from the other designer fields but
        /// created and placed in InitializeComponent like them.
        /// </summary>
        private Label m_ShowImageTwoLabel;

		/// <summary>
		/// コンストラクタです。
		/// </summary>
		public IMinitypeDataMeterReadSaveMethod()
		{
            // Must run first: every control used below, including the label and buttons that
            // InavalidShowImage assigns images to, is created here.
            InitializeComponent();

            //画像の読み込みと設定
            InavalidShowImage();

            //コントロールの表示文字列の初期化
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Text = rm.GetString("Res_btnEdit");
            // The same re-select text goes on all four re-select buttons: new, single and old file
            // path buttons and the naming folder button.
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Text = rm.GetString("Res_btnRefor");
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Text = rm.GetString("Res_btnRefor");
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Text = rm.GetString("Res_btnRefor");
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Text = rm.GetString("Res_btnRefor");
            // The reselect text goes on the select button, whose click handler returns to the
            // device selection screen through the parent MainWindow.
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Text = rm.GetString("Res_btnReselect");
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Text = rm.GetString("Res_btnReturn");
            // Start and return buttons get their text after InavalidShowImage has set their
            // images, so the image and text appear together.
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Text = rm.GetString("Res_btnStart");
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Text = rm.GetString("Res_chk1");
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Text = rm.GetString("Res_chk2");
            
            this.groupBox4.Text = rm.GetString("Res_grp4");
            
            this.label1.Text = rm.GetString("Res_lbl1");
            // The resource string holds the character pairs backslash-r and backslash-n literally;
            // Replace turns them into a real line break so the red notice spans two lines.
            this.label12.Text = rm.GetString("Res_lbl12").Replace("\\r\\n", "\r\n");
            this.label13.Text = rm.GetString("Res_lbl13");
            this.label14.Text = rm.GetString("Res_lbl14");
            this.label2.Text = rm.GetString("Res_lbl2"); 
            
            // Folderlabel and Folderlabel2 share one resource string; the first belongs to the
            // option-set group, the second to the automatic naming folder.
            this.Folderlabel.Text = rm.GetString("Res_lblFolder");
            this.Folderlabel2.Text = rm.GetString("Res_lblFolder");
            // FileLabel captions the read-only box that shows the last saved new file name.
            this.FileLabel.Text = rm.GetString("Res_lblLastSavedName");
            // The new and old captions are visible only when both new and old data are read; see
            // MinitypeDataMeterReadSaveMethodChangeView.
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Text = rm.GetString("Res_lblNewData");
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Text = rm.GetString("Res_lblOldData");

            // Radio texts for the three modes: by file name, by automatic naming, and by option
            // settings, the last being the radio the designer checks by default.
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Text = rm.GetString("Res_rdoByName");
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Text = rm.GetString("Res_rdoByNaming");
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Text = rm.GetString("Res_rdoByOption");
		}
        /// <summary>
        /// 画像を読み込んで表示に設定する
        /// </summary>
        private void InavalidShowImage()
        {
            //アプリケーションの場所パスを取得する
            strPath = System.Windows.Forms.Application.ExecutablePath;
            // Cuts the executable path at its last directory separator and appends the image
            // subfolder with literal backslashes; for X:\Tools\app.exe the folder becomes
            // X:\Tools\Image\MinitypeDataMeterRead.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += @"\Image\MinitypeDataMeterRead";

            //写真の読み込み
            m_ImageOne = ImageFile.FromFile(strFilePaht + @"\imgLR5000_02x32.png");
            // All three images are read from that folder through ImageFile.FromFile each time an
            // instance is constructed.
            m_ImageTwo = ImageFile.FromFile(strFilePaht + @"\imgHome_x16.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + @"\imgLR5000.png");

            //写真の表示
            m_ShowImageTwoLabel.Image = m_ImageThree;

            //写真にボタンを入れる処理
            this.m_MinitypeDataMeterReadSaveMethodStartButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // ImageBeforeText with MiddleCenter puts the icon to the left of the button text, both
            // centered in the button.
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Image = this.m_ImageOne;
            this.m_MinitypeDataMeterReadSaveMethodStartButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            // The return button gets the same layout with the second image.
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Image = this.m_ImageTwo;
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// コントロールを初期化するメソッドです。
        /// </summary>
        private void InvalidControl()
        {
            //最初の状態
            m_bByOptions = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions;
            // Snapshots the shared MinitypeDataMeterReadOldDeploy values into this control. The
            // start button writes these copies back when a read does not finish with the end flag
            // set, so they must be taken before the user changes anything. The three mode flags
            // are static, so all instances share the latest snapshot.
            m_bByName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName;
            m_bByNaming = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming;
            // The name and folder strings are read with .Length further down, so the shared values
            // must not be null when this runs.
            this.m_strMakeFileName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName;
            this.m_strMakeOldFileName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName;
            this.m_strNamingOption1 = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1;
            this.m_strNamingOption2 = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2;
            this.m_strNamingOption3 = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3;
            this.m_strNamingSaveFolder = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder;
            this.m_bGraphShow = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow;

            //ファイル存在可能の解除
            m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.CheckFileExists = false;
            // With CheckFileExists off, the open dialogs accept a path for a file that does not
            // exist yet, so a new output name can be chosen.
            m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.CheckFileExists = false;
            
            //新規/旧データのファイル名のラジオボタンチェックボックスの方法を読み込む
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Checked = m_bByOptions;
            // Setting Checked to true on a radio button unchecks its siblings in the same group
            // box, so if more than one flag is true the last true one assigned wins; if all three
            // are false, the default radio is unchecked and no radio stays checked.
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Checked = m_bByName;
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Checked = m_bByNaming;
            
            // Each branch enables exactly the control group for the checked mode and disables the
            // other two, matching the radio click handlers; if no radio is checked, no branch runs
            // and the designer's enable states remain.
            if (this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Checked)
            {
                // Option-set mode: only the folder box, its label and the edit button are usable.
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = true;
                this.Folderlabel.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = false;
                this.FileLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = false;
                this.Folderlabel2.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = false;
            }
            else if (this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Checked)
            {
                // File-name mode: the new, old and single path boxes, their captions and re-select
                // buttons, and the last-saved-name box are enabled.
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = false;
                this.Folderlabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = true;
                this.FileLabel.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = false;
                this.Folderlabel2.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = false;
            }
            else if (this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Checked)
            {
                // Automatic-naming mode: the three part selectors, the folder box with its caption
                // and re-select button, and the sample label are enabled.
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = false;
                this.Folderlabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = false;
                this.FileLabel.Enabled = false;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = true;
                this.Folderlabel2.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = true;
                this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = true;
            }
            
            // The option-set group stays display only in every mode: the folder box is read-only
            // and its check box and selectors are disabled; those values change only through the
            // edit dialog.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Enabled = false;
            // Folder pattern list. Items are inserted by position so indices 0 to 3 line up with
            // the cases in MinitypeDataMeterReadSaveMethodEditSubFolderName.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Items.Insert(0, rm.GetString("Res_strKishyu") + "＋" + rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo") + "＋" + rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Items.Insert(2, rm.GetString("Res_strSerialNo") + "＋" + rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Items.Insert(3, rm.GetString("Res_strKishyuComment") + "＋" + rm.GetString("Res_strSerialNo"));
            // Name part list, built the same way for each selector. Positions 0 to 5 line up with
            // the cases in MinitypeDataMeterReadSaveMethodEditNameOption and
            // MinitypeDataMeterReadSaveMethodChangeSample; position 6 is the not-used entry, which
            // adds nothing to a name.
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            // Shows the shared option settings; each stored index must lie within its item list
            // built above, since ComboBox.SelectedIndex rejects values outside -1 to Count-1.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;

            // Assigns the same six option values again through
            // MinitypeDataMeterReadSaveMethodUpdateView, which needs the item lists above to exist
            // already.
            this.MinitypeDataMeterReadSaveMethodUpdateView();

            // The last-saved-name box shows the stored new file name as is, even when it is empty.
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Text = m_strMakeFileName;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.ReadOnly = true;
            // Each path box shows its stored name when there is one; otherwise it defaults to the
            // shared paper file path combined with the localized default data name.
            if (m_strMakeFileName.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Text = m_strMakeFileName;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Text = Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.ReadOnly = true;
            // The old data box falls back the same way, using the stored old file name.
            if (m_strMakeOldFileName.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Text = m_strMakeOldFileName;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Text = Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.ReadOnly = true;
            // The single box, used when only new or only old data is read, is filled from the
            // stored new file name, just like the new box.
            if (m_strMakeFileName.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Text = m_strMakeFileName;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Text = Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.ReadOnly = true;
            // The naming selectors get the same seven-entry list as the option-set selectors, so a
            // position means the same part in both.
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Clear();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(0, rm.GetString("Res_strKishyu"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(1, rm.GetString("Res_strSerialNo"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(2, rm.GetString("Res_strKishyuComment"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(3, rm.GetString("Res_strStartDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(4, rm.GetString("Res_strStartTime"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(5, rm.GetString("Res_strSaveDay"));
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.Insert(6, "（" + rm.GetString("Res_strNotUse") + "）");
            // Restores the previous naming selections. Each assignment raises
            // SelectedIndexChanged, whose handler records the index in its fallback field and
            // redraws the sample, unless all three selectors then read 6.
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex = this.m_strNamingOption1;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex = this.m_strNamingOption2;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex = this.m_strNamingOption3;
            // DropDownList stops free typing, so each selector's Text is always one of its items;
            // MinitypeDataMeterReadSaveMethodChangeSample looks Text up in Items and would get -1
            // for typed text.
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            // The naming folder falls back to the shared paper file path when no folder was
            // stored.
            if (m_strNamingSaveFolder.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Text = m_strNamingSaveFolder;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
            // Builds the sample name once all three selectors hold their restored values.
            this.MinitypeDataMeterReadSaveMethodChangeSample();
            // Graph check box shows the snapshot taken at the top of this method.
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Checked = m_bGraphShow;

            // Presets the file dialogs so each opens at the path its text box shows, using the
            // same fallbacks.
            if (m_strMakeFileName.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName = m_strMakeFileName;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName = Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            if (m_strMakeOldFileName.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName = m_strMakeOldFileName;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName = Path.Combine(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, rm.GetString("Res_strData"));
            }
            // The folder dialog's SelectedPath is what the start button stores as the naming
            // folder, so it starts equal to the folder box.
            if (m_strNamingSaveFolder.Length > 0)
            {
                this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.SelectedPath = m_strNamingSaveFolder;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.SelectedPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            }
        }

        /// <summary>
        /// データ情報をセットするメソッドです。
        /// </summary>
        public void MinitypeDataMeterReadSaveMethodSetDataABS()
        {
            //上半分
            string label1 = rm.GetString("Res_strDataMiniInfo");

            //モード名の取得
            string selectMode = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
            // Builds the summary label: a localized heading, then the selected mode name directly
            // followed by the product name ModelName maps it to, the serial number in parentheses,
            // and the comment, separated by carriage returns.
            ModelName modelName = new ModelName();
            System.Collections.Generic.Dictionary<string, string> moduleName = modelName.ListModelNameProductsName;
            // The dictionary indexer throws KeyNotFoundException when the selected mode name is
            // not one of its keys, so this needs a mode name ModelName knows.
            string selectMode2 = moduleName[MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName];

            //上記モード(S/N)
            string selectNum = "(" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ")";

            //コメント
            string genusTitle = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;

            // Example: mode A mapped to product P, serial 123 and comment C give the heading, then
            // AP(123), then C on three lines.
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.Text = label1 + "\r" + selectMode + selectMode2 + selectNum + "\r" + genusTitle;
        }

        /// <summary>
        /// ラジオボタンがオプション設定と認識するイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodDefaultRadioButton_Click(object sender, EventArgs e)
        {
            // Option-set mode: enables the option-set group and disables the file-name and naming
            // groups, mirroring the first branch of InvalidControl. These handlers hang on Click,
            // so they run on user clicks and not when InvalidControl sets Checked.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = true;
            this.Folderlabel.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = false;
            this.FileLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = false;
            this.Folderlabel2.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = false;
        }
        /// <summary>
        /// ラジオボタンがファイル名と認識するイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodFileNameRadioButton_Click(object sender, EventArgs e)
        {
            // File-name mode: the same toggling as the second branch of InvalidControl; the three
            // handlers and that method have to change together.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = false;
            this.Folderlabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = true;
            this.FileLabel.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = false;
            this.Folderlabel2.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = false;
        }
        /// <summary>
        /// ラジオボタンが自動命名と認識するイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodNamingMethodRadioButton_Click(object sender, EventArgs e)
        {
            
            // Automatic-naming mode: the same toggling as the third branch of InvalidControl.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Enabled = false;
            this.Folderlabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Enabled = false;
            this.FileLabel.Enabled = false;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Enabled = true;
            this.Folderlabel2.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Enabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Enabled = true;
        }

        /// <summary>
        /// 新規/旧の表示を切り替えます。
        /// </summary>
        public void MinitypeDataMeterReadSaveMethodChangeView()
        {
            // The shared all-data flag picks the layout: true shows separate new and old path
            // boxes with captions and re-select buttons, false shows the single box and its
            // button. The last-saved-name box stays visible in both layouts.
            if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll)
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Visible = true;
            }
            else
            {
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Visible = true;
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Visible = false;
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Visible = false;
            }
        }

        /// <summary>
        /// 自動で命名したやつのサンプルを変更します。
        /// </summary>
        private void MinitypeDataMeterReadSaveMethodChangeSample()
        {
            // Builds a preview of the automatic name from fixed sample values, not from device
            // data. Each selector's position is found by looking its Text up in its Items, so text
            // that is not an item gives -1 and adds nothing.
            string returnString = "";
            string returnStringOne = "";
            string returnStringTwo = "";
            string returnStringThree = "";

            // The first part has no separator; positions 0 to 5 map to fixed sample strings and
            // any other position, including 6, leaves it empty.
            int selectIndexOne = this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Items.IndexOf(this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Text);
            switch (selectIndexOne)
            {
                case 0:
                    returnStringOne = "LR5001";
                    break;
                case 1:
                    returnStringOne = "100222430";
                    break;
                case 2:
                    returnStringOne = rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    returnStringOne = "20100410";
                    break;
                case 4:
                    returnStringOne = "20100410_090000";
                    break;
                case 5:
                    returnStringOne = "20100411";
                    break;
                default:
                    break;
            }
            // The second and third parts get a leading underscore so parts are joined by one
            // underscore.
            int selectIndexTwo = this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Items.IndexOf(this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Text);
            switch (selectIndexTwo)
            {
                case 0:
                    returnStringTwo = "_LR5001";
                    break;
                case 1:
                    returnStringTwo = "_100222430";
                    break;
                case 2:
                    returnStringTwo = "_" + rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    returnStringTwo = "_20100410";
                    break;
                case 4:
                    returnStringTwo = "_20100410_090000";
                    break;
                case 5:
                    returnStringTwo = "_20100411";
                    break;
                default:
                    break;
            }
            int selectIndexThree = this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Items.IndexOf(this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Text);
            switch (selectIndexThree)
            {
                case 0:
                    returnStringThree = "_LR5001";
                    break;
                case 1:
                    returnStringThree = "_100222430";
                    break;
                case 2:
                    returnStringThree = "_" + rm.GetString("Res_strSampleText");
                    break;
                case 3:
                    returnStringThree = "_20100410";
                    break;
                case 4:
                    returnStringThree = "_20100410_090000";
                    break;
                case 5:
                    returnStringThree = "_20100411";
                    break;
                default:
                    break;
            }

            // If the first part is unused, the joined text starts with an underscore, which is
            // removed. Example: first at 6, second at 1, third at 3 gives _100222430_20100410,
            // shown as 100222430_20100410. With all three unused the preview is empty.
            returnString = returnStringOne + returnStringTwo + returnStringThree;

            if (returnString.Length > 0)
            {
                if (returnString.Substring(0, 1) == "_")
                {
                    returnString = returnString.Substring(1);
                }
            }
            // The label shows the localized sample word followed by the preview, all inside
            // parentheses.
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Text = "(" + rm.GetString("Res_strSample") + " " + returnString + ")";
        }

        /// <summary>
        /// 選択に戻るボタンを押すと機能するイベントメソッドです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodSelectButton_Click(object sender, EventArgs e)
        {
            //MinitypeデータMeter設定確認の画面につながる
            ((MainWindow)this.ParentForm).MinitypeDataMeterReadReturnToSelectWindow();

            ((MainWindow)this.ParentForm).MinitypeDataMeterReadWindowVisibleSeting();
        }
        /// <summary>
        /// 読み取り開始ボタンを押すと機能するイベントメソッドです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodStartButton_Click(object sender, EventArgs e)
        {
            //ここからデータに代入しています

            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct tempStruct;
            // Fills the shared data list before the read starts. Entry 0 is named from the new
            // data choices and entry 1 from the old data choices; each entry is cast out of the
            // list, changed, and written back to the same slot.
            if (!this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Checked)
            {
                // File-name mode: an entry's name is the chosen path's file name without extension
                // and its path is the directory.
                if (this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Checked)
                {
                    // Only new data: the single box's path goes to entry 0 and becomes the stored
                    // new file name.
                    if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly)
                    {
                        tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0];
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Text;
                        // Example: D:\data\run1 gives name run1 and path D:\data.
                        tempStruct.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        tempStruct.m_strNewDataPath = System.IO.Path.GetDirectoryName(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = tempStruct;
                    }
                    else if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly)
                    {
                        // Only old data: the single box's path goes to entry 1 but is stored as
                        // the new file name, because InvalidControl fills the single box from that
                        // stored value.
                        tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1];
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Text;
                        tempStruct.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        tempStruct.m_strNewDataPath = System.IO.Path.GetDirectoryName(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1] = tempStruct;
                    }
                    else
                    {
                        // Both new and old data: the new box feeds entry 0 and the old box feeds
                        // entry 1, and both paths are stored for the next visit.
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Text;
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName = this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Text;
                        
                        tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0];
                        tempStruct.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        tempStruct.m_strNewDataPath = System.IO.Path.GetDirectoryName(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName);
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = tempStruct;
                        tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1];
                        tempStruct.m_strNewDataName = System.IO.Path.GetFileNameWithoutExtension(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName);
                        tempStruct.m_strNewDataPath = System.IO.Path.GetDirectoryName(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName);
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1] = tempStruct;
                        
                    }
                }
                else if (this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Checked)
                {
                    // Automatic-naming mode: stores the three selector positions and the folder
                    // from the folder dialog, whose SelectedPath matches the folder box.
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1 = this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2 = this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3 = this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder = this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.SelectedPath;

                    // Entry 0's name is built from its own field values by
                    // MinitypeDataMeterReadSaveMethodEditNameOption, which prefixes each non-empty
                    // part with an underscore.
                    tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0];
                    tempStruct.m_strNewDataName =
                        this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex, tempStruct)
                        + this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex, tempStruct)
                        + this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex, tempStruct);
                    // Removes the single leading underscore left by the first non-empty part.
                    // Example: mode M, serial 5, third unused gives _M_5, stored as M_5.
                    if (tempStruct.m_strNewDataName.Length <= 0)
                    {
                        //何も入っていないのでそのままだめ
                    }
                    else if (tempStruct.m_strNewDataName.Substring(0, 1) == "_")
                    {
                        tempStruct.m_strNewDataName = tempStruct.m_strNewDataName.Substring(1);
                    }
                    // If every part was empty the name becomes one underscore, so an entry never
                    // ends up with an empty name.
                    if (tempStruct.m_strNewDataName.Length <= 0)
                    {
                        //何も入っていないのでそのままだめなんで
                        tempStruct.m_strNewDataName = "_";
                    }
                    // The path is the chosen folder as is; no subfolder is added in this mode.
                    tempStruct.m_strNewDataPath = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = tempStruct;
                    // Entry 1 is filled as well unless only new data is read, named from its own
                    // field values with the same rules.
                    if (!MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly)
                    {
                        tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1];
                        tempStruct.m_strNewDataName =
                            this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex, tempStruct)
                            + this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex, tempStruct)
                            + this.MinitypeDataMeterReadSaveMethodEditNameOption(this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex, tempStruct);
                        if (tempStruct.m_strNewDataName.Length <= 0)
                        {
                            //何も入っていないのでそのままだめ
                        }
                        else if (tempStruct.m_strNewDataName.Substring(0, 1) == "_")
                        {
                            tempStruct.m_strNewDataName = tempStruct.m_strNewDataName.Substring(1);
                        }
                        if (tempStruct.m_strNewDataName.Length <= 0)
                        {
                            //何も入っていないのでそのままだめなんで
                            tempStruct.m_strNewDataName = "_";
                        }
                        tempStruct.m_strNewDataPath = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder;
                        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1] = tempStruct;
                    }
                }
            }
            else
            {
                // Option-set mode: the same three-part naming, but the positions come from the
                // shared option settings instead of the naming selectors.
                tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0];
                tempStruct.m_strNewDataName =  
                    this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne, tempStruct)
                    + this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo, tempStruct)
                    + this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree, tempStruct);
                if (tempStruct.m_strNewDataName.Length <= 0)
                {
                    //何も入っていないのでそのままだめ
                }
                else if (tempStruct.m_strNewDataName.Substring(0, 1) == "_")
                {
                    tempStruct.m_strNewDataName = tempStruct.m_strNewDataName.Substring(1);
                }
                if (tempStruct.m_strNewDataName.Length <= 0)
                {
                    //何も入っていないのでそのままだめなんで
                    tempStruct.m_strNewDataName = "_";
                }
                // The path is the shared paper file path; when the per-device folder flag is set,
                // the subfolder from MinitypeDataMeterReadSaveMethodEditSubFolderName is appended.
                // A position outside 0 to 3 yields an empty subfolder name, and Path.Combine then
                // returns the base path unchanged.
                tempStruct.m_strNewDataPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
                if (DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave)
                {
                    tempStruct.m_strNewDataPath = Path.Combine(tempStruct.m_strNewDataPath, this.MinitypeDataMeterReadSaveMethodEditSubFolderName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment));
                }
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[0] = tempStruct;
                // Entry 1 follows the same rules unless only new data is read.
                if (!MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly)
                {
                    tempStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1];
                    tempStruct.m_strNewDataName =
                        this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne, tempStruct)
                        + this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo, tempStruct)
                        + this.MinitypeDataMeterReadSaveMethodEditNameOption(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree, tempStruct);
                    if (tempStruct.m_strNewDataName.Length <= 0)
                    {
                        //何も入っていないのでそのままだめ
                    }
                    else if (tempStruct.m_strNewDataName.Substring(0, 1) == "_")
                    {
                        tempStruct.m_strNewDataName = tempStruct.m_strNewDataName.Substring(1);
                    }
                    if (tempStruct.m_strNewDataName.Length <= 0)
                    {
                        //何も入っていないのでそのままだめなんで
                        tempStruct.m_strNewDataName = "_";
                    }
                    tempStruct.m_strNewDataPath = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
                    if (DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave)
                    {
                        tempStruct.m_strNewDataPath = Path.Combine(tempStruct.m_strNewDataPath, this.MinitypeDataMeterReadSaveMethodEditSubFolderName(DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment));
                    }
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadDataABSStruct[1] = tempStruct;
                }
            }

            //周辺処理
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Checked;
            
            // The mode flags join the graph flag in the shared state before the dialog runs; the
            // else branch below puts back the snapshot if the read does not end with the end flag
            // set.
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions = this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Checked;
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName = this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Checked;
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming = this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Checked;
            
            // The parent form must be a MainWindow; its communication object is cast to
            // SerialCommunicationClass and passed to the progress dialog.
            this.SerialCommunication = (SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
            Daltedor.IMinitypeDataMeterReadPercent fm = new IMinitypeDataMeterReadPercent(this.SerialCommunication);
            // subWindowOn is true only while the modal progress dialog is open; ShowDialog blocks
            // until it closes.
            DataStructFile.DataStruct.subWindowOn = true;
            fm.ShowDialog();
            DataStructFile.DataStruct.subWindowOn = false;

            //結果データをデータグリッドビューコントロールに渡して終了
            ((MainWindow)this.ParentForm).AddDataInfoToDataGridViewContorl();

            // The grid is updated whatever the outcome. If the shared end flag was set during the
            // read, it is cleared so a later read starts without it, and the parent moves to the
            // read-end screen.
            if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd)
            {
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadEnd = false;
                ((MainWindow)this.ParentForm).MinitypeDataMeterReadToReadEnd();
            }
            else
            {
                // Otherwise each shared choice written above is replaced by the snapshot from
                // InvalidControl, so names, selector positions, folder, graph flag and mode
                // persist only after a read that sets the end flag. The names and paths written
                // into the data list entries are left as they are.
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = m_strMakeFileName;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName = m_strMakeOldFileName;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1 = m_strNamingOption1;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2 = m_strNamingOption2;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3 = m_strNamingOption3;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder = m_strNamingSaveFolder;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = m_bGraphShow;

                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions = m_bByOptions;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName = m_bByName;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming = m_bByNaming;
            }
        }

        /// <summary>
        /// 戻るボタンを押すと機能するイベントメソッドです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// 自動命名のコンボボックスの一のインデックスが変更されたときのイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodNamingOption1ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Rule: at least one naming part stays in use. If this change leaves all three
            // selectors at 6, the selector goes back to Option1SelectedIndex; that assignment
            // raises this handler again, which then takes the else branch. Otherwise the index is
            // recorded and the sample redrawn. Example: selectors 0, 6, 6 with the first changed
            // to 6 gives 6, 6, 6, so it returns to 0.
            if (this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex = this.Option1SelectedIndex;
            }
            else
            {
                this.Option1SelectedIndex = this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex;
                this.MinitypeDataMeterReadSaveMethodChangeSample();
            }
        }

        /// <summary>
        /// 自動命名のコンボボックスの二のインデックスが変更されたときのイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodNamingOption2ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Same rule for the second selector, falling back to Option2SelectedIndex.
            if (this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex = this.Option2SelectedIndex;
            }
            else
            {
                this.Option2SelectedIndex = this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex;
                this.MinitypeDataMeterReadSaveMethodChangeSample();
            }
        }

        /// <summary>
        /// 自動命名のコンボボックスの三のインデックスが変更されたときのイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodNamingOption3ComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Same rule for the third selector, falling back to Option3SelectedIndex.
            if (this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndex == 6 && this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex == 6)
            {
                this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex = this.Option3SelectedIndex;
            }
            else
            {
                this.Option3SelectedIndex = this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndex;
                this.MinitypeDataMeterReadSaveMethodChangeSample();
            }
        }

        /// <summary>
        /// 編集ボタンが押されたときのイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodEditButton_Click(object sender, EventArgs e)
        {
            // Opens the option-setting dialog modally with subWindowOn set, then re-reads the
            // shared option values so whatever the dialog stored shows in the display-only group.
            // subWindowOn is cleared only after that refresh.
            DataStructFile.DataStruct.subWindowOn = true;
            Daltedor.IMinitypeDataMeterReadSetSaveMethod fm = new IMinitypeDataMeterReadSetSaveMethod();
            fm.ShowDialog();

            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;

            DataStructFile.DataStruct.subWindowOn = false;
        }

        /// <summary>
        /// 自動命名用再指定ボタンが押されたときのイベントです。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodReforButton_Click(object sender, EventArgs e)
        {
            // Opens the folder browser with the new-folder button hidden. The dialog result is not
            // checked; the folder box takes whatever SelectedPath holds once the dialog closes.
            DataStructFile.DataStruct.subWindowOn = true;
            this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.Description = rm.GetString("Res_strReforWindowTitle");
            this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.ShowNewFolderButton = false;
            this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.ShowDialog();
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Text = this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog.SelectedPath;
            DataStructFile.DataStruct.subWindowOn = false;
        }
        /// <summary>
        /// ファイル名用再指定ボタンが押されたときのイベント（On）、旧データ用です。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodReforOldButton_Click(object sender, EventArgs e)
        {
            // Old data path: the dialog lists only .hrp2 files and accepts names of files that do
            // not exist. The dialog result is not checked; a non-empty FileName is reduced to
            // directory plus name without extension and shown in the old box. Example:
            // D:\data\old1.hrp2 becomes D:\data\old1.
            DataStructFile.DataStruct.subWindowOn = true;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.Filter = "(*.hrp2)|*.hrp2";
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.CheckFileExists = false;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.ShowDialog();
            if (this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName.Length > 0)
            {
                string strfilePath = System.IO.Path.GetDirectoryName(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName);
                string strfile = System.IO.Path.GetFileNameWithoutExtension(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName);
                // Writing the stripped path back to the dialog makes its next opening start at the
                // same name.
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName = System.IO.Path.Combine(strfilePath, strfile);
                this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Text = this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2.FileName;
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }
        /// <summary>
        /// ファイル名用再指定ボタンが押されたときのイベント（On）、その２（New）です。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodReforNewButton_Click(object sender, EventArgs e)
        {
            // New data path: the same steps as the old-data button, using the first dialog and the
            // new box.
            DataStructFile.DataStruct.subWindowOn = true;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.Filter = "(*.hrp2)|*.hrp2";
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.CheckFileExists = false;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.ShowDialog();
            if (this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName.Length > 0)
            {
                string strfilePath = System.IO.Path.GetDirectoryName(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName);
                string strfile = System.IO.Path.GetFileNameWithoutExtension(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName);
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName = System.IO.Path.Combine(strfilePath, strfile);
                this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Text = this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName;
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }
        /// <summary>
        /// ファイル名用再指定ボタンが押されたときのイベント（Off）です。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MinitypeDataMeterReadSaveMethodReforSingleButton_Click(object sender, EventArgs e)
        {
            // Single path, shown when only new or only old data is read: it shares the first
            // dialog with the new-data button, so each starts from the last path chosen with
            // either.
            DataStructFile.DataStruct.subWindowOn = true;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.Filter = "(*.hrp2)|*.hrp2";
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.CheckFileExists = false;
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.ShowDialog();
            if (this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName.Length > 0)
            {
                string strfilePath = System.IO.Path.GetDirectoryName(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName);
                string strfile = System.IO.Path.GetFileNameWithoutExtension(this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName);
                this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName = System.IO.Path.Combine(strfilePath, strfile);
                this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Text = this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1.FileName;
            }
            DataStructFile.DataStruct.subWindowOn = false;
        }

        /// <summary>
        /// 編集画面からの直接の変更を画面に反映するメソッドです。
        /// </summary>
        private void MinitypeDataMeterReadSaveMethodUpdateView()
        {
            // Refreshes the display-only option-set group from the shared option settings; each
            // index must be valid for the item list InvalidControl filled, so the lists must be
            // built before this runs.
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Text = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Checked = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.SelectedIndex = DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
        }
        
        /// <summary>
        /// 選ばれたオプションを編集して返すメソッドです。
        /// </summary>
        /// <param name="opt">オプションのインデックス</param>
        /// <param name="data">背景の構造体オブジェクト</param>
        /// <returns>オプション名</returns>
        private string MinitypeDataMeterReadSaveMethodEditNameOption(int opt, MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct data)
        {
            // Returns one name part for an entry by position: 0 mode name, 1 serial number, 2
            // comment, 3 start date as yyyyMMdd, 4 start date and time as yyyyMMdd_HHmmss, 5
            // today's local date as yyyyMMdd. The invariant culture keeps digits fixed. Any other
            // position, including 6, gives an empty string.
            string strReturn = "";
            switch (opt)
            {
                case 0: strReturn = data.m_strMinitypeDataMeterReadSelectModeName; break;
                case 1: strReturn = data.m_strMinitypeDataMeterReadSelectSerialNumber; break;
                case 2: strReturn = data.m_strMinitypeDataMeterReadSelectMachineGenusComment; break;
                case 3: strReturn = data.m_strMinitypeDataMeterReadSelectStartYYYYMMDD.ToString("yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo); break;
                case 4: strReturn = data.m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS.ToString("yyyyMMdd_HHmmss", System.Globalization.DateTimeFormatInfo.InvariantInfo); break;
                case 5: strReturn = System.DateTime.Now.ToString("yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo); break;
                default:
                    break;
            }
            // A non-empty part gets an underscore in front and an empty part none, so an unused or
            // blank field adds no separator. Example: serial 42 gives _42, while an empty comment
            // gives an empty string.
            if (strReturn != "")
            {
                //もし、入っていたら先頭に_(アンダーバー)をつける
                return "_" + strReturn;
            }
            else
            {
                //そうでなければ何もつけたさない
                return strReturn;
            }
        }

        /// <summary>
        /// 選ばれたサブフォルダのオプションを編集して返すメソッドです。
        /// </summary>
        /// <param name="opt">オプションのインデックス</param>
        /// <returns>オプション名</returns>
        private string MinitypeDataMeterReadSaveMethodEditSubFolderName(int opt)
        {
            // Builds the per-device subfolder name from the currently selected device, not from
            // the entry being named, so entries 0 and 1 get the same subfolder. Positions 0 to 3
            // pair mode name, serial number and comment in the orders listed in the folder pattern
            // selector, joined by an underscore; any other position gives an empty string.
            string strReturn = "";
            switch (opt)
            {
                // Example: mode M and serial 7 give M_7 here and 7_M for position 1.
                case 0: strReturn = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName + "_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber; break;
                case 1: strReturn = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + "_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName; break;
                case 2: strReturn = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + "_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment; break;
                case 3: strReturn = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment + "_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber; break;
                default:
                    break;
            }
            return strReturn;
        }
        
        /// <summary>
        /// このユーザーコントロールを再描画するメソッドです。
        /// </summary>
        public void MinitypeDataMeterReadSaveMethodLoad()
        {
            // Public entry for showing this screen: the constructor does not call InvalidControl,
            // so the controls hold only designer values and resource texts until this runs.
            this.InvalidControl();
        }

        #region Visual Studio デザイナで生成されたコード 

		/// <summary> 
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Releases the designer container only on explicit disposal, then lets the base class
			// release the control and its child controls.
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#endregion
		/// <summary>
		/// Outer group holding every control on this screen.
		/// </summary>
		private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodReforSingleButton;
        /// <summary>
        /// Path box used when only new or only old data is read.
        /// </summary>
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox;
        private System.Windows.Forms.Label m_MinitypeDataMeterReadSaveMethodFileNameOldLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterReadSaveMethodFileNameNewLabel;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodReforOldButton;
        /// <summary>
        /// Old data path box, shown only when both new and old data are read.
        /// </summary>
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox;
        /// <summary>
        /// label14, label13 and label12 are red notice labels whose text comes from resources.
        /// </summary>
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label13;
        /// <summary>
        /// Return button; its handler asks the parent MainWindow to switch child windows.
        /// </summary>
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodReturnButton;
        /// <summary>
        /// Start button that fills the data list and runs the read.
        /// </summary>
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodStartButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodSelectButton;
        /// <summary>
        /// Graph check box; its state is stored in the shared graph flag when the read starts.
        /// </summary>
        private System.Windows.Forms.CheckBox m_MinitypeDataMeterReadSaveMethodGraphCheckBox;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox;
        private System.Windows.Forms.Label Folderlabel2;
        /// <summary>
        /// Preview label filled by MinitypeDataMeterReadSaveMethodChangeSample.
        /// </summary>
        private System.Windows.Forms.Label m_MinitypeDataMeterReadSaveMethodSampleLabel;
        /// <summary>
        /// label9, label6, label8 and label7 show the __ separators between part selectors.
        /// </summary>
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label6;
        /// <summary>
        /// Automatic-naming radio.
        /// </summary>
        private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton;
        /// <summary>
        /// Read-only box showing the last saved new file name.
        /// </summary>
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox;
        private System.Windows.Forms.Label FileLabel;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodReforButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodReforNewButton;
        /// <summary>
        /// New data path box, shown only when both new and old data are read.
        /// </summary>
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox;
        /// <summary>
        /// File-name radio.
        /// </summary>
        private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadSaveMethodFileNameRadioButton;
        /// <summary>
        /// Group with the option-set controls, display only on this screen.
        /// </summary>
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        /// <summary>
        /// Edit button that opens the option-setting dialog.
        /// </summary>
        private System.Windows.Forms.Button m_MinitypeDataMeterReadSaveMethodEditButton;

        /// <summary>
        /// Folder pattern selector; its position reaches
        /// MinitypeDataMeterReadSaveMethodEditSubFolderName through the shared option settings.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox;
        /// <summary>
        /// Shows the shared per-device folder flag.
        /// </summary>
        private System.Windows.Forms.CheckBox m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox;
        private System.Windows.Forms.TextBox m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox;
        private System.Windows.Forms.Label Folderlabel;
        /// <summary>
        /// Option-set radio, checked by the designer until InvalidControl applies the stored mode.
        /// </summary>
        private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadSaveMethodDefaultRadioButton;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        /// <summary>
        /// Naming part selectors; positions 0 to 6 share the meaning used by
        /// MinitypeDataMeterReadSaveMethodEditNameOption.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox;
        /// <summary>
        /// Option-set part selectors, display only.
        /// </summary>
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox;
        private System.Windows.Forms.ComboBox m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox;
        /// <summary>
        /// Summary label filled by MinitypeDataMeterReadSaveMethodSetDataABS.
        /// </summary>
        private System.Windows.Forms.Label m_MinitypeDataMeterReadSaveMethodDataABSLabel;
        /// <summary>
        /// Dialog shared by the new and single path buttons.
        /// </summary>
        private System.Windows.Forms.OpenFileDialog m_MinitypeDataMeterReadSaveMethodOpenFileDialog1;
        /// <summary>
        /// Dialog for the old path.
        /// </summary>
        private System.Windows.Forms.OpenFileDialog m_MinitypeDataMeterReadSaveMethodOpenFileDialog2;
        /// <summary>
        /// Folder dialog whose SelectedPath becomes the naming folder.
        /// </summary>
        private System.Windows.Forms.FolderBrowserDialog m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// Creates and lays out all controls and wires the click and selection handlers; the
        /// option-set radio starts checked and the path boxes start read-only, with placeholder
        /// texts that the constructor replaces.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel = new System.Windows.Forms.Label();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox = new System.Windows.Forms.TextBox();
            this.label14 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodReturnButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodStartButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodSelectButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox = new System.Windows.Forms.CheckBox();
            this.label12 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox = new System.Windows.Forms.TextBox();
            this.Folderlabel2 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton = new System.Windows.Forms.RadioButton();
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.FileLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodReforButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton = new System.Windows.Forms.RadioButton();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodEditButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox = new System.Windows.Forms.CheckBox();
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox = new System.Windows.Forms.TextBox();
            this.Folderlabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton = new System.Windows.Forms.RadioButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.m_MinitypeDataMeterReadSaveMethodOpenFileDialog2 = new System.Windows.Forms.OpenFileDialog();
            this.m_MinitypeDataMeterReadSaveMethodFolderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.groupBox1.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodDataABSLabel);
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodReforSingleButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodReforOldButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox);
            this.groupBox1.Controls.Add(this.label14);
            this.groupBox1.Controls.Add(this.label13);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodReturnButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodStartButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSelectButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox);
            this.groupBox1.Controls.Add(this.label12);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox);
            this.groupBox1.Controls.Add(this.Folderlabel2);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSampleLabel);
            this.groupBox1.Controls.Add(this.label9);
            this.groupBox1.Controls.Add(this.label6);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox);
            this.groupBox1.Controls.Add(this.FileLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodReforButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodReforNewButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 475);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            // 
            // m_MinitypeDataMeterReadSaveMethodDataABSLabel
            // 
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.Location = new System.Drawing.Point(730, 18);
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.Name = "m_MinitypeDataMeterReadSaveMethodDataABSLabel";
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.Size = new System.Drawing.Size(194, 43);
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.TabIndex = 0;
            this.m_MinitypeDataMeterReadSaveMethodDataABSLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(745, 97);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(160, 120);
            this.m_ShowImageTwoLabel.TabIndex = 27;
            // 
            // m_MinitypeDataMeterReadSaveMethodReforSingleButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Location = new System.Drawing.Point(538, 230);
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Name = "m_MinitypeDataMeterReadSaveMethodReforSingleButton";
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Size = new System.Drawing.Size(78, 33);
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.TabIndex = 4;
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodReforSingleButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodReforSingleButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Location = new System.Drawing.Point(41, 237);
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Name = "m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox";
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.Size = new System.Drawing.Size(446, 21);
            this.m_MinitypeDataMeterReadSaveMethodFileNameSingleTextBox.TabIndex = 3;
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameOldLabel
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Location = new System.Drawing.Point(34, 263);
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Name = "m_MinitypeDataMeterReadSaveMethodFileNameOldLabel";
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Size = new System.Drawing.Size(17, 12);
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.TabIndex = 24;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldLabel.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameNewLabel
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Location = new System.Drawing.Point(34, 228);
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Name = "m_MinitypeDataMeterReadSaveMethodFileNameNewLabel";
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Size = new System.Drawing.Size(17, 12);
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.TabIndex = 23;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewLabel.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodReforOldButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Location = new System.Drawing.Point(538, 249);
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Name = "m_MinitypeDataMeterReadSaveMethodReforOldButton";
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Size = new System.Drawing.Size(78, 33);
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.TabIndex = 6;
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodReforOldButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodReforOldButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Location = new System.Drawing.Point(117, 256);
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Name = "m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox";
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.Size = new System.Drawing.Size(370, 21);
            this.m_MinitypeDataMeterReadSaveMethodFileNameOldTextBox.TabIndex = 5;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.ForeColor = System.Drawing.Color.Red;
            this.label14.Location = new System.Drawing.Point(665, 359);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(17, 12);
            this.label14.TabIndex = 20;
            this.label14.Text = "  ";
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.ForeColor = System.Drawing.Color.Red;
            this.label13.Location = new System.Drawing.Point(665, 377);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(17, 12);
            this.label13.TabIndex = 20;
            this.label13.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodReturnButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Location = new System.Drawing.Point(840, 430);
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Name = "m_MinitypeDataMeterReadSaveMethodReturnButton";
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.TabIndex = 17;
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodReturnButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodReturnButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodStartButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Location = new System.Drawing.Point(691, 419);
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Name = "m_MinitypeDataMeterReadSaveMethodStartButton";
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Size = new System.Drawing.Size(141, 51);
            this.m_MinitypeDataMeterReadSaveMethodStartButton.TabIndex = 16;
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodStartButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodStartButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodStartButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodSelectButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Location = new System.Drawing.Point(549, 430);
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Name = "m_MinitypeDataMeterReadSaveMethodSelectButton";
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Size = new System.Drawing.Size(133, 40);
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.TabIndex = 15;
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodSelectButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodSelectButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodGraphCheckBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Location = new System.Drawing.Point(18, 442);
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Name = "m_MinitypeDataMeterReadSaveMethodGraphCheckBox";
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Size = new System.Drawing.Size(36, 16);
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.TabIndex = 14;
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodGraphCheckBox.UseVisualStyleBackColor = true;
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.ForeColor = System.Drawing.Color.Red;
            this.label12.Location = new System.Drawing.Point(652, 341);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(17, 12);
            this.label12.TabIndex = 14;
            this.label12.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Location = new System.Drawing.Point(138, 376);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.Size = new System.Drawing.Size(380, 21);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder2TextBox.TabIndex = 12;
            // 
            // Folderlabel2
            // 
            this.Folderlabel2.AutoSize = true;
            this.Folderlabel2.Location = new System.Drawing.Point(41, 380);
            this.Folderlabel2.Name = "Folderlabel2";
            this.Folderlabel2.Size = new System.Drawing.Size(17, 12);
            this.Folderlabel2.TabIndex = 12;
            this.Folderlabel2.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodSampleLabel
            // 
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Location = new System.Drawing.Point(81, 360);
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Name = "m_MinitypeDataMeterReadSaveMethodSampleLabel";
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Size = new System.Drawing.Size(17, 12);
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.TabIndex = 11;
            this.m_MinitypeDataMeterReadSaveMethodSampleLabel.Text = "  ";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(369, 339);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(17, 12);
            this.label9.TabIndex = 10;
            this.label9.Text = "__";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(197, 338);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(17, 12);
            this.label6.TabIndex = 10;
            this.label6.Text = "__";
            // 
            // m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Location = new System.Drawing.Point(18, 311);
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Name = "m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton";
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.TabIndex = 8;
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingMethodRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodNamingMethodRadioButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Location = new System.Drawing.Point(155, 285);
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Name = "m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox";
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.Size = new System.Drawing.Size(461, 21);
            this.m_MinitypeDataMeterReadSaveMethodOldFileNameTextBox.TabIndex = 7;
            // 
            // m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Location = new System.Drawing.Point(386, 333);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.Size = new System.Drawing.Size(152, 20);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.TabIndex = 11;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption3ComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodNamingOption3ComboBox_SelectedIndexChanged);
            // 
            // FileLabel
            // 
            this.FileLabel.AutoSize = true;
            this.FileLabel.Location = new System.Drawing.Point(43, 288);
            this.FileLabel.Name = "FileLabel";
            this.FileLabel.Size = new System.Drawing.Size(17, 12);
            this.FileLabel.TabIndex = 7;
            this.FileLabel.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Location = new System.Drawing.Point(213, 333);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.Size = new System.Drawing.Size(152, 20);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.TabIndex = 10;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption2ComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodNamingOption2ComboBox_SelectedIndexChanged);
            // 
            // m_MinitypeDataMeterReadSaveMethodReforButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Location = new System.Drawing.Point(538, 369);
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Name = "m_MinitypeDataMeterReadSaveMethodReforButton";
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Size = new System.Drawing.Size(78, 33);
            this.m_MinitypeDataMeterReadSaveMethodReforButton.TabIndex = 13;
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodReforButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodReforButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodReforButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodReforNewButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Location = new System.Drawing.Point(538, 215);
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Name = "m_MinitypeDataMeterReadSaveMethodReforNewButton";
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Size = new System.Drawing.Size(78, 33);
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.TabIndex = 4;
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodReforNewButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodReforNewButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Location = new System.Drawing.Point(40, 333);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.Size = new System.Drawing.Size(152, 20);
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.TabIndex = 9;
            this.m_MinitypeDataMeterReadSaveMethodNamingOption1ComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodNamingOption1ComboBox_SelectedIndexChanged);
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Location = new System.Drawing.Point(117, 222);
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Name = "m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox";
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.Size = new System.Drawing.Size(370, 21);
            this.m_MinitypeDataMeterReadSaveMethodFileNameNewTextBox.TabIndex = 3;
            // 
            // m_MinitypeDataMeterReadSaveMethodFileNameRadioButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Location = new System.Drawing.Point(18, 198);
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Name = "m_MinitypeDataMeterReadSaveMethodFileNameRadioButton";
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.TabIndex = 2;
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodFileNameRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodFileNameRadioButton_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.label8);
            this.groupBox4.Controls.Add(this.label7);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodEditButton);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox);
            this.groupBox4.Controls.Add(this.Folderlabel);
            this.groupBox4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox4.Location = new System.Drawing.Point(34, 95);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(595, 97);
            this.groupBox4.TabIndex = 1;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "  ";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(302, 74);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(17, 12);
            this.label8.TabIndex = 10;
            this.label8.Text = "__";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(143, 74);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(17, 12);
            this.label7.TabIndex = 10;
            this.label7.Text = "__";
            // 
            // m_MinitypeDataMeterReadSaveMethodEditButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Location = new System.Drawing.Point(504, 43);
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Name = "m_MinitypeDataMeterReadSaveMethodEditButton";
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Size = new System.Drawing.Size(78, 36);
            this.m_MinitypeDataMeterReadSaveMethodEditButton.TabIndex = 7;
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodEditButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodEditButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodEditButton_Click);
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Location = new System.Drawing.Point(324, 70);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.Size = new System.Drawing.Size(129, 20);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption3ComboBox.TabIndex = 6;
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Location = new System.Drawing.Point(165, 70);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.Size = new System.Drawing.Size(129, 20);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption2ComboBox.TabIndex = 5;
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Location = new System.Drawing.Point(6, 70);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.Size = new System.Drawing.Size(129, 20);
            this.m_MinitypeDataMeterReadSaveMethodSaveOption1ComboBox.TabIndex = 4;
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.FormattingEnabled = true;
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Location = new System.Drawing.Point(234, 43);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.Size = new System.Drawing.Size(250, 20);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolderComboBox.TabIndex = 3;
            // 
            // m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Location = new System.Drawing.Point(6, 47);
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Name = "m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox";
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Size = new System.Drawing.Size(36, 16);
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.TabIndex = 2;
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodMakeFolderCheckBox.UseVisualStyleBackColor = true;
            // 
            // m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox
            // 
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Location = new System.Drawing.Point(134, 19);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Name = "m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox";
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.Size = new System.Drawing.Size(350, 21);
            this.m_MinitypeDataMeterReadSaveMethodSaveFolder1TextBox.TabIndex = 1;
            // 
            // Folderlabel
            // 
            this.Folderlabel.AutoSize = true;
            this.Folderlabel.Location = new System.Drawing.Point(6, 22);
            this.Folderlabel.Name = "Folderlabel";
            this.Folderlabel.Size = new System.Drawing.Size(17, 12);
            this.Folderlabel.TabIndex = 0;
            this.Folderlabel.Text = "  ";
            // 
            // m_MinitypeDataMeterReadSaveMethodDefaultRadioButton
            // 
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.AutoSize = true;
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Checked = true;
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Location = new System.Drawing.Point(18, 75);
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Name = "m_MinitypeDataMeterReadSaveMethodDefaultRadioButton";
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Size = new System.Drawing.Size(35, 16);
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.TabIndex = 0;
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.TabStop = true;
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Text = "  ";
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadSaveMethodDefaultRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterReadSaveMethodDefaultRadioButton_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.groupBox3);
            this.groupBox2.Controls.Add(this.label2);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new System.Drawing.Point(0, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(932, 72);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Location = new System.Drawing.Point(728, 10);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(198, 54);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(6, 34);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(17, 12);
            this.label2.TabIndex = 1;
            this.label2.Text = "  ";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(17, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "  ";
            // 
            // IMinitypeDataMeterReadSaveMethod
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IMinitypeDataMeterReadSaveMethod";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
	}
}
