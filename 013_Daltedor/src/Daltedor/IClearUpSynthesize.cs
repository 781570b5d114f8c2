/*
 * Builds the control where the user picks source files for synthesis and an output file path. A
 * recent-folder combo box, a drive combo box and a folder tree choose the folder, and the grid
 * lists its files with a tick column. All folder, tree and grid binding goes through the one
 * ClearUpPublicClass instance made in the constructor. The control itself keeps the selected-count
 * label in step with the ticks and refuses new ticks once the label reads "10". The constructor
 * must run before Load, which applies the localized texts and binds data only while Flag is true.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using Daltedor;
using Daltedor.ClearUpPublic;
using Daltedor.OperationRecorder;

namespace Daltedor
{
    /// <summary>
    /// フレーム単位データ処理の中のデータ合成
    /// </summary>
    public  partial class IClearUpSynthesize : UserControl
    {
        #region フィールド
        /// <summary>
        /// ClearUpPublicクラスのインスタンス
        /// </summary>
        ClearUpPublicClass objClearUpPublicClass;

        /// <summary>
        /// Load binds data only while this is true, then clears it, so later Load events keep the
        /// current folder, grid and ticks. Being public, other code can set it back to true so the
        /// next Load rebinds everything.
        /// </summary>
        public bool Flag = true;
        #endregion


        #region プロパティ
        /// <summary>
        /// Executable path, read in InavalidShowImage and then cut down to its directory in
        /// strFilePaht.
        /// </summary>
        string strPath;
        string strFilePaht;      
        /// <summary>
        /// Stays null until the constructor sets it; BindControlRes returns early while it is null,
        /// and every message box takes its texts from it.
        /// </summary>
        System.Resources.ResourceManager rm = null;
        /// <summary>
        /// m_ImageOne is shown in pictureBox1 and m_ImageTwo on the return button; both are loaded
        /// once in InavalidShowImage.
        /// </summary>
        Image m_ImageOne;
        Image m_ImageTwo;

        #endregion

        #region コンストラクタ
        /// <summary>
        /// InitializeComponent must run first, because InavalidShowImage assigns images to
        /// pictureBox1 and the return button, which are only created there.
        /// </summary>
        public IClearUpSynthesize()
        {
            InitializeComponent();
            rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpSynthesize");
            InavalidShowImage();   
            // Every handler and BindData call through this instance, so it must exist before Load
            // fires.
            objClearUpPublicClass = new ClearUpPublicClass();
        }
        #endregion

        #region テーブルのバインド
        /// <summary>
        /// The localized texts are applied on every Load. On the first Load they run before
        /// BindData, so the resource text put into the count label is then replaced by the real
        /// tick count from Bindlbl.
        /// </summary>
        private void IClearUpSynthesize_Load(object sender, EventArgs e)
        {
            BindControlRes();
            if (Flag)
            {
                BindData();
                Flag = false;
            }
        }
        /// <summary>   
        /// データののバインド
        /// </summary>
        public void BindData()
        {
            
            //新規ウィンドウを開けるとき、前回フォルダ保存機能   
            objClearUpPublicClass.BindRecentlyOpenFilePath(this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox);

            //コンボボックスのドライブをバインド 
            objClearUpPublicClass.BindDriverToComboBox(m_ClearUpSynthesizeDriveNameComboBox, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem);

            //ドライブ内のフォルダをバインド
            objClearUpPublicClass.BindDrivesRootFolder(this.m_ClearUpSynthesizeDisplayFolderNameTreeView, m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString());           

            //フォルダ一覧を選択状態にする        
            objClearUpPublicClass.LocationRecentlyOpenFolder(this.m_ClearUpSynthesizeDisplayFolderNameTreeView, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem);

            //ファイル名フォルダ一覧をバインド
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString()));

            //ファイル名フォルダ一覧に予めあったファイル削除
            objClearUpPublicClass.DeleFileWithNotHave(m_ClearUpSynthesizeDataFileNameDataGridView);
         
            //合計選択数量をバインド
            Bindlbl();
        }

        /// <summary>   
        /// 最近開いたフォルダ一覧もう一回読込む
        /// </summary>
        public void BindRecent()
        {
            //新規ウィンドウを開けるとき、前回フォルダ保存機能   
            objClearUpPublicClass.BindRecentlyOpenFilePath(this.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox); 

            //ファイル名フォルダ一覧をバインド
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString()));

            //合計選択数量をバインド
            Bindlbl();
        }
        #endregion

       
      

        #region 戻るボタン     
        /// <summary>
        /// Casts ParentForm to MainWindow, so the control only works hosted in that form. Another
        /// form type throws InvalidCastException, and with no parent form the call throws
        /// NullReferenceException. It passes 0 to the parent's ShowOrHideChildWindow.
        /// </summary>
        private void ClearUpSynthesizeReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }
        #endregion
             
        #region 最近開いたフォルダのイベント
        /// <summary>
        /// SelectedItem is read with ToString, so this assumes an item is selected. This handler
        /// does not call Bindlbl, so the count label keeps its value from before the rebind.
        /// </summary>
        private void ClearUpSynthesizeRecentlyOpenedFolderComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {     
            //ドライブ、TreeViewの出力,ファイル名フォルダ一覧をバインド
               
            if (System.IO.Directory.Exists(m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem.ToString()))
            {
                // The root of the folder is the drive, e.g. "D:\Logs\A" gives "D:\".
                // The folder is checked to exist first so the drive and tree are not rebound to a
                // missing path.
                m_ClearUpSynthesizeDriveNameComboBox.SelectedValue = System.IO.Path.GetPathRoot(m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem.ToString());
                // The tree is rebuilt for the newly selected drive before
                // LocationRecentlyOpenFolder runs on it, and the grid is bound last with the same
                // folder and the drive root.
                objClearUpPublicClass.BindDrivesRootFolder(this.m_ClearUpSynthesizeDisplayFolderNameTreeView, m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString());
                objClearUpPublicClass.LocationRecentlyOpenFolder(this.m_ClearUpSynthesizeDisplayFolderNameTreeView, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem.ToString());
                objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView, m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString()));
            }
            else
            {
                // The missing path is shown on its own indented line between two resource strings.
                // Nothing is rebound, so the drive, tree and grid keep their previous contents.
                MessageBox.Show(rm.GetString("Res_str1") + Environment.NewLine +
                    "   " + m_ClearUpSynthesizeRecentlyOpenedFolderComboBox.SelectedItem.ToString() + Environment.NewLine + rm.GetString("Res_str2"), rm.GetString("Res_strTitle"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);               
            }          
        }
        #endregion

        #region ドライブのイベント
        /// <summary>
        /// A drive change rebuilds the tree and binds the grid with a null folder and the drive
        /// root. The count label is not recounted here.
        /// </summary>
        private void ClearUpSynthesizeDriveNameComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {          
            //TreeViewの出力,ファイル名フォルダ一覧をバインド
            objClearUpPublicClass.BindDrivesRootFolder(this.m_ClearUpSynthesizeDisplayFolderNameTreeView, m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString());

            
            objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView,null, System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString()));
        }
        #endregion

        #region TreeViewのイベント
        private void ClearUpSynthesizeDisplayFolderNameTreeView_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {          
            // Only left clicks act; a right click changes neither the colours nor the grid.
            if (e.Button == MouseButtons.Left)
            {                
                // Resets whatever node SelectedNode reports to a white background and black text.
                // The null check avoids a NullReferenceException when nothing is selected yet.
                if (m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode != null)
                {
                    m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.BackColor = System.Drawing.Color.White;
                    m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.ForeColor = System.Drawing.Color.Black;
                    
                }
                    

                if (m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode != null)
                {
                    m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.BackColor = System.Drawing.Color.White;
                    m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.ForeColor = System.Drawing.Color.Black;
                    
                }

                //フォルダに子フォルダがある場合、子フォルダのバインド
                if (objClearUpPublicClass.CheckDataFolder(e.Node.Name) == false)
                {                   
                    // Both branches pass the clicked node to a ClearUpPublicClass method and then
                    // bind the grid with e.Node.Name as the folder. The cancel-all handler also
                    // treats Name as a folder path. CheckDataFolder decides which node method is
                    // used.
                    objClearUpPublicClass.AddFolderChildWithTreeView( e.Node);
            
                    string StarDriver;
                    // Only the root of the drive value is passed, e.g. "D:\" stays "D:\".
                    StarDriver = System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString());

                    ////ファイル名フォルダ一覧をバインド
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView, e.Node.Name, StarDriver);                                       
                }
                else
                {
                    objClearUpPublicClass.AddFolderNotHrpWithTreeView(e.Node);
    
                    string strDriver;
                    strDriver = System.IO.Path.GetPathRoot(m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString());

                    //ファイル名フォルダ一覧をバインド
                    objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_ClearUpSynthesizeDataFileNameDataGridView, e.Node.Name, strDriver);
                   
                }
            }           
        }
        #endregion
       
        #region 全ての選択を解除するボタンイベント
        /// <summary>
        /// Rows whose folder differs from the selected node's Name are removed. When no node is
        /// selected, the drive combo value is used as the folder instead. The remaining rows are
        /// unticked and made read-only, and the count label is reset to "0" directly rather than
        /// recounted.
        /// </summary>
        private void ClearUpSynthesizeCancelSelectAllButton_Click(object sender, EventArgs e)
        {
            string strSelectNodeFolderPathAndName = "";
            if (m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode == null)
            {
                strSelectNodeFolderPathAndName = m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString();
            }
            else
            {
                strSelectNodeFolderPathAndName = m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.Name;
            }
            // Runs from the last row to the first, because RemoveAt shifts every later row up;
            // counting down keeps each index i not yet visited valid.
            for (int i = m_ClearUpSynthesizeDataFileNameDataGridView.Rows.Count - 1; i >= 0; i--)
            {
                try
                {
                    // This keeps the folder part of the stored path, e.g. "D:\Logs\run1" gives
                    // "D:\Logs". A path with no separator makes Substring throw, and the empty
                    // catch then keeps that row and unticks it.
                    string strFolderPathAndName = m_ClearUpSynthesizeDataFileNameDataGridView.Rows[i].Cells["FilePathName"].Value.ToString().Substring(0, m_ClearUpSynthesizeDataFileNameDataGridView.Rows[i].Cells["FilePathName"].Value.ToString().LastIndexOfAny(new char[] { '\\', '/' }));
                    // String.Equals here is ordinal and case-sensitive. With selected node
                    // "D:\Logs", a row at "D:\Logs\run1" is kept, but rows at "D:\Other\x" or
                    // "d:\logs\run1" are removed.
                    if (!strSelectNodeFolderPathAndName.Equals(strFolderPathAndName))
                    {
                        m_ClearUpSynthesizeDataFileNameDataGridView.Rows.RemoveAt(i);
                        continue;
                    }
                }
                catch { }

                // Column 0 is the tick column. A row that threw inside the try also reaches these
                // lines and is unticked.
                m_ClearUpSynthesizeDataFileNameDataGridView.Rows[i].Cells[0].Value = false;
                m_ClearUpSynthesizeDataFileNameDataGridView.Rows[i].Cells[0].ReadOnly = true;
            }
            m_ClearUpSynthesizeSelectFileNumbersLable.Text = "0";
            
           
        }
        #endregion
 
        #region ファイル表のイベント
        /// <summary>
        /// Clicking any column from 1 on opens IClearUpShowMessage modally for the value in column
        /// 2. Clicking column 0 toggles the tick. The header row (RowIndex -1) is ignored by both
        /// tests.
        /// </summary>
        private void ClearUpSynthesizeDataFileNameDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            //選択されたファイル名をクリックの時に、波形表示ウィンドウを表示
            if (e.RowIndex >= 0 && e.ColumnIndex >= 1)
            {
                IClearUpShowMessage objShow = new IClearUpShowMessage(m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[2].Value.ToString());
                objShow.StartPosition = FormStartPosition.CenterParent;
                objShow.ShowDialog();
            }
            //選出数量を配列して
            if (e.ColumnIndex == 0 && e.RowIndex >= 0)
            {
                // The label text is the only tick counter. With "9", a tick makes it "10". At
                // "10", unticking still works, but ticking another row shows Res_str3 and leaves
                // the cell false.
                if (m_ClearUpSynthesizeSelectFileNumbersLable.Text == "10")            //条件：１０個以上選出場合できない。
                {
                    // The cell value is cast straight to bool, so a null or DBNull value here
                    // throws InvalidCastException or NullReferenceException.
                    if ((bool)m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value == true)
                    {
                        m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                        m_ClearUpSynthesizeSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpSynthesizeSelectFileNumbersLable.Text) - 1).ToString();
                    }
                    else
                    {
                        MessageBox.Show(rm.GetString("Res_str3"), rm.GetString("Res_strTitle"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }
                }
                else
                {
                    if (!(bool)m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value)
                    {
                        // Value is written directly, so the tick changes even in cells the
                        // cancel-all handler made read-only.
                        m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = true;
                        m_ClearUpSynthesizeSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpSynthesizeSelectFileNumbersLable.Text) + 1).ToString();
                    }
                    else
                    {
                        m_ClearUpSynthesizeDataFileNameDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = false;
                        m_ClearUpSynthesizeSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpSynthesizeSelectFileNumbersLable.Text) - 1).ToString();
                    }
                }
            }
        }
        #endregion

        #region 参照ボタンイベント
        /// <summary>
        /// Uses a save dialog only to pick the output path, since nothing is written here. The
        /// filter is "*" plus the extension from PublicMethods, twice, for the description and the
        /// pattern.
        /// </summary>
        private void ClearUpSynthesizeReferenceButton_Click(object sender, EventArgs e)
        {
            //フォルダの参照ボタン
            string strFolderPath = this.m_ClearUpSynthesizeFolderPathTextBox.Text.Trim();
            //編集済フォルダなかったら、フォルダの保存場所を指定          
            string filter = "*" + PublicMethods.GetHrpExtension() + "|*" + PublicMethods.GetHrpExtension();

            SaveFileDialog fileDlg = new SaveFileDialog();            
            // With OverwritePrompt off, choosing an existing file raises no confirmation.
            fileDlg.OverwritePrompt = false;              
            fileDlg.Filter = filter;

            if (strFolderPath != "")
            {
                // For "D:\Out\merged" this gives "D:\Out". For a bare root such as "D:\" it gives
                // null, which passes the != "" test. Directory.Exists(null) then returns false, so
                // the dialog falls back to the Personal folder.
                string strFolder = System.IO.Path.GetDirectoryName(strFolderPath);
                if (strFolder != "" && System.IO.Directory.Exists(strFolder))
                {
                    fileDlg.InitialDirectory = strFolder;
                    // The typed path is preselected only if it exists as a file: as typed when it
                    // has an extension, otherwise when the path plus the extension exists. For
                    // example, "D:\Out\merged" is preselected if "D:\Out\merged" followed by the
                    // extension is a file.
                    if (System.IO.Path.GetExtension(strFolderPath) != "")
                    {
                        if (System.IO.File.Exists(strFolderPath))
                        {
                            fileDlg.FileName = strFolderPath;
                        }
                    }
                    else
                    {
                        if (System.IO.File.Exists(strFolderPath + PublicMethods.GetHrpExtension()))
                        {
                            fileDlg.FileName = fileDlg.FileName = strFolderPath;
                        }
                    }
                }
                else
                {
                    fileDlg.InitialDirectory = Environment.GetFolderPath(System.Environment.SpecialFolder.Personal);
                }
            }
            else
            {
                fileDlg.InitialDirectory = Environment.GetFolderPath(System.Environment.SpecialFolder.Personal);
            }

            // The dialog result is not checked; the text box is updated whenever FileName is
            // non-empty after the dialog closes.
            fileDlg.ShowDialog(this);
            if (fileDlg.FileName != "")
            {
                m_ClearUpSynthesizeFolderPathTextBox.Text = fileDlg.FileName;
            }
        }
        #endregion
        
        #region 保存先テキストボックスの入力情報チェック
        /// <summary>
        /// テキストボックス入力情報チェック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ClearUpSynthesizeFolderPathTextBox_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Setting Handled drops a key whose character is in GetInvalidPathChars. Backspace is
            // exempted because that set can contain control characters, and deleting must still
            // work. Only typed keys pass through here; text pasted into the box is not filtered.
            char[] inv = System.IO.Path.GetInvalidPathChars();
            char ch = e.KeyChar;
            for (int i = 0; i < inv.Length; ++i)
            {
                if (ch == inv[i] && ch != '\b')
                {
                    e.Handled = true;
                    return;
                }
            }
        }
        #endregion 
        
        #region 合計選択数量を表します
        /// <summary>
        /// Recounts ticks from the DataTable bound as the grid's DataSource. If the grid is bound
        /// to anything else, or to nothing, the label is left unchanged.
        /// </summary>
        void Bindlbl()
        {
            DataTable dt = this.m_ClearUpSynthesizeDataFileNameDataGridView.DataSource as DataTable;
            int count = 0;
            if (dt != null)
            {
                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // A true boolean gives "True" through ToString, while false and DBNull do not
                    // match. For example, rows true, DBNull and true give "2".
                    if (dt.Rows[i]["ClearUpCheckBox"].ToString() == "True")
                        count++;
                }
                m_ClearUpSynthesizeSelectFileNumbersLable.Text = count.ToString();
            }
        }
        #endregion

        #region リソースを更新
        /// <summary>
        /// リソースを更新
        /// </summary>
        private void BindControlRes()
        {
            // Guard for a failed resource lookup in the constructor; the Designer texts then stay
            // in place.
            if (rm == null)
            {
                return;
            }
            //グループボックス2
            groupBox2.Text = rm.GetString("Res_grpGroupBox2");
            //グループボックス3
            groupBox3.Text = rm.GetString("Res_grpGroupBox3");
            //ラベル1//合成するファイル
            label1.Text = rm.GetString("Res_lbl1");
            //ラベル2//保存先のファイル
            label2.Text = rm.GetString("Res_lbl2");
            //ラベル3//選択済みのファイル数：
            label3.Text = rm.GetString("Res_lbl3");
            //ラベル4//ファイル一覧
            label4.Text = rm.GetString("Res_lbl4");
            //ラベル5//個
            label5.Text = rm.GetString("Res_lbl5");
            //戻るボタン
            m_ClearUpSynthesizeReturnButton.Text = rm.GetString("Res_strBack");
            //全の選択を解除ボタン
            m_ClearUpSynthesizeCancelSelectAllButton.Text = rm.GetString("Res_btnSynthesizeCancelSelectAll");
            //選択済みのファイル数
            m_ClearUpSynthesizeSelectFileNumbersLable.Text = rm.GetString("Res_lblpSynthesizeSelectFileNumbers");
            //参照ボタン
            m_ClearUpSynthesizeReferenceButton.Text = rm.GetString("Res_btnSynthesizeReference");
        }
        #endregion
        
        #region 戻るボタンアイコン表示 
        private void InavalidShowImage()
        {
            strPath = System.Windows.Forms.Application.ExecutablePath;
            // Cuts at the last separator to keep the executable's directory. For example,
            // "C:\App\x.exe" gives "C:\App", and the image folder becomes "C:\App\Image\ClearUp".
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));// 現在の実行ファイルパスを取得
            strFilePaht = strFilePaht + "\\Image\\ClearUp";
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgR2.png");           
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");
            pictureBox1.Image = m_ImageOne;
            // The home icon is centred and placed before the button text, which the Designer
            // starts with spaces.
            m_ClearUpSynthesizeReturnButton.ImageAlign = ContentAlignment.MiddleCenter;
            m_ClearUpSynthesizeReturnButton.Image = m_ImageTwo;
            m_ClearUpSynthesizeReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }        
        #endregion
    }
}
