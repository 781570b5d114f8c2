/*
 * Provides an options screen as a user control that edits the save location, folder and file
 * naming, data import behaviour and device connection watching. The control values are loaded from
 * the shared static settings in DataStruct, and they are written back there before being persisted
 * through ReadWriteXml.WriteOptionSetXmlFile. Each change handler compares its control with the
 * stored value and keeps one dirty flag per setting, and the save, check and prompt methods read
 * or clear all fifteen flags together. The constructor has to populate the combo boxes before
 * InvalidOptionSetDefault assigns any SelectedIndex. After a save, StakeoutEquipmentIsConnection
 * pushes the stored watch settings to the parent MainWindow's communication manager.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using DataStructFile;
using ReadOrWriteXmlFile;
using Brilavel.LR5000Utility;
using Brilavel.LR5000;
using Brilavel.LR5000.Lib;

namespace Daltedor
{
	/// <summary>
	/// Option画面のメソッドを提供する
	/// </summary>
	public class IOptionSetWnd: System.Windows.Forms.UserControl
	{
		/// <summary>
		/// マイドキュメントフォルダのパスを取得する
		/// </summary>
		[DllImport("shfolder.dll", CharSet=CharSet.Auto) ]
		private static extern int SHGetFolderPath(IntPtr hwndOwer , int nFolder , IntPtr hToken , int dwFlags ,StringBuilder lpszPath);
		/// <summary>
		/// Well-known CSIDL value that asks SHGetFolderPath for the current user's Documents
		/// folder. That folder is the root of the default save path and the fallback start folder
		/// for the folder dialog whenever the shown path does not exist.
		/// </summary>
		private const int CSIDL_PERSONAL  = 0X5;  // 個人用		

		/// <summary>
		/// Dirty flags, one per setting. A flag is true while its control differs from the value
		/// held in DataStruct and false once they match again. OptionSetIsChanged and
		/// OptionSetChangedIsSave OR all fifteen together, and every save path plus the No branch
		/// of the prompt clears them all.
		/// </summary>
		private bool m_bPaperFilePathIsChanged;
		private bool m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged;
		private bool m_bPaperFileNameEnactmentIsChanged;
		private bool m_bFileNameOneIsChanged;
		private bool m_bFileNameTwoIsChanged;
		private bool m_bFileNameThreeIsChanged;
		private bool m_bMinitypeIsAutoReadDataIsChanged;
		private bool m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged;
		private bool m_bReadDataIsAutoShowGraphIsChanged;
		/// <summary>
		/// Last accepted index of each file-name part combo. A handler puts its combo back to this
		/// value when a new choice would leave all three parts at index 6, an entry that adds no
		/// text to the name. Only the branch where the new index differs from the stored one
		/// updates it.
		/// </summary>
		private int m_iFileNameOneSelectItemNumber;
		private int m_iFileNameTwoSelectItemNumber;
		private int m_iFileNameThreeSelectItemNumber;
		private bool m_bIsAllAlongStakeoutNotifyIconChanged;
		private bool m_bIsAutoJumpStartCUChanged;
		private bool m_bStakeoutUSBChanged;
		private bool m_bStakeoutCOMChanged;
		private bool m_bCOMChanged;
		private bool m_bMinitypeSetMenuSuperadditionFunctionChanged;
		/// <summary>
		/// Scratch strings used only while the button images load: the executable's full path, and
		/// then its folder with the image subfolder appended.
		/// </summary>
		private string strPath;
		private string strFilePaht;
		/// <summary>
		/// Button images loaded once in the constructor and assigned to the Save and Return
		/// buttons.
		/// </summary>
		private System.Drawing.Image m_ImageOne;
		private System.Drawing.Image m_ImageTwo;
		/// <summary>
		/// Component container used by Dispose, which disposes it only when it is non-null.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage1;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.TabPage tabPage2;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label m_OptionPaperFileNameEnactmentShowLable;
		private System.Windows.Forms.ComboBox m_OptionPaperFileNameEnactmentComBox;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.CheckBox m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox;
		private System.Windows.Forms.Button m_OptionConsultButton;
		private System.Windows.Forms.TextBox m_OptionFileSavePathEdit;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Label m_OptionFileNameEnsampleLable;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.ComboBox m_OptionFileNameThreeCombox;
		private System.Windows.Forms.ComboBox m_OptionFileNameTwoComBox;
		private System.Windows.Forms.ComboBox m_OptionFileNameOneComBox;
		private System.Windows.Forms.GroupBox groupBox4;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.CheckBox m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.CheckBox m_OptionIsAutoJumpStartCUCheckBox;
		private System.Windows.Forms.CheckBox m_OptionIsAllAlongStakeoutNotifyIconCheckBox;
		private System.Windows.Forms.CheckBox m_OptionReadDataIsAutoShowGraphCheckBox;
		private System.Windows.Forms.CheckBox m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox;
		private System.Windows.Forms.CheckBox m_OptionMinitypeIsAutoReaddataCheckBox;
		private System.Windows.Forms.ComboBox m_OptionCOMComBox;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.CheckBox m_OptionStakeoutCOMCheckBox;
		private System.Windows.Forms.CheckBox m_OptionStakeoutUSBCheckBox;
		private System.Windows.Forms.Button m_OptionReturnButton;
		private System.Windows.Forms.Button m_OptionSaveButton;
		private System.Windows.Forms.Label m__MyLabel3;
		private System.Windows.Forms.Label m__MyLabel2;
		private System.Windows.Forms.Label m__MyLabel1;
		private System.Windows.Forms.Label label18;
		private System.Windows.Forms.FolderBrowserDialog m_OptionFolderBrowserDialog;
		private System.Windows.Forms.Label m_EditionNewsLabel;
		
		/// <summary>
		/// コンストラクト関数
		/// </summary>
		public IOptionSetWnd()
		{
			// InitializeComponent must run first, because the next three calls set texts, images
			// and combo items on the controls it creates. Showing the stored settings is left to
			// InvalidOptionSetDefault, which depends on the combo items added by
			// InvalidComboxControl.
			InitializeComponent();
			InvalidText();
			InavalidShowImage();
			InvalidComboxControl();
		}

		/// <summary>
		/// This method is to have the text shown on the controls in different language.
		/// The texts are read from the resource file.
		/// </summary>
		private void InvalidText()
		{
			// Every caption on the screen is looked up in this one resource set by key. The
			// literal texts assigned in InitializeComponent are overwritten here, so the resource
			// values are what the user sees.
			System.Resources.ResourceManager TheResManager = ResClass.GetResourceManager("JalvoZa.Res_Option.Res_IOptionSetWnd");
				
			groupBox2.Text = TheResManager.GetString("Res_grp2");
			groupBox3.Text = TheResManager.GetString("Res_grp3");
			groupBox4.Text = TheResManager.GetString("Res_grp4");
			label1.Text = TheResManager.GetString("Res_lbl1");
			label10.Text = TheResManager.GetString("Res_lbl10");
            // The resource text holds the line break as the literal characters backslash-r
            // backslash-n. Replace turns them into a real CR LF, so the red note breaks onto a
            // second line inside the fixed-size label.
            label11.Text = TheResManager.GetString("Res_lbl11").Replace("\\r\\n", "\r\n");
			label12.Text = TheResManager.GetString("Res_lbl12");
			label14.Text = TheResManager.GetString("Res_lbl14");
			label18.Text = TheResManager.GetString("Res_lbl18").Replace("\\r\\n", "\r\n");
			label2.Text = TheResManager.GetString("Res_lbl2");
			label3.Text = TheResManager.GetString("Res_lbl3");
			label5.Text = TheResManager.GetString("Res_lbl5");
			label6.Text = TheResManager.GetString("Res_lbl6");
			m__MyLabel1.Text = TheResManager.GetString("Res_lblMy1");
			m__MyLabel2.Text = TheResManager.GetString("Res_lblMy2");
			m__MyLabel3.Text = TheResManager.GetString("Res_lblMy3");
			m_OptionConsultButton.Text = TheResManager.GetString("Res_btnOptionConsult");
			m_OptionFileNameEnsampleLable.Text = TheResManager.GetString("Res_lblOptionFileNameEnsample");
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Text = TheResManager.GetString("Res_chkOptionIsAllAlongStakeoutNotifyIcon");
			m_OptionIsAutoJumpStartCUCheckBox.Text = TheResManager.GetString("Res_chkOptionIsAutoJumpStartCU");
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Text = TheResManager.GetString("Res_chkOptionMinitypeEveryLastNoumenonPaperFileSave");
			m_OptionMinitypeIsAutoReaddataCheckBox.Text = TheResManager.GetString("Res_chkOptionMinitypeIsAutoReaddata");
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Text = TheResManager.GetString("Res_chkOptionMinitypeSetMenuSuperadditionFunction");
			m_OptionPaperFileNameEnactmentShowLable.Text = TheResManager.GetString("Res_lblOptionPaperFileNameEnactmentShow");
			m_OptionReadDataIsAutoShowGraphCheckBox.Text = TheResManager.GetString("Res_chkOptionReadDataIsAutoShowGraph");
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Text = TheResManager.GetString("Res_chkOptionReadDataIsDesignatePaperFileNameAndFileName");
			// Spaces are kept around the localized caption, matching the padded text that
			// InitializeComponent gives the button. The icon is then drawn before the caption, as
			// set in InavalidShowImage.
			m_OptionReturnButton.Text = "   "+TheResManager.GetString("Res_btnOptionReturn")+"   ";
			m_OptionSaveButton.Text = "   "+TheResManager.GetString("Res_btnOptionSave")+"   ";
			m_OptionStakeoutCOMCheckBox.Text = TheResManager.GetString("Res_chkOptionStakeoutCOM");
			m_OptionStakeoutUSBCheckBox.Text = TheResManager.GetString("Res_chkOptionStakeoutUSB");
			// The tab captions are padded with spaces the same way, which widens each tab header
			// beyond the bare resource text.
			tabPage1.Text = "   "+TheResManager.GetString("Res_tp1")+"   ";
			tabPage2.Text = "      "+TheResManager.GetString("Res_tp2")+"      ";
		}

		/// <summary>
		/// ボタンに画像を表示し、バージョン情報を表示するためのメソッド
		/// 画像フォルダ：実行ファイルのフォルダ\Image\OptionSeting
		/// </summary>
		private void InavalidShowImage()
		{
			/// 保存ボタンの画像
			strPath = System.Windows.Forms.Application.ExecutablePath;
			// Cuts the executable file name off at the last directory separator so only its folder
			// remains. For example, C:\App\Tool.exe becomes C:\App, and the image subfolder is
			// then appended.
			strFilePaht = strPath.Substring(0,strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			strFilePaht += "\\Image\\OptionSeting";
            // The save icon is read from the image folder next to the executable, so the images
            // must be deployed alongside it.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgSave_x16.png");	
			// The icon sits before the caption, and both are centred inside the button.
			m_OptionSaveButton.ImageAlign = ContentAlignment.MiddleCenter;
			m_OptionSaveButton.Image = m_ImageOne;
			m_OptionSaveButton.TextImageRelation = TextImageRelation.ImageBeforeText;

			/// 戻るボタンの画像
			strPath = System.Windows.Forms.Application.ExecutablePath;
			// Recomputes the same executable folder and image subfolder for the Return button
			// icon. The resulting path is identical to the one built for the Save button.
			strFilePaht = strPath.Substring(0,strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			strFilePaht += "\\Image\\OptionSeting";
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");	
			
			m_OptionReturnButton.ImageAlign = ContentAlignment.MiddleCenter;
			m_OptionReturnButton.Image = m_ImageTwo;
			m_OptionReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;

			// プログラムのバージョンを表示する
            System.Resources.ResourceManager TheResManager = ResClass.GetResourceManager("JalvoZa.Res_Option.Res_IOptionSetWnd");
            // The version label is the localized prefix, four spaces, and the text
            // Tool.GetVersionString builds from Application.ProductVersion.
            m_EditionNewsLabel.Text = TheResManager.GetString("Res_strVersion") + "    " + Tool.GetVersionString(Application.ProductVersion);
		}

		/// <summary>
		/// 各ComboBoxの項目を初期化する
		/// </summary>
		private void InvalidComboxControl()
		{
			///フォルダ名の設定ComboBoxを初期化する
			string strComboItem;
			// Item order matters throughout this method. Each combo's index is the value stored in
			// DataStruct and matched by the switch statements in the example-label methods. The
			// folder-name combo receives four entries, indices 0 to 3.
			System.Resources.ResourceManager TheResManager = ResClass.GetResourceManager("JalvoZa.Res_Option.Res_IOptionSetWnd");
			strComboItem = TheResManager.GetString("Res_strNameEnactment0");
			m_OptionPaperFileNameEnactmentComBox.Items.Add(strComboItem);
			strComboItem = TheResManager.GetString("Res_strNameEnactment1");
			// Inserting at the current item count has the same effect as Add. The entries
			// therefore keep their resource key order.
			m_OptionPaperFileNameEnactmentComBox.Items.Insert(1,strComboItem);
			strComboItem = TheResManager.GetString("Res_strNameEnactment2");
			m_OptionPaperFileNameEnactmentComBox.Items.Insert(2,strComboItem);
			strComboItem = TheResManager.GetString("Res_strNameEnactment3");
			m_OptionPaperFileNameEnactmentComBox.Items.Insert(3,strComboItem);

			///ファイル名の1番目のComboBoxを初期化する
			m_OptionFileNameOneComBox.Items.Add(TheResManager.GetString("Res_strFileName0"));
			// Each of the three file-name part combos gets the same seven entries, indices 0 to 6.
			// Index 6 is the entry for which ShowFileNameToLableControl appends nothing.
			m_OptionFileNameOneComBox.Items.Insert(1,TheResManager.GetString("Res_strFileName1"));
			m_OptionFileNameOneComBox.Items.Insert(2,TheResManager.GetString("Res_strFileName2"));
			m_OptionFileNameOneComBox.Items.Insert(3,TheResManager.GetString("Res_strFileName3"));
			m_OptionFileNameOneComBox.Items.Insert(4,TheResManager.GetString("Res_strFileName4"));
			m_OptionFileNameOneComBox.Items.Insert(5,TheResManager.GetString("Res_strFileName5"));
			m_OptionFileNameOneComBox.Items.Insert(6,TheResManager.GetString("Res_strFileName6"));

			///ファイル名の2番目のComboBoxを初期化する
			m_OptionFileNameTwoComBox.Items.Add(TheResManager.GetString("Res_strFileName0"));
			// The second part uses the same seven entries, so an index means the same thing in
			// every part.
			m_OptionFileNameTwoComBox.Items.Insert(1,TheResManager.GetString("Res_strFileName1"));
			m_OptionFileNameTwoComBox.Items.Insert(2,TheResManager.GetString("Res_strFileName2"));
			m_OptionFileNameTwoComBox.Items.Insert(3,TheResManager.GetString("Res_strFileName3"));
			m_OptionFileNameTwoComBox.Items.Insert(4,TheResManager.GetString("Res_strFileName4"));
			m_OptionFileNameTwoComBox.Items.Insert(5,TheResManager.GetString("Res_strFileName5"));
			m_OptionFileNameTwoComBox.Items.Insert(6,TheResManager.GetString("Res_strFileName6"));

			///ファイル名の3番目のComboBoxを初期化する
			m_OptionFileNameThreeCombox.Items.Add(TheResManager.GetString("Res_strFileName0"));
			// The third part also uses the same seven entries.
			m_OptionFileNameThreeCombox.Items.Insert(1,TheResManager.GetString("Res_strFileName1"));
			m_OptionFileNameThreeCombox.Items.Insert(2,TheResManager.GetString("Res_strFileName2"));
			m_OptionFileNameThreeCombox.Items.Insert(3,TheResManager.GetString("Res_strFileName3"));
			m_OptionFileNameThreeCombox.Items.Insert(4,TheResManager.GetString("Res_strFileName4"));
			m_OptionFileNameThreeCombox.Items.Insert(5,TheResManager.GetString("Res_strFileName5"));
			m_OptionFileNameThreeCombox.Items.Insert(6,TheResManager.GetString("Res_strFileName6"));

			// The port list holds COM1 to COM10 at indices 0 to 9, because the loop inserts "COM"
			// + i at index i - 1 (for example, i = 2 goes to index 1 as COM2). DataStruct stores
			// this index, not the port number.
			m_OptionCOMComBox.Items.Add("COM1");
			for(int i = 2;i<11;i++)
			{
				m_OptionCOMComBox.Items.Insert(i-1,"COM"+i.ToString());
			}	
		}

		/// <summary>
		/// Option設定の表示を初期化する
		/// 設定が無い場合は既定値を使用する（保存先はマイドキュメント\DataMini）
		/// マイドキュメントのパスは、SHGetFolderPathにて取得。
		/// </summary>
		public void InvalidOptionSetDefault()
		{
			// Buffer of 1024 characters that receives the Documents folder path from
			// SHGetFolderPath in the fallback branches below.
			StringBuilder sbPath = new StringBuilder(1024);
			// Stored settings count as present if the path is non-empty or any index field is
			// above -1, so -1 marks an unset index. Only when none of these holds does the else
			// branch write default values into DataStruct as well as onto the controls.
			if(DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath.Length>0 || DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment>-1 || DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne>-1 || DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo>-1 || DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree>-1 || DataStruct.OptionSetParticularSetingDataStruct.m_iCOM >-1)			{
				// Seeds the last accepted file-name indices with the loaded values. The all-6
				// guard in the combo handlers then rolls back to what was loaded rather than to a
				// stale choice.
				m_iFileNameOneSelectItemNumber = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
				m_iFileNameTwoSelectItemNumber = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
				m_iFileNameThreeSelectItemNumber = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
				m_OptionFileSavePathEdit.Text = DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath;
				m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked = DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
				// The folder-name combo is usable only when per-unit folders are on, the same rule
				// its CheckedChanged handler applies. Assigning Checked above also raises that
				// handler if the value actually changed.
				if(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked)
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = true;
				}
				else
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = false;
				}
				// Each SelectedIndex assigned here must be -1 or within the items added in
				// InvalidComboxControl. ComboBox throws ArgumentOutOfRangeException for anything
				// else. The assignment also raises the handler that redraws the folder-name
				// example.
				m_OptionPaperFileNameEnactmentComBox.SelectedIndex = DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
				// Each of these assignments raises a file-name handler, and that handler redraws
				// the example from whatever the three combos hold at that moment. The label shows
				// the final name only after the third assignment.
				m_OptionFileNameOneComBox.SelectedIndex = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
				m_OptionFileNameTwoComBox.SelectedIndex = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
				m_OptionFileNameThreeCombox.SelectedIndex = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
				m_OptionMinitypeIsAutoReaddataCheckBox.Checked = DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData;
				m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked = DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName;
				m_OptionReadDataIsAutoShowGraphCheckBox.Checked = DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph;
				m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked = DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon;
				m_OptionIsAutoJumpStartCUCheckBox.Checked = DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU;
				// The USB and COM watch checkboxes are enabled only while auto start is checked.
				if(m_OptionIsAutoJumpStartCUCheckBox.Checked)
				{
					m_OptionStakeoutUSBCheckBox.Enabled = true;
					m_OptionStakeoutCOMCheckBox.Enabled = true;
				}
				else
				{
					m_OptionStakeoutUSBCheckBox.Enabled = false;
					m_OptionStakeoutCOMCheckBox.Enabled = false;
				}
				// The stored USB and COM watch values are applied even when their checkboxes are
				// disabled, so they are kept for later.
				m_OptionStakeoutUSBCheckBox.Checked = DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB;
				m_OptionStakeoutCOMCheckBox.Checked = DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM;
				// The COM port combo follows only the COM watch checkbox here.
				if(m_OptionStakeoutCOMCheckBox.Checked)
				{
					m_OptionCOMComBox.Enabled = true;
				}
				else
				{
					m_OptionCOMComBox.Enabled = false;
				}
				// m_iCOM is the list index, so 0 selects COM1.
				m_OptionCOMComBox.SelectedIndex = DataStruct.OptionSetParticularSetingDataStruct.m_iCOM;
				m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked = DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction;
			}
			else
			{
				// The default save folder is the Documents path with a fixed subfolder name
				// appended. The same text is shown in the path box below.
				SHGetFolderPath(IntPtr.Zero,CSIDL_PERSONAL, IntPtr.Zero, 0, sbPath);
				DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = sbPath.ToString() + "\\DataMini";
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = false;
				DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = 0;
				// The default file-name parts are 6, 6 and 3. The first two parts contribute
				// nothing, so the example name is just the index-3 sample with no underscore.
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = 3;
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = true;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = false;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = true;
				// Keeps the last accepted indices in step with the default parts so that the all-6
				// guard has values to restore.
				m_iFileNameOneSelectItemNumber = 6;
				m_iFileNameTwoSelectItemNumber = 6;
				m_iFileNameThreeSelectItemNumber = 3;
				m_OptionFileSavePathEdit.Text = sbPath.ToString() + "\\DataMini";
				m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked = false;
				if(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked)
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = true;
				}
				else
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = false;
				}
				// Index 0 of the folder-name combo is the first of its four naming patterns.
				m_OptionPaperFileNameEnactmentComBox.SelectedIndex = 0;
				m_OptionFileNameOneComBox.SelectedIndex = 6;
				m_OptionFileNameTwoComBox.SelectedIndex = 6;
				m_OptionFileNameThreeCombox.SelectedIndex = 3;
				m_OptionMinitypeIsAutoReaddataCheckBox.Checked = true;
				m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked = false;
				m_OptionReadDataIsAutoShowGraphCheckBox.Checked = true;

				// Default device settings: tray icon watching on, auto start off, USB watching on,
				// COM watching off, and port index 0 (COM1).
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_iCOM = 0;
				DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = false;
				m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked = true;
				m_OptionIsAutoJumpStartCUCheckBox.Checked = false;

				// Auto start defaults to false, so both watch checkboxes end up disabled. The USB
				// box still shows as checked.
				if(m_OptionIsAutoJumpStartCUCheckBox.Checked)
				{
					m_OptionStakeoutUSBCheckBox.Enabled = true;
					m_OptionStakeoutCOMCheckBox.Enabled = true;
				}
				else
				{
					m_OptionStakeoutUSBCheckBox.Enabled = false;
					m_OptionStakeoutCOMCheckBox.Enabled = false;
				}

				// Assigning Checked raises the USB and COM handlers. These compare against the
				// defaults just written into DataStruct, so their flags stay false.
				m_OptionStakeoutUSBCheckBox.Checked = true;
				m_OptionStakeoutCOMCheckBox.Checked = false;
				
				if(m_OptionStakeoutCOMCheckBox.Checked)
				{
					m_OptionCOMComBox.Enabled = true;
				}
				else
				{
					m_OptionCOMComBox.Enabled = false;
				}
				// Index 0 shows COM1. The combo stays disabled because COM watching defaults to
				// off.
				m_OptionCOMComBox.SelectedIndex = 0;			
				m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked = false;
			}
			//フォルダ選択ダイアログの初期パスを設定する
			if(Directory.Exists(m_OptionFileSavePathEdit.Text))
			{
				// The folder dialog starts at the shown save path when that folder exists on disk,
				// and otherwise at the Documents folder.
				m_OptionFolderBrowserDialog.SelectedPath = m_OptionFileSavePathEdit.Text;
			}
			else
			{
				// The Documents path is written into the buffer again. In the defaults branch it
				// already held that path from the earlier call.
				SHGetFolderPath(IntPtr.Zero,CSIDL_PERSONAL, IntPtr.Zero, 0, sbPath);
				m_OptionFolderBrowserDialog.SelectedPath = sbPath.ToString();
			}
		}

		/// <summary>
		/// m_OptionConsultButtonクリック時、保存先フォルダを選択する
		/// </summary>
		private void OptionConsultButton_Click(object sender, System.EventArgs e)
		{
			// The dialog is rooted at the Desktop so the whole folder tree can be browsed. The
			// new-folder button is hidden, so only a folder that already exists can be picked.
			m_OptionFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.Desktop;
			m_OptionFolderBrowserDialog.ShowNewFolderButton = false;	
			if(Directory.Exists(m_OptionFileSavePathEdit.Text))
			{
				// The start folder follows the same rule as in InvalidOptionSetDefault: the
				// current path if it exists, otherwise Documents.
				m_OptionFolderBrowserDialog.SelectedPath = m_OptionFileSavePathEdit.Text;
			}
			else
			{
				// A fresh buffer is used here, because this handler has no access to the one built
				// during loading.
				StringBuilder sbPath = new StringBuilder(1024);
				SHGetFolderPath(IntPtr.Zero,CSIDL_PERSONAL, IntPtr.Zero, 0, sbPath);
				m_OptionFolderBrowserDialog.SelectedPath = sbPath.ToString();
			}
			// Only OK changes anything. Cancel leaves the path text and its dirty flag as they
			// were.
			if(m_OptionFolderBrowserDialog.ShowDialog() == DialogResult.OK)
			{
				m_OptionFileSavePathEdit.Text = m_OptionFolderBrowserDialog.SelectedPath;
				// CompareTo returns 0 when the chosen folder equals the stored path, so picking
				// the stored folder again clears the flag. This flag is the only one that tracks
				// the path, because the read-only text box has no change handler.
				if(m_OptionFileSavePathEdit.Text.CompareTo(DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath) == 0)
				{
					m_bPaperFilePathIsChanged = false;
				}
				else
				{
					m_bPaperFilePathIsChanged = true;
				}
			}// 指定したフォルダパスを、テキストボックスに表示する。
		}

		/// <summary>
		/// m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox状態変わり。
		/// </summary>
		private void OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Both branches apply the same Enabled rule to the folder-name combo. They differ only
			// in the dirty flag they set.
			if(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked == DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave)
			{
				m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = false;
				if(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked)
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = true;
				}
				else
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = false;
				}
			}
			else
			{
				m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = true;
				if(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked)
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = true;
				}
				else
				{
					m_OptionPaperFileNameEnactmentComBox.Enabled = false;
				}
			}
		}

		/// <summary>
		/// m_OptionPaperFileNameEnactmentComBoxの選択変更時、フォルダ名の例を表示する
		/// </summary>
		private void OptionPaperFileNameEnactmentComBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The flag is cleared whenever the selection returns to the stored index, so switching
			// away and back leaves nothing to save.
			if(m_OptionPaperFileNameEnactmentComBox.SelectedIndex == DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment)
			{
				m_bPaperFileNameEnactmentIsChanged = false;
			}
			else
			{
				m_bPaperFileNameEnactmentIsChanged = true;
			}
			// The example is built from localized pieces: opening bracket, caption, six spaces, a
			// fixed sample and closing bracket. Only indices 0 to 3 have a case, so -1 or any
			// other index leaves the label text unchanged.
			System.Resources.ResourceManager TheResManager = ResClass.GetResourceManager("JalvoZa.Res_Option.Res_IOptionSetWnd");
			string strsfolderName = TheResManager.GetString("Res_strFolderNameExample");
			string strsTemperatureHumidity= TheResManager.GetString("Res_strTemperatureHumidity");	
			string strsLeft_Parenthesis= TheResManager.GetString("Res_strLeft_Parenthesis");
			string strsRight_Parenthesis= TheResManager.GetString("Res_strRight_Parenthesis");
			int indexChanges =m_OptionPaperFileNameEnactmentComBox.SelectedIndex;
			switch(indexChanges)
			{
				case 0:
					// Cases 0 and 1 show the same two fixed sample tokens in opposite order.
					m_OptionPaperFileNameEnactmentShowLable.Text = strsLeft_Parenthesis + strsfolderName +"      LR5001_100222430"+strsRight_Parenthesis;
					break;
				case 1:
					m_OptionPaperFileNameEnactmentShowLable.Text = strsLeft_Parenthesis + strsfolderName +"      100222430_LR5001"+strsRight_Parenthesis;
					break;
				case 2:
					// Cases 2 and 3 pair the numeric sample with the localized word from
					// Res_strTemperatureHumidity, putting that word after the number or before it.
					m_OptionPaperFileNameEnactmentShowLable.Text = strsLeft_Parenthesis + strsfolderName +"      100222430_"+strsTemperatureHumidity+strsRight_Parenthesis;
					break;
				case 3:
					m_OptionPaperFileNameEnactmentShowLable.Text = strsLeft_Parenthesis + strsfolderName +"      "+strsTemperatureHumidity+"_100222430"+strsRight_Parenthesis;
					break;
			}
		}

		/// <summary>
		///ファイル名の1番目のm_OptionFileNameOneComBoxの選択変更
		/// </summary>
		private void OptionFileNameOneComBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// If the new choice would leave all three parts at index 6, the combo is put back to
			// its last accepted index and the handler returns. That assignment re-enters this
			// handler with the old index, which passes the test and redraws the label. For
			// example, with Two and Three at 6 and One last accepted at 3, choosing 6 for One sets
			// it back to 3.
			if(m_OptionFileNameOneComBox.SelectedIndex == DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne)
			{
				m_bFileNameOneIsChanged = false;
				// The all-6 guard applies even when the new index equals the stored one, so
				// returning to a stored 6 is refused while the other two parts are also 6.
				if(m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameTwoComBox.SelectedIndex == 6 && m_OptionFileNameThreeCombox.SelectedIndex == 6)
				{
					m_OptionFileNameOneComBox.SelectedIndex = m_iFileNameOneSelectItemNumber;
					return;
				}
			}
			else
			{
				// This branch handles an index that differs from the stored value. The same guard
				// runs before the choice is accepted.
				if(m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameTwoComBox.SelectedIndex == 6 && m_OptionFileNameThreeCombox.SelectedIndex == 6)
				{
					m_OptionFileNameOneComBox.SelectedIndex = m_iFileNameOneSelectItemNumber;
					return;
				}
				else
				{
					// Only here is the choice recorded as the last accepted index, so a later
					// rollback returns to it. Returning to the stored value does not update it.
					m_iFileNameOneSelectItemNumber = m_OptionFileNameOneComBox.SelectedIndex;
					m_bFileNameOneIsChanged = true;
				}
			}
			// Reached only when the choice stands, so the example label always reflects an
			// accepted combination.
			ShowFileNameToLableControl();
		}

		/// <summary>
		///ファイル名の2番目のm_OptionFileNameTwoComBoxの選択変更
		/// </summary>
		private void OptionFileNameTwoComBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Same guard as for the first part, using the second combo's last accepted index and
			// its stored value.
			if(m_OptionFileNameTwoComBox.SelectedIndex == DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo)
			{
				m_bFileNameTwoIsChanged = false;
				if(m_OptionFileNameTwoComBox.SelectedIndex == 6 && m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameThreeCombox.SelectedIndex == 6)
				{
					m_OptionFileNameTwoComBox.SelectedIndex = m_iFileNameTwoSelectItemNumber;
					return;
				}
			}
			else
			{
				if(m_OptionFileNameTwoComBox.SelectedIndex == 6 && m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameThreeCombox.SelectedIndex == 6)
				{
					m_OptionFileNameTwoComBox.SelectedIndex = m_iFileNameTwoSelectItemNumber;
					return;
				}
				else
				{
					m_iFileNameTwoSelectItemNumber = m_OptionFileNameTwoComBox.SelectedIndex;
					m_bFileNameTwoIsChanged = true;
				}
			}
			ShowFileNameToLableControl();
		}

		/// <summary>
		///ファイル名の3番目のm_OptionFileNameThreeComboxの選択変更
		/// </summary>
		private void OptionFileNameThreeCombox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Same guard as for the first part, using the third combo's last accepted index and
			// its stored value.
			if(m_OptionFileNameThreeCombox.SelectedIndex == DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree)
			{
				m_bFileNameThreeIsChanged = false;
				if(m_OptionFileNameThreeCombox.SelectedIndex == 6 && m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameTwoComBox.SelectedIndex == 6)
				{
					m_OptionFileNameThreeCombox.SelectedIndex = m_iFileNameThreeSelectItemNumber;
					return;
				}
			}
			else
			{
				if(m_OptionFileNameThreeCombox.SelectedIndex == 6 && m_OptionFileNameOneComBox.SelectedIndex == 6 && m_OptionFileNameTwoComBox.SelectedIndex == 6)
				{
					m_OptionFileNameThreeCombox.SelectedIndex = m_iFileNameThreeSelectItemNumber;
					return;
				}
				else
				{
					m_iFileNameThreeSelectItemNumber = m_OptionFileNameThreeCombox.SelectedIndex;
					m_bFileNameThreeIsChanged = true;
				}
			}
			ShowFileNameToLableControl();
		}

		/// <summary>
		/// 選択されたファイル名の例をLabelに表示する
		/// </summary>
		private void ShowFileNameToLableControl()
		{
			// Builds the file-name example by walking the three part combos in order. Indices 0 to
			// 5 each append one fixed sample or the localized word, and index 6 appends nothing.
			System.Resources.ResourceManager TheResManager = ResClass.GetResourceManager("JalvoZa.Res_Option.Res_IOptionSetWnd");
			string strsfolderName = TheResManager.GetString("Res_strFolderNameExample");
			string strsTemperatureHumidity= TheResManager.GetString("Res_strTemperatureHumidity");	
			string strsLeft_Parenthesis= TheResManager.GetString("Res_strLeft_Parenthesis");
			string strsRight_Parenthesis= TheResManager.GetString("Res_strRight_Parenthesis");
			// The prefix is the localized opening bracket, the caption and six spaces, the same
			// layout as the folder-name example.
			string ShowFileName=strsLeft_Parenthesis + strsfolderName +"      ";
			// Records whether any part has produced text yet, so that an underscore is written
			// only between parts and never at the start.
			bool flagIsShow = false;
			// The first part needs no separator, so each of its cases appends its sample directly
			// and sets the flag.
			int indexChanges =m_OptionFileNameOneComBox.SelectedIndex;
			switch(indexChanges)
			{
				case 0:
					ShowFileName += "LR5001";
					flagIsShow = true;
					break;
				case 1:
					ShowFileName +="100222430";
					flagIsShow = true;
					break;
				case 2:
					ShowFileName +=strsTemperatureHumidity;
					flagIsShow = true;
					break;
				case 3:
					ShowFileName +="20100410";
					flagIsShow = true;
					break;
				case 4:
					ShowFileName +="20100410_090000";
					flagIsShow = true;
					break;
				case 5:
					ShowFileName +="20100411";
					flagIsShow = true;
					break;
				case 6:
					break;
			}
			// The second and third parts prepend an underscore only when an earlier part produced
			// text. For example, indices 6, 0 and 1 give the index-0 sample, an underscore, then
			// the index-1 sample, with no leading underscore.
			indexChanges =m_OptionFileNameTwoComBox.SelectedIndex;
			switch(indexChanges)
			{
				case 0:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "LR5001";
					}
					else
					{
						ShowFileName += "LR5001";
						flagIsShow = true;
					}
					break;
				case 1:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "100222430";
					}
					else
					{
						ShowFileName += "100222430";
						flagIsShow = true;
					}
					break;
				case 2:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += strsTemperatureHumidity;
					}
					else
					{
						ShowFileName += strsTemperatureHumidity;
						flagIsShow = true;
					}
					break;
				case 3:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100410";
					}
					else
					{
						ShowFileName += "20100410";
						flagIsShow = true;
					}
					break;
				case 4:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100410_090000";
					}
					else
					{
						ShowFileName += "20100410_090000";
						flagIsShow = true;
					}
					break;
				case 5:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100411";
					}
					else
					{
						ShowFileName += "20100411";
						flagIsShow = true;
					}
					break;
				case 6:
					break;
			}
			// The third part follows the same rules. Its underscore depends on whether the first
			// or second part wrote anything.
			indexChanges =m_OptionFileNameThreeCombox.SelectedIndex;
			switch(indexChanges)
			{
				case 0:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "LR5001";
					}
					else
					{
						ShowFileName += "LR5001";
						flagIsShow = true;
					}
					break;
				case 1:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "100222430";
					}
					else
					{
						ShowFileName += "100222430";
						flagIsShow = true;
					}
					break;
				case 2:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += strsTemperatureHumidity;
					}
					else
					{
						ShowFileName += strsTemperatureHumidity ;
						flagIsShow = true;
					}
					break;
				case 3:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100410";
					}
					else
					{
						ShowFileName += "20100410";
						flagIsShow = true;
					}
					break;
				case 4:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100410_090000";
					}
					else
					{
						ShowFileName += "20100410_090000";
						flagIsShow = true;
					}
					break;
				case 5:
					if(flagIsShow)
					{
						ShowFileName += "_";
						ShowFileName += "20100411";
					}
					else
					{
						ShowFileName += "20100411";
						flagIsShow = true;
					}
					break;
				case 6:
					break;
			}
			// An index of -1 matches no case, so an unselected combo contributes nothing, just
			// like index 6.
			ShowFileName = ShowFileName +strsRight_Parenthesis;
			m_OptionFileNameEnsampleLable.Text = ShowFileName;
		}

		/// <summary>
		/// データミニがパソコンに接続されたら、自動的にデータを取り込んでファイルに保存するかの設定
		/// チェック時は「毎回フォルダとファイル名を指定する」を無効にする
		/// </summary>
		private void OptionMinitypeIsAutoReaddataCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// The flag tracks only this checkbox against its stored value. The dependent checkbox
			// below is handled separately.
			if(m_OptionMinitypeIsAutoReaddataCheckBox.Checked == DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData)
			{
				m_bMinitypeIsAutoReadDataIsChanged = false;
			}
			else
			{
				m_bMinitypeIsAutoReadDataIsChanged = true;
			}
			if(m_OptionMinitypeIsAutoReaddataCheckBox.Checked)
			{
				// Checking auto read forces the per-import folder and file prompt off. This
				// assignment also raises that checkbox's own handler if its value changes.
				m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked = false;
				// The dependent flag is recomputed here as well, so it is correct even when the
				// assignment above did not change the value and raised no event.
				if(m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked == DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName)
				{
					m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
				}
				else
				{
					m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = true;
				}
				// The dependent checkbox is greyed out while auto read is on, so the user cannot
				// turn it back on.
				m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Enabled = false;	
			}
			else
			{
				// Turning auto read off only re-enables the dependent checkbox. It stays unchecked
				// until the user checks it.
				m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Enabled = true;	
			}
		}

		/// <summary>
		/// データ取り込み前に毎回フォルダとファイル名を指定するかのm_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox
		/// </summary>
		private void OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// The flag is true only while the checkbox differs from the stored value, so toggling
			// it back clears the flag.
			if(m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked == DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName)
			{
				m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
			}
			else
			{
				m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = true;
			}
			
		}

		/// <summary>
		/// データ取り込み後に自動的にグラフを表示するかのm_OptionReadDataIsAutoShowGraphCheckBox
		/// </summary>
		private void OptionReadDataIsAutoShowGraphCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Same comparison against the stored value for the automatic graph setting.
			if(m_OptionReadDataIsAutoShowGraphCheckBox.Checked == DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph)
			{
				m_bReadDataIsAutoShowGraphIsChanged = false;
			}
			else
			{
				m_bReadDataIsAutoShowGraphIsChanged = true;
			}
		}

		/// <summary>
		/// タスクトレイにアイコンを表示して常に監視するかのm_OptionIsAllAlongStakeoutNotifyIconCheckBox
		/// </summary>
		private void OptionIsAllAlongStakeoutNotifyIconCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Same comparison against the stored value for the tray icon watch setting.
			if(m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked == DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
			{
				m_bIsAllAlongStakeoutNotifyIconChanged = false;
			}
			else
			{
				m_bIsAllAlongStakeoutNotifyIconChanged = true;
			}
		}

		/// <summary>
		///コミュニケーションベースが接続されたら通信ソフトを自動的に起動するかの
		///m_OptionIsAutoJumpStartCUCheckBox
		/// </summary>
		private void OptionIsAutoJumpStartCUCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// The flag is computed before the dependent controls are updated. Only this checkbox's
			// stored value takes part in it.
			if(m_OptionIsAutoJumpStartCUCheckBox.Checked == DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU)
			{
				m_bIsAutoJumpStartCUChanged = false;
			}
			else
			{
				m_bIsAutoJumpStartCUChanged = true;
			}
			// Auto start gates the watch options. When it is on, both watch checkboxes are
			// enabled, and the port combo is enabled only if COM watching is checked. When it is
			// off, all three controls are disabled without changing their values.
			if(m_OptionIsAutoJumpStartCUCheckBox.Checked)
			{
				m_OptionStakeoutUSBCheckBox.Enabled = true;
				m_OptionStakeoutCOMCheckBox.Enabled = true;
				if(m_OptionStakeoutCOMCheckBox.Checked)
				{
					m_OptionCOMComBox.Enabled = true;
				}
				else
				{
					m_OptionCOMComBox.Enabled = false;
				}
			}
			else
			{
				m_OptionStakeoutUSBCheckBox.Enabled = false;
				m_OptionStakeoutCOMCheckBox.Enabled = false;
				m_OptionCOMComBox.Enabled = false;
			}
		}

		/// <summary>
		/// USBポートを監視するかのm_OptionStakeoutUSBCheckBox
		/// </summary>
		private void OptionStakeoutUSBCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Same comparison against the stored value for the USB watch setting.
			if(m_OptionStakeoutUSBCheckBox.Checked == DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB)
			{
				m_bStakeoutUSBChanged = false;
			}
			else
			{
				m_bStakeoutUSBChanged = true;
			}
		}

		/// <summary>
		/// COMポートを監視するかの
		/// m_OptionStakeoutCOMCheckBox
		/// </summary>
		private void OptionStakeoutCOMCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Same comparison against the stored value for the COM watch setting.
			if(m_OptionStakeoutCOMCheckBox.Checked == DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM)
			{
				m_bStakeoutCOMChanged = false;
			}
			else
			{
				m_bStakeoutCOMChanged = true;
			}
			// The port combo is usable only while COM watching is checked.
			if(m_OptionStakeoutCOMCheckBox.Checked)
			{
				m_OptionCOMComBox.Enabled = true;
			}
			else
			{
				m_OptionCOMComBox.Enabled = false;
			}
		}

		/// <summary>
		/// m_OptionCOMComBox
		/// </summary>
		private void OptionCOMComBox_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The comparison uses the list index, the same form as the stored m_iCOM.
			if(m_OptionCOMComBox.SelectedIndex == DataStruct.OptionSetParticularSetingDataStruct.m_iCOM)
			{
				m_bCOMChanged = false;
			}
			else
			{
				m_bCOMChanged = true;
			}
		}

		/// <summary>
		///  データミニの設定画面に機能を追加するかのm_OptionMinitypeSetMenuSuperadditionFunctionCheckBox
		/// </summary>
		private void OptionMinitypeSetMenuSuperadditionFunctionCheckBox_CheckedChanged(object sender, System.EventArgs e)
		{
			// Same comparison against the stored value for the extra settings-menu setting.
			if(m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked == DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
			{
				m_bMinitypeSetMenuSuperadditionFunctionChanged = false;
			}
			else
			{
				m_bMinitypeSetMenuSuperadditionFunctionChanged = true;
			}
		}

		/// <summary>
		/// Option设定是否改变
		/// </summary>
		/// <returns></returns>
		public bool OptionSetIsChanged()
		{
			// True if any of the fifteen dirty flags is set. The method has no side effects and
			// does not prompt.
			if(m_bPaperFilePathIsChanged || m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged || m_bPaperFileNameEnactmentIsChanged || 
				m_bFileNameOneIsChanged ||m_bFileNameTwoIsChanged || m_bFileNameThreeIsChanged||m_bMinitypeIsAutoReadDataIsChanged ||
				m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged ||m_bReadDataIsAutoShowGraphIsChanged ||m_bIsAllAlongStakeoutNotifyIconChanged ||
				m_bIsAutoJumpStartCUChanged ||m_bStakeoutUSBChanged || m_bStakeoutCOMChanged||m_bCOMChanged||m_bMinitypeSetMenuSuperadditionFunctionChanged)
			{
				return true;
			}
			else
			{
				return false;
			}
		}

		/// <summary>
		/// 画面の設定内容を保存する
		/// </summary>
		public void OptionSetSaveSeting()
		{
			// Copies every control value into the shared DataStruct fields, then persists them
			// through ReadWriteXml.WriteOptionSetXmlFile. The indices are raw SelectedIndex
			// values, so an unselected combo is stored as -1.
			DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = m_OptionFileSavePathEdit.Text; 
			DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = m_OptionPaperFileNameEnactmentComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne= m_OptionFileNameOneComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo= m_OptionFileNameTwoComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = m_OptionFileNameThreeCombox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = m_OptionMinitypeIsAutoReaddataCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = m_OptionReadDataIsAutoShowGraphCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU= m_OptionIsAutoJumpStartCUCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB= m_OptionStakeoutUSBCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM= m_OptionStakeoutCOMCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_iCOM= m_OptionCOMComBox.SelectedIndex;
			DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked;
			// After the write call, all flags are cleared and the watch settings are applied. No
			// completion dialog is shown on this path.
			ReadWriteXml.WriteOptionSetXmlFile();
			m_bPaperFilePathIsChanged = false;
			m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = false;
			m_bPaperFileNameEnactmentIsChanged = false;
			m_bFileNameOneIsChanged = false;
			m_bFileNameTwoIsChanged = false;
			m_bFileNameThreeIsChanged = false;
			m_bMinitypeIsAutoReadDataIsChanged = false;
			m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
			m_bReadDataIsAutoShowGraphIsChanged = false;
			m_bIsAllAlongStakeoutNotifyIconChanged = false;
			m_bIsAutoJumpStartCUChanged = false;
			m_bStakeoutUSBChanged = false;
			m_bStakeoutCOMChanged =false;
			m_bCOMChanged = false;
			m_bMinitypeSetMenuSuperadditionFunctionChanged = false;
			// Must come after the DataStruct update, because StakeoutEquipmentIsConnection reads
			// the stored values rather than the controls.
			StakeoutEquipmentIsConnection();
		}

		/// <summary>
		/// Option設定が変更されていれば保存するか確認する
		/// </summary>
		/// <returns></returns>
		public bool OptionSetChangedIsSave()
		{
			// Uses the same fifteen-flag test as OptionSetIsChanged. With nothing changed, the
			// method returns true without prompting.
			if(m_bPaperFilePathIsChanged || m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged || m_bPaperFileNameEnactmentIsChanged || 
				m_bFileNameOneIsChanged ||m_bFileNameTwoIsChanged || m_bFileNameThreeIsChanged||m_bMinitypeIsAutoReadDataIsChanged ||
				m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged ||m_bReadDataIsAutoShowGraphIsChanged ||m_bIsAllAlongStakeoutNotifyIconChanged ||
				m_bIsAutoJumpStartCUChanged ||m_bStakeoutUSBChanged || m_bStakeoutCOMChanged||m_bCOMChanged||m_bMinitypeSetMenuSuperadditionFunctionChanged)
			{
				// A prompt dialog is created on each call and shown modally.
				IOptionSetChangedSavePromptWnd IOptionSetChangedSave = new IOptionSetChangedSavePromptWnd();
				// Yes saves, No discards the edits, and any other result returns false. That is
				// the only way this method reports false.
				switch (IOptionSetChangedSave.ShowDialog())
				{
				case DialogResult.Yes://保存する
					DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = m_OptionFileSavePathEdit.Text; 
					DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked;
					DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = m_OptionPaperFileNameEnactmentComBox.SelectedIndex;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne= m_OptionFileNameOneComBox.SelectedIndex;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo= m_OptionFileNameTwoComBox.SelectedIndex;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = m_OptionFileNameThreeCombox.SelectedIndex;
					DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = m_OptionMinitypeIsAutoReaddataCheckBox.Checked;
					DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked;
					DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = m_OptionReadDataIsAutoShowGraphCheckBox.Checked;
					DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked;
					DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU= m_OptionIsAutoJumpStartCUCheckBox.Checked;
					DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB= m_OptionStakeoutUSBCheckBox.Checked;
					DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM= m_OptionStakeoutCOMCheckBox.Checked;
					DataStruct.OptionSetParticularSetingDataStruct.m_iCOM= m_OptionCOMComBox.SelectedIndex;
					DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked;
					// The sequence matches the Save button: store the values, write, clear the
					// flags, then show the completion dialog.
					ReadWriteXml.WriteOptionSetXmlFile();
					m_bPaperFilePathIsChanged = false;
					m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = false;
					m_bPaperFileNameEnactmentIsChanged = false;
					m_bFileNameOneIsChanged = false;
					m_bFileNameTwoIsChanged = false;
					m_bFileNameThreeIsChanged = false;
					m_bMinitypeIsAutoReadDataIsChanged = false;
					m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
					m_bReadDataIsAutoShowGraphIsChanged = false;
					m_bIsAllAlongStakeoutNotifyIconChanged = false;
					m_bIsAutoJumpStartCUChanged = false;
					m_bStakeoutUSBChanged = false;
					m_bStakeoutCOMChanged =false;
					m_bCOMChanged = false;
					m_bMinitypeSetMenuSuperadditionFunctionChanged = false;

					// The completion dialog is modal, so applying the watch settings waits until
					// it is closed.
					IOptionSetSaveEnd IOptionSetSavEnd = new IOptionSetSaveEnd();
					IOptionSetSavEnd.ShowDialog();
					// Applies the newly stored watch settings to the parent window's communication
					// manager.
					StakeoutEquipmentIsConnection();
					return true;

				case DialogResult.No://保存せずに設定を元に戻す
					// The flags must be cleared explicitly. The path flag in particular is reset
					// only by the folder button handler, and reloading the text box would leave it
					// set.
					m_bPaperFilePathIsChanged = false;
					m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = false;
					m_bPaperFileNameEnactmentIsChanged = false;
					m_bFileNameOneIsChanged = false;
					m_bFileNameTwoIsChanged = false;
					m_bFileNameThreeIsChanged = false;
					m_bMinitypeIsAutoReadDataIsChanged = false;
					m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
					m_bReadDataIsAutoShowGraphIsChanged = false;
					m_bIsAllAlongStakeoutNotifyIconChanged = false;
					m_bIsAutoJumpStartCUChanged = false;
					m_bStakeoutUSBChanged = false;
					m_bStakeoutCOMChanged =false;
					m_bCOMChanged = false;
					m_bMinitypeSetMenuSuperadditionFunctionChanged = false;
					// Reloads every control from the stored DataStruct values, which discards the
					// unsaved edits. Controls that change back raise their handlers, and those
					// handlers find the values equal to the stored ones.
					InvalidOptionSetDefault();
					return true;

				default:
					// Cancel or any other result leaves the edits and flags untouched.
					return false;
				}
			}
			// Nothing had changed, so the caller may continue as if the user had confirmed.
			return true;
		}
			
		/// <summary>
		/// 保存ボタン押下時、Option設定を保存する
		/// </summary>
		private void m_OptionSaveButton_Click(object sender, System.EventArgs e)
		{
			// Performs the same copy into DataStruct as OptionSetSaveSeting.
			DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = m_OptionFileSavePathEdit.Text; 
			DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = m_OptionPaperFileNameEnactmentComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne= m_OptionFileNameOneComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo= m_OptionFileNameTwoComBox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = m_OptionFileNameThreeCombox.SelectedIndex;
			DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = m_OptionMinitypeIsAutoReaddataCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Checked;
			DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = m_OptionReadDataIsAutoShowGraphCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU= m_OptionIsAutoJumpStartCUCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB= m_OptionStakeoutUSBCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM= m_OptionStakeoutCOMCheckBox.Checked;
			DataStruct.OptionSetParticularSetingDataStruct.m_iCOM= m_OptionCOMComBox.SelectedIndex;
			DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Checked;
			// The flags, completion dialog and connection update happen only when the write
			// returns true. If it returns false, the values stay copied in DataStruct and every
			// flag keeps its state.
			if(ReadWriteXml.WriteOptionSetXmlFile())
			{
				m_bPaperFilePathIsChanged = false;
				m_bMinitypeEveryLastNoumenonPaperFileSaveIsChanged = false;
				m_bPaperFileNameEnactmentIsChanged = false;
				m_bFileNameOneIsChanged = false;
				m_bFileNameTwoIsChanged = false;
				m_bFileNameThreeIsChanged = false;
				m_bMinitypeIsAutoReadDataIsChanged = false;
				m_bReadDataIsDesignatePaperFileNameAndFileNameIsChanged = false;
				m_bReadDataIsAutoShowGraphIsChanged = false;
				m_bIsAllAlongStakeoutNotifyIconChanged = false;
				m_bIsAutoJumpStartCUChanged = false;
				m_bStakeoutUSBChanged = false;
				m_bStakeoutCOMChanged =false;
				m_bCOMChanged = false;
				m_bMinitypeSetMenuSuperadditionFunctionChanged = false;
				IOptionSetSaveEnd IOptionSetSavEnd = new IOptionSetSaveEnd();
				IOptionSetSavEnd.ShowDialog();
				StakeoutEquipmentIsConnection();
			}
		}


		/// <summary>
		/// 保存された設定を接続監視に反映する
		/// </summary>
		public void StakeoutEquipmentIsConnection()
		{
			// Reads only DataStruct, so callers must store the settings before calling. ParentForm
			// must be a MainWindow. Any other type throws InvalidCastException, and a missing
			// parent leads to a NullReferenceException at the call.
			if(DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
			{
				((MainWindow)ParentForm).SetNotifyIconAndTaskbarIconShow();
			}
			else
			{
				((MainWindow)ParentForm).SetNotifyIconAndTaskbarIconShow();
			}
			// Auto start is copied to the AutoStart391x property of the manager reached through
			// GetCommunicationObject, which is cast to SerialCommunicationClass. That cast also
			// requires the object to be of that type.
			if(DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU)
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.AutoStart391x = true;
			}
			else
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.AutoStart391x = false;
			}
			// USB watching maps one-to-one onto Watch391xUSBEnabled.
			if(DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB)
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.Watch391xUSBEnabled = true;
			}
			else
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.Watch391xUSBEnabled = false;
			}
			// WatchCOMPortEnabled follows the COM watch setting. COM_Number is set in both
			// branches to the stored index plus one, so index 0 (COM1) gives 1 and index 9 (COM10)
			// gives 10.
			if(DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM)
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.WatchCOMPortEnabled = true;
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.COM_Number = (DataStruct.OptionSetParticularSetingDataStruct.m_iCOM+1);
			}
			else
			{
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.WatchCOMPortEnabled = false;
				((SerialCommunication.SerialCommunicationClass)
                    ((MainWindow)ParentForm).GetCommunicationObject()).CommManager.COM_Number = (DataStruct.OptionSetParticularSetingDataStruct.m_iCOM+1);
			}
		}

		/// <summary>
		/// 戻るボタン押下時、メイン画面に切り替える
		/// </summary>
		private void OptionReturnButton_Click(object sender, System.EventArgs e)
		{
			((MainWindow)ParentForm).ShowOrHideChildWindow(ConstValue.MainViewWindowFlagIndex.IMainViewIndex);
		}

		/// <summary>
		/// 最近開いたフォルダの一覧を初期化する
		/// </summary>
		private void AddPath()
		{
			// Clears both recent-folder lists and refills each with exactly ten entries, every one
			// holding the drive root C:\. Any earlier entries are lost.
			DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Clear();
			for(int i = 0;i <10 ;i++)
			{
				DataStruct.RecentOpenFolderWithProcessingData m_RecentOpenData = new DataStructFile.DataStruct.RecentOpenFolderWithProcessingData();
				m_RecentOpenData.m_strRecentOpen = @"C:\";
				DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(m_RecentOpenData);
			}
			// The view-data list is reset in the same way, with a separate element type.
			DataStruct.m_ArrayListRecentOpenFolderWithViewData.Clear();
			for(int i = 0;i <10;i++)
			{
				DataStruct.RecentOpenFolderWithViewData m_RecentOpenData = new DataStructFile.DataStruct.RecentOpenFolderWithViewData();
				m_RecentOpenData.m_strRecentOpen = @"C:\";
				DataStruct.m_ArrayListRecentOpenFolderWithViewData.Add(m_RecentOpenData);
			}
		}

		/// <summary>
		/// タブが切り替わったとき、注意書きの表示状態を変更する		
		/// </summary>
		private void tabControl1_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The three red notes sit in the outer group box, not inside a tab page, so they would
			// show on every tab. They are made visible only while the first tab, index 0, is
			// selected.
			if(tabControl1.SelectedIndex == 0)
			{
				m__MyLabel1.Visible = true;
				m__MyLabel2.Visible = true;
				m__MyLabel3.Visible = true;
			}
			else
			{
				m__MyLabel1.Visible = false;
				m__MyLabel2.Visible = false;
				m__MyLabel3.Visible = false;
			}
		}

		/// <summary>
		/// 使用中のリソースを解放する
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The component container is disposed only when disposing is true and it exists.
			if(disposing && components != null)
			{
				components.Dispose();
			}
			// The base Control implementation releases the child controls and the window handle.
			base.Dispose(disposing);
		}

		/// <summary>
		/// コントロールを初期化する
		/// </summary>
		private void InitializeComponent()
		{
			groupBox1 = new System.Windows.Forms.GroupBox();
			m_EditionNewsLabel = new System.Windows.Forms.Label();
			m__MyLabel3 = new System.Windows.Forms.Label();
			m__MyLabel2 = new System.Windows.Forms.Label();
			m__MyLabel1 = new System.Windows.Forms.Label();
			m_OptionReturnButton = new System.Windows.Forms.Button();
			m_OptionSaveButton = new System.Windows.Forms.Button();
			tabControl1 = new System.Windows.Forms.TabControl();
			tabPage1 = new System.Windows.Forms.TabPage();
			label18 = new System.Windows.Forms.Label();
			m_OptionReadDataIsAutoShowGraphCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionMinitypeIsAutoReaddataCheckBox = new System.Windows.Forms.CheckBox();
			groupBox2 = new System.Windows.Forms.GroupBox();
			label11 = new System.Windows.Forms.Label();
			label10 = new System.Windows.Forms.Label();
			m_OptionFileNameEnsampleLable = new System.Windows.Forms.Label();
			label8 = new System.Windows.Forms.Label();
			label7 = new System.Windows.Forms.Label();
			m_OptionFileNameThreeCombox = new System.Windows.Forms.ComboBox();
			m_OptionFileNameTwoComBox = new System.Windows.Forms.ComboBox();
			m_OptionFileNameOneComBox = new System.Windows.Forms.ComboBox();
			label6 = new System.Windows.Forms.Label();
			label5 = new System.Windows.Forms.Label();
			m_OptionPaperFileNameEnactmentShowLable = new System.Windows.Forms.Label();
			m_OptionPaperFileNameEnactmentComBox = new System.Windows.Forms.ComboBox();
			label3 = new System.Windows.Forms.Label();
			label2 = new System.Windows.Forms.Label();
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionConsultButton = new System.Windows.Forms.Button();
			m_OptionFileSavePathEdit = new System.Windows.Forms.TextBox();
			label1 = new System.Windows.Forms.Label();
			tabPage2 = new System.Windows.Forms.TabPage();
			groupBox4 = new System.Windows.Forms.GroupBox();
			label12 = new System.Windows.Forms.Label();
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox = new System.Windows.Forms.CheckBox();
			groupBox3 = new System.Windows.Forms.GroupBox();
			m_OptionCOMComBox = new System.Windows.Forms.ComboBox();
			label14 = new System.Windows.Forms.Label();
			m_OptionStakeoutCOMCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionStakeoutUSBCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionIsAutoJumpStartCUCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox = new System.Windows.Forms.CheckBox();
			m_OptionFolderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
			groupBox1.SuspendLayout();
			tabControl1.SuspendLayout();
			tabPage1.SuspendLayout();
			groupBox2.SuspendLayout();
			tabPage2.SuspendLayout();
			groupBox4.SuspendLayout();
			groupBox3.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			groupBox1.Controls.Add(m_EditionNewsLabel);
			groupBox1.Controls.Add(m__MyLabel3);
			groupBox1.Controls.Add(m__MyLabel2);
			groupBox1.Controls.Add(m__MyLabel1);
			groupBox1.Controls.Add(m_OptionReturnButton);
			groupBox1.Controls.Add(m_OptionSaveButton);
			groupBox1.Controls.Add(tabControl1);
			groupBox1.Location = new System.Drawing.Point(0, -2);
			groupBox1.Name = "groupBox1";
			groupBox1.Size = new System.Drawing.Size(932, 475);
			groupBox1.TabIndex = 0;
			groupBox1.TabStop = false;
			// 
			// m_EditionNewsLabel
			// 
			m_EditionNewsLabel.AutoSize = true;
			m_EditionNewsLabel.Location = new System.Drawing.Point(802, 21);
			m_EditionNewsLabel.Name = "m_EditionNewsLabel";
			m_EditionNewsLabel.Size = new System.Drawing.Size(41, 12);
			m_EditionNewsLabel.TabIndex = 6;
			m_EditionNewsLabel.Text = "label4";
			// 
			// m__MyLabel3
			// 
			m__MyLabel3.AutoSize = true;
			m__MyLabel3.ForeColor = System.Drawing.Color.Red;
			m__MyLabel3.Location = new System.Drawing.Point(40, 445);
			m__MyLabel3.Name = "m__MyLabel3";
			m__MyLabel3.Size = new System.Drawing.Size(269, 12);
			m__MyLabel3.TabIndex = 5;
			m__MyLabel3.Text = "記録を停止したデータは別の項目に保存します。";
			// 
			// m__MyLabel2
			// 
			m__MyLabel2.AutoSize = true;
			m__MyLabel2.ForeColor = System.Drawing.Color.Red;
			m__MyLabel2.Location = new System.Drawing.Point(40, 427);
			m__MyLabel2.Name = "m__MyLabel2";
			m__MyLabel2.Size = new System.Drawing.Size(305, 12);
			m__MyLabel2.TabIndex = 4;
			m__MyLabel2.Text = "記録を停止していないデータは同じ項目に追記します。";
			// 
			// m__MyLabel1
			// 
			m__MyLabel1.AutoSize = true;
			m__MyLabel1.ForeColor = System.Drawing.Color.Red;
			m__MyLabel1.Location = new System.Drawing.Point(27, 409);
			m__MyLabel1.Name = "m__MyLabel1";
			m__MyLabel1.Size = new System.Drawing.Size(293, 12);
			m__MyLabel1.TabIndex = 3;
			m__MyLabel1.Text = "※保存先のファイルに同じ本体のデータがある場合、";
			// 
			// m_OptionReturnButton
			// 
			m_OptionReturnButton.Location = new System.Drawing.Point(835, 434);
			m_OptionReturnButton.Name = "m_OptionReturnButton";
			m_OptionReturnButton.Size = new System.Drawing.Size(91, 35);
			m_OptionReturnButton.TabIndex = 2;
			m_OptionReturnButton.Text = "   戻る";
			m_OptionReturnButton.UseVisualStyleBackColor = true;
			m_OptionReturnButton.Click += new System.EventHandler(OptionReturnButton_Click);
			// 
			// m_OptionSaveButton
			// 
			m_OptionSaveButton.Location = new System.Drawing.Point(738, 434);
			m_OptionSaveButton.Name = "m_OptionSaveButton";
			m_OptionSaveButton.Size = new System.Drawing.Size(91, 35);
			m_OptionSaveButton.TabIndex = 1;
			m_OptionSaveButton.Text = "   保存";
			m_OptionSaveButton.UseVisualStyleBackColor = true;
			m_OptionSaveButton.Click += new System.EventHandler(m_OptionSaveButton_Click);
			// 
			// tabControl1
			// 
			tabControl1.Controls.Add(tabPage1);
			tabControl1.Controls.Add(tabPage2);
			tabControl1.ItemSize = new System.Drawing.Size(70, 23);
			tabControl1.Location = new System.Drawing.Point(20, 19);
			tabControl1.Name = "tabControl1";
			tabControl1.SelectedIndex = 0;
			tabControl1.Size = new System.Drawing.Size(896, 373);
			tabControl1.TabIndex = 0;
			tabControl1.SelectedIndexChanged += new System.EventHandler(tabControl1_SelectedIndexChanged);
			// 
			// tabPage1
			// 
			tabPage1.Controls.Add(label18);
			tabPage1.Controls.Add(m_OptionReadDataIsAutoShowGraphCheckBox);
			tabPage1.Controls.Add(m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox);
			tabPage1.Controls.Add(m_OptionMinitypeIsAutoReaddataCheckBox);
			tabPage1.Controls.Add(groupBox2);
			tabPage1.Location = new System.Drawing.Point(4, 27);
			tabPage1.Name = "tabPage1";
			tabPage1.Padding = new System.Windows.Forms.Padding(3);
			tabPage1.Size = new System.Drawing.Size(888, 342);
			tabPage1.TabIndex = 0;
			tabPage1.Text = "   取り込み方法   ";
			tabPage1.UseVisualStyleBackColor = true;
			// 
			// label18
			// 
			label18.ForeColor = System.Drawing.Color.Red;
			label18.Location = new System.Drawing.Point(527, 86);
			label18.Name = "label18";
			label18.Size = new System.Drawing.Size(327, 27);
			label18.TabIndex = 4;
			label18.Text = "※指定しない場合、保存先のフォルダ、ファイル名は                        [保存先の基本設定]を使用します。";
			// 
			// m_OptionReadDataIsAutoShowGraphCheckBox
			// 
			m_OptionReadDataIsAutoShowGraphCheckBox.AutoSize = true;
			m_OptionReadDataIsAutoShowGraphCheckBox.Location = new System.Drawing.Point(505, 126);
			m_OptionReadDataIsAutoShowGraphCheckBox.Name = "m_OptionReadDataIsAutoShowGraphCheckBox";
			m_OptionReadDataIsAutoShowGraphCheckBox.Size = new System.Drawing.Size(300, 16);
			m_OptionReadDataIsAutoShowGraphCheckBox.TabIndex = 3;
			m_OptionReadDataIsAutoShowGraphCheckBox.Text = "データを取り込んだら、自動的にグラフを表示する";
			m_OptionReadDataIsAutoShowGraphCheckBox.UseVisualStyleBackColor = true;
			m_OptionReadDataIsAutoShowGraphCheckBox.CheckedChanged += new System.EventHandler(OptionReadDataIsAutoShowGraphCheckBox_CheckedChanged);
			// 
			// m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox
			// 
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.AutoSize = true;
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Location = new System.Drawing.Point(505, 63);
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Name = "m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox";
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Size = new System.Drawing.Size(348, 16);
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.TabIndex = 2;
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.Text = "データ取り込み前に、フォルダとファイル名を毎回指定する";
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.UseVisualStyleBackColor = true;
			m_OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox.CheckedChanged += new System.EventHandler(OptionReadDataIsDesignatePaperFileNameAndFileNameCheckBox_CheckedChanged);
			// 
			// m_OptionMinitypeIsAutoReaddataCheckBox
			// 
			m_OptionMinitypeIsAutoReaddataCheckBox.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
			m_OptionMinitypeIsAutoReaddataCheckBox.Location = new System.Drawing.Point(505, 21);
			m_OptionMinitypeIsAutoReaddataCheckBox.Name = "m_OptionMinitypeIsAutoReaddataCheckBox";
			m_OptionMinitypeIsAutoReaddataCheckBox.Size = new System.Drawing.Size(314, 33);
			m_OptionMinitypeIsAutoReaddataCheckBox.TabIndex = 1;
			m_OptionMinitypeIsAutoReaddataCheckBox.Text = "パソコンにデータミニが接続されたら                              自動的にデータを取り込み、ファイルに保存する";
			m_OptionMinitypeIsAutoReaddataCheckBox.UseVisualStyleBackColor = true;
			m_OptionMinitypeIsAutoReaddataCheckBox.CheckedChanged += new System.EventHandler(OptionMinitypeIsAutoReaddataCheckBox_CheckedChanged);
			// 
			// groupBox2
			// 
			groupBox2.Controls.Add(label11);
			groupBox2.Controls.Add(label10);
			groupBox2.Controls.Add(m_OptionFileNameEnsampleLable);
			groupBox2.Controls.Add(label8);
			groupBox2.Controls.Add(label7);
			groupBox2.Controls.Add(m_OptionFileNameThreeCombox);
			groupBox2.Controls.Add(m_OptionFileNameTwoComBox);
			groupBox2.Controls.Add(m_OptionFileNameOneComBox);
			groupBox2.Controls.Add(label6);
			groupBox2.Controls.Add(label5);
			groupBox2.Controls.Add(m_OptionPaperFileNameEnactmentShowLable);
			groupBox2.Controls.Add(m_OptionPaperFileNameEnactmentComBox);
			groupBox2.Controls.Add(label3);
			groupBox2.Controls.Add(label2);
			groupBox2.Controls.Add(m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox);
			groupBox2.Controls.Add(m_OptionConsultButton);
			groupBox2.Controls.Add(m_OptionFileSavePathEdit);
			groupBox2.Controls.Add(label1);
			groupBox2.ForeColor = System.Drawing.SystemColors.ControlText;
			groupBox2.Location = new System.Drawing.Point(27, 15);
			groupBox2.Name = "groupBox2";
			groupBox2.Size = new System.Drawing.Size(455, 286);
			groupBox2.TabIndex = 0;
			groupBox2.TabStop = false;
			groupBox2.Text = "保存先の基本設定";
			// 
			// label11
			// 
			label11.ForeColor = System.Drawing.Color.Red;
			label11.Location = new System.Drawing.Point(104, 258);
			label11.Name = "label11";
			label11.Size = new System.Drawing.Size(345, 25);
			label11.TabIndex = 16;
			label11.Text = "※[保存日]以外の情報は、データミニ本体の情報を使用します。";
			// 
			// label10
			// 
			label10.AutoSize = true;
			label10.ForeColor = System.Drawing.Color.Red;
			label10.Location = new System.Drawing.Point(104, 243);
			label10.Name = "label10";
			label10.Size = new System.Drawing.Size(341, 12);
			label10.TabIndex = 15;
			label10.Text = "※[保存日]は、記録データをパソコンに取り込んだ日付です。";
			// 
			// m_OptionFileNameEnsampleLable
			// 
			m_OptionFileNameEnsampleLable.AutoSize = true;
			m_OptionFileNameEnsampleLable.Location = new System.Drawing.Point(78, 211);
			m_OptionFileNameEnsampleLable.Name = "m_OptionFileNameEnsampleLable";
			m_OptionFileNameEnsampleLable.Size = new System.Drawing.Size(215, 12);
			m_OptionFileNameEnsampleLable.TabIndex = 14;
			m_OptionFileNameEnsampleLable.Text = "（ファイル名の例\u300020100410_133000）";
			// 
			// label8
			// 
			label8.Location = new System.Drawing.Point(292, 192);
			label8.Name = "label8";
			label8.Size = new System.Drawing.Size(13, 12);
			label8.TabIndex = 13;
			label8.Text = "__";
			// 
			// label7
			// 
			label7.Location = new System.Drawing.Point(171, 193);
			label7.Name = "label7";
			label7.Size = new System.Drawing.Size(13, 12);
			label7.TabIndex = 13;
			label7.Text = "__";
			// 
			// m_OptionFileNameThreeCombox
			// 
			m_OptionFileNameThreeCombox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			m_OptionFileNameThreeCombox.FormattingEnabled = true;
			m_OptionFileNameThreeCombox.Location = new System.Drawing.Point(307, 186);
			m_OptionFileNameThreeCombox.Name = "m_OptionFileNameThreeCombox";
			m_OptionFileNameThreeCombox.Size = new System.Drawing.Size(102, 20);
			m_OptionFileNameThreeCombox.TabIndex = 12;
			m_OptionFileNameThreeCombox.SelectedIndexChanged += new System.EventHandler(OptionFileNameThreeCombox_SelectedIndexChanged);
			// 
			// m_OptionFileNameTwoComBox
			// 
			m_OptionFileNameTwoComBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			m_OptionFileNameTwoComBox.FormattingEnabled = true;
			m_OptionFileNameTwoComBox.Location = new System.Drawing.Point(187, 186);
			m_OptionFileNameTwoComBox.Name = "m_OptionFileNameTwoComBox";
			m_OptionFileNameTwoComBox.Size = new System.Drawing.Size(102, 20);
			m_OptionFileNameTwoComBox.TabIndex = 11;
			m_OptionFileNameTwoComBox.SelectedIndexChanged += new System.EventHandler(OptionFileNameTwoComBox_SelectedIndexChanged);
			// 
			// m_OptionFileNameOneComBox
			// 
			m_OptionFileNameOneComBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			m_OptionFileNameOneComBox.FormattingEnabled = true;
			m_OptionFileNameOneComBox.Location = new System.Drawing.Point(66, 186);
			m_OptionFileNameOneComBox.Name = "m_OptionFileNameOneComBox";
			m_OptionFileNameOneComBox.Size = new System.Drawing.Size(102, 20);
			m_OptionFileNameOneComBox.TabIndex = 10;
			m_OptionFileNameOneComBox.SelectedIndexChanged += new System.EventHandler(OptionFileNameOneComBox_SelectedIndexChanged);
			// 
			// label6
			// 
			label6.AutoSize = true;
			label6.Location = new System.Drawing.Point(65, 167);
			label6.Name = "label6";
			label6.Size = new System.Drawing.Size(341, 12);
			label6.TabIndex = 9;
			label6.Text = "記録データをどのようなファイル名で保存するか指定します。";
			// 
			// label5
			// 
			label5.AutoSize = true;
			label5.Location = new System.Drawing.Point(43, 147);
			label5.Name = "label5";
			label5.Size = new System.Drawing.Size(65, 12);
			label5.TabIndex = 8;
			label5.Text = "ファイル名";
			// 
			// m_OptionPaperFileNameEnactmentShowLable
			// 
			m_OptionPaperFileNameEnactmentShowLable.AutoSize = true;
			m_OptionPaperFileNameEnactmentShowLable.Location = new System.Drawing.Point(78, 127);
			m_OptionPaperFileNameEnactmentShowLable.Name = "m_OptionPaperFileNameEnactmentShowLable";
			m_OptionPaperFileNameEnactmentShowLable.Size = new System.Drawing.Size(221, 12);
			m_OptionPaperFileNameEnactmentShowLable.TabIndex = 7;
			m_OptionPaperFileNameEnactmentShowLable.Text = "（フォルダ名の例\u3000LR5001_100222430）";
			// 
			// m_OptionPaperFileNameEnactmentComBox
			// 
			m_OptionPaperFileNameEnactmentComBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			m_OptionPaperFileNameEnactmentComBox.FormattingEnabled = true;
			m_OptionPaperFileNameEnactmentComBox.Location = new System.Drawing.Point(166, 104);
			m_OptionPaperFileNameEnactmentComBox.Name = "m_OptionPaperFileNameEnactmentComBox";
			m_OptionPaperFileNameEnactmentComBox.Size = new System.Drawing.Size(157, 20);
			m_OptionPaperFileNameEnactmentComBox.TabIndex = 6;
			m_OptionPaperFileNameEnactmentComBox.SelectedIndexChanged += new System.EventHandler(OptionPaperFileNameEnactmentComBox_SelectedIndexChanged);
			// 
			// label3
			// 
			label3.AutoSize = true;
			label3.Location = new System.Drawing.Point(58, 108);
			label3.Name = "label3";
			label3.Size = new System.Drawing.Size(101, 12);
			label3.TabIndex = 5;
			label3.Text = "フォルダ名の設定";
			// 
			// label2
			// 
			label2.AutoSize = true;
			label2.Location = new System.Drawing.Point(58, 86);
			label2.Name = "label2";
			label2.Size = new System.Drawing.Size(329, 12);
			label2.TabIndex = 4;
			label2.Text = "保存先フォルダの下に、本体ごとのフォルダを作成します。";
			// 
			// m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox
			// 
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.AutoSize = true;
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Location = new System.Drawing.Point(43, 64);
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Name = "m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox";
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Size = new System.Drawing.Size(312, 16);
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.TabIndex = 3;
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.Text = "データミニの本体ごとにフォルダを作成して保存する";
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.UseVisualStyleBackColor = true;
			m_OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox.CheckedChanged += new System.EventHandler(OptionMinitypeEveryLastNoumenonPaperFileSaveCheckBox_CheckedChanged);
			// 
			// m_OptionConsultButton
			// 
			m_OptionConsultButton.Location = new System.Drawing.Point(334, 29);
			m_OptionConsultButton.Name = "m_OptionConsultButton";
			m_OptionConsultButton.Size = new System.Drawing.Size(75, 32);
			m_OptionConsultButton.TabIndex = 2;
			m_OptionConsultButton.Text = "参照";
			m_OptionConsultButton.UseVisualStyleBackColor = true;
			m_OptionConsultButton.Click += new System.EventHandler(OptionConsultButton_Click);
			// 
			// m_OptionFileSavePathEdit
			// 
			m_OptionFileSavePathEdit.Location = new System.Drawing.Point(43, 37);
			m_OptionFileSavePathEdit.Name = "m_OptionFileSavePathEdit";
			m_OptionFileSavePathEdit.ReadOnly = true;
			m_OptionFileSavePathEdit.Size = new System.Drawing.Size(283, 21);
			m_OptionFileSavePathEdit.TabIndex = 1;
			// 
			// label1
			// 
			label1.AutoSize = true;
			label1.Location = new System.Drawing.Point(26, 21);
			label1.Name = "label1";
			label1.Size = new System.Drawing.Size(89, 12);
			label1.TabIndex = 0;
			label1.Text = "保存先フォルダ";
			// 
			// tabPage2
			// 
			tabPage2.Controls.Add(groupBox4);
			tabPage2.Controls.Add(groupBox3);
			tabPage2.Location = new System.Drawing.Point(4, 27);
			tabPage2.Name = "tabPage2";
			tabPage2.Padding = new System.Windows.Forms.Padding(3);
			tabPage2.Size = new System.Drawing.Size(888, 342);
			tabPage2.TabIndex = 1;
			tabPage2.Text = "      詳細設定     ";
			tabPage2.UseVisualStyleBackColor = true;
			// 
			// groupBox4
			// 
			groupBox4.Controls.Add(label12);
			groupBox4.Controls.Add(m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox);
			groupBox4.ForeColor = System.Drawing.SystemColors.ControlText;
			groupBox4.Location = new System.Drawing.Point(27, 186);
			groupBox4.Name = "groupBox4";
			groupBox4.Size = new System.Drawing.Size(401, 86);
			groupBox4.TabIndex = 1;
			groupBox4.TabStop = false;
			groupBox4.Text = "データミニの設定";
			// 
			// label12
			// 
			label12.AutoSize = true;
			label12.Location = new System.Drawing.Point(32, 42);
			label12.Name = "label12";
			label12.Size = new System.Drawing.Size(323, 12);
			label12.TabIndex = 1;
			label12.Text = "・データミニの設定をファイルに保存/ファイルを開く機能";
			// 
			// m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox
			// 
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.AutoSize = true;
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Location = new System.Drawing.Point(16, 23);
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Name = "m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox";
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Size = new System.Drawing.Size(264, 16);
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.TabIndex = 0;
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.Text = "データミニの設定画面に次の機能を追加する";
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.UseVisualStyleBackColor = true;
			m_OptionMinitypeSetMenuSuperadditionFunctionCheckBox.CheckedChanged += new System.EventHandler(OptionMinitypeSetMenuSuperadditionFunctionCheckBox_CheckedChanged);
			// 
			// groupBox3
			// 
			groupBox3.Controls.Add(m_OptionCOMComBox);
			groupBox3.Controls.Add(label14);
			groupBox3.Controls.Add(m_OptionStakeoutCOMCheckBox);
			groupBox3.Controls.Add(m_OptionStakeoutUSBCheckBox);
			groupBox3.Controls.Add(m_OptionIsAutoJumpStartCUCheckBox);
			groupBox3.Controls.Add(m_OptionIsAllAlongStakeoutNotifyIconCheckBox);
			groupBox3.ForeColor = System.Drawing.SystemColors.ControlText;
			groupBox3.Location = new System.Drawing.Point(27, 17);
			groupBox3.Name = "groupBox3";
			groupBox3.Size = new System.Drawing.Size(401, 162);
			groupBox3.TabIndex = 0;
			groupBox3.TabStop = false;
			groupBox3.Text = "データミニ、データコレクタの接続監視";
			// 
			// m_OptionCOMComBox
			// 
			m_OptionCOMComBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			m_OptionCOMComBox.FormattingEnabled = true;
			m_OptionCOMComBox.Location = new System.Drawing.Point(233, 125);
			m_OptionCOMComBox.Name = "m_OptionCOMComBox";
			m_OptionCOMComBox.Size = new System.Drawing.Size(85, 20);
			m_OptionCOMComBox.TabIndex = 6;
			m_OptionCOMComBox.SelectedIndexChanged += new System.EventHandler(OptionCOMComBox_SelectedIndexChanged);
			// 
			// label14
			// 
			label14.AutoSize = true;
			label14.Location = new System.Drawing.Point(126, 128);
			label14.Name = "label14";
			label14.Size = new System.Drawing.Size(107, 12);
			label14.TabIndex = 5;
			label14.Text = "監視するCOMポート";
			// 
			// m_OptionStakeoutCOMCheckBox
			// 
			m_OptionStakeoutCOMCheckBox.AutoSize = true;
			m_OptionStakeoutCOMCheckBox.Location = new System.Drawing.Point(190, 97);
			m_OptionStakeoutCOMCheckBox.Name = "m_OptionStakeoutCOMCheckBox";
			m_OptionStakeoutCOMCheckBox.Size = new System.Drawing.Size(138, 16);
			m_OptionStakeoutCOMCheckBox.TabIndex = 4;
			m_OptionStakeoutCOMCheckBox.Text = "COMポートを監視する";
			m_OptionStakeoutCOMCheckBox.UseVisualStyleBackColor = true;
			m_OptionStakeoutCOMCheckBox.CheckedChanged += new System.EventHandler(OptionStakeoutCOMCheckBox_CheckedChanged);
			// 
			// m_OptionStakeoutUSBCheckBox
			// 
			m_OptionStakeoutUSBCheckBox.AutoSize = true;
			m_OptionStakeoutUSBCheckBox.Location = new System.Drawing.Point(39, 98);
			m_OptionStakeoutUSBCheckBox.Name = "m_OptionStakeoutUSBCheckBox";
			m_OptionStakeoutUSBCheckBox.Size = new System.Drawing.Size(138, 16);
			m_OptionStakeoutUSBCheckBox.TabIndex = 3;
			m_OptionStakeoutUSBCheckBox.Text = "USBポートを監視する";
			m_OptionStakeoutUSBCheckBox.UseVisualStyleBackColor = true;
			m_OptionStakeoutUSBCheckBox.CheckedChanged += new System.EventHandler(OptionStakeoutUSBCheckBox_CheckedChanged);
			// 
			// m_OptionIsAutoJumpStartCUCheckBox
			// 
			m_OptionIsAutoJumpStartCUCheckBox.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
			m_OptionIsAutoJumpStartCUCheckBox.Location = new System.Drawing.Point(16, 53);
			m_OptionIsAutoJumpStartCUCheckBox.Name = "m_OptionIsAutoJumpStartCUCheckBox";
			m_OptionIsAutoJumpStartCUCheckBox.Size = new System.Drawing.Size(328, 39);
			m_OptionIsAutoJumpStartCUCheckBox.TabIndex = 1;
			m_OptionIsAutoJumpStartCUCheckBox.Text = "コミュニケーションベース(3911,3912,3913)がパソコンに接続されたら自動的にCOMMUNICATION UTILITYを起動する";
			m_OptionIsAutoJumpStartCUCheckBox.UseVisualStyleBackColor = true;
			m_OptionIsAutoJumpStartCUCheckBox.CheckedChanged += new System.EventHandler(OptionIsAutoJumpStartCUCheckBox_CheckedChanged);
			// 
			// m_OptionIsAllAlongStakeoutNotifyIconCheckBox
			// 
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.AutoSize = true;
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Location = new System.Drawing.Point(16, 19);
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Name = "m_OptionIsAllAlongStakeoutNotifyIconCheckBox";
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Size = new System.Drawing.Size(300, 16);
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.TabIndex = 0;
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.Text = "タスクトレイにアイコンを表示して、常に監視する";
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.UseVisualStyleBackColor = true;
			m_OptionIsAllAlongStakeoutNotifyIconCheckBox.CheckedChanged += new System.EventHandler(OptionIsAllAlongStakeoutNotifyIconCheckBox_CheckedChanged);
			// 
			// IOptionSetWnd
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(groupBox1);
			this.Name = "IOptionSetWnd";
			this.Size = new System.Drawing.Size(932, 474);
			groupBox1.ResumeLayout(false);
			groupBox1.PerformLayout();
			tabControl1.ResumeLayout(false);
			tabPage1.ResumeLayout(false);
			tabPage1.PerformLayout();
			groupBox2.ResumeLayout(false);
			groupBox2.PerformLayout();
			tabPage2.ResumeLayout(false);
			groupBox4.ResumeLayout(false);
			groupBox4.PerformLayout();
			groupBox3.ResumeLayout(false);
			groupBox3.PerformLayout();
			this.ResumeLayout(false);
		}
	}
}
