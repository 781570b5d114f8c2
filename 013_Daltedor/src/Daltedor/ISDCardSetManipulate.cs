/*
 * Shows two grids of logger setting entries side by side and keeps each grid in step with a static
 * list on LR5092SDCardSet. The SD grid mirrors LRSettingsList and the file paths in saveName, one
 * SET file per entry. The PC grid mirrors LRSettingsXML, which is written whole to SET.xml. Clicks
 * on a row's button cells open ISDCardSetEdit or IDataCollectorSetDel, and
 * AddOrUpdateSDCardSetSaveMDMCompileData copies the dialog's values from
 * LR5092CollectorSet.LRSettings into the matching list and storage before the grid row is added or
 * refreshed. The two middle buttons copy checked rows from one grid to the other, with the < 17
 * checks and AllowUserToAddRows keeping each side to 16 entries.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using LR5092;
using SerialCommunication;

namespace Daltedor
{
    public class ISDCardSetManipulate : UserControl
    {
        #region Filed

        /// <summary>
        /// Byte buffer that SDCAdditionalSoureButton_Click passes by ref to
        /// ConvLR5000Settings_to_Bytes. It is cleared there before each conversion because the same
        /// instance is reused on every click.
        /// </summary>
        private ArrayList LR5000Setting = new ArrayList();
        /// <summary>
        /// The dialog fields from here to USBError hold a new instance created at each use; none is
        /// reused across clicks. Before ShowDialog, edit gets flag set to 1 for the SD grid or 2
        /// for the PC grid, and dANDe set to false for adding or true for editing a row.
        /// </summary>
        public ISDCardSetEdit edit;
        /// <summary>
        /// Delete confirmation dialog; only DialogResult.OK from it lets a delete go ahead.
        /// </summary>
        public IDataCollectorSetDel SDdelete;
        /// <summary>
        /// Shown when a copy between grids would push the target side past 16 entries.
        /// </summary>
        public ISDCardSetAddToMax m_ISDCardSetAddToMax;
        /// <summary>
        /// Error dialog. Each failure path sets its label5 to Res_Err1 + LR5092SDCardSet._path +
        /// Res_Err2 before showing it.
        /// </summary>
        public ISDCardUSBError USBError;
        /// <summary>
        /// Set by InavalidShowImage to the executable's full path.
        /// AddOrUpdateSDCardSetSaveMDMCompileData declares a local with the same name, which hides
        /// this field inside that method.
        /// </summary>
        private String strPath;
        /// <summary>
        /// Image folder built by InavalidShowImage: the executable's directory followed by
        /// \Image\SDCardSeting.
        /// </summary>
        private String strFilePaht;
        /// <summary>
        /// The seven image fields are filled once by InavalidShowImage. Three, Four, Five, Six and
        /// Seven are then put on the two copy buttons, the two picture labels and the return
        /// button.
        /// </summary>
        System.Drawing.Image m_ImageOne;
        System.Drawing.Image m_ImageTwo;
        System.Drawing.Image m_ImageThree;
        System.Drawing.Image m_ImageFour;
        System.Drawing.Image m_ImageFive;
        System.Drawing.Image m_ImageSix;
        System.Drawing.Image m_ImageSeven;

        #endregion
        #region Controls
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button m_SDCAdditionalPurposeButtonButton;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Button m_SDCAdditionalSoureButton;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Button m_SDCResetButton;
        private System.Windows.Forms.Button m_SDCReturnButton;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label m_ShowImageOneLabel;
        private System.Windows.Forms.Label m_ShowImageTwoLabel;
        /// <summary>
        /// SD grid. Row i shows LR5092SDCardSet.LRSettingsList[i], whose SET file path is
        /// saveName[i]. While fewer than 16 entries exist, one more placeholder row follows the
        /// data rows, so Rows.Count is the entry count plus one. At 16 entries the placeholder is
        /// turned off and Rows.Count equals the entry count.
        /// </summary>
        public System.Windows.Forms.DataGridView m_SDCSoureDateDataGridView;
        /// <summary>
        /// PC grid. Row i shows LR5092SDCardSet.LRSettingsXML[i], and the same placeholder rule
        /// applies: entries plus one while there is room, exactly 16 when full.
        /// </summary>
        public System.Windows.Forms.DataGridView m_SDCPurposeDataDataGridView;
        #endregion
        #region Res Manger
        /// <summary>
        /// Strings for this control's captions and column headers.
        /// </summary>
        System.Resources.ResourceManager resoManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetManipulate");
        /// <summary>
        /// Title strings (Res_Header1 to Res_Header3) for the edit dialog, chosen by whether it
        /// opens to add or to edit.
        /// </summary>
        System.Resources.ResourceManager resoMangers = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetEdit");
        /// <summary>
        /// The two halves of the file error message, joined around LR5092SDCardSet._path.
        /// </summary>
        System.Resources.ResourceManager resoMangert = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardPromptError");
        #endregion

        public ISDCardSetManipulate()
        {
            // InitializeComponent must run first, because every later step reads the grids, labels
            // and buttons it creates.
            InitializeComponent();
            // Both grids are handed to DataGridViewCellsReplace.Attach before any columns exist.
            DataGridViewCellsReplace.Attach(m_SDCSoureDateDataGridView);
            DataGridViewCellsReplace.Attach(m_SDCPurposeDataDataGridView);
            // show Image
            InavalidShowImage();
            // Builds the 13 columns of each grid and blanks the check box in each placeholder row.
            // The click handlers depend on the column names and indices set there.
            InvalidDataGridControl();
            // Captions are filled last, from resoManger.
            ViewControlText();
        }

        /// <summary>
        /// Loads seven images by fixed file name from the image folder and puts five of them on
        /// buttons and labels. It needs InitializeComponent to have run, since it writes to those
        /// controls.
        /// </summary>
        private void InavalidShowImage()
        {
            strPath = Application.ExecutablePath;
            // LastIndexOf the separator cuts off the file name. For example, C:\App\Tool.exe
            // becomes C:\App, and the next line appends the subfolder to give
            // C:\App\Image\SDCardSeting.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // The subfolder is joined with literal backslashes, not Path.Combine.
            strFilePaht = strFilePaht + "\\Image\\SDCardSeting";

            // Each image is read through ImageFile.FromFile from the folder built above.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgAdd_x16.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\2.JPG");
            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgL2.png");
            m_ImageFour = ImageFile.FromFile(strFilePaht + "\\imgR2.png");
            m_ImageFive = ImageFile.FromFile(strFilePaht + "\\imgSDx66.png");
            m_ImageSix = ImageFile.FromFile(strFilePaht + "\\laptopx62.png");
            m_ImageSeven = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");
            // set Image

            m_SDCAdditionalSoureButton.ImageAlign = ContentAlignment.MiddleCenter;
            // MiddleCenter alignment with ImageBeforeText puts the image to the left of the
            // caption that ViewControlText assigns later.
            m_SDCAdditionalSoureButton.Image = m_ImageThree;
            m_SDCAdditionalSoureButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            m_SDCAdditionalPurposeButtonButton.ImageAlign = ContentAlignment.MiddleCenter;
            // The second copy button gets m_ImageFour with the same image-before-text layout as
            // the first.
            m_SDCAdditionalPurposeButtonButton.Image = m_ImageFour;
            m_SDCAdditionalPurposeButtonButton.TextImageRelation = TextImageRelation.ImageBeforeText;

            // The two picture labels show only an image and have no text in this class.
            m_ShowImageOneLabel.Image = m_ImageFive;

            m_ShowImageTwoLabel.Image = m_ImageSix;

            m_SDCReturnButton.ImageAlign = ContentAlignment.MiddleCenter;
            // The return button gets m_ImageSeven, placed before its resource caption.
            m_SDCReturnButton.Image = m_ImageSeven;
            m_SDCReturnButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// Sets up the SD grid, then the PC grid, in the same way. Each gets 13 columns named
        /// Column0 to Column12 with identical widths, alignment and read-only flags. The
        /// placeholder row's check box cell is then swapped for a blank text cell. Column indices
        /// 1, 2, 3, 5 and 8 are used by number in other methods, so the column order must not
        /// change.
        /// </summary>
        private void InvalidDataGridControl()
        {
            //SD
            m_SDCSoureDateDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            // With MultiSelect off and full-row selection, CurrentCell is always in one row. The
            // click handlers test CurrentCell's type to decide between add, delete and edit.
            m_SDCSoureDateDataGridView.MultiSelect = false;
            m_SDCSoureDateDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            // Header height is fixed at 20 px, with row height disabled from resizing above. New
            // rows come from RowTemplate at 26 px, and AutoSizeRowsMode None keeps them at that
            // height.
            m_SDCSoureDateDataGridView.ColumnHeadersHeight = 20;
            m_SDCSoureDateDataGridView.RowTemplate.Height = 26;
            m_SDCSoureDateDataGridView.AllowUserToDeleteRows = false;
            // AllowUserToAddRows true creates the trailing placeholder row. Data rows added by
            // this class get a DataGridViewButtonCellDel in Column1, so the placeholder is the row
            // that keeps the column's own button cell.
            m_SDCSoureDateDataGridView.AllowUserToAddRows = true;
            m_SDCSoureDateDataGridView.RowHeadersVisible = false;
            m_SDCSoureDateDataGridView.BackgroundColor = Color.FromKnownColor(KnownColor.ButtonHighlight);
            m_SDCSoureDateDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            m_SDCSoureDateDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            // Column 0 is a check box column that marks rows for copying, and column 1 is a
            // DataGridViewButtonColumnAdd. The other 11 are text columns. Column 2 later receives
            // an edit button cell per data row, column 3 the 1-based order, and columns 4 to 12
            // the values in the order used by every Rows.Add and Rows.Insert array.
            m_SDCSoureDateDataGridView.Columns.AddRange(new DataGridViewColumn[] { new DataGridViewCheckBoxColumn(), new DataGridViewButtonColumnAdd(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()});

            // The names Column0 to Column12 are the keys for the Cells["ColumnN"] lookups
            // throughout this class; renaming any of them breaks those lookups. Columns 0 to 3
            // carry no header text.
            m_SDCSoureDateDataGridView.Columns[0].Name = "Column0";
            m_SDCSoureDateDataGridView.Columns[0].HeaderText = "";
            m_SDCSoureDateDataGridView.Columns[1].Name = "Column1";
            m_SDCSoureDateDataGridView.Columns[1].HeaderText = "";
            m_SDCSoureDateDataGridView.Columns[2].Name = "Column2";
            m_SDCSoureDateDataGridView.Columns[2].HeaderText = "";
            m_SDCSoureDateDataGridView.Columns[3].Name = "Column3";
            m_SDCSoureDateDataGridView.Columns[3].HeaderText = "";
            m_SDCSoureDateDataGridView.Columns[4].Name = "Column4";
            // Columns 4 to 12 take their headers from Res_dgvHtxt1 to Res_dgvHtxt9 in order.
            m_SDCSoureDateDataGridView.Columns[4].HeaderText = resoManger.GetString("Res_dgvHtxt1");
            m_SDCSoureDateDataGridView.Columns[5].Name = "Column5";
            m_SDCSoureDateDataGridView.Columns[5].HeaderText = resoManger.GetString("Res_dgvHtxt2");
            m_SDCSoureDateDataGridView.Columns[6].Name = "Column6";
            m_SDCSoureDateDataGridView.Columns[6].HeaderText = resoManger.GetString("Res_dgvHtxt3");
            m_SDCSoureDateDataGridView.Columns[7].Name = "Column7";
            m_SDCSoureDateDataGridView.Columns[7].HeaderText = resoManger.GetString("Res_dgvHtxt4");
            m_SDCSoureDateDataGridView.Columns[8].Name = "Column8";
            m_SDCSoureDateDataGridView.Columns[8].HeaderText = resoManger.GetString("Res_dgvHtxt5");
            m_SDCSoureDateDataGridView.Columns[9].Name = "Column9";
            m_SDCSoureDateDataGridView.Columns[9].HeaderText = resoManger.GetString("Res_dgvHtxt6");
            m_SDCSoureDateDataGridView.Columns[10].Name = "Column10";
            m_SDCSoureDateDataGridView.Columns[10].HeaderText = resoManger.GetString("Res_dgvHtxt7");
            m_SDCSoureDateDataGridView.Columns[11].Name = "Column11";
            m_SDCSoureDateDataGridView.Columns[11].HeaderText = resoManger.GetString("Res_dgvHtxt8");
            m_SDCSoureDateDataGridView.Columns[12].Name = "Column12";
            m_SDCSoureDateDataGridView.Columns[12].HeaderText = resoManger.GetString("Res_dgvHtxt9");

            // Widths add up to 1027 px. Without hidden column 5 (100 px), 927 px are visible, far
            // wider than the 358 px grid, so the grid scrolls sideways.
            m_SDCSoureDateDataGridView.Columns[0].Width = 25;
            m_SDCSoureDateDataGridView.Columns[1].Width = 26;
            m_SDCSoureDateDataGridView.Columns[2].Width = 26;
            m_SDCSoureDateDataGridView.Columns[3].Width = 20; 
            m_SDCSoureDateDataGridView.Columns[4].Width = 80;
            m_SDCSoureDateDataGridView.Columns[5].Width = 100;
            m_SDCSoureDateDataGridView.Columns[6].Width = 120;
            m_SDCSoureDateDataGridView.Columns[7].Width = 100;
            m_SDCSoureDateDataGridView.Columns[8].Width = 100;
            m_SDCSoureDateDataGridView.Columns[9].Width = 90;
            m_SDCSoureDateDataGridView.Columns[10].Width = 120;
            m_SDCSoureDateDataGridView.Columns[11].Width = 120;
            m_SDCSoureDateDataGridView.Columns[12].Width = 100;

            // Every column is read-only. The check box in column 0 therefore cannot change on its
            // own, which is why the CellContentClick handlers set its Value themselves. The button
            // columns act only through CellClick.
            m_SDCSoureDateDataGridView.Columns[0].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[1].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[2].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[3].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[4].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[5].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[6].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[7].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[8].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[9].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[10].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[11].ReadOnly = true;
            m_SDCSoureDateDataGridView.Columns[12].ReadOnly = true;

            // The first four columns (25+26+26+20 = 97 px) are frozen and not resizable. The check
            // box, the two buttons and the order number stay in view while the other columns
            // scroll.
            m_SDCSoureDateDataGridView.Columns[0].Frozen = true;
            m_SDCSoureDateDataGridView.Columns[0].Resizable = DataGridViewTriState.False;
            m_SDCSoureDateDataGridView.Columns[1].Frozen = true;
            m_SDCSoureDateDataGridView.Columns[1].Resizable = DataGridViewTriState.False;

            m_SDCSoureDateDataGridView.Columns[2].Frozen = true;
            m_SDCSoureDateDataGridView.Columns[2].Resizable = DataGridViewTriState.False;

            m_SDCSoureDateDataGridView.Columns[3].Frozen = true;
            m_SDCSoureDateDataGridView.Columns[3].Resizable = DataGridViewTriState.False;
            // The order number in column 3 is right-aligned; the header and cells of columns 4 to
            // 12 are centred.
            m_SDCSoureDateDataGridView.Columns[3].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            m_SDCSoureDateDataGridView.Columns[4].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[5].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[6].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[7].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[8].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[9].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[10].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[11].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[12].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[4].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[5].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[6].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[7].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[8].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[9].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[10].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[11].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCSoureDateDataGridView.Columns[12].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            // Column 5 stays hidden. It first holds the serial number text, and after a delete the
            // renumbering loop writes the row's 0-based index into it.
            m_SDCSoureDateDataGridView.Columns[5].Visible = false;

            // No column may be sorted. Every handler uses the grid row index directly as the index
            // into LRSettingsList, saveName or LRSettingsXML, so reordering rows on screen would
            // break that link.
            m_SDCSoureDateDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[2].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[3].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[4].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[5].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[6].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[7].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[8].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[9].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[10].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[11].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCSoureDateDataGridView.Columns[12].SortMode = DataGridViewColumnSortMode.NotSortable;

            //SD End
            // PC
            m_SDCPurposeDataDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            // The PC grid gets exactly the same layout, so one row array layout and the same
            // column indices and names serve both grids.
            m_SDCPurposeDataDataGridView.MultiSelect = false;
            m_SDCPurposeDataDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            m_SDCPurposeDataDataGridView.ColumnHeadersHeight = 20;
            m_SDCPurposeDataDataGridView.RowTemplate.Height = 26;
            m_SDCPurposeDataDataGridView.AllowUserToDeleteRows = false;
            m_SDCPurposeDataDataGridView.AllowUserToAddRows = true;
            m_SDCPurposeDataDataGridView.RowHeadersVisible = false;
            m_SDCPurposeDataDataGridView.BackgroundColor = Color.FromKnownColor(KnownColor.ButtonHighlight);
            m_SDCPurposeDataDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            m_SDCPurposeDataDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            // Same 13-column set as the SD grid, in the same order: check box, add button column,
            // then 11 text columns.
            m_SDCPurposeDataDataGridView.Columns.AddRange(new DataGridViewColumn[] { new DataGridViewCheckBoxColumn(), new DataGridViewButtonColumnAdd(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()
            , new DataGridViewTextBoxColumn(), new DataGridViewTextBoxColumn()});

            m_SDCPurposeDataDataGridView.Columns[0].Name = "Column0";
            m_SDCPurposeDataDataGridView.Columns[0].HeaderText = "";
            m_SDCPurposeDataDataGridView.Columns[1].Name = "Column1";
            m_SDCPurposeDataDataGridView.Columns[1].HeaderText = "";
            m_SDCPurposeDataDataGridView.Columns[2].Name = "Column2";
            m_SDCPurposeDataDataGridView.Columns[2].HeaderText = "";
            m_SDCPurposeDataDataGridView.Columns[3].Name = "Column3";
            m_SDCPurposeDataDataGridView.Columns[3].HeaderText = "";
            m_SDCPurposeDataDataGridView.Columns[4].Name = "Column4";
            // PC headers use the same resource keys as the SD grid, so both grids show the same
            // captions.
            m_SDCPurposeDataDataGridView.Columns[4].HeaderText = resoManger.GetString("Res_dgvHtxt1");
            m_SDCPurposeDataDataGridView.Columns[5].Name = "Column5";
            m_SDCPurposeDataDataGridView.Columns[5].HeaderText = resoManger.GetString("Res_dgvHtxt2");
            m_SDCPurposeDataDataGridView.Columns[6].Name = "Column6";
            m_SDCPurposeDataDataGridView.Columns[6].HeaderText = resoManger.GetString("Res_dgvHtxt3");
            m_SDCPurposeDataDataGridView.Columns[7].Name = "Column7";
            m_SDCPurposeDataDataGridView.Columns[7].HeaderText = resoManger.GetString("Res_dgvHtxt4");
            m_SDCPurposeDataDataGridView.Columns[8].Name = "Column8";
            m_SDCPurposeDataDataGridView.Columns[8].HeaderText = resoManger.GetString("Res_dgvHtxt5");
            m_SDCPurposeDataDataGridView.Columns[9].Name = "Column9";
            m_SDCPurposeDataDataGridView.Columns[9].HeaderText = resoManger.GetString("Res_dgvHtxt6");
            m_SDCPurposeDataDataGridView.Columns[10].Name = "Column10";
            m_SDCPurposeDataDataGridView.Columns[10].HeaderText = resoManger.GetString("Res_dgvHtxt7");
            m_SDCPurposeDataDataGridView.Columns[11].Name = "Column11";
            m_SDCPurposeDataDataGridView.Columns[11].HeaderText = resoManger.GetString("Res_dgvHtxt8");
            m_SDCPurposeDataDataGridView.Columns[12].Name = "Column12";
            m_SDCPurposeDataDataGridView.Columns[12].HeaderText = resoManger.GetString("Res_dgvHtxt9");

            // Same widths as the SD grid: 927 px visible, with the first 97 px frozen.
            m_SDCPurposeDataDataGridView.Columns[0].Width = 25;
            m_SDCPurposeDataDataGridView.Columns[1].Width = 26;
            m_SDCPurposeDataDataGridView.Columns[2].Width = 26;
            m_SDCPurposeDataDataGridView.Columns[3].Width = 20; 
            m_SDCPurposeDataDataGridView.Columns[4].Width = 80;
            m_SDCPurposeDataDataGridView.Columns[5].Width = 100;
            m_SDCPurposeDataDataGridView.Columns[6].Width = 120;
            m_SDCPurposeDataDataGridView.Columns[7].Width = 100;
            m_SDCPurposeDataDataGridView.Columns[8].Width = 100;
            m_SDCPurposeDataDataGridView.Columns[9].Width = 90;
            m_SDCPurposeDataDataGridView.Columns[10].Width = 120;
            m_SDCPurposeDataDataGridView.Columns[11].Width = 120;
            m_SDCPurposeDataDataGridView.Columns[12].Width = 100;

            // The PC columns are read-only too, so the PC CellContentClick handler toggles the
            // check box by hand as well.
            m_SDCPurposeDataDataGridView.Columns[0].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[1].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[2].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[3].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[4].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[5].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[6].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[7].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[8].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[9].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[10].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[11].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Columns[12].ReadOnly = true;

            m_SDCPurposeDataDataGridView.Columns[0].Frozen = true;
            m_SDCPurposeDataDataGridView.Columns[0].Resizable = DataGridViewTriState.False;
            m_SDCPurposeDataDataGridView.Columns[1].Frozen = true;
            m_SDCPurposeDataDataGridView.Columns[1].Resizable = DataGridViewTriState.False;

            m_SDCPurposeDataDataGridView.Columns[2].Frozen = true;
            m_SDCPurposeDataDataGridView.Columns[2].Resizable = DataGridViewTriState.False;

            m_SDCPurposeDataDataGridView.Columns[3].Frozen = true;
            m_SDCPurposeDataDataGridView.Columns[3].Resizable = DataGridViewTriState.False;
            m_SDCPurposeDataDataGridView.Columns[3].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            m_SDCPurposeDataDataGridView.Columns[4].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[5].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[6].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[7].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[8].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[9].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[10].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[11].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[12].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[4].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[5].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[6].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[7].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[8].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[9].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[10].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[11].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            m_SDCPurposeDataDataGridView.Columns[12].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            // Column 5 is hidden on the PC grid as well.
            m_SDCPurposeDataDataGridView.Columns[5].Visible = false;

            // Sorting stays off here for the same reason: row index i must keep matching
            // LRSettingsXML[i].
            m_SDCPurposeDataDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[2].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[3].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[4].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[5].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[6].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[7].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[8].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[9].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[10].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[11].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_SDCPurposeDataDataGridView.Columns[12].SortMode = DataGridViewColumnSortMode.NotSortable;

            // PC End

            // Set DataControl Header
            DataGridViewCell cell = new DataGridViewTextBoxCell();
            // Right after the columns are added, row 0 is the placeholder row, since the grid has
            // no data yet. Its check box cell is replaced with an empty white text cell so nothing
            // can be checked there, and the CellContentClick type test then skips it.
            cell.Style.BackColor = Color.White;
            cell.Value = "";
            // ReadOnly is set on the old check box cell just before the replacement cell is stored
            // in its place.
            m_SDCSoureDateDataGridView.Rows[0].Cells["Column0"].ReadOnly = true;
            m_SDCSoureDateDataGridView.Rows[0].Cells["Column0"] = cell;

            // White foreground on a white background hides any text. Highlight and white as the
            // selection colours keep the blank cell matching the rest of a selected row.
            m_SDCSoureDateDataGridView.Rows[0].Cells["Column0"].Style.ForeColor = Color.White;
            m_SDCSoureDateDataGridView.Rows[0].Cells["Column0"].Style.SelectionBackColor = SystemColors.Highlight;
            m_SDCSoureDateDataGridView.Rows[0].Cells["Column0"].Style.SelectionForeColor = Color.White;

            // The same placeholder treatment for the PC grid's row 0.
            DataGridViewCell cell3 = new DataGridViewTextBoxCell();
            cell3.Style.BackColor = Color.White;
            cell3.Value = "";
            m_SDCPurposeDataDataGridView.Rows[0].Cells["Column0"].ReadOnly = true;
            m_SDCPurposeDataDataGridView.Rows[0].Cells["Column0"] = cell3;

            m_SDCPurposeDataDataGridView.Rows[0].Cells["Column0"].Style.ForeColor = Color.White;
            m_SDCPurposeDataDataGridView.Rows[0].Cells["Column0"].Style.SelectionBackColor = SystemColors.Highlight;
            m_SDCPurposeDataDataGridView.Rows[0].Cells["Column0"].Style.SelectionForeColor = Color.White;
            // Set DataControl End
        }

        /// <summary>
        /// Counts entries whose module kind is 100, 102 or 107. With bIsSD true it reads ModuleKind
        /// from LRSettingsList; otherwise it reads ModuleNum from LRSettingsXML. For kinds {100,
        /// 101, 107} it returns 2, and an empty list returns 0.
        /// </summary>
        private int GetIsTowMode(bool bIsSD)
        {
            int iNum = 0;
            if (bIsSD)
            {
                LR5000Settings t_st = new LR5000Settings();
                for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
                {
                    t_st = (LR5000Settings)LR5092SDCardSet.LRSettingsList[i];
                    // CompareTo(x) == 0 is an equality test, so only these three exact values are
                    // counted.
                    if ((t_st.ModuleKind.CompareTo(100) == 0) || (t_st.ModuleKind.CompareTo(102) == 0)
                        || (t_st.ModuleKind.CompareTo(107) == 0))
                    {
                        iNum++;
                        continue;
                    }
                }
            }
            else
            {
                // The XML side keeps the module kind in ModuleNum, so that field is compared
                // instead.
                SDSetXml t_st = new SDSetXml();
                for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                {
                    t_st = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                    if ((t_st.ModuleNum.CompareTo(100) == 0) || (t_st.ModuleNum.CompareTo(102) == 0)
                        || (t_st.ModuleNum.CompareTo(107) == 0))
                    {
                        iNum++;
                        continue;
                    }
                }
            }
            // The copy handlers only check whether the result is above zero, which decides whether
            // column 8 is shown.
            return iNum;
        }

        /// <summary>
        /// Replaces Column0 of row iRow, in the grid picked by bIsSD, with an empty white text cell
        /// like the one InvalidDataGridControl puts in the first placeholder. The delete handlers
        /// call it with Rows.Count - 1, the placeholder that turning AllowUserToAddRows back on
        /// brings back. iRow must be a valid row index.
        /// </summary>
        public void HideCheckBoxCotrol(int iRow, bool bIsSD)
        {
            if (bIsSD)
            {
                // ReadOnly is set on the old cell; the new text cell then takes its place in
                // Column0.
                m_SDCSoureDateDataGridView.Rows[iRow].Cells["Column0"].ReadOnly = true;
                DataGridViewCell cell = new DataGridViewTextBoxCell();
                cell.Style.BackColor = Color.White;
                cell.Value = "";
                m_SDCSoureDateDataGridView.Rows[iRow].Cells["Column0"] = cell;

                m_SDCSoureDateDataGridView.Rows[iRow].Cells["Column0"].Style.ForeColor = Color.White;
                m_SDCSoureDateDataGridView.Rows[iRow].Cells["Column0"].Style.SelectionBackColor = SystemColors.Highlight;
                m_SDCSoureDateDataGridView.Rows[iRow].Cells["Column0"].Style.SelectionForeColor = Color.White;
            }
            else
            {
                // Same steps on the PC grid.
                m_SDCPurposeDataDataGridView.Rows[iRow].Cells["Column0"].ReadOnly = true;
                DataGridViewCell cell = new DataGridViewTextBoxCell();
                cell.Style.BackColor = Color.White;
                cell.Value = "";
                m_SDCPurposeDataDataGridView.Rows[iRow].Cells["Column0"] = cell;

                m_SDCPurposeDataDataGridView.Rows[iRow].Cells["Column0"].Style.ForeColor = Color.White;
                m_SDCPurposeDataDataGridView.Rows[iRow].Cells["Column0"].Style.SelectionBackColor = SystemColors.Highlight;
                m_SDCPurposeDataDataGridView.Rows[iRow].Cells["Column0"].Style.SelectionForeColor = Color.White;
            }
        }

        /// <summary>
        /// SD
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SDCSoureDateDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // LRset is used only to turn the interval, start method and stop method values into
            // display text for the row.
            LR5092SDCardSet LRset = new LR5092SDCardSet();
            // Column 1 holds either an add button cell (placeholder row) or a delete button cell
            // (data row). The CurrentCell type tests below choose the action.
            if (e.ColumnIndex == 1)
            {
                #region Delete
                // Delete path, reached only when the clicked Column1 cell is a
                // DataGridViewButtonCellDel.
                if (m_SDCSoureDateDataGridView.CurrentCell is DataGridViewButtonCellDel)
                {
                    SDdelete = new IDataCollectorSetDel();
                    // Only OK from the confirmation dialog deletes anything; any other result
                    // leaves the grid, lists and files as they were.
                    if (SDdelete.ShowDialog() == DialogResult.OK)
                    {
                        // The file delete and the list and row removals share one try block. Any
                        // exception in it ends in the error dialog in the catch.
                        try
                        {
                            // saveName[e.RowIndex] is the path of this row's SET file. The file is
                            // removed first, then LRSettingsList, saveName and the grid row at the
                            // same index, so the three stay aligned.
                            string strTemp = LR5092SDCardSet.saveName[e.RowIndex].ToString();
                            File.Delete(strTemp);
                            LR5092SDCardSet.LRSettingsList.RemoveAt(e.RowIndex);
                            LR5092SDCardSet.saveName.RemoveAt(e.RowIndex);
                            m_SDCSoureDateDataGridView.Rows.RemoveAt(e.RowIndex);
                            File.Delete(strTemp);

                            // After the row is removed, Rows.Count is checked against 16 to decide
                            // whether the placeholder row comes back.
                            m_SDCSoureDateDataGridView.Refresh();
                            // Worked case: with 16 entries and no placeholder there are 16 rows.
                            // Deleting one leaves 15 rows, which is below 16, so
                            // AllowUserToAddRows goes back on and the placeholder returns, giving
                            // 16 rows again. With 9 entries and a placeholder, 10 rows drop to 9
                            // and the flag stays on.
                            if (m_SDCSoureDateDataGridView.Rows.Count < 16)
                            {
                                m_SDCSoureDateDataGridView.AllowUserToAddRows = true;
                                // After the flag is turned on, the last row is the placeholder.
                                // Its check box is replaced so it cannot be checked and copied.
                                HideCheckBoxCotrol(m_SDCSoureDateDataGridView.Rows.Count - 1, true);
                                // Renumbers every data row, stopping before the placeholder.
                                // Column3 gets i + 1 and hidden Column5 gets i. After deleting the
                                // second of four entries, the remaining three read 1, 2, 3.
                                for (int i = 0; i < m_SDCSoureDateDataGridView.Rows.Count - 1; i++)
                                {
                                    int iTemp = i + 1;
                                    m_SDCSoureDateDataGridView.Rows[i].Cells["Column3"].Value = iTemp.ToString();//Order
                                    m_SDCSoureDateDataGridView.Rows[i].Cells["Column5"].Value = i.ToString();
                                    LR5000Settings LR5000SettingsTemp = new LR5000Settings();
                                    LR5000SettingsTemp = (LR5000Settings)LR5092SDCardSet.LRSettingsList[i];
                                    LR5092SDCardSet.LRSettingsList[i] = LR5000SettingsTemp;
                                    LR5092SDCardSet.saveName.Sort();
                                }
                            }
                            else
                            {
                                // With 16 or more rows still present, the placeholder stays off.
                                m_SDCSoureDateDataGridView.AllowUserToAddRows = false;
                            }
                        }
                        catch
                        {
                            // The message is Res_Err1, then LR5092SDCardSet._path, then Res_Err2,
                            // and the same text is used by every failure path in this class.
                            USBError = new ISDCardUSBError();
                            USBError.label5.Text = resoMangert.GetString("Res_Err1")
                                + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                            USBError.ShowDialog();
                        }
                    }
                }
                #endregion
                #region Add
                else if (m_SDCSoureDateDataGridView.CurrentCell is DataGridViewButtonCellAdd)
                {
                    // Add path: a new ISDCardSetEdit with no row index, set to flag 1 for the SD
                    // side and dANDe false for adding.
                    edit = new ISDCardSetEdit();
                    edit.flag = 1;
                    edit.dANDe = false;
                    // BtnUpdate is hidden, and the title comes from Res_Header3.
                    edit.BtnUpdate.Visible = false;
                    edit.Text = resoMangers.GetString("Res_Header3");
                    // BtnSetOpen and BtnSetSaving are shown only when the
                    // m_bMinitypeSetMenuSuperadditionFunction option is set. The edit path below
                    // applies the same rule.
                    if (!DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
                    {
                        edit.BtnSetOpen.Visible = false;
                        edit.BtnSetSaving.Visible = false;
                    }
                    else
                    {
                        edit.BtnSetOpen.Visible = true;
                        edit.BtnSetSaving.Visible = true;
                    }
                    // Only DialogResult.Yes commits the new entry.
                    if (edit.ShowDialog() == DialogResult.Yes)
                    {
                        // The entry is stored before any row is added:
                        // AddOrUpdateSDCardSetSaveMDMCompileData copies LRSettings, creates the
                        // SET file, and appends to LRSettingsList only if
                        // LR5092SDCardSet.FileSuccess is set afterwards. The grid row below
                        // follows the same flag.
                        AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, true, true);
                        // The row count includes the placeholder, so it is the number of entries
                        // plus one while there is room. While the placeholder exists it is at
                        // least 1.
                        int iSDCount = m_SDCSoureDateDataGridView.Rows.Count;
                        if (iSDCount < 1)
                        {
                            // The row is added only if the file step reported success; otherwise
                            // the error dialog shows and the method returns.
                            if (LR5092SDCardSet.FileSuccess)
                            {
                                // Row values in column order: unchecked box, two empty button
                                // cells, the order number, the converted module kind, serial,
                                // module comment, CH1 and CH2 comments, and the interval, start,
                                // stop and record mode texts.
                                m_SDCSoureDateDataGridView.Rows.Add(new object[]
                                                                  {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                // Column1 and Column2 of the new row get a delete and an edit
                                // button cell, which is what routes later clicks to the delete and
                                // edit paths.
                                m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                            }
                            else
                            {
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                
                                USBError.ShowDialog();
                                return;
                            }
                        }
                        else
                        {
                            // Usual path: the new entry is inserted just before the placeholder
                            // and numbered with the old row count. Example: 3 entries plus the
                            // placeholder give 4 rows, so the row goes in at index 3, shows order
                            // 4, and the placeholder moves to index 4.
                            if (LR5092SDCardSet.FileSuccess)
                            {
                                m_SDCSoureDateDataGridView.Rows.Insert(iSDCount - 1, new object[]
                                                                  {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind),LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod),LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                // iSDCount - 1 is the index of the row just inserted, so its
                                // Column1 and Column2 get the delete and edit buttons.
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                                // More than 16 rows means 16 entries plus the placeholder, so
                                // adding is turned off and the grid shows exactly 16 rows.
                                if (m_SDCSoureDateDataGridView.Rows.Count > 16)  // 1.6.0.7
                                {
                                    m_SDCSoureDateDataGridView.AllowUserToAddRows = false;

                                }
                            }
                            else
                            {
                                // If the file step reported failure, no row is inserted. The error
                                // dialog is shown, and LRSettingsList was left unchanged by the
                                // add.
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                                USBError.ShowDialog();
                                return;
                            }
                        }
                    }
                }
                #endregion
            }
            else
            {
                #region Edit
                // Edit path, reached when column 2 of a data row holds a
                // DataGridViewButtonCellEdi.
                if (e.ColumnIndex == 2)
                {
                    if (m_SDCSoureDateDataGridView.CurrentCell is DataGridViewButtonCellEdi)
                    {
                        // The dialog is built with the clicked row index. flag stays 1 for the SD
                        // side, and dANDe is true for editing.
                        edit = new ISDCardSetEdit(e.RowIndex);
                        edit.flag = 1;
                        edit.dANDe = true;
                        edit.Text = resoMangers.GetString("Res_Header2");
                        // The open and save buttons follow the same option flag as in the add
                        // path.
                        if (!DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
                        {
                            edit.BtnSetOpen.Visible = false;
                            edit.BtnSetSaving.Visible = false;
                        }
                        else
                        {
                            edit.BtnSetOpen.Visible = true;
                            edit.BtnSetSaving.Visible = true;
                        }
                        // A count of exactly 16 rows has two meanings. If adding is off, all 16
                        // entries are present, so BtnAdd is hidden and the title uses Res_Header1.
                        // If adding is on, there are 15 entries plus the placeholder, so BtnAdd
                        // stays visible.
                        if (m_SDCSoureDateDataGridView.Rows.Count == 16)  // 1.6.0.7
                        {
                            if (!m_SDCSoureDateDataGridView.AllowUserToAddRows)
                            {
                                edit.Text = resoMangers.GetString("Res_Header1");
                                edit.BtnAdd.Visible = false;
                            }
                            else
                            {
                                edit.Text = resoMangers.GetString("Res_Header2");
                                edit.BtnAdd.Visible = true;
                            }
                        }
                        // Yes means the dialog's values become a new entry. OK means they replace
                        // the clicked row. Any other result changes nothing.
                        DialogResult dialogResult = edit.ShowDialog();
                        if (dialogResult == DialogResult.Yes) //添加
                        {
                            // The count is taken before the add and includes the placeholder, so
                            // the insert position and order number match the add path above.
                            int iSDCount = m_SDCSoureDateDataGridView.Rows.Count;
                            // With bIsAdd true, the edited values are appended as a new entry, and
                            // the clicked row is left as it was.
                            AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, true, true);
                            if (iSDCount < 1)
                            {
                                if (LR5092SDCardSet.FileSuccess)
                                {
                                    m_SDCSoureDateDataGridView.Rows.Add(new object[]
                                                                      {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(), 
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                    DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                    m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                    DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                    m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                                }
                                else
                                {
                                    USBError = new ISDCardUSBError();
                                    USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                    
                                    USBError.ShowDialog();
                                    return;
                                }
                            }
                            else
                            {
                                if (LR5092SDCardSet.FileSuccess)
                                {
                                    // The inserted row goes before the placeholder at index
                                    // iSDCount - 1, numbered iSDCount, exactly as in the add path.
                                    m_SDCSoureDateDataGridView.Rows.Insert(iSDCount - 1, new object[]
                                                                      {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(), 
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                    DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                    m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                    DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                    m_SDCSoureDateDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                                    // At 17 rows (16 entries plus the placeholder) adding is
                                    // turned off, leaving 16 rows.
                                    if (m_SDCSoureDateDataGridView.Rows.Count > 16)  // 1.6.0.7
                                    {
                                        m_SDCSoureDateDataGridView.AllowUserToAddRows = false;
                                    }
                                }
                                else
                                {
                                    USBError = new ISDCardUSBError();
                                    USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                                    USBError.ShowDialog();
                                    return;
                                }
                                if (m_SDCSoureDateDataGridView.Rows.Count > 16)  // 1.6.0.7
                                {
                                    m_SDCSoureDateDataGridView.AllowUserToAddRows = false;
                                    return;
                                }
                            }
                        }
                        else if (dialogResult == DialogResult.OK) //编辑
                        {
                            // The row's current Column4 text, the kind shown before the edit, is
                            // stored in SDCardSet.MoubleKind.
                            // AddOrUpdateSDCardSetSaveMDMCompileData compares it with the new kind
                            // to choose between rewriting the file and creating a new one.
                            LR5092SDCardSet.SDCardSet.MoubleKind = m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column4"].Value.ToString();
                            // With bIsAdd false, LRSettingsList[e.RowIndex] is replaced and its
                            // file is rewritten or replaced.
                            AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, false, true);
                            if (LR5092SDCardSet.FileSuccess)
                            {
                                // When the file step reports success, the row is refreshed in
                                // place from LRSettings; its index, order number and button cells
                                // stay as they are.
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column4"].Value = PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind);
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column5"].Value = LR5092CollectorSet.LRSettings.SerialNumber.ToString();
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column6"].Value = LR5092CollectorSet.LRSettings.ModuleComment;
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column7"].Value = LR5092CollectorSet.LRSettings.CH1_Comment;
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column8"].Value = LR5092CollectorSet.LRSettings.CH2_Comment;
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column9"].Value = LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec);
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column10"].Value = LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod);
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column11"].Value = LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod);
                                // GetRecMode() is indexed by RecMode, so a RecMode outside that
                                // collection's range throws here.
                                m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column12"].Value = LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod;
                            }
                            else
                            {
                                // On failure the row keeps its old text, and the error dialog is
                                // shown.
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text =resoMangert.GetString("Res_Err1")+ LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                                USBError.ShowDialog();
                            }
                        }
                    }
                }
                #endregion
            }
        }

        /// <summary>
        /// Copies LR5092CollectorSet.LRSettings into a new stored entry for the SD side (bIsSD
        /// true) or the PC side. On the SD side it adds a new entry with its own SET file (bIsAdd
        /// true) or replaces entry iSelectIndex and its file. On the PC side it adds or replaces an
        /// SDSetXml and rewrites SET.xml. Finally it shows or hides column 8 of that side's grid.
        /// iSelectIndex is used only when updating and must be a valid list index then.
        /// </summary>
        private void AddOrUpdateSDCardSetSaveMDMCompileData(int iSelectIndex, bool bIsAdd, bool bIsSD)
        {
            if (bIsSD)  // if SD
            {
                // A new LR5000Settings is filled field by field instead of storing the LRSettings
                // reference itself.
                LR5000Settings sd = new LR5000Settings();
                sd.ModuleKind = LR5092CollectorSet.LRSettings.ModuleKind;
                sd.ModuleComment = LR5092CollectorSet.LRSettings.ModuleComment;
                sd.AutoDispOff = LR5092CollectorSet.LRSettings.AutoDispOff;
                sd.SerialNumber = LR5092CollectorSet.LRSettings.SerialNumber;
                sd.LR5092_SendComment = LR5092CollectorSet.LRSettings.LR5092_SendComment;
                sd.RecStartMethod = LR5092CollectorSet.LRSettings.RecStartMethod;
                sd.RecStopMethod = LR5092CollectorSet.LRSettings.RecStopMethod;
                sd.RecStartTime = LR5092CollectorSet.LRSettings.RecStartTime;
                sd.RecStopTime = LR5092CollectorSet.LRSettings.RecStopTime;
                sd.RecMode = LR5092CollectorSet.LRSettings.RecMode;
                sd.IntervalSec = LR5092CollectorSet.LRSettings.IntervalSec;
                sd.SaveLastData = LR5092CollectorSet.LRSettings.SaveLastData;
                sd.SaveHour = LR5092CollectorSet.LRSettings.SaveHour;

                // CH1 fields are copied one by one, including every Scaling and Alarm member. Note
                // that the comment goes to the top-level CH1_Comment, not a member of CH1.
                sd.CH1.Enabled = LR5092CollectorSet.LRSettings.CH1.Enabled;
                sd.CH1_Comment = LR5092CollectorSet.LRSettings.CH1_Comment;
                sd.CH1.Range = LR5092CollectorSet.LRSettings.CH1.Range;
                sd.CH1.Filter = LR5092CollectorSet.LRSettings.CH1.Filter;
                sd.CH1.PreheatSec = LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                sd.CH1.Scaling.A = LR5092CollectorSet.LRSettings.CH1.Scaling.A;
                sd.CH1.Scaling.B = LR5092CollectorSet.LRSettings.CH1.Scaling.B;
                sd.CH1.Scaling.Exp = LR5092CollectorSet.LRSettings.CH1.Scaling.Exp;
                sd.CH1.Scaling.UnitString = LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                sd.CH1.Scaling.DpPoint = LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                sd.CH1.Scaling.SourceData1 = LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1;
                sd.CH1.Scaling.SourceData2 = LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2;
                sd.CH1.Scaling.DestinationData1 = LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1;
                sd.CH1.Scaling.DestinationData2 = LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2;
                sd.CH1.Scaling.SettingMethod_Example = LR5092CollectorSet.LRSettings.CH1.Scaling.SettingMethod_Example;
                sd.CH1.UnitString = LR5092CollectorSet.LRSettings.CH1.UnitString;
                sd.CH1.Scaling.Enabeled = LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled;
                sd.CH1.Alarm.Enabled = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                sd.CH1.Alarm.HiLimt = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt;
                sd.CH1.Alarm.LoLimit = LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                sd.CH1.Alarm.Output = LR5092CollectorSet.LRSettings.CH1.Alarm.Output;

                // CH2 copy, mirroring the CH1 block. Any field added to the channel settings needs
                // a line in both blocks here and in each copy block in the two copy handlers.
                sd.CH2.Enabled = LR5092CollectorSet.LRSettings.CH2.Enabled;
                sd.CH2_Comment = LR5092CollectorSet.LRSettings.CH2_Comment;
                sd.CH2.Range = LR5092CollectorSet.LRSettings.CH2.Range;
                sd.CH2.Filter = LR5092CollectorSet.LRSettings.CH2.Filter;
                sd.CH2.PreheatSec = LR5092CollectorSet.LRSettings.CH2.PreheatSec;
                sd.CH2.Scaling.A = LR5092CollectorSet.LRSettings.CH2.Scaling.A;
                sd.CH2.Scaling.B = LR5092CollectorSet.LRSettings.CH2.Scaling.B;
                sd.CH2.Scaling.Exp = LR5092CollectorSet.LRSettings.CH2.Scaling.Exp;
                sd.CH2.Scaling.UnitString = LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                sd.CH2.Scaling.Enabeled = LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled;
                sd.CH2.Scaling.DpPoint = LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                sd.CH2.Scaling.SourceData1 = LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1;
                sd.CH2.Scaling.SourceData2 = LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2;
                sd.CH2.Scaling.DestinationData1 = LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1;
                sd.CH2.Scaling.DestinationData2 = LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2;
                sd.CH2.Scaling.SettingMethod_Example = LR5092CollectorSet.LRSettings.CH2.Scaling.SettingMethod_Example;
                sd.CH2.UnitString = LR5092CollectorSet.LRSettings.CH2.UnitString;
                sd.CH2.Alarm.Enabled = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                sd.CH2.Alarm.HiLimt = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt;
                sd.CH2.Alarm.LoLimit = LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                sd.CH2.Alarm.Output = LR5092CollectorSet.LRSettings.CH2.Alarm.Output;

                // Add: a one-entry list is turned into bytes and handed to CreatSETfile.
                if (bIsAdd)
                {
                    List<LR5000Settings> LRList = new List<LR5000Settings>();
                    ArrayList arrTemp = new ArrayList();
                    LRList.Add(sd);
                    LR5092SDCardSet SDFile = new LR5092SDCardSet();
                    // ConvLR5000Settings_to_Bytes fills arrTemp by ref, and CreatSETfile receives
                    // both the list and the bytes.
                    SerialCommunicationClass.ConvLR5000Settings_to_Bytes(LRList, ref arrTemp);
                    SDFile.CreatSETfile(LRList, arrTemp);
                    // The entry joins LRSettingsList only when LR5092SDCardSet.FileSuccess is set
                    // after the call. The early return also skips the column 8 update below.
                    if (LR5092SDCardSet.FileSuccess)
                    {
                        LR5092SDCardSet.LRSettingsList.Add(sd);
                    }
                    else
                    {
                        return;
                    }
                }
                else
                {
                    // Update: saveName[iSelectIndex] is the path of the file that belongs to the
                    // entry being replaced.
                    String strSDFileNameTemp = LR5092SDCardSet.saveName[iSelectIndex].ToString();
                    // Substring(14, 6) needs a stored name of at least 20 characters; a shorter
                    // one throws ArgumentOutOfRangeException before anything is changed.
                    string strPath = strSDFileNameTemp.Substring(14, 6);
                    // The new kind, converted to text with PublicClass.ConvertOption, is compared
                    // with the text the caller put in SDCardSet.MoubleKind, which is the grid's
                    // old Column4 value.
                    if (PublicClass.ConvertOption(sd.ModuleKind) == LR5092SDCardSet.SDCardSet.MoubleKind)
                    {
                        // Same kind: the list entry is replaced, and the existing file is
                        // rewritten under its current name through WriteFile. saveName does not
                        // change.
                        LR5092SDCardSet.LRSettingsList[iSelectIndex] = sd;
                        string FileName = LR5092SDCardSet.saveName[iSelectIndex].ToString();
                        List<LR5000Settings> l_list = new List<LR5000Settings>();
                        ArrayList l_array = new ArrayList();
                        l_list.Add(sd);
                        LR5092SDCardSet SDFile = new LR5092SDCardSet();
                        SerialCommunicationClass.ConvLR5000Settings_to_Bytes(l_list, ref l_array);
                        SDFile.WriteFile(FileName, l_array);
                    }
                    else
                    {
                        // Kind changed: the list entry is replaced, then the old file is deleted
                        // and its name removed from saveName, and a new file is created through
                        // CreatSETfile.
                        LR5092SDCardSet.LRSettingsList[iSelectIndex] = sd;
                        string FileName = LR5092SDCardSet.saveName[iSelectIndex].ToString();
                        File.Delete(FileName);
                        LR5092SDCardSet.saveName.RemoveAt(iSelectIndex);
                        List<LR5000Settings> l_list = new List<LR5000Settings>();
                        ArrayList l_array = new ArrayList();
                        l_list.Add(sd);
                        LR5092SDCardSet SDFile = new LR5092SDCardSet();
                        SerialCommunicationClass.ConvLR5000Settings_to_Bytes(l_list, ref l_array);
                        SDFile.CreatSETfile(l_list, l_array);
                        // After a successful create, the code treats the last saveName entry as
                        // the new file and moves it to iSelectIndex, so saveName stays aligned
                        // with LRSettingsList. Example: [a, b, c] while editing index 1 becomes
                        // [a, c] after the removal. If it then ends in d, moving d gives [a, d,
                        // c].
                        if (LR5092SDCardSet.FileSuccess)
                        {
                            var newName = LR5092SDCardSet.saveName[LR5092SDCardSet.saveName.Count - 1];
                            LR5092SDCardSet.saveName.RemoveAt(LR5092SDCardSet.saveName.Count - 1);
                            LR5092SDCardSet.saveName.Insert(iSelectIndex, newName);
                        }
                    }
                }
                // Counts kinds 100, 102 and 107 in LRSettingsList, the same test
                // GetIsTowMode(true) makes, and shows column 8 only if at least one is present.
                int iNum = 0;
                LR5000Settings t_st = new LR5000Settings();
                for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
                {
                    t_st = (LR5000Settings)LR5092SDCardSet.LRSettingsList[i];
                    if ((t_st.ModuleKind.CompareTo(100) == 0) || (t_st.ModuleKind.CompareTo(102) == 0)
                        || (t_st.ModuleKind.CompareTo(107) == 0))
                    {
                        iNum++;
                        continue;
                    }
                }
                if (iNum > 0)
                {
                    m_SDCSoureDateDataGridView.Columns[8].Visible = true;
                }
                else
                {
                    m_SDCSoureDateDataGridView.Columns[8].Visible = false;
                }
            }
            else   // if PC
            {
                // PC branch: the same values go into an SDSetXml, whose field names differ from
                // LR5000Settings.
                SDSetXml sd = new SDSetXml();
                // SetNum is the list count plus one at the moment of the call. With 3 entries it
                // is 4, and that is so for updates as well as adds.
                sd.SetNum = LR5092SDCardSet.LRSettingsXML.Count + 1;
                sd.ModuleNum = LR5092CollectorSet.LRSettings.ModuleKind;
                sd.Serial = LR5092CollectorSet.LRSettings.SerialNumber;
                sd.ModuleComment = LR5092CollectorSet.LRSettings.ModuleComment;
                sd.AutoDispOff = LR5092CollectorSet.LRSettings.AutoDispOff;
                sd.Recstar = LR5092CollectorSet.LRSettings.RecStartMethod;
                sd.Recstop = LR5092CollectorSet.LRSettings.RecStopMethod;
                sd.RecstartTime = LR5092CollectorSet.LRSettings.RecStartTime;
                sd.RecstopTime = LR5092CollectorSet.LRSettings.RecStopTime;
                sd.RecMode = LR5092CollectorSet.LRSettings.RecMode;
                sd.IntervalSec = LR5092CollectorSet.LRSettings.IntervalSec;
                sd.LR5092_SendComment = LR5092CollectorSet.LRSettings.LR5092_SendComment;

                sd.SaveLastData = LR5092CollectorSet.LRSettings.SaveLastData;
                sd.SaveHour = LR5092CollectorSet.LRSettings.SaveHour;

                sd.CH1.Enabled = LR5092CollectorSet.LRSettings.CH1.Enabled;
                // The names pair up by hand: CH1_Comment to CH1.CHComment, Scaling to
                // ScalingSetting, UnitString to UintString, DpPoint to DpPoiint,
                // SettingMethod_Example to SettingMethod.
                sd.CH1.CHComment = LR5092CollectorSet.LRSettings.CH1_Comment;
                sd.CH1.Range = LR5092CollectorSet.LRSettings.CH1.Range;
                sd.CH1.Filter = LR5092CollectorSet.LRSettings.CH1.Filter;
                sd.CH1.PreheatSec = LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                sd.CH1.ScalingSetting.A = LR5092CollectorSet.LRSettings.CH1.Scaling.A;
                sd.CH1.ScalingSetting.B = LR5092CollectorSet.LRSettings.CH1.Scaling.B;
                sd.CH1.ScalingSetting.Exp = LR5092CollectorSet.LRSettings.CH1.Scaling.Exp;
                sd.CH1.ScalingSetting.UintString = LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                sd.CH1.ScalingSetting.DpPoiint = LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                sd.CH1.ScalingSetting.SourceData1 = LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1;
                sd.CH1.ScalingSetting.SourceData2 = LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2;
                sd.CH1.ScalingSetting.DestinationData1 = LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1;
                sd.CH1.ScalingSetting.DestinationData2 = LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2;
                sd.CH1.ScalingSetting.SettingMethod = LR5092CollectorSet.LRSettings.CH1.Scaling.SettingMethod_Example;
                sd.CH1.ScalingSetting.Enabeled = LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled;
                sd.CH1.UintString = LR5092CollectorSet.LRSettings.CH1.UnitString;
                sd.CH1.Alarm.Enabled = LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                sd.CH1.Alarm.HiLimt = LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt;
                sd.CH1.Alarm.LoLimit = LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                sd.CH1.Alarm.Output = LR5092CollectorSet.LRSettings.CH1.Alarm.Output;

                sd.CH2.Enabled = LR5092CollectorSet.LRSettings.CH2.Enabled;
                sd.CH2.CHComment = LR5092CollectorSet.LRSettings.CH2_Comment;
                sd.CH2.Range = LR5092CollectorSet.LRSettings.CH2.Range;
                sd.CH2.Filter = LR5092CollectorSet.LRSettings.CH2.Filter;
                sd.CH2.PreheatSec = LR5092CollectorSet.LRSettings.CH2.PreheatSec;
                sd.CH2.ScalingSetting.A = LR5092CollectorSet.LRSettings.CH2.Scaling.A;
                sd.CH2.ScalingSetting.B = LR5092CollectorSet.LRSettings.CH2.Scaling.B;
                sd.CH2.ScalingSetting.Exp = LR5092CollectorSet.LRSettings.CH2.Scaling.Exp;
                sd.CH2.ScalingSetting.UintString = LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                sd.CH2.ScalingSetting.DpPoiint = LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                sd.CH2.ScalingSetting.SourceData1 = LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1;
                sd.CH2.ScalingSetting.SourceData2 = LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2;
                sd.CH2.ScalingSetting.DestinationData1 = LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1;
                sd.CH2.ScalingSetting.DestinationData2 = LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2;
                sd.CH2.ScalingSetting.SettingMethod = LR5092CollectorSet.LRSettings.CH2.Scaling.SettingMethod_Example;
                sd.CH2.ScalingSetting.Enabeled = LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled;
                sd.CH2.UintString = LR5092CollectorSet.LRSettings.CH2.UnitString;
                sd.CH2.Alarm.Enabled = LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                sd.CH2.Alarm.HiLimt = LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt;
                sd.CH2.Alarm.LoLimit = LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                sd.CH2.Alarm.Output = LR5092CollectorSet.LRSettings.CH2.Alarm.Output;

                // Add: both branches append, since Insert at Count puts the entry at the end just
                // as Add does.
                if (bIsAdd)
                {
                    if (LR5092SDCardSet.LRSettingsXML.Count < 1)
                        LR5092SDCardSet.LRSettingsXML.Add(sd);
                    else
                        LR5092SDCardSet.LRSettingsXML.Insert(LR5092SDCardSet.LRSettingsXML.Count, sd);
                    // The whole list is copied into a new LR5092SetSDXml and serialized. SET.xml
                    // under GetApplicationPath("SD") is rewritten in full on every add or update.
                    LR5092SetSDXml LRXml = new LR5092SetSDXml();
                    for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                    {
                        LRXml.SDList.Add((SDSetXml)LR5092SDCardSet.LRSettingsXML[i]);
                    }
                    LR5092XmlSerializer<LR5092SetSDXml> SDXML = new LR5092XmlSerializer<LR5092SetSDXml>();
                    SDXML.SerializerSDCardSetData(PublicClass.GetApplicationPath("SD") + "\\SET.xml", LRXml);
                }
                else
                {
                    // Update: the entry at iSelectIndex is replaced, and the full list is written
                    // to SET.xml again.
                    LR5092SDCardSet.LRSettingsXML[iSelectIndex] = sd;
                    LR5092SetSDXml LRXml = new LR5092SetSDXml();
                    for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                    {
                        LRXml.SDList.Add((SDSetXml)LR5092SDCardSet.LRSettingsXML[i]);
                    }
                    LR5092XmlSerializer<LR5092SetSDXml> SDXML = new LR5092XmlSerializer<LR5092SetSDXml>();
                    SDXML.SerializerSDCardSetData(PublicClass.GetApplicationPath("SD") + "\\SET.xml", LRXml);
                }
                // Column 8 of the PC grid is shown only if some entry's ModuleNum is 100, 102 or
                // 107.
                int iNum = 0;
                for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                {
                    sd = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                    if ((sd.ModuleNum.CompareTo(100) == 0) || (sd.ModuleNum.CompareTo(102) == 0)
                        || (sd.ModuleNum.CompareTo(107) == 0))
                    {
                        iNum++;
                        continue;
                    }
                }
                if (iNum > 0)
                {
                    m_SDCPurposeDataDataGridView.Columns[8].Visible = true;
                }
                else
                {
                    m_SDCPurposeDataDataGridView.Columns[8].Visible = false;
                }
            }
        }

        /// <summary>
        /// PC
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SDCPurposeDataDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // PC grid clicks follow the SD handler's layout. Entries live in LRSettingsXML and
            // SET.xml instead of separate files, and success is read from MainWindow.FileSuccess.
            LR5092SDCardSet LRset = new LR5092SDCardSet();
            if (e.ColumnIndex == 1)
            {
                #region Delete
                // Delete path for a PC data row; only OK from the confirmation dialog proceeds.
                if (m_SDCPurposeDataDataGridView.CurrentCell is DataGridViewButtonCellDel)
                {
                    SDdelete = new IDataCollectorSetDel();
                    if (SDdelete.ShowDialog() == DialogResult.OK)
                    {
                        try
                        {
                            // A new LR5092SetSDXml is filled with the entries that remain after
                            // the removal.
                            LR5092SetSDXml sd = new LR5092SetSDXml();
                            // The list entry goes first, so the loop below sees only the remaining
                            // entries.
                            LR5092SDCardSet.LRSettingsXML.RemoveAt(e.RowIndex);
                            for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                            {
                                SDSetXml st = new SDSetXml();
                                st = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                                // Every remaining entry gets SetNum equal to the new count.
                                // Deleting one of 4 entries gives all three SetNum 3.
                                st.SetNum = LR5092SDCardSet.LRSettingsXML.Count;
                                sd.SDList.Add(st);
                            }

                            // The grid row at the same index is removed, keeping row i matched to
                            // LRSettingsXML[i].
                            m_SDCPurposeDataDataGridView.Rows.RemoveAt(e.RowIndex);
                            LR5092XmlSerializer<LR5092SetSDXml> SDXML = new LR5092XmlSerializer<LR5092SetSDXml>();
                            // The reduced list replaces SET.xml. Any exception so far ends in the
                            // error dialog.
                            SDXML.SerializerSDCardSetData(PublicClass.GetApplicationPath("SD") + "\\SET.xml", sd);

                            // Same placeholder rule as on the SD side: fewer than 16 rows turns
                            // adding back on, blanks the placeholder's check box, and renumbers
                            // the data rows.
                            if (m_SDCPurposeDataDataGridView.Rows.Count < 16)  // 1.6.0.7
                            {
                                m_SDCPurposeDataDataGridView.AllowUserToAddRows = true;
                                HideCheckBoxCotrol(m_SDCPurposeDataDataGridView.Rows.Count - 1, false);
                                for (int i = 0; i < m_SDCPurposeDataDataGridView.Rows.Count - 1; i++)
                                {
                                    m_SDCPurposeDataDataGridView.AllowUserToAddRows = true;
                                    int iTemp = i + 1;
                                    // Column3 becomes i + 1 and hidden Column5 becomes i for every
                                    // data row, stopping before the placeholder.
                                    m_SDCPurposeDataDataGridView.Rows[i].Cells["Column3"].Value = iTemp.ToString();//Order
                                    m_SDCPurposeDataDataGridView.Rows[i].Cells["Column5"].Value = i.ToString();
                                    SDSetXml SDStTemp = new SDSetXml();
                                    SDStTemp = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                                    LR5092SDCardSet.LRSettingsXML[i] = SDStTemp;
                                }
                            }
                            else
                            {
                                // With 16 or more rows the placeholder stays off.
                                m_SDCPurposeDataDataGridView.AllowUserToAddRows = false;
                            }
                        }
                        catch
                        {
                            // Same error text as the SD side: Res_Err1, the path, Res_Err2.
                            USBError = new ISDCardUSBError();
                            USBError.label5.Text = resoMangert.GetString("Res_Err1")
                                + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                            USBError.ShowDialog();
                        }
                    }
                }
                #endregion
                #region Add
                else if (m_SDCPurposeDataDataGridView.CurrentCell is DataGridViewButtonCellAdd)
                {
                    // Add dialog for the PC side: flag 2, dANDe false, BtnUpdate hidden, title
                    // Res_Header3.
                    edit = new ISDCardSetEdit();
                    edit.flag = 2;
                    edit.dANDe = false;
                    edit.BtnUpdate.Visible = false;
                    edit.Text = resoMangers.GetString("Res_Header3");
                    // The open and save buttons depend on the same option flag as on the SD side.
                    if (!DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
                    {
                        edit.BtnSetOpen.Visible = false;
                        edit.BtnSetSaving.Visible = false;
                    }
                    else
                    {
                        edit.BtnSetOpen.Visible = true;
                        edit.BtnSetSaving.Visible = true;
                    }
                    // Only DialogResult.Yes adds the entry.
                    if (edit.ShowDialog() == DialogResult.Yes)
                    {
                        // The row count, including the placeholder, is taken before the list
                        // grows. It gives the insert index and order number.
                        int iSDCount = m_SDCPurposeDataDataGridView.Rows.Count;
                        // The entry is appended to LRSettingsXML and SET.xml is rewritten before
                        // the grid row is added.
                        AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, true, false);
                        if (iSDCount < 1)
                        {
                            // The PC side reads MainWindow.FileSuccess, while the SD side reads
                            // LR5092SDCardSet.FileSuccess.
                            if (MainWindow.FileSuccess)
                            {
                                m_SDCPurposeDataDataGridView.Rows.Add(new object[]
                                                                  {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                            }
                            else
                            {
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                
                                USBError.ShowDialog();
                                return;
                            }
                        }
                        else
                        {
                            if (MainWindow.FileSuccess)
                            {
                                // The new row goes before the placeholder at index iSDCount - 1.
                                // With 5 entries (6 rows) it lands at index 5 and shows order 6.
                                m_SDCPurposeDataDataGridView.Rows.Insert(iSDCount - 1, new object[]
                                                                  {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                // The new row gets delete and edit button cells so later clicks
                                // reach the delete and edit paths.
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                                // At 17 rows (16 entries plus the placeholder) adding is turned
                                // off, and the method returns.
                                if (m_SDCPurposeDataDataGridView.Rows.Count > 16)  // 1.6.0.7
                                {
                                    m_SDCPurposeDataDataGridView.AllowUserToAddRows = false;
                                    return;
                                }
                            }
                            else
                            {
                                // If the flag reports failure no row is added, although the entry
                                // has already been appended to LRSettingsXML and written.
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                
                                USBError.ShowDialog();
                                return;
                            }
                        }
                    }
                }
                #endregion
            }
            else
            {
                #region Edit
                // Edit path for a PC data row with an edit button cell in column 2.
                if (e.ColumnIndex == 2)
                {
                    if (m_SDCPurposeDataDataGridView.CurrentCell is DataGridViewButtonCellEdi)
                    {
                        // The dialog gets the clicked row index, with flag 2 and dANDe true.
                        edit = new ISDCardSetEdit(e.RowIndex);
                        edit.flag = 2;
                        edit.dANDe = true;
                        edit.Text = resoMangers.GetString("Res_Header2");
                        if (!DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction)
                        {
                            edit.BtnSetOpen.Visible = false;
                            edit.BtnSetSaving.Visible = false;
                        }
                        else
                        {
                            edit.BtnSetOpen.Visible = true;
                            edit.BtnSetSaving.Visible = true;
                        }
                        // At exactly 16 rows, BtnAdd and the title depend on whether the
                        // placeholder is on, just as on the SD side.
                        if (m_SDCPurposeDataDataGridView.Rows.Count == 16)  // 1.6.0.7
                        {
                            if (!m_SDCPurposeDataDataGridView.AllowUserToAddRows)
                            {
                                edit.Text = resoMangers.GetString("Res_Header1");
                                edit.BtnAdd.Visible = false;
                            }
                            else
                            {
                                edit.Text = resoMangers.GetString("Res_Header2");
                                edit.BtnAdd.Visible = true;
                            }
                        }
                        DialogResult dialogResult = edit.ShowDialog();
                        // Yes adds the dialog's values as a new entry; OK replaces the clicked
                        // one.
                        if (dialogResult == DialogResult.Yes) //添加
                        {
                            // On this side the entry is appended before the row count is read, but
                            // appending changes only the list, not the grid, so the count still
                            // includes the placeholder.
                            AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, true, false);
                            int iSDCount = m_SDCPurposeDataDataGridView.Rows.Count;
                            if (iSDCount < 1)
                            {
                                if (MainWindow.FileSuccess)
                                {
                                    m_SDCPurposeDataDataGridView.Rows.Add(new object[]
                                                                      {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                }
                                else
                                {
                                    USBError = new ISDCardUSBError();
                                    USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                    
                                    USBError.ShowDialog();
                                    return;
                                }
                            }
                            else
                            {
                                if (MainWindow.FileSuccess)
                                {
                                    // The new row goes in at index iSDCount - 1, just before the
                                    // placeholder.
                                    m_SDCPurposeDataDataGridView.Rows.Insert(iSDCount - 1, new object[]
                                                                      {  false , "" , "" , iSDCount.ToString(),
                                                                      PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind), LR5092CollectorSet.LRSettings.SerialNumber.ToString(),
                                                                      LR5092CollectorSet.LRSettings.ModuleComment, LR5092CollectorSet.LRSettings.CH1_Comment, LR5092CollectorSet.LRSettings.CH2_Comment , LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec) ,
                                                                      LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod), LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod });
                                    DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                    m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column1"] = cellDel;
                                    DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                    m_SDCPurposeDataDataGridView.Rows[iSDCount - 1].Cells["Column2"] = cellEdi;
                                    // More than 16 rows means 16 entries plus the placeholder, so
                                    // adding is turned off.
                                    if (m_SDCPurposeDataDataGridView.Rows.Count > 16)  // 1.6.0.7
                                    {
                                        m_SDCPurposeDataDataGridView.AllowUserToAddRows = false;
                                    }
                                }
                                else
                                {
                                    USBError = new ISDCardUSBError();
                                    USBError.label5.Text = resoMangert.GetString("Res_Err1")
                                        + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                                    
                                    USBError.ShowDialog();
                                    return;
                                }
                            }
                        }
                        else if (dialogResult == DialogResult.OK) //编辑
                        {
                            // Replaces LRSettingsXML[e.RowIndex] and rewrites SET.xml. Unlike the
                            // SD side, no kind comparison takes place.
                            AddOrUpdateSDCardSetSaveMDMCompileData(e.RowIndex, false, false);
                            if (MainWindow.FileSuccess)
                            {
                                // The row text is refreshed in place from LRSettings when
                                // MainWindow.FileSuccess is set.
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column4"].Value = PublicClass.ConvertOption(LR5092CollectorSet.LRSettings.ModuleKind);
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column5"].Value = LR5092CollectorSet.LRSettings.SerialNumber.ToString();
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column6"].Value = LR5092CollectorSet.LRSettings.ModuleComment;
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column7"].Value = LR5092CollectorSet.LRSettings.CH1_Comment;
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column8"].Value = LR5092CollectorSet.LRSettings.CH2_Comment;
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column9"].Value = LRset.IntervalSec(LR5092CollectorSet.LRSettings.IntervalSec);
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column10"].Value = LRset.RecStartMethod(LR5092CollectorSet.LRSettings.RecStartMethod);
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column11"].Value = LRset.RecStopMethod(LR5092CollectorSet.LRSettings.RecStopMethod);
                                m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column12"].Value = LR5092CollectorSet.GetRecMode()[LR5092CollectorSet.LRSettings.RecMode].RecordMod;
                            }
                            else
                            {
                                // On failure the row keeps its previous text.
                                USBError = new ISDCardUSBError();
                                USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");

                                USBError.ShowDialog();
                            }
                        }
                    }
                }
                #endregion
            }
        }

        /// <summary>
        /// Toggles the SD row's check box by hand, because column 0 is read-only and the grid does
        /// not toggle it.
        /// </summary>
        private void SDCSoureDateDataGridView_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 0)
            {
                // RowIndex -1 is the header row and is skipped, as are indices at or past the row
                // count.
                if ((e.RowIndex < m_SDCSoureDateDataGridView.Rows.Count) && (e.RowIndex > -1))
                {
                    // Only a cell whose runtime type name is exactly DataGridViewCheckBoxCell is
                    // toggled. The blank text cells put into placeholder rows do not match, so
                    // they cannot be checked.
                    Type type = m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells["Column0"].GetType();
                    String Strin = type.Name;
                    if (Strin.Equals("DataGridViewCheckBoxCell"))
                    {
                        // EditedFormattedValue is the state currently shown, and Value is set to
                        // its opposite. The copy buttons later read EditedFormattedValue, so they
                        // see the toggled state.
                        if ((bool)m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells[0].EditedFormattedValue)
                        {
                            m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells[0].Value = false;
                        }
                        else
                        {
                            m_SDCSoureDateDataGridView.Rows[e.RowIndex].Cells[0].Value = true;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same manual toggle for the PC grid's read-only check box column.
        /// </summary>
        private void SDCPurposeDataDataGridView_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 0)
            {
                // Header clicks (RowIndex -1) and indices past the last row are ignored.
                if ((e.RowIndex < m_SDCPurposeDataDataGridView.Rows.Count) && (e.RowIndex > -1))
                {
                    Type type = m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells["Column0"].GetType();
                    String Strin = type.Name;
                    // The type name must match exactly, so placeholder rows with a text cell in
                    // Column0 are skipped.
                    if (Strin.Equals("DataGridViewCheckBoxCell"))
                    {
                        // The check box is set to the opposite of the state it shows now.
                        if ((bool)m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells[0].EditedFormattedValue)
                        {
                            m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells[0].Value = false;
                        }
                        else
                        {
                            m_SDCPurposeDataDataGridView.Rows[e.RowIndex].Cells[0].Value = true;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Copies every checked PC row into the SD side. The chosen entries are converted to
        /// LR5000Settings and written to a SET file through CreatSETfile, as long as the SD count
        /// stays at 16 or below. If LR5092SDCardSet.FileSuccess is set afterwards, each entry is
        /// added to LRSettingsList and inserted into the SD grid.
        /// </summary>
        private void SDCAdditionalSoureButton_Click(object sender, EventArgs e)
        {
            int isdNumTemp = 0;
            int iCheckBoxIsTrue = 0;
            // l_sd supplies CreatSETfile and the display text methods for the inserted rows.
            LR5092SDCardSet l_sd = new LR5092SDCardSet();
            #region 添加数据到SD
            List<LR5000Settings> l_Listtemp = new List<LR5000Settings>();
            SDSetXml sd = new SDSetXml();
            LR5000Settings LRListTemp = null;
            // PC grid row i is read for LRSettingsXML[i]. The loop stops at the list count, so the
            // placeholder row is never cast to bool.
            for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
            {
                if ((bool)m_SDCPurposeDataDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                {
                    LRListTemp = new LR5000Settings();
                    sd = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                    // Reverse field mapping from SDSetXml to LR5000Settings: ModuleNum to
                    // ModuleKind, Serial to SerialNumber, Recstar and Recstop to the start and
                    // stop methods.
                    LRListTemp.ModuleKind = sd.ModuleNum;
                    LRListTemp.SerialNumber = sd.Serial;
                    LRListTemp.ModuleComment = sd.ModuleComment;
                    LRListTemp.IntervalSec = sd.IntervalSec;
                    LRListTemp.RecStartMethod = sd.Recstar;
                    LRListTemp.RecStopMethod = sd.Recstop;
                    LRListTemp.RecStartTime = sd.RecstartTime;
                    LRListTemp.RecStopTime = sd.RecstopTime;
                    LRListTemp.RecMode = sd.RecMode;

                    LRListTemp.SaveHour = sd.SaveHour;
                    LRListTemp.AutoDispOff = sd.AutoDispOff;
                    LRListTemp.RecMode = sd.RecMode;
                    LRListTemp.LR5092_SendComment = sd.LR5092_SendComment;
                    LRListTemp.SaveLastData = sd.SaveLastData;

                    // Channel fields map back the other way: CHComment to CH1_Comment,
                    // ScalingSetting to Scaling, UintString to UnitString, DpPoiint to DpPoint.
                    LRListTemp.CH1.Enabled = sd.CH1.Enabled;
                    LRListTemp.CH1_Comment = sd.CH1.CHComment;
                    LRListTemp.CH1.Range = sd.CH1.Range;
                    LRListTemp.CH1.Filter = sd.CH1.Filter;
                    LRListTemp.CH1.PreheatSec = sd.CH1.PreheatSec;
                    LRListTemp.CH1.Scaling.A = sd.CH1.ScalingSetting.A;
                    LRListTemp.CH1.Scaling.B = sd.CH1.ScalingSetting.B;
                    LRListTemp.CH1.Scaling.Exp = sd.CH1.ScalingSetting.Exp;
                    LRListTemp.CH1.Scaling.UnitString = sd.CH1.ScalingSetting.UintString;
                    LRListTemp.CH1.Scaling.DpPoint = sd.CH1.ScalingSetting.DpPoiint;
                    LRListTemp.CH1.Scaling.SourceData1 = sd.CH1.ScalingSetting.SourceData1;
                    LRListTemp.CH1.Scaling.SourceData2 = sd.CH1.ScalingSetting.SourceData2;
                    LRListTemp.CH1.Scaling.DestinationData1 = sd.CH1.ScalingSetting.DestinationData1;
                    LRListTemp.CH1.Scaling.DestinationData2 = sd.CH1.ScalingSetting.DestinationData2;
                    LRListTemp.CH1.Scaling.SettingMethod_Example = sd.CH1.ScalingSetting.SettingMethod;
                    LRListTemp.CH1.UnitString = sd.CH1.UintString;
                    LRListTemp.CH1.Scaling.Enabeled = sd.CH1.ScalingSetting.Enabeled; ;
                    LRListTemp.CH1.Alarm.Enabled = sd.CH1.Alarm.Enabled;
                    LRListTemp.CH1.Alarm.HiLimt = sd.CH1.Alarm.HiLimt;
                    LRListTemp.CH1.Alarm.LoLimit = sd.CH1.Alarm.LoLimit;
                    LRListTemp.CH1.Alarm.Output = sd.CH1.Alarm.Output;

                    LRListTemp.CH2.Enabled = sd.CH2.Enabled;
                    LRListTemp.CH2_Comment = sd.CH2.CHComment;
                    LRListTemp.CH2.Range = sd.CH2.Range;
                    LRListTemp.CH2.Filter = sd.CH2.Filter;
                    LRListTemp.CH2.PreheatSec = sd.CH2.PreheatSec;
                    LRListTemp.CH2.Scaling.A = sd.CH2.ScalingSetting.A;
                    LRListTemp.CH2.Scaling.B = sd.CH2.ScalingSetting.B;
                    LRListTemp.CH2.Scaling.Exp = sd.CH2.ScalingSetting.Exp;
                    LRListTemp.CH2.Scaling.UnitString = sd.CH2.ScalingSetting.UintString;
                    LRListTemp.CH2.Scaling.DpPoint = sd.CH2.ScalingSetting.DpPoiint;
                    LRListTemp.CH2.Scaling.SourceData1 = sd.CH2.ScalingSetting.SourceData1;
                    LRListTemp.CH2.Scaling.SourceData2 = sd.CH2.ScalingSetting.SourceData2;
                    LRListTemp.CH2.Scaling.DestinationData1 = sd.CH2.ScalingSetting.DestinationData1;
                    LRListTemp.CH2.Scaling.DestinationData2 = sd.CH2.ScalingSetting.DestinationData2;
                    LRListTemp.CH2.Scaling.SettingMethod_Example = sd.CH2.ScalingSetting.SettingMethod;
                    LRListTemp.CH2.UnitString = sd.CH2.UintString;
                    LRListTemp.CH2.Scaling.Enabeled = sd.CH2.ScalingSetting.Enabeled; ;
                    LRListTemp.CH2.Alarm.Enabled = sd.CH2.Alarm.Enabled;
                    LRListTemp.CH2.Alarm.HiLimt = sd.CH2.Alarm.HiLimt;
                    LRListTemp.CH2.Alarm.LoLimit = sd.CH2.Alarm.LoLimit;
                    LRListTemp.CH2.Alarm.Output = sd.CH2.Alarm.Output;

                    // Each checked entry becomes one element of l_Listtemp, in grid order.
                    l_Listtemp.Add(LRListTemp);
                }
            }
            #endregion
            // Counts the checked PC rows. A count of zero means nothing is written and no dialog
            // appears.
            for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
            {
                if ((bool)m_SDCPurposeDataDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                {
                    isdNumTemp++;
                }
            }

            if (isdNumTemp != 0)
            {

                // The SD side may hold at most 16 entries. With 10 stored, 6 checked gives 16 < 17
                // and goes ahead, while 7 checked gives 17 and shows ISDCardSetAddToMax instead.
                if ((isdNumTemp + LR5092SDCardSet.LRSettingsList.Count) < 17)
                {
                    // The shared byte buffer is cleared, then filled by
                    // ConvLR5000Settings_to_Bytes for all checked entries together. The whole
                    // batch goes to CreatSETfile in one call.
                    LR5000Setting.Clear();
                    SerialCommunicationClass.ConvLR5000Settings_to_Bytes(l_Listtemp, ref LR5000Setting);
                    l_sd.CreatSETfile(l_Listtemp, LR5000Setting);
                }
                else
                {
                    m_ISDCardSetAddToMax = new ISDCardSetAddToMax();
                    m_ISDCardSetAddToMax.ShowDialog();
                }
            }
            // Repeats the test above, so the grid and list are updated only when the file step was
            // attempted.
            if (isdNumTemp != 0 && (isdNumTemp + LR5092SDCardSet.LRSettingsList.Count) < 17)
            {
                // The rows and LRSettingsList entries are added only when
                // LR5092SDCardSet.FileSuccess is set after CreatSETfile.
                if (LR5092SDCardSet.FileSuccess)
                {
                    // Counts the checked rows again from the same grid state, giving the same
                    // number as isdNumTemp.
                    for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                    {
                        if ((bool)m_SDCPurposeDataDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                        {
                            iCheckBoxIsTrue++;
                        }
                    }
                    // The same 16-entry test as before, now on the recount.
                    if ((iCheckBoxIsTrue + LR5092SDCardSet.LRSettingsList.Count) < 17)
                    {
                        int iTemp = 0;
                        for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                        {
                            if ((bool)m_SDCPurposeDataDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                            {
                                // Each checked entry is converted again into a new LR5000Settings
                                // with the same field mapping as above. The list gets these new
                                // objects, not the ones passed to CreatSETfile.
                                LRListTemp = new LR5000Settings();
                                sd = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                                LRListTemp.ModuleKind = sd.ModuleNum;
                                LRListTemp.SerialNumber = sd.Serial;
                                LRListTemp.ModuleComment = sd.ModuleComment;
                                LRListTemp.IntervalSec = sd.IntervalSec;
                                LRListTemp.RecStartMethod = sd.Recstar;
                                LRListTemp.RecStopMethod = sd.Recstop;
                                LRListTemp.RecStartTime = sd.RecstartTime;
                                LRListTemp.RecStopTime = sd.RecstopTime;
                                LRListTemp.RecMode = sd.RecMode;
                                LRListTemp.SaveHour = sd.SaveHour;
                                LRListTemp.AutoDispOff = sd.AutoDispOff;
                                LRListTemp.RecMode = sd.RecMode;
                                LRListTemp.LR5092_SendComment = sd.LR5092_SendComment;
                                LRListTemp.SaveLastData = sd.SaveLastData;

                                LRListTemp.CH1.Enabled = sd.CH1.Enabled;
                                LRListTemp.CH1_Comment = sd.CH1.CHComment;
                                LRListTemp.CH1.Range = sd.CH1.Range;
                                LRListTemp.CH1.Filter = sd.CH1.Filter;
                                LRListTemp.CH1.PreheatSec = sd.CH1.PreheatSec;
                                LRListTemp.CH1.Scaling.A = sd.CH1.ScalingSetting.A;
                                LRListTemp.CH1.Scaling.B = sd.CH1.ScalingSetting.B;
                                LRListTemp.CH1.Scaling.Exp = sd.CH1.ScalingSetting.Exp;
                                LRListTemp.CH1.Scaling.UnitString = sd.CH1.ScalingSetting.UintString;
                                LRListTemp.CH1.Scaling.DpPoint = sd.CH1.ScalingSetting.DpPoiint;
                                LRListTemp.CH1.Scaling.SourceData1 = sd.CH1.ScalingSetting.SourceData1;
                                LRListTemp.CH1.Scaling.SourceData2 = sd.CH1.ScalingSetting.SourceData2;
                                LRListTemp.CH1.Scaling.DestinationData1 = sd.CH1.ScalingSetting.DestinationData1;
                                LRListTemp.CH1.Scaling.DestinationData2 = sd.CH1.ScalingSetting.DestinationData2;
                                LRListTemp.CH1.Scaling.SettingMethod_Example = sd.CH1.ScalingSetting.SettingMethod;
                                LRListTemp.CH1.UnitString = sd.CH1.UintString;
                                LRListTemp.CH1.Scaling.Enabeled = sd.CH1.ScalingSetting.Enabeled; ;
                                LRListTemp.CH1.Alarm.Enabled = sd.CH1.Alarm.Enabled;
                                LRListTemp.CH1.Alarm.HiLimt = sd.CH1.Alarm.HiLimt;
                                LRListTemp.CH1.Alarm.LoLimit = sd.CH1.Alarm.LoLimit;
                                LRListTemp.CH1.Alarm.Output = sd.CH1.Alarm.Output;

                                LRListTemp.CH2.Enabled = sd.CH2.Enabled;
                                LRListTemp.CH2_Comment = sd.CH2.CHComment;
                                LRListTemp.CH2.Range = sd.CH2.Range;
                                LRListTemp.CH2.Filter = sd.CH2.Filter;
                                LRListTemp.CH2.PreheatSec = sd.CH2.PreheatSec;
                                LRListTemp.CH2.Scaling.A = sd.CH2.ScalingSetting.A;
                                LRListTemp.CH2.Scaling.B = sd.CH2.ScalingSetting.B;
                                LRListTemp.CH2.Scaling.Exp = sd.CH2.ScalingSetting.Exp;
                                LRListTemp.CH2.Scaling.UnitString = sd.CH2.ScalingSetting.UintString;
                                LRListTemp.CH2.Scaling.DpPoint = sd.CH2.ScalingSetting.DpPoiint;
                                LRListTemp.CH2.Scaling.SourceData1 = sd.CH2.ScalingSetting.SourceData1;
                                LRListTemp.CH2.Scaling.SourceData2 = sd.CH2.ScalingSetting.SourceData2;
                                LRListTemp.CH2.Scaling.DestinationData1 = sd.CH2.ScalingSetting.DestinationData1;
                                LRListTemp.CH2.Scaling.DestinationData2 = sd.CH2.ScalingSetting.DestinationData2;
                                LRListTemp.CH2.Scaling.SettingMethod_Example = sd.CH2.ScalingSetting.SettingMethod;
                                LRListTemp.CH2.UnitString = sd.CH2.UintString;
                                LRListTemp.CH2.Scaling.Enabeled = sd.CH2.ScalingSetting.Enabeled; ;
                                LRListTemp.CH2.Alarm.Enabled = sd.CH2.Alarm.Enabled;
                                LRListTemp.CH2.Alarm.HiLimt = sd.CH2.Alarm.HiLimt;
                                LRListTemp.CH2.Alarm.LoLimit = sd.CH2.Alarm.LoLimit;
                                LRListTemp.CH2.Alarm.Output = sd.CH2.Alarm.Output;

                                // iTemp is the SD row count before the insert. With 4 entries plus
                                // the placeholder it is 5, so the row goes in at index 4 with
                                // order 5.
                                iTemp = m_SDCSoureDateDataGridView.Rows.Count;
                                m_SDCSoureDateDataGridView.Rows.Insert(iTemp - 1, new object[]
                                                                  {  false , "" , "" , iTemp.ToString(),
                                                                      PublicClass.ConvertOption(LRListTemp.ModuleKind), LRListTemp.SerialNumber.ToString(),
                                                                      LRListTemp.ModuleComment, LRListTemp.CH1_Comment, LRListTemp.CH2_Comment , l_sd.IntervalSec(LRListTemp.IntervalSec) ,
                                                                      l_sd.RecStartMethod(LRListTemp.RecStartMethod), l_sd.RecStopMethod(LRListTemp.RecStopMethod) ,LR5092CollectorSet.GetRecMode()[LRListTemp.RecMode].RecordMod });
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                // The inserted row gets delete and edit button cells, and its
                                // entry is appended to LRSettingsList at the same index.
                                m_SDCSoureDateDataGridView.Rows[iTemp - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCSoureDateDataGridView.Rows[iTemp - 1].Cells["Column2"] = cellEdi;
                                LR5092SDCardSet.LRSettingsList.Add(LRListTemp);
                            }
                        }

                        // Column 8 of the SD grid is shown if any SD entry now has kind 100, 102
                        // or 107.
                        int iNum = GetIsTowMode(true);
                        if (iNum > 0)
                        {
                            m_SDCSoureDateDataGridView.Columns[8].Visible = true;
                        }
                        else
                        {
                            m_SDCSoureDateDataGridView.Columns[8].Visible = false;
                        }
                        // With 16 or more entries the placeholder is turned off; below that it is
                        // turned on.
                        if (LR5092SDCardSet.LRSettingsList.Count >= 16)
                        {
                            m_SDCSoureDateDataGridView.AllowUserToAddRows = false;
                        }
                        else
                        {
                            m_SDCSoureDateDataGridView.AllowUserToAddRows = true;
                        }
                    }
                    else
                    {
                        // Shown when the recount would pass 16 entries.
                        m_ISDCardSetAddToMax = new ISDCardSetAddToMax();
                        m_ISDCardSetAddToMax.ShowDialog();
                    }
                }
                else
                {
                    // The file step reported failure, so nothing is added.
                    USBError = new ISDCardUSBError();
                    USBError.label5.Text = resoMangert.GetString("Res_Err1") + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                    USBError.ShowDialog();
                }
            }

        }

        /// <summary>
        /// Copies every checked SD row into the PC side. If the PC count stays at 16 or below, it
        /// calls MainWindow.sendsXML before copying, reads MainWindow.FileSuccess, and converts
        /// each checked LR5000Settings to an SDSetXml. Those entries are inserted into the PC grid
        /// and LRSettingsXML, and sendsXML is called again. The control's ParentForm must be a
        /// MainWindow, or the cast throws.
        /// </summary>
        private void SDCAdditionalPurposeButtonButton_Click(object sender, EventArgs e)
        {
            int isdNumTemp = 0;
            int iCheckBoxIsTrue = 0;
            LR5092SDCardSet l_sd = new LR5092SDCardSet();
            // SD grid row i is read for LRSettingsList[i], and the placeholder is never reached.
            for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
            {
                if ((bool)m_SDCSoureDateDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                {
                    isdNumTemp++;
                }
            }
            if (isdNumTemp != 0)
            {
                // Allowed only while checked plus stored PC entries stay at 16 or below. With 12
                // stored, 4 checked passes and 5 does not.
                if ((isdNumTemp + LR5092SDCardSet.LRSettingsXML.Count) < 17)
                {
                    ((MainWindow)(this.ParentForm)).sendsXML();
                }
                else
                {
                    m_ISDCardSetAddToMax = new ISDCardSetAddToMax();
                    m_ISDCardSetAddToMax.ShowDialog();
                }
            }
            // Repeats the limit test, so copying happens only on the path where sendsXML was
            // called.
            if (isdNumTemp != 0 && (isdNumTemp + LR5092SDCardSet.LRSettingsXML.Count) < 17)
            {
                // The copying goes ahead only if MainWindow.FileSuccess is set after that first
                // sendsXML call.
                if (MainWindow.FileSuccess)
                {
                    for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
                    {
                        if ((bool)m_SDCSoureDateDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                        {
                            iCheckBoxIsTrue++;
                        }
                    }
                    // Same 16-entry test on the recount of checked rows.
                    if ((iCheckBoxIsTrue + LR5092SDCardSet.LRSettingsXML.Count) < 17)
                    {
                        LR5000Settings LR5000SettingTemp = null;
                        int iTemp = 0;
                        for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
                        {
                            if ((bool)m_SDCSoureDateDataGridView.Rows[i].Cells[0].EditedFormattedValue)
                            {
                                LR5000SettingTemp = new LR5000Settings();
                                // Reads the stored SD entry for row i. The LR5000Settings created
                                // on the line before is replaced right away.
                                LR5000SettingTemp = (LR5000Settings)LR5092SDCardSet.LRSettingsList[i];
                                // A new SDSetXml is filled from that entry. SetNum is not assigned
                                // here.
                                SDSetXml sds = new SDSetXml();
                                // Field mapping in the SD-to-PC direction: ModuleKind to
                                // ModuleNum, SerialNumber to Serial, the start and stop methods to
                                // Recstar and Recstop.
                                sds.ModuleNum = LR5000SettingTemp.ModuleKind;
                                sds.Serial = LR5000SettingTemp.SerialNumber;
                                sds.ModuleComment = LR5000SettingTemp.ModuleComment;
                                sds.IntervalSec = LR5000SettingTemp.IntervalSec;
                                sds.Recstar = LR5000SettingTemp.RecStartMethod;
                                sds.Recstop = LR5000SettingTemp.RecStopMethod;
                                sds.RecstartTime = LR5000SettingTemp.RecStartTime;
                                sds.RecstopTime = LR5000SettingTemp.RecStopTime;
                                sds.SaveHour = LR5000SettingTemp.SaveHour;
                                sds.AutoDispOff = LR5000SettingTemp.AutoDispOff;
                                sds.RecMode = LR5000SettingTemp.RecMode;
                                sds.LR5092_SendComment = LR5000SettingTemp.LR5092_SendComment;
                                sds.SaveLastData = LR5000SettingTemp.SaveLastData;

                                // Channel mapping: CH1_Comment to CHComment, Scaling to
                                // ScalingSetting, UnitString to UintString, DpPoint to DpPoiint,
                                // SettingMethod_Example to SettingMethod.
                                sds.CH1.Enabled = LR5000SettingTemp.CH1.Enabled;
                                sds.CH1.CHComment = LR5000SettingTemp.CH1_Comment;
                                sds.CH1.Range = LR5000SettingTemp.CH1.Range;
                                sds.CH1.Filter = LR5000SettingTemp.CH1.Filter;
                                sds.CH1.PreheatSec = LR5000SettingTemp.CH1.PreheatSec;
                                sds.CH1.ScalingSetting.A = LR5000SettingTemp.CH1.Scaling.A;
                                sds.CH1.ScalingSetting.B = LR5000SettingTemp.CH1.Scaling.B;
                                sds.CH1.ScalingSetting.Exp = LR5000SettingTemp.CH1.Scaling.Exp;
                                sds.CH1.ScalingSetting.UintString = LR5000SettingTemp.CH1.Scaling.UnitString;
                                sds.CH1.ScalingSetting.DpPoiint = LR5000SettingTemp.CH1.Scaling.DpPoint;
                                sds.CH1.ScalingSetting.SourceData1 = LR5000SettingTemp.CH1.Scaling.SourceData1;
                                sds.CH1.ScalingSetting.SourceData2 = LR5000SettingTemp.CH1.Scaling.SourceData2;
                                sds.CH1.ScalingSetting.DestinationData1 = LR5000SettingTemp.CH1.Scaling.DestinationData1;
                                sds.CH1.ScalingSetting.DestinationData2 = LR5000SettingTemp.CH1.Scaling.DestinationData2;
                                sds.CH1.ScalingSetting.SettingMethod = LR5000SettingTemp.CH1.Scaling.SettingMethod_Example;
                                sds.CH1.UintString = LR5000SettingTemp.CH1.UnitString;
                                sds.CH1.ScalingSetting.Enabeled = LR5000SettingTemp.CH1.Scaling.Enabeled;
                                sds.CH1.Alarm.Enabled = LR5000SettingTemp.CH1.Alarm.Enabled;
                                sds.CH1.Alarm.HiLimt = LR5000SettingTemp.CH1.Alarm.HiLimt;
                                sds.CH1.Alarm.LoLimit = LR5000SettingTemp.CH1.Alarm.LoLimit;
                                sds.CH1.Alarm.Output = LR5000SettingTemp.CH1.Alarm.Output;

                                sds.CH2.Enabled = LR5000SettingTemp.CH2.Enabled;
                                sds.CH2.CHComment = LR5000SettingTemp.CH2_Comment;
                                sds.CH2.Range = LR5000SettingTemp.CH2.Range;
                                sds.CH2.Filter = LR5000SettingTemp.CH2.Filter;
                                sds.CH2.PreheatSec = LR5000SettingTemp.CH2.PreheatSec;
                                sds.CH2.ScalingSetting.A = LR5000SettingTemp.CH2.Scaling.A;
                                sds.CH2.ScalingSetting.B = LR5000SettingTemp.CH2.Scaling.B;
                                sds.CH2.ScalingSetting.Exp = LR5000SettingTemp.CH2.Scaling.Exp;
                                sds.CH2.ScalingSetting.UintString = LR5000SettingTemp.CH2.Scaling.UnitString;
                                sds.CH2.ScalingSetting.DpPoiint = LR5000SettingTemp.CH2.Scaling.DpPoint;
                                sds.CH2.ScalingSetting.SourceData1 = LR5000SettingTemp.CH2.Scaling.SourceData1;
                                sds.CH2.ScalingSetting.SourceData2 = LR5000SettingTemp.CH2.Scaling.SourceData2;
                                sds.CH2.ScalingSetting.DestinationData1 = LR5000SettingTemp.CH2.Scaling.DestinationData1;
                                sds.CH2.ScalingSetting.DestinationData2 = LR5000SettingTemp.CH2.Scaling.DestinationData2;
                                sds.CH2.ScalingSetting.SettingMethod = LR5000SettingTemp.CH2.Scaling.SettingMethod_Example;
                                sds.CH2.UintString = LR5000SettingTemp.CH2.UnitString;
                                sds.CH2.ScalingSetting.Enabeled = LR5000SettingTemp.CH2.Scaling.Enabeled;
                                sds.CH2.Alarm.Enabled = LR5000SettingTemp.CH2.Alarm.Enabled;
                                sds.CH2.Alarm.HiLimt = LR5000SettingTemp.CH2.Alarm.HiLimt;
                                sds.CH2.Alarm.LoLimit = LR5000SettingTemp.CH2.Alarm.LoLimit;
                                sds.CH2.Alarm.Output = LR5000SettingTemp.CH2.Alarm.Output;

                                // iTemp is the PC row count before the insert, placeholder
                                // included, so the new row goes just before the placeholder and
                                // shows order iTemp.
                                iTemp = m_SDCPurposeDataDataGridView.Rows.Count;
                                m_SDCPurposeDataDataGridView.Rows.Insert(iTemp - 1, new object[]
                                                                  {  false , "" , "" , iTemp.ToString(),
                                                                      PublicClass.ConvertOption(sds.ModuleNum), sds.Serial.ToString(),
                                                                      sds.ModuleComment, sds.CH1.CHComment, sds.CH2.CHComment , l_sd.IntervalSec(sds.IntervalSec) ,
                                                                      l_sd.RecStartMethod(sds.Recstar), l_sd.RecStopMethod(sds.Recstop) ,LR5092CollectorSet.GetRecMode()[sds.RecMode].RecordMod });
                                DataGridViewButtonCellDel cellDel = new DataGridViewButtonCellDel();
                                m_SDCPurposeDataDataGridView.Rows[iTemp - 1].Cells["Column1"] = cellDel;
                                DataGridViewButtonCellEdi cellEdi = new DataGridViewButtonCellEdi();
                                m_SDCPurposeDataDataGridView.Rows[iTemp - 1].Cells["Column2"] = cellEdi;
                                // The entry is appended to LRSettingsXML, so its index matches the
                                // row just inserted.
                                LR5092SDCardSet.LRSettingsXML.Add(sds);
                            }
                        }
                        // With 16 or more PC entries the placeholder is turned off; below that it
                        // is turned on.
                        if (LR5092SDCardSet.LRSettingsXML.Count >= 16)  // 1.6.0.7
                        {
                            m_SDCPurposeDataDataGridView.AllowUserToAddRows = false;
                        }
                        else
                        {
                            m_SDCPurposeDataDataGridView.AllowUserToAddRows = true;
                        }
                        // Column 8 of the PC grid is shown if any PC entry has ModuleNum 100, 102
                        // or 107. After that, sendsXML is called a second time, now with the grown
                        // list.
                        int iNum = GetIsTowMode(false);
                        if (iNum > 0)
                        {
                            m_SDCPurposeDataDataGridView.Columns[8].Visible = true;
                        }
                        else
                        {
                            m_SDCPurposeDataDataGridView.Columns[8].Visible = false;
                        }

                        ((MainWindow)(this.ParentForm)).sendsXML();
                    }
                    else
                    {
                        // Shown when the recount would pass 16 PC entries.
                        m_ISDCardSetAddToMax = new ISDCardSetAddToMax();
                        m_ISDCardSetAddToMax.ShowDialog();
                    }
                }
                else
                {
                    // MainWindow.FileSuccess was not set after the first sendsXML call, so nothing
                    // is copied.
                    USBError = new ISDCardUSBError();
                    USBError.label5.Text = resoMangert.GetString("Res_Err1")
                        + LR5092SDCardSet._path.ToString() + resoMangert.GetString("Res_Err2");
                    USBError.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Empties both grids and all five static lists on LR5092SDCardSet, then asks the
        /// MainWindow parent to run ShowOrHideChildWindowMain. Only in-memory state is cleared; no
        /// file is deleted here.
        /// </summary>
        private void SDCResetButton_Click(object sender, EventArgs e)
        {
            // The placeholder flag is left as it was. Clearing rows while AllowUserToAddRows is on
            // still leaves the placeholder row, though its blanked Column0 cell is not restored
            // here.
            m_SDCSoureDateDataGridView.Rows.Clear();
            // setArray and arrSET are not read elsewhere in this class; they are cleared together
            // with saveName and the two settings lists.
            LR5092SDCardSet.setArray.Clear();
            LR5092SDCardSet.saveName.Clear();
            LR5092SDCardSet.arrSET.Clear();
            LR5092SDCardSet.LRSettingsList.Clear();
            LR5092SDCardSet.LRSettingsXML.Clear();
            m_SDCPurposeDataDataGridView.Rows.Clear();
            ((MainWindow)(this.ParentForm)).ShowOrHideChildWindowMain();
        }

        /// <summary>
        /// Same clearing as the reset button, then ShowOrHideChildWindow(0) on the MainWindow
        /// parent.
        /// </summary>
        private void SDCReturnButton_Click(object sender, EventArgs e)
        {
            // Both grids and all the shared lists are emptied before the parent switches windows.
            m_SDCSoureDateDataGridView.Rows.Clear();
            LR5092SDCardSet.setArray.Clear();
            LR5092SDCardSet.saveName.Clear();
            LR5092SDCardSet.arrSET.Clear();
            LR5092SDCardSet.LRSettingsList.Clear();
            LR5092SDCardSet.LRSettingsXML.Clear();
            m_SDCPurposeDataDataGridView.Rows.Clear();
            ((MainWindow)(this.ParentForm)).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// All cell painting for the SD grid goes to LR5092CollectorSet.DgvCellPaint.
        /// </summary>
        private void m_SDCSoureDateDataGridView_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            LR5092CollectorSet.DgvCellPaint(m_SDCSoureDateDataGridView, e);
        }

        /// <summary>
        /// The PC grid uses the same painting method.
        /// </summary>
        private void m_SDCPurposeDataDataGridView_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            LR5092CollectorSet.DgvCellPaint(m_SDCPurposeDataDataGridView, e);
        }
        /// <summary>
        /// 显示资源文件
        /// </summary>
        private void ViewControlText()
        {
            // Captions come from resoManger. Labels 2 and 3 share Res_lbl4, and labels 4 and 6
            // share Res_lbl2.
            label1.Text = resoManger.GetString("Res_lbl1");
            groupBox2.Text =resoManger.GetString("Res_gbx2");
            groupBox3.Text = resoManger.GetString("Res_gbx3");
            label2.Text =resoManger.GetString("Res_lbl4");
            label3.Text =resoManger.GetString("Res_lbl4");
            label4.Text =resoManger.GetString("Res_lbl2");
            label6.Text =resoManger.GetString("Res_lbl2");
            label5.Text =resoManger.GetString("Res_lbl3");
            // The copy, reset and return buttons get their text here. Until then the designer
            // leaves them blank or filled with spaces.
            m_SDCAdditionalSoureButton.Text =resoManger.GetString("Res_btnSD");
            m_SDCAdditionalPurposeButtonButton.Text =resoManger.GetString("Res_btnCpt");
            m_SDCResetButton.Text = resoManger.GetString("Res_btnNex");
            m_SDCReturnButton.Text =resoManger.GetString("Res_btnRtn");
        }

        /// <summary>
        /// Standard control disposal: the designer components container, if any, is disposed, then
        /// the base control.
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
        /// Creates and places the controls. groupBox1 holds the two grid group boxes (SD at x 20,
        /// PC at x 537), the two copy buttons between them, and the reset and return buttons at the
        /// bottom right. It also wires Click on the four buttons, and CellPainting, CellClick and
        /// CellContentClick on both grids, to the handlers above.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_SDCResetButton = new System.Windows.Forms.Button();
            this.m_SDCReturnButton = new System.Windows.Forms.Button();
            this.label3 = new System.Windows.Forms.Label();
            this.m_SDCAdditionalPurposeButtonButton = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.m_SDCAdditionalSoureButton = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.m_SDCPurposeDataDataGridView = new System.Windows.Forms.DataGridView();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.m_ShowImageOneLabel = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.m_SDCSoureDateDataGridView = new System.Windows.Forms.DataGridView();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_SDCPurposeDataDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_SDCSoureDateDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_SDCResetButton);
            this.groupBox1.Controls.Add(this.m_SDCReturnButton);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.m_SDCAdditionalPurposeButtonButton);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.m_SDCAdditionalSoureButton);
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(932, 473);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // m_SDCResetButton
            // 
            this.m_SDCResetButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.m_SDCResetButton.Location = new System.Drawing.Point(697, 428);
            this.m_SDCResetButton.Name = "m_SDCResetButton";
            this.m_SDCResetButton.Size = new System.Drawing.Size(141, 40);
            this.m_SDCResetButton.TabIndex = 6;
            this.m_SDCResetButton.UseVisualStyleBackColor = true;
            this.m_SDCResetButton.Click += new System.EventHandler(this.SDCResetButton_Click);
            // 
            // m_SDCReturnButton
            // 
            this.m_SDCReturnButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.m_SDCReturnButton.Location = new System.Drawing.Point(840, 428);
            this.m_SDCReturnButton.Name = "m_SDCReturnButton";
            this.m_SDCReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_SDCReturnButton.TabIndex = 6;
            this.m_SDCReturnButton.Text = "   ";
            this.m_SDCReturnButton.UseVisualStyleBackColor = true;
            this.m_SDCReturnButton.Click += new System.EventHandler(this.SDCReturnButton_Click);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(424, 228);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(0, 12);
            this.label3.TabIndex = 5;
            // 
            // m_SDCAdditionalPurposeButtonButton
            // 
            this.m_SDCAdditionalPurposeButtonButton.Location = new System.Drawing.Point(413, 246);
            this.m_SDCAdditionalPurposeButtonButton.Name = "m_SDCAdditionalPurposeButtonButton";
            this.m_SDCAdditionalPurposeButtonButton.Size = new System.Drawing.Size(106, 41);
            this.m_SDCAdditionalPurposeButtonButton.TabIndex = 4;
            this.m_SDCAdditionalPurposeButtonButton.Text = "  ";
            this.m_SDCAdditionalPurposeButtonButton.UseVisualStyleBackColor = true;
            this.m_SDCAdditionalPurposeButtonButton.Click += new System.EventHandler(this.SDCAdditionalPurposeButtonButton_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(424, 108);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(0, 12);
            this.label2.TabIndex = 3;
            // 
            // m_SDCAdditionalSoureButton
            // 
            this.m_SDCAdditionalSoureButton.Location = new System.Drawing.Point(413, 125);
            this.m_SDCAdditionalSoureButton.Name = "m_SDCAdditionalSoureButton";
            this.m_SDCAdditionalSoureButton.Size = new System.Drawing.Size(106, 41);
            this.m_SDCAdditionalSoureButton.TabIndex = 2;
            this.m_SDCAdditionalSoureButton.UseVisualStyleBackColor = true;
            this.m_SDCAdditionalSoureButton.Click += new System.EventHandler(this.SDCAdditionalSoureButton_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox3.Controls.Add(this.label6);
            this.groupBox3.Controls.Add(this.m_SDCPurposeDataDataGridView);
            this.groupBox3.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox3.Location = new System.Drawing.Point(537, 34);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(371, 373);
            this.groupBox3.TabIndex = 1;
            this.groupBox3.TabStop = false;
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(282, 306);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(83, 62);
            this.m_ShowImageTwoLabel.TabIndex = 2;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(7, 306);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(0, 12);
            this.label6.TabIndex = 1;
            // 
            // m_SDCPurposeDataDataGridView
            // 
            this.m_SDCPurposeDataDataGridView.AllowUserToResizeRows = false;
            this.m_SDCPurposeDataDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_SDCPurposeDataDataGridView.Location = new System.Drawing.Point(7, 19);
            this.m_SDCPurposeDataDataGridView.Name = "m_SDCPurposeDataDataGridView";
            this.m_SDCPurposeDataDataGridView.RowTemplate.Height = 26;
            this.m_SDCPurposeDataDataGridView.Size = new System.Drawing.Size(358, 280);
            this.m_SDCPurposeDataDataGridView.TabIndex = 0;
            this.m_SDCPurposeDataDataGridView.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.m_SDCPurposeDataDataGridView_CellPainting);
            this.m_SDCPurposeDataDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.SDCPurposeDataDataGridView_CellClick);
            this.m_SDCPurposeDataDataGridView.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.SDCPurposeDataDataGridView_CellContentClick);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.m_ShowImageOneLabel);
            this.groupBox2.Controls.Add(this.label5);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.m_SDCSoureDateDataGridView);
            this.groupBox2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox2.Location = new System.Drawing.Point(20, 34);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(371, 373);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            // 
            // m_ShowImageOneLabel
            // 
            this.m_ShowImageOneLabel.Location = new System.Drawing.Point(315, 304);
            this.m_ShowImageOneLabel.Name = "m_ShowImageOneLabel";
            this.m_ShowImageOneLabel.Size = new System.Drawing.Size(50, 66);
            this.m_ShowImageOneLabel.TabIndex = 3;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.ForeColor = System.Drawing.Color.Red;
            this.label5.Location = new System.Drawing.Point(7, 343);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(0, 12);
            this.label5.TabIndex = 2;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(7, 306);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(0, 12);
            this.label4.TabIndex = 1;
            // 
            // m_SDCSoureDateDataGridView
            // 
            this.m_SDCSoureDateDataGridView.AllowUserToResizeRows = false;
            this.m_SDCSoureDateDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_SDCSoureDateDataGridView.Location = new System.Drawing.Point(7, 19);
            this.m_SDCSoureDateDataGridView.Name = "m_SDCSoureDateDataGridView";
            this.m_SDCSoureDateDataGridView.RowTemplate.Height = 26;
            this.m_SDCSoureDateDataGridView.Size = new System.Drawing.Size(358, 280);
            this.m_SDCSoureDateDataGridView.TabIndex = 0;
            this.m_SDCSoureDateDataGridView.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.m_SDCSoureDateDataGridView_CellPainting);
            this.m_SDCSoureDateDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.SDCSoureDateDataGridView_CellClick);
            this.m_SDCSoureDateDataGridView.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.SDCSoureDateDataGridView_CellContentClick);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(18, 16);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(0, 12);
            this.label1.TabIndex = 0;
            // 
            // ISDCardSetManipulate
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "ISDCardSetManipulate";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_SDCPurposeDataDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_SDCSoureDateDataGridView)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
