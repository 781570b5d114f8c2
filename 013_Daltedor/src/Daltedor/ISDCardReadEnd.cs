/*
 * Shows the last step of reading recorded data from an SD card. A one-column grid lists the output
 * files the read produced, and buttons open the selected file in a viewer as a curve or a table,
 * go on to the finishing step, return to an earlier SD-card step, or go back to the main window.
 * The control keeps little state of its own: UpdateWindow, WriteREC and WriteXML read and write
 * static structs shared with other windows, chiefly the list of completed reads and the save-state
 * flags. UpdateWindow must run before WriteREC, because WriteREC records the path in the last grid
 * row. selectedFileName links the grid to the viewer buttons and ShowGraph, and every navigation
 * handler assumes ParentForm is the MainWindow.
 */
using System.Windows.Forms;

using Brilavel.LR5000.Comm;

namespace Daltedor
{
	/// <summary>
	/// Description of ISDCardReadEnd.
	/// </summary>
	public class ISDCardReadEnd : UserControl
	{
		private System.ComponentModel.IContainer components;
		
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.DataGridView m_ISDCREndDataGridView;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button m_ISDCREndBackToMainFormButton;
		private System.Windows.Forms.Button m_ISDCREndBackToAppintButton;
		private System.Windows.Forms.GroupBox groupBox4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Button m_ISDCREndCreateDataTableButton;
		private System.Windows.Forms.Button m_SDCREndCreateCurveButton;
		private System.Windows.Forms.Button m_ISDCREndFinishingDataButton;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label m_ShowImageLabel;
		
		/// <summary>
		/// 文件的路径.
		/// </summary>
		private string strPath;
		/// <summary>
		/// 主要是用来存储图片路径的字符串.
		/// </summary>
		private string strFilePaht;
		
		/// <summary>
		/// These five images are loaded once by InavalidShowImage during construction. They stay
		/// referenced here for the control's lifetime, one on the label and one on each of four
		/// buttons.
		/// </summary>
		private System.Drawing.Image m_ImageOne;
		private System.Drawing.Image m_ImageTwo;
		private System.Drawing.Image m_ImageThree;
		private System.Drawing.Image m_ImageFour;
		private System.Drawing.Image m_ImageFive;
		
		/// <summary>
		/// 保存一个存储着选定文件名路径的变量.
		/// </summary>
		private string selectedFileName = "";
		
		/// <summary>
		/// 用来读取本地语文件的类.
		/// </summary>
		private System.Resources.ResourceManager resManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardRead.Res_SDReadEnd");
		
		
		/// <summary>
		/// The order of these calls matters. InitializeComponent creates every control the later
		/// calls touch, and InavalidShowImage then puts images on those controls.
		/// ViewISDCREndControl adds the single Path column that UpdateWindow, WriteREC and
		/// CellEnter read as Cells[0]. Texts are set last; GetString returns null for a missing
		/// key, which leaves that control's text empty.
		/// </summary>
		public ISDCardReadEnd()
		{
			InitializeComponent();
			InavalidShowImage();
			ViewISDCREndControl();
			this.m_ISDCREndBackToAppintButton.Text = resManger.GetString("Res_btnBackToAppint");
			this.m_ISDCREndBackToMainFormButton.Text = resManger.GetString("Res_btnBackToMain");
			this.m_ISDCREndFinishingDataButton.Text = resManger.GetString("Res_btnToClearUp");
			this.m_SDCREndCreateCurveButton.Text = resManger.GetString("Res_btnViewCurve");
			this.m_ISDCREndCreateDataTableButton.Text = resManger.GetString("Res_btnViewTable");
			this.groupBox4.Text = resManger.GetString("Res_grpToClearUp");
			this.groupBox4.ForeColor = System.Drawing.Color.Black;
			this.groupBox3.ForeColor = System.Drawing.Color.Black;
			this.groupBox3.Text = resManger.GetString("Res_grpViewContent");
			
			
			// label4 sits above label3 in groupBox4 (y 29 against 45). Giving label4 the third
			// description and label3 the fourth therefore keeps the descriptions in order from top
			// to bottom.
			this.label1.Text = resManger.GetString("Res_lblDescribe1");
			this.label2.Text = resManger.GetString("Res_lblDescribe2");
			this.label4.Text = resManger.GetString("Res_lblDescribe3");
			this.label3.Text = resManger.GetString("Res_lblDescribe4");
		}
		/// <summary>
		/// Disposes the designer components container when it exists. The child controls added to
		/// Controls are disposed by the base class.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		/// <summary>
		/// groupBox1 holds everything. groupBox2 is the header strip with label1, groupBox3 holds
		/// the grid with the curve and table buttons, and groupBox4 holds the finishing button and
		/// two description labels. Several grid settings made here are replaced at runtime by
		/// ViewISDCREndControl.
		/// </summary>
		private void InitializeComponent()
		{
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.m_ShowImageLabel = new System.Windows.Forms.Label();
			this.m_ISDCREndBackToMainFormButton = new System.Windows.Forms.Button();
			this.m_ISDCREndBackToAppintButton = new System.Windows.Forms.Button();
			this.groupBox4 = new System.Windows.Forms.GroupBox();
			this.m_ISDCREndFinishingDataButton = new System.Windows.Forms.Button();
			this.label3 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.m_ISDCREndCreateDataTableButton = new System.Windows.Forms.Button();
			this.m_SDCREndCreateCurveButton = new System.Windows.Forms.Button();
			this.label2 = new System.Windows.Forms.Label();
			this.m_ISDCREndDataGridView = new System.Windows.Forms.DataGridView();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.label1 = new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			this.groupBox4.SuspendLayout();
			this.groupBox3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_ISDCREndDataGridView)).BeginInit();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.m_ShowImageLabel);
			this.groupBox1.Controls.Add(this.m_ISDCREndBackToMainFormButton);
			this.groupBox1.Controls.Add(this.m_ISDCREndBackToAppintButton);
			this.groupBox1.Controls.Add(this.groupBox4);
			this.groupBox1.Controls.Add(this.groupBox3);
			this.groupBox1.Controls.Add(this.groupBox2);
			this.groupBox1.Location = new System.Drawing.Point(0, -2);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(932, 475);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			// 
			// m_ShowImageLabel
			// 
			this.m_ShowImageLabel.Location = new System.Drawing.Point(821, 78);
			this.m_ShowImageLabel.Name = "m_ShowImageLabel";
			this.m_ShowImageLabel.Size = new System.Drawing.Size(90, 120);
			this.m_ShowImageLabel.TabIndex = 10;
			// 
			// m_ISDCREndBackToMainFormButton
			// 
			this.m_ISDCREndBackToMainFormButton.Location = new System.Drawing.Point(840, 430);
			this.m_ISDCREndBackToMainFormButton.Name = "m_ISDCREndBackToMainFormButton";
			this.m_ISDCREndBackToMainFormButton.Size = new System.Drawing.Size(85, 40);
			this.m_ISDCREndBackToMainFormButton.TabIndex = 5;
			this.m_ISDCREndBackToMainFormButton.UseVisualStyleBackColor = true;
			this.m_ISDCREndBackToMainFormButton.Click += new System.EventHandler(this.ISDCREndBackToMainFormButton_Click);
			// 
			// m_ISDCREndBackToAppintButton
			// 
			this.m_ISDCREndBackToAppintButton.Location = new System.Drawing.Point(697, 430);
			this.m_ISDCREndBackToAppintButton.Name = "m_ISDCREndBackToAppintButton";
			this.m_ISDCREndBackToAppintButton.Size = new System.Drawing.Size(141, 40);
			this.m_ISDCREndBackToAppintButton.TabIndex = 4;
			this.m_ISDCREndBackToAppintButton.UseVisualStyleBackColor = true;
			this.m_ISDCREndBackToAppintButton.Click += new System.EventHandler(this.ISDCREndBackToAppintButton_Click);
			// 
			// groupBox4
			// 
			this.groupBox4.Controls.Add(this.m_ISDCREndFinishingDataButton);
			this.groupBox4.Controls.Add(this.label3);
			this.groupBox4.Controls.Add(this.label4);
			this.groupBox4.Location = new System.Drawing.Point(18, 364);
			this.groupBox4.Name = "groupBox4";
			this.groupBox4.Size = new System.Drawing.Size(673, 99);
			this.groupBox4.TabIndex = 2;
			this.groupBox4.TabStop = false;
			// 
			// m_ISDCREndFinishingDataButton
			// 
			this.m_ISDCREndFinishingDataButton.Location = new System.Drawing.Point(555, 34);
			this.m_ISDCREndFinishingDataButton.Name = "m_ISDCREndFinishingDataButton";
			this.m_ISDCREndFinishingDataButton.Size = new System.Drawing.Size(112, 40);
			this.m_ISDCREndFinishingDataButton.TabIndex = 3;
			this.m_ISDCREndFinishingDataButton.UseVisualStyleBackColor = true;
			this.m_ISDCREndFinishingDataButton.Click += new System.EventHandler(this.ISDCREndFinishingDataButton_Click);
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(20, 45);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(0, 12);
			this.label3.TabIndex = 1;
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Location = new System.Drawing.Point(20, 29);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(0, 12);
			this.label4.TabIndex = 0;
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.Add(this.m_ISDCREndCreateDataTableButton);
			this.groupBox3.Controls.Add(this.m_SDCREndCreateCurveButton);
			this.groupBox3.Controls.Add(this.label2);
			this.groupBox3.Controls.Add(this.m_ISDCREndDataGridView);
			this.groupBox3.Location = new System.Drawing.Point(18, 83);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(673, 268);
			this.groupBox3.TabIndex = 1;
			this.groupBox3.TabStop = false;
			// 
			// m_ISDCREndCreateDataTableButton
			// 
			this.m_ISDCREndCreateDataTableButton.Location = new System.Drawing.Point(555, 127);
			this.m_ISDCREndCreateDataTableButton.Name = "m_ISDCREndCreateDataTableButton";
			this.m_ISDCREndCreateDataTableButton.Size = new System.Drawing.Size(112, 40);
			this.m_ISDCREndCreateDataTableButton.TabIndex = 2;
			this.m_ISDCREndCreateDataTableButton.UseVisualStyleBackColor = true;
			this.m_ISDCREndCreateDataTableButton.Click += new System.EventHandler(this.ISDCREndCreateDataTableButton_Click);
			// 
			// m_SDCREndCreateCurveButton
			// 
			this.m_SDCREndCreateCurveButton.Location = new System.Drawing.Point(555, 69);
			this.m_SDCREndCreateCurveButton.Name = "m_SDCREndCreateCurveButton";
			this.m_SDCREndCreateCurveButton.Size = new System.Drawing.Size(112, 40);
			this.m_SDCREndCreateCurveButton.TabIndex = 1;
			this.m_SDCREndCreateCurveButton.UseVisualStyleBackColor = true;
			this.m_SDCREndCreateCurveButton.Click += new System.EventHandler(this.SDCREndCreateCurveButton_Click);
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(18, 24);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(0, 12);
			this.label2.TabIndex = 0;
			// 
			// m_ISDCREndDataGridView
			// 
			this.m_ISDCREndDataGridView.AllowUserToAddRows = false;
			this.m_ISDCREndDataGridView.AllowUserToDeleteRows = false;
			this.m_ISDCREndDataGridView.AllowUserToResizeColumns = false;
			this.m_ISDCREndDataGridView.AllowUserToResizeRows = false;
			this.m_ISDCREndDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
			this.m_ISDCREndDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.m_ISDCREndDataGridView.Location = new System.Drawing.Point(21, 38);
			this.m_ISDCREndDataGridView.MultiSelect = false;
			this.m_ISDCREndDataGridView.Name = "m_ISDCREndDataGridView";
			this.m_ISDCREndDataGridView.ReadOnly = true;
			this.m_ISDCREndDataGridView.RowHeadersVisible = false;
			this.m_ISDCREndDataGridView.RowTemplate.Height = 21;
			this.m_ISDCREndDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.m_ISDCREndDataGridView.Size = new System.Drawing.Size(528, 224);
			this.m_ISDCREndDataGridView.TabIndex = 0;
			this.m_ISDCREndDataGridView.CellEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.m_ISDCREndDataGridView_CellEnter);
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.label1);
			this.groupBox2.Location = new System.Drawing.Point(0, 0);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(932, 72);
			this.groupBox2.TabIndex = 0;
			this.groupBox2.TabStop = false;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(7, 15);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(0, 12);
			this.label1.TabIndex = 0;
			// 
			// ISDCardReadEnd
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.groupBox1);
			this.Name = "ISDCardReadEnd";
			this.Size = new System.Drawing.Size(932, 474);
			this.groupBox1.ResumeLayout(false);
			this.groupBox4.ResumeLayout(false);
			this.groupBox4.PerformLayout();
			this.groupBox3.ResumeLayout(false);
			this.groupBox3.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.m_ISDCREndDataGridView)).EndInit();
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this.ResumeLayout(false);
		}
		
		
		/// <summary>
		/// 主要是让图片和控件得到关联.
		/// </summary>
		private void InavalidShowImage() {
			// The images come from an Image\SDCardRead folder beside the executable. The
			// executable's full path is cut at its last directory separator to get its folder.
			// Example: C:\App\run.exe gives C:\App, then C:\App\Image\SDCardRead.
			strPath = Application.ExecutablePath;
			strFilePaht = strPath.Substring(0,strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			strFilePaht += @"\Image\SDCardRead";
			
			// The five images are loaded by file name from that folder. The label shows the first,
			// and the curve, table, finishing and main-window buttons each get one of the others.
			m_ImageOne = ImageFile.FromFile(strFilePaht+@"\imgSD.png");
			m_ImageTwo = ImageFile.FromFile(strFilePaht+@"\imgGraph_ONx32.png");
			m_ImageThree = ImageFile.FromFile(strFilePaht+@"\imgTable_x32.png");
			m_ImageFour = ImageFile.FromFile(strFilePaht+@"\imgFolder_ONx32.png");
			m_ImageFive = ImageFile.FromFile(strFilePaht+@"\imgHome_x16.png");

			m_ShowImageLabel.Image = m_ImageOne;
			// ImageBeforeText places the icon before the button text, which the constructor fills
			// in afterwards from the resources.
			this.m_SDCREndCreateCurveButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.m_SDCREndCreateCurveButton.Image = m_ImageTwo;
			this.m_SDCREndCreateCurveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			
			this.m_ISDCREndCreateDataTableButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.m_ISDCREndCreateDataTableButton.Image = m_ImageThree;
			this.m_ISDCREndCreateDataTableButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			
			this.m_ISDCREndFinishingDataButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.m_ISDCREndFinishingDataButton.Image = m_ImageFour;
			this.m_ISDCREndFinishingDataButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			
			this.m_ISDCREndBackToMainFormButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.m_ISDCREndBackToMainFormButton.Image = m_ImageFive;
			this.m_ISDCREndBackToMainFormButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
		}
		/// <summary>
		/// 主要用来观看数据表格.
		/// </summary>
		private void ViewISDCREndControl() {
			// These lines repeat or override the designer settings for the grid. Header sizing is
			// switched to DisableResizing because WinForms replaces ColumnHeadersHeight itself
			// while the mode is AutoSize, so the height of 23 only holds after this change. Rows
			// become 25 high instead of the designer's 21.
			this.m_ISDCREndDataGridView.ReadOnly = true;
			this.m_ISDCREndDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			this.m_ISDCREndDataGridView.MultiSelect = false;
			this.m_ISDCREndDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			this.m_ISDCREndDataGridView.ColumnHeadersHeight = 23;
			this.m_ISDCREndDataGridView.RowTemplate.Height = 25;
			this.m_ISDCREndDataGridView.AllowUserToAddRows = false;
			this.m_ISDCREndDataGridView.AllowUserToDeleteRows = false;
			this.m_ISDCREndDataGridView.AllowUserToResizeRows = false;
			this.m_ISDCREndDataGridView.RowHeadersVisible = false;
			this.m_ISDCREndDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
			this.m_ISDCREndDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
			this.m_ISDCREndDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.NotSet;
			this.m_ISDCREndDataGridView.ColumnHeadersVisible = true;
			this.m_ISDCREndDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			// Column resizing is enabled for the grid, but the only column is then locked with
			// Resizable False and Fill. That column spans the grid width and cannot be dragged.
			this.m_ISDCREndDataGridView.AllowUserToResizeColumns = true;
			
			// Adds the single column, named Path, with a localized header. Every row later holds
			// one full file path as a string in this cell. This method is called only from the
			// constructor; each call adds another column.
			this.m_ISDCREndDataGridView.Columns.Add("Path",resManger.GetString("Res_colPath"));
			this.m_ISDCREndDataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
			this.m_ISDCREndDataGridView.Columns[0].Resizable = DataGridViewTriState.False;
			this.m_ISDCREndDataGridView.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			this.m_ISDCREndDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
		}
		
		/// <summary>
		/// 更新窗体.
		/// </summary>
		public void UpdateWindow() {
			// The list is rebuilt from the shared state on each call, so the old rows are cleared
			// first. Without the clear, repeated calls would append earlier paths again.
			m_ISDCREndDataGridView.Rows.Clear();
			
			string fileNameRevice = "";
			string DirctoryRevivce = "";
			string currentPath = "";
			// There are three cases. With this flag set and multi-file saving, each distinct
			// output path of the completed reads gets one row. With the flag set and single-file
			// saving, one row comes from the shared save path. With the flag clear, the multi-file
			// logic runs whatever the save mode is.
			if (DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName){
				// 对此开关进行判断，老分支.
				if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile){
					// The ArrayList keeps paths in first-seen order, and IndexOf rejects a path
					// that is already present. The comparison is exact string equality, so two
					// paths that differ only in letter case both stay. Example: reads saved to
					// C:\Out\a.dat, C:\Out\a.dat and C:\Out\b.dat give two rows, a.dat then b.dat.
					System.Collections.ArrayList list = new System.Collections.ArrayList();
					for (int i=0;i<SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count;i++){
						// Despite the variable names, fileNameRevice receives the folder field and
						// DirctoryRevivce receives the file-name field. Combine below therefore
						// gets the folder first.
						fileNameRevice = ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_StrSaveOneNewFilePath;
						DirctoryRevivce = ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_strSaveOneNewFileName;
						
						// A read whose folder or name is null, empty or only blanks is skipped and
						// produces no row.
						if (fileNameRevice != null && DirctoryRevivce != null && fileNameRevice.Trim() != "" && DirctoryRevivce.Trim() != ""){
							currentPath = System.IO.Path.Combine(fileNameRevice,DirctoryRevivce);
							if (list.IndexOf(currentPath) == -1){
								list.Add(currentPath);
							}
						}
					}
					for (int i=0;i<list.Count;i++){
						m_ISDCREndDataGridView.Rows.Add(new object[] {list[i]});
					}
				}else{
					// Here the fields match their variable names, so Combine takes the directory
					// first. At most one row results from this case.
					fileNameRevice = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataName;
					DirctoryRevivce = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataPath;
					if (fileNameRevice != null && DirctoryRevivce != null && fileNameRevice.Trim() != "" && DirctoryRevivce.Trim() != ""){
						currentPath = System.IO.Path.Combine(DirctoryRevivce,fileNameRevice);
						m_ISDCREndDataGridView.Rows.Add(new object[] {currentPath});
					}
				}
			}else{
				// 新分支.
				System.Collections.ArrayList list = new System.Collections.ArrayList();
				// This uses the same collection, skip and de-duplication rules as the multi-file
				// case above, but it does not look at the save mode.
				for (int i=0;i<SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count;i++){
					fileNameRevice = ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_StrSaveOneNewFilePath;
					DirctoryRevivce = ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_strSaveOneNewFileName;
					
					if (fileNameRevice != null && DirctoryRevivce != null && fileNameRevice.Trim() != "" && DirctoryRevivce.Trim() != ""){
						currentPath = System.IO.Path.Combine(fileNameRevice,DirctoryRevivce);
						if (list.IndexOf(currentPath) == -1){
							list.Add(currentPath);
						}
					}
				}
				for (int i=0;i<list.Count;i++){
					m_ISDCREndDataGridView.Rows.Add(new object[] {list[i]});
				}
			}
			// The first row is selected and read here because CellEnter ignores events while the
			// control is hidden. With no rows, selectedFileName is emptied.
			if (m_ISDCREndDataGridView.Rows.Count > 0){
				m_ISDCREndDataGridView.Rows[0].Cells[0].Selected = true;
				// The cast holds because every row was added with a string path built by Combine.
				selectedFileName = (string)m_ISDCREndDataGridView.Rows[0].Cells[0].Value;
			}else{
				selectedFileName = "";
			}
		}
		/// <summary>
		/// 创建最后一次的REC文件.
		/// </summary>
		public void WriteREC() {
			// Writes the record files that remember the last read.
			// Application.LocalUserAppDataPath ends in a version folder, and cutting it at the
			// last separator drops that segment, so the files are shared across versions. Example:
			// A\B\C becomes A\B, and the settings and Module folders are then appended.
			string LocalPath = Application.LocalUserAppDataPath;
			
			string PreviousPath = LocalPath.Substring(0,LocalPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
			
			PreviousPath += @"\LR5000Setings";
			PreviousPath += @"\Module";
			
			string SDCardFilePath = PreviousPath + @"\SD";
			string FileName = "REC.ini";
			
			// REC.ini in the SD subfolder receives the path in the grid's last row. The grid must
			// therefore hold at least one row, which UpdateWindow provides from the completed
			// reads.
			string File = SDCardFilePath + "\\" + FileName;
			
			ReadOrWriteIniFile.ReadWriteIniFile.WriteRECDataForSDCard(File,(string)m_ISDCREndDataGridView.Rows[m_ISDCREndDataGridView.RowCount - 1].Cells[0].Value);
			
			// Record files named by serial go into another subfolder of Module. Reads that share a
			// serial target the same file path.
			string LR5000Directory = PreviousPath + @"\LR5000";
			
			SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct dataStruct_;
			SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateRecStruct recStruct;
			
			// Each of the three save-mode branches writes one file per completed read. The flags
			// m_bByOptions, m_bByName and m_bByNaming record which branch wrote the file, with
			// exactly one of them true: options for multi-file with the option state, naming for
			// multi-file without it, and name for single-file saving.
			if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile){
				// 如果保存方式是按照多数据文件来保存.
				if (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState){
					// 如果说根据选项一再起作用.
					for (int i=0;i<SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count;i++){
						
						// Example: a read with serial 123 targets REC_123.ini in that folder.
						string REC = "REC_" + ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_strSDCReadDataSerial + ".ini";
						string LastFile = LR5000Directory + "\\" + REC;
						
						dataStruct_ = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i];
						
						recStruct = new SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateRecStruct();
						
						recStruct.m_strSerialNumber = dataStruct_.m_strSDCReadDataSerial;
						recStruct.m_strLastRecordID = dataStruct_.m_iSDCReadRecordID;
						// The last file name is the read's own output, folder and file name
						// combined. This matches the row UpdateWindow showed for that read.
						recStruct.m_strLastFileName = System.IO.Path.Combine(dataStruct_.m_StrSaveOneNewFilePath,dataStruct_.m_strSaveOneNewFileName);
						recStruct.m_bByOptions = true;
						recStruct.m_bByName = false;
						recStruct.m_bByNaming = false;
						recStruct.m_strSaveFolder = dataStruct_.m_StrSaveOneNewFilePath;
						recStruct.m_strStartYYYYMMDD_HHMMSS = dataStruct_.m_datStartYYYYMMDD_HHMMSS.ToString();
						
						// The fixed naming options and the graph flag "True" are written only when
						// the record file does not exist yet. For an existing file, all four
						// values are written as empty strings.
						if (!System.IO.File.Exists(LastFile)){
							recStruct.m_strNamingOption1 = "6";
							recStruct.m_strNamingOption2 = "6";
							recStruct.m_strNamingOption3 = "5";
							recStruct.m_strGraphShow = "True";
						} else {
							recStruct.m_strNamingOption1 = "";
							recStruct.m_strNamingOption2 = "";
							recStruct.m_strNamingOption3 = "";
							recStruct.m_strGraphShow = "";
						}
						
						ReadOrWriteIniFile.ReadWriteIniFile.ISDCardWriteRECDataForEquipment(LastFile,recStruct);
					}
					// This return keeps the multi-file naming loop below from also running after
					// the option loop.
					return;
				}
				// 按照名称再起作用.
				for (int i=0;i<SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count;i++){
					
					string REC = "REC_" + ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_strSDCReadDataSerial + ".ini";
					string LastFile = LR5000Directory + "\\" + REC;
					
					dataStruct_ = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i];
					
					recStruct = new SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateRecStruct();
					
					recStruct.m_strSerialNumber = dataStruct_.m_strSDCReadDataSerial;
					recStruct.m_strLastRecordID = dataStruct_.m_iSDCReadRecordID;
					recStruct.m_strLastFileName = System.IO.Path.Combine(dataStruct_.m_StrSaveOneNewFilePath,dataStruct_.m_strSaveOneNewFileName);
					recStruct.m_bByOptions = false;
					recStruct.m_bByName = false;
					recStruct.m_bByNaming = true;
					recStruct.m_strSaveFolder = dataStruct_.m_StrSaveOneNewFilePath;
					recStruct.m_strStartYYYYMMDD_HHMMSS = dataStruct_.m_datStartYYYYMMDD_HHMMSS.ToString();
					// In the naming branch, the three naming options come from the shared save
					// state on every write. Only the graph flag depends on whether the file
					// already exists.
					recStruct.m_strNamingOption1 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1.ToString();
					recStruct.m_strNamingOption2 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2.ToString();
					recStruct.m_strNamingOption3 = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3.ToString();
					if (!System.IO.File.Exists(LastFile)){
						recStruct.m_strGraphShow = "True";
					}else{
						recStruct.m_strGraphShow = "";
					}
					ReadOrWriteIniFile.ReadWriteIniFile.ISDCardWriteRECDataForEquipment(LastFile,recStruct);
				}
				return;
			} else {
				// 老分支.
				for (int i=0;i<SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count;i++){
					
					string REC = "REC_" + ((SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i]).m_strSDCReadDataSerial + ".ini";
					string LastFile = LR5000Directory + "\\" + REC;
					
					dataStruct_ = (SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataStruct)SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray[i];
					
					recStruct = new SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateRecStruct();
					
					recStruct.m_strSerialNumber = dataStruct_.m_strSDCReadDataSerial;
					recStruct.m_strLastRecordID = dataStruct_.m_iSDCReadRecordID;
					// In the single-file branch, every read records the same file and folder,
					// taken from the shared save path rather than from the read itself. Only the
					// serial, the record ID and the start time differ between reads.
					recStruct.m_strLastFileName = System.IO.Path.Combine(SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataPath,SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataName);
					recStruct.m_bByOptions = false;
					recStruct.m_bByName = true;
					recStruct.m_bByNaming = false;
					recStruct.m_strSaveFolder = SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadSaveFilePath.m_strNewDataPath;
					recStruct.m_strStartYYYYMMDD_HHMMSS = dataStruct_.m_datStartYYYYMMDD_HHMMSS.ToString();
					
					if (!System.IO.File.Exists(LastFile)){
						recStruct.m_strNamingOption1 = "6";
						recStruct.m_strNamingOption2 = "6";
						recStruct.m_strNamingOption3 = "5";
						recStruct.m_strGraphShow = "True";
					} else {
						recStruct.m_strNamingOption1 = "";
						recStruct.m_strNamingOption2 = "";
						recStruct.m_strNamingOption3 = "";
						recStruct.m_strGraphShow = "";
					}
					
					ReadOrWriteIniFile.ReadWriteIniFile.ISDCardWriteRECDataForEquipment(LastFile,recStruct);
				}
			}
		}
		
		/// <summary>
		/// Opens the viewer for the selected path with true, where the table button passes false.
		/// When the grid is empty the path is the empty string.
		/// </summary>
		private void SDCREndCreateCurveButton_Click(object sender, System.EventArgs e)
		{
			string fileName = selectedFileName;
			SerialCommunication.ViewerManager.OpenViewer(fileName, true);
		}

		private void ISDCREndCreateDataTableButton_Click(object sender, System.EventArgs e)
		{
			string fileName = selectedFileName;
			SerialCommunication.ViewerManager.OpenViewer(fileName, false);
		}
		
		/// <summary>
		/// Hands control to the main window's child window 8. The cast assumes this control is
		/// hosted on the MainWindow.
		/// </summary>
		private void ISDCREndFinishingDataButton_Click(object sender, System.EventArgs e)
		{
			// 跳转到最后一个窗体.
			((MainWindow)this.ParentForm).ShowOrHideChildWindow(8);
		}
		
		/// <summary>
		/// Returns to SD-card child window 0 of the main window. The shared list of completed reads
		/// is left intact.
		/// </summary>
		private void ISDCREndBackToAppintButton_Click(object sender, System.EventArgs e)
		{
			((MainWindow)this.ParentForm).ShoworHideSDCardChildWindow(0);
		}
		
		private void ISDCREndBackToMainFormButton_Click(object sender, System.EventArgs e)
		{
			// The shared list of completed reads is cleared before leaving. Any later UpdateWindow
			// or WriteREC then sees no reads until a new read fills the list. This is the only
			// button here that clears it.
			SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Clear();
			((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
		}
		
		private void m_ISDCREndDataGridView_CellEnter(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
		{
			//先要查看当前窗体是否处于被显示的状态.
			if (!this.Visible){
				// Events raised while the control is hidden, such as those fired while
				// UpdateWindow fills the grid, leave selectedFileName untouched.
				return;
			}
			
			// The row index is checked before indexing Rows so that a negative index never reaches
			// the row lookup.
			if (e.RowIndex >= 0) {
				selectedFileName = (string)this.m_ISDCREndDataGridView.Rows[e.RowIndex].Cells[0].Value;
			}
		}
		/// <summary>
		/// 写XML.
		/// </summary>
		/// <param name="recSetting">记录设置参数.</param>
		public void WriteXML(ClassLR5000Info.LR5000Settings recSetting) {
			// 开始往xml文件里写东西,先查看是否存在xml文件.
			if (!ReadOrWriteXmlFile.ReadWriteXml.FindSetXmlFileIsExist(recSetting.SerialNumber.ToString())) {
				
				// This work runs only when no settings XML exists for the serial, so an existing
				// file is left as it is. The settings are copied into a shared static struct and
				// then written by a call that takes no arguments, so every field must be set
				// before that call. The helper p is taken from the MainWindow's communication
				// object and must be of that type for the cast to succeed.
				SerialCommunication.SerialCommunicationClass p = (SerialCommunication.SerialCommunicationClass)((MainWindow)(this.ParentForm)).GetCommunicationObject();
				
				// ModuleKind codes 100 to 108 each select a model name. Any other code leaves
				// whatever model name the shared struct already held, possibly from an earlier
				// call.
				switch (recSetting.ModuleKind) {
					case 100:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5001";break;
					case 101:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5011";break;
					case 102:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5021";break;
					case 103:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5031";break;
					case 104:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5041";break;
					case 105:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5042";break;
					case 106:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5043";break;
					case 107:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5051";break;
					case 108:
						DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5061";break;
					default: break;
				}
				
				int serial = recSetting.SerialNumber;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iSaveHour = recSetting.SaveHour;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber = serial.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetMachineGenusComment = recSetting.ModuleComment;
				// Some flags are negated before BoolToInt: AutoDispOff and each channel's Enabled
				// and Filter are passed inverted, while alarm Output is passed as it is.
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetSaveElectricPowerSet = p.BoolToInt(!recSetting.AutoDispOff);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneRemark = recSetting.CH1_Comment;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoRemark = recSetting.CH2_Comment;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneCHUser = p.BoolToInt(!recSetting.CH1.Enabled);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneMeterageArea = recSetting.CH1.Range;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWorryUnnecessarily = p.BoolToInt(!recSetting.CH1.Filter);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWarmUpTime = recSetting.CH1.PreheatSec;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingA = recSetting.CH1.Scaling.A.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingB = recSetting.CH1.Scaling.B.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingUnit = recSetting.CH1.Scaling.UnitString;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneUpperLimitValue = recSetting.CH1.Alarm.HiLimt.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLowerLimitValue = recSetting.CH1.Alarm.LoLimit.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneAlarmInput = p.BoolToInt(recSetting.CH1.Alarm.Output);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoCHUser = p.BoolToInt(!recSetting.CH2.Enabled);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoMeterageArea = recSetting.CH2.Range;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoWorryUnnecessarily = p.BoolToInt(!recSetting.CH2.Filter);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingA = recSetting.CH2.Scaling.A.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingB = recSetting.CH2.Scaling.B.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingUnit = recSetting.CH2.Scaling.UnitString;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoUpperLimitValue = recSetting.CH2.Alarm.HiLimt.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLowerLimitValue = recSetting.CH2.Alarm.LoLimit.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoAlarmInput = p.BoolToInt(recSetting.CH2.Alarm.Output);
				// The interval and the start and stop times go through p's conversion helpers into
				// the text form the struct holds.
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterInterval = p.RegisterIntervalIntToString(recSetting.IntervalIndex);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStartMethod = recSetting.RecStartMethod;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStartTime = p.IntTransformString(recSetting.RecStartTime);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStopMethod = recSetting.RecStopMethod;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStopTime = p.IntTransformString(recSetting.RecStopTime);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetSavePrecontractTimeData = recSetting.SaveLastData;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterMode = recSetting.RecMode;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUsrScaling = recSetting.CH1.Scaling.Enabeled;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataA = recSetting.CH1.Scaling.SourceData1.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataB = recSetting.CH1.Scaling.DestinationData1.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultA = recSetting.CH1.Scaling.SourceData2.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultB = recSetting.CH1.Scaling.DestinationData2.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneAssistantUnit = p.AssistantUnitIntToString(recSetting.CH1.Scaling.Exp);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLetterColumns = recSetting.CH1.Scaling.UnitString;
				// A negative decimal-point position means it is unset: the flag becomes false and
				// position 1 is stored. Example: DpPoint -1 gives false and 1, while DpPoint 2
				// gives true and 2.
				if (recSetting.CH1.Scaling.DpPoint < 0)	{
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = false;
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = 1;
				} else {
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = true;
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = recSetting.CH1.Scaling.DpPoint;
				}
				// The original data is fixed at "100" and the scaling result is left empty, rather
				// than taken from the settings.
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalData = "100";
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResult = "";
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColOne = recSetting.CH1.Scaling.SettingMethod_Example;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUsrScaling = recSetting.CH2.Scaling.Enabeled;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataA = recSetting.CH2.Scaling.SourceData1.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataB = recSetting.CH2.Scaling.DestinationData1.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultA = recSetting.CH2.Scaling.SourceData2.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultB = recSetting.CH2.Scaling.DestinationData2.ToString();
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoAssistantUnit = p.AssistantUnitIntToString(recSetting.CH2.Scaling.Exp);
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLetterColumns = recSetting.CH2.Scaling.UnitString;
				// Channel 2 follows the same decimal-point rule as channel 1.
				if (recSetting.CH2.Scaling.DpPoint < 0)
				{
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = false;
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = 1;
				}
				else
				{
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = true;
					DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = recSetting.CH2.Scaling.DpPoint;
				}
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalData = "100";
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResult = "";
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColTwo = recSetting.CH2.Scaling.SettingMethod_Example;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUserAlarm = recSetting.CH1.Alarm.Enabled;
				DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUserAlarm = recSetting.CH2.Alarm.Enabled;
				
				// Writes the XML from the shared struct filled above, so this call must stay after
				// the last assignment.
				ReadOrWriteXmlFile.ReadWriteXml.WriteReadNullXmlMinitypeDataMenterSetXmlFile();
			}
		}
		
		public void ShowGraph() {
			// Does the same as the curve button for the selected path, then sets the shared
			// graph-show flag to true.
			string fileName = selectedFileName;
			SerialCommunication.ViewerManager.OpenViewer(fileName, true);
			SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = true;
		}
	}
}
