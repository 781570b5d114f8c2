/*
 * Shows the settings read from a data collector in two read-only grids bound to the static tables
 * dtMemory and dtSD, so the form shows whatever rows those tables hold when it opens. OK clears
 * the shown SD card sets, hands the read and shown settings to SwapLR5092Settings, writes a
 * non-blank module comment into every row of both tables, then has the owning MainWindow keep the
 * ticked parts and rebind its grids. Cancel closes through the button's DialogResult. The form
 * must be shown with a MainWindow as Owner, since OK casts to it.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// The settings read from a data collector: the collector's own settings (dtMemory) and the
    /// SD card sets (dtSD), and the module comment. OK keeps the ticked parts on the PC
    /// (MainWindow.SerializerXML).
    /// </summary>
    public class IDataCollectorSetReadToPC : Form
    {
        /// <summary>
        /// The collector's own settings read, one row.
        /// </summary>
        public static DataTable dtMemory = NewSettingTable();

        /// <summary>
        /// The SD card sets read, one row each.
        /// </summary>
        public static DataTable dtSD = NewSettingTable();

        public TextBox TxtModuleComment;
        private CheckBox ChkBasicSet;
        private CheckBox ChkSDSet;
        private DataGridView DgvMemory;
        private DataGridView DgvSD;
        private Button BtnOK;
        private Button BtnCancel;

        public IDataCollectorSetReadToPC()
        {
            InitializeComponent();
            this.Text = Application.ProductName;
            ChkBasicSet.Text = "ChkBasicSet";
            ChkSDSet.Text = "ChkSDSet";
            BtnOK.Text = DialogResult.OK.ToString();
            BtnCancel.Text = DialogResult.Cancel.ToString();
            // Both grids bind to the shared static tables, so rows added to them later also appear
            // here.
            DgvMemory.DataSource = dtMemory;
            DgvSD.DataSource = dtSD;
        }

        private static DataTable NewSettingTable()
        {
            DataTable dt = new DataTable();
            foreach (string strColumn in new string[] { "Index", "KindName", "ModuleComment", "CH1Comment", "CH2Comment", "Interval", "StartMethod", "StopMethod", "RecMode", "CollectorModuleComment" })
            {
                dt.Columns.Add(strColumn, typeof(string));
            }
            // These three columns are typed, so any row must hold an int, an int and a bool here,
            // while the ten above take strings.
            dt.Columns.Add("CollectorModuleNum", typeof(int));
            dt.Columns.Add("CollectorSerial", typeof(int));
            dt.Columns.Add("IsMachine", typeof(bool));
            return dt;
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            // The settings read take the place of the shown ones (LR5092Settings), which
            // SerializerXML keeps and the screen shows.
            LR5092.LR5092CollectorSet.LR5092Settings.SD_LR5000Settings.Clear();
            // The Clear comes first so the SD sets shown before the read do not stay beside the
            // ones taken from it.
            LR5092.LR5092CollectorSet.SwapLR5092Settings(LR5092.LR5092CollectorSet.LR5092SettingsRead, LR5092.LR5092CollectorSet.LR5092Settings);
            // SerializerXML keeps the collector's comment of these rows: a comment read (not blank)
            // takes the place of the one in the PC's collector list, as BindMemoryDataSource shows it.
            if (TxtModuleComment.Text.Trim() != "")
            {
                foreach (DataTable dt in new DataTable[] { dtMemory, dtSD })
                {
                    foreach (DataRow dr in dt.Rows)
                    {
                        // The untrimmed text is stored, so " A " is kept with its spaces; an empty
                        // table simply gets nothing.
                        dr["CollectorModuleComment"] = TxtModuleComment.Text;
                    }
                }
            }
            ((MainWindow)this.Owner).SerializerXML(ChkBasicSet.Checked, ChkSDSet.Checked);
            ((MainWindow)this.Owner).BindMemoryDataSource();
            ((MainWindow)this.Owner).BindSDDataSource();
            // Setting DialogResult closes the form when it is shown modally, after the owner has
            // already saved and rebound.
            this.DialogResult = DialogResult.OK;
        }

        private void InitializeComponent()
        {
            this.TxtModuleComment = new System.Windows.Forms.TextBox();
            this.ChkBasicSet = new System.Windows.Forms.CheckBox();
            this.ChkSDSet = new System.Windows.Forms.CheckBox();
            this.DgvMemory = new System.Windows.Forms.DataGridView();
            this.DgvSD = new System.Windows.Forms.DataGridView();
            this.BtnOK = new System.Windows.Forms.Button();
            this.BtnCancel = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.DgvMemory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.DgvSD)).BeginInit();
            this.SuspendLayout();
            // 
            // TxtModuleComment
            // 
            this.TxtModuleComment.Location = new System.Drawing.Point(12, 12);
            this.TxtModuleComment.Name = "TxtModuleComment";
            this.TxtModuleComment.ReadOnly = true;
            this.TxtModuleComment.Size = new System.Drawing.Size(300, 19);
            this.TxtModuleComment.TabIndex = 0;
            // 
            // ChkBasicSet
            // 
            this.ChkBasicSet.AutoSize = true;
            this.ChkBasicSet.Checked = true;
            this.ChkBasicSet.Location = new System.Drawing.Point(12, 40);
            this.ChkBasicSet.Name = "ChkBasicSet";
            this.ChkBasicSet.TabIndex = 1;
            // 
            // DgvMemory
            // 
            this.DgvMemory.AllowUserToAddRows = false;
            this.DgvMemory.Location = new System.Drawing.Point(12, 62);
            this.DgvMemory.Name = "DgvMemory";
            this.DgvMemory.ReadOnly = true;
            this.DgvMemory.RowHeadersVisible = false;
            this.DgvMemory.Size = new System.Drawing.Size(760, 60);
            this.DgvMemory.TabIndex = 2;
            // 
            // ChkSDSet
            // 
            this.ChkSDSet.AutoSize = true;
            this.ChkSDSet.Checked = true;
            this.ChkSDSet.Location = new System.Drawing.Point(12, 132);
            this.ChkSDSet.Name = "ChkSDSet";
            this.ChkSDSet.TabIndex = 3;
            // 
            // DgvSD
            // 
            this.DgvSD.AllowUserToAddRows = false;
            this.DgvSD.Location = new System.Drawing.Point(12, 154);
            this.DgvSD.Name = "DgvSD";
            this.DgvSD.ReadOnly = true;
            this.DgvSD.RowHeadersVisible = false;
            this.DgvSD.Size = new System.Drawing.Size(760, 240);
            this.DgvSD.TabIndex = 4;
            // 
            // BtnOK
            // 
            this.BtnOK.Location = new System.Drawing.Point(594, 404);
            this.BtnOK.Name = "BtnOK";
            this.BtnOK.Size = new System.Drawing.Size(85, 28);
            this.BtnOK.TabIndex = 5;
            this.BtnOK.Click += new System.EventHandler(this.BtnOK_Click);
            // 
            // BtnCancel
            // 
            this.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.BtnCancel.Location = new System.Drawing.Point(687, 404);
            this.BtnCancel.Name = "BtnCancel";
            this.BtnCancel.Size = new System.Drawing.Size(85, 28);
            this.BtnCancel.TabIndex = 6;
            // 
            // IDataCollectorSetReadToPC
            // 
            this.CancelButton = this.BtnCancel;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(784, 442);
            this.Controls.Add(this.TxtModuleComment);
            this.Controls.Add(this.ChkBasicSet);
            this.Controls.Add(this.DgvMemory);
            this.Controls.Add(this.ChkSDSet);
            this.Controls.Add(this.DgvSD);
            this.Controls.Add(this.BtnOK);
            this.Controls.Add(this.BtnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "IDataCollectorSetReadToPC";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            ((System.ComponentModel.ISupportInitialize)(this.DgvMemory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.DgvSD)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
