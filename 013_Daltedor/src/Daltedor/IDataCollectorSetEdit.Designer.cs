using System;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using LR5092;

namespace Daltedor
{
    /// <summary>
    /// The members of the data collector set editor that its pieces use and do not declare.
    /// </summary>
    public partial class IDataCollectorSetEdit : System.Windows.Forms.Form
    {
        private ResourceManager resoManger = ResClass.GetResourceManager("JalvoZa.Res_DataCollectorSet.Res_DataCollectorSetEdit");

        /// <summary>
        /// The set edited: 0 the collector's own settings, 1 to 100 the SD card set of that
        /// number (see IDataCollectorSetEdit.cs).
        /// </summary>
        private int _MessageID;
        private int _MessageType;

        /// <summary>
        /// The main window that opened the editor.
        /// </summary>
        private MainWindow f;

        /// <summary>
        /// Set when the last Add or Update stopped on an input error, so the editor stays open.
        /// </summary>
        private bool FlagClose;

        /// <summary>
        /// True while the controls are filled by the program, not by the user.
        /// </summary>
        private bool m_bIsOperation;

        /// <summary>
        /// The .conf file last opened.
        /// </summary>
        private string strPath;

        private IDataCollectorSeScalingSeting SetScalingSeting;
        private IDataCollectorSetAlarmSeting SetAlarm;
        private IDataCollectorSetConsultMDMSeting SetConsultMDMSeting;

        private System.Windows.Forms.TextBox TxtModelComment;
        private System.Windows.Forms.TextBox TxtCH1Comment;
        private System.Windows.Forms.ComboBox CboAutoDispOff;
        private System.Windows.Forms.ComboBox CboRecMode;
        private System.Windows.Forms.ComboBox CboRecStartMethod;
        private System.Windows.Forms.ComboBox CboRecStopMethod;
        private System.Windows.Forms.DateTimePicker DtpStartTime;
        private System.Windows.Forms.DateTimePicker DtpStopTime;
        private System.Windows.Forms.CheckBox ChkPrecontractTime;
        private System.Windows.Forms.CheckBox ChkSendSeting;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.SaveFileDialog SfdSaveConf;
        private System.Windows.Forms.OpenFileDialog OfdConf;
        public System.Windows.Forms.Button BtnAdd;
        public System.Windows.Forms.Button BtnUpdate;
        private System.Windows.Forms.Button BtnSetOpen;
        private System.Windows.Forms.Button BtnSetSaving;
        private System.Windows.Forms.Button BtnConsultMDMSet;
        private System.Windows.Forms.Button BtnCance;
        private System.Windows.Forms.GroupBox GrpCH1;
        private System.Windows.Forms.Label LblCH1Comment;
        private System.Windows.Forms.Label LblModelKind;
        private System.Windows.Forms.Label LblModelComment;
        private System.Windows.Forms.Label LblAutoDispOff;
        private System.Windows.Forms.Label LblInterval;
        private System.Windows.Forms.Label LblRecStartMethod;
        private System.Windows.Forms.Label LblRecStopMethod;

        /// <param name="iMessageID">0 the collector's own settings, 1 to 100 the SD card set of that number.</param>
        public IDataCollectorSetEdit(int iMessageID, int iMessageType, MainWindow mainWindow)
        {
            _MessageID = iMessageID;
            _MessageType = iMessageType;
            f = mainWindow;
            // Each model's working settings start from that model's defaults; the Load puts the
            // set edited into its model's (SwapLR5000Settings).
            LR5092CollectorSet.LR5001 = DefaultSettings(LR500ModelKind.LR5001);
            LR5092CollectorSet.LR5011 = DefaultSettings(LR500ModelKind.LR5011);
            LR5092CollectorSet.LR5021 = DefaultSettings(LR500ModelKind.LR5021);
            LR5092CollectorSet.LR5031 = DefaultSettings(LR500ModelKind.LR5031);
            LR5092CollectorSet.LR5041 = DefaultSettings(LR500ModelKind.LR5041);
            LR5092CollectorSet.LR5042 = DefaultSettings(LR500ModelKind.LR5042);
            LR5092CollectorSet.LR5043 = DefaultSettings(LR500ModelKind.LR5043);
            LR5092CollectorSet.LR5051 = DefaultSettings(LR500ModelKind.LR5051);
            LR5092CollectorSet.LR5061 = DefaultSettings(LR500ModelKind.LR5061);
            InitializeComponent();
        }

        private static ClassLR5000Info.LR5000Settings DefaultSettings(LR500ModelKind kind)
        {
            ClassLR5000Info.LR5000Settings settings = new ClassLR5000Info.LR5000Settings();
            settings.Init(kind);
            return settings;
        }

        /// <summary>
        /// Shows the channel panels of the model that binding the model list chose, and only those
        /// (CboModelKind_SelectedIndexChanged).
        /// </summary>
        private void InavlidScalingWnd()
        {
            CboModelKind_SelectedIndexChanged(CboModelKind, EventArgs.Empty);
        }

        /// <summary>
        /// Hides the channel panels of every model.
        /// </summary>
        private void HidAllScalingWnd()
        {
            foreach (Control panel in new Control[] { LR50X1CH1, LR5001CH2, LR504XCH1, LR5061CH1, LR5021CH1, LR5021CH2, LR5051CH1, LR5051CH2 })
            {
                panel.Visible = false;
            }
        }

        // The measuring ranges and the warm-up time are read from their boxes when the set is
        // added, updated or saved (IDataCollectorSetEdit.SaveAndOpenConfFile.cs, .ScalingSave.cs);
        // nothing else follows the choice.

        private void CboMeasuringRange_SelectedIndexChanged1(object sender, EventArgs e)
        {
        }

        private void CboMeasuringRange_SelectedIndexChanged2(object sender, EventArgs e)
        {
        }

        private void CboWarmupTime_DropDown(object sender, EventArgs e)
        {
        }

        private void CboWarmupTime_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// An Add or Update that stopped on an input error (FlagClose) keeps the editor open.
        /// </summary>
        private void IDataCollectorSetEdit_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (FlagClose)
            {
                e.Cancel = true;
                FlagClose = false;
            }
        }

        private void InitializeComponent()
        {
            this.LblModelKind = new System.Windows.Forms.Label();
            this.CboModelKind = new System.Windows.Forms.ComboBox();
            this.LblModelComment = new System.Windows.Forms.Label();
            this.TxtModelComment = new System.Windows.Forms.TextBox();
            this.LblAutoDispOff = new System.Windows.Forms.Label();
            this.CboAutoDispOff = new System.Windows.Forms.ComboBox();
            this.LblInterval = new System.Windows.Forms.Label();
            this.CboInterval = new System.Windows.Forms.ComboBox();
            this.CboOneDayHour = new System.Windows.Forms.ComboBox();
            this.LblRecStartMethod = new System.Windows.Forms.Label();
            this.CboRecStartMethod = new System.Windows.Forms.ComboBox();
            this.DtpStartTime = new DateTimePickerParse();
            this.LblRecStopMethod = new System.Windows.Forms.Label();
            this.CboRecStopMethod = new System.Windows.Forms.ComboBox();
            this.DtpStopTime = new DateTimePickerParse();
            this.ChkPrecontractTime = new System.Windows.Forms.CheckBox();
            this.label9 = new System.Windows.Forms.Label();
            this.CboRecMode = new System.Windows.Forms.ComboBox();
            this.ChkSendSeting = new System.Windows.Forms.CheckBox();
            this.GrpCH1 = new System.Windows.Forms.GroupBox();
            this.LblCH1Comment = new System.Windows.Forms.Label();
            this.TxtCH1Comment = new System.Windows.Forms.TextBox();
            this.GrpCH2 = new System.Windows.Forms.GroupBox();
            this.LblCH2Comment = new System.Windows.Forms.Label();
            this.TxtCH2Comment = new System.Windows.Forms.TextBox();
            this.LR50X1CH1 = new IDataCollectorSetX1();
            this.LR504XCH1 = new IDataCollectorSet4X();
            this.LR5061CH1 = new IDataCollectorSet61();
            this.LR5021CH1 = new IDataCollectorSet21();
            this.LR5051CH1 = new IDataCollectorSet51();
            this.LR5001CH2 = new IDataCollectorSetX1();
            this.LR5021CH2 = new IDataCollectorSet21();
            this.LR5051CH2 = new IDataCollectorSet51();
            this.BtnConsultMDMSet = new System.Windows.Forms.Button();
            this.BtnSetOpen = new System.Windows.Forms.Button();
            this.BtnSetSaving = new System.Windows.Forms.Button();
            this.BtnAdd = new System.Windows.Forms.Button();
            this.BtnUpdate = new System.Windows.Forms.Button();
            this.BtnCance = new System.Windows.Forms.Button();
            this.SfdSaveConf = new System.Windows.Forms.SaveFileDialog();
            this.OfdConf = new System.Windows.Forms.OpenFileDialog();
            this.GrpCH1.SuspendLayout();
            this.GrpCH2.SuspendLayout();
            this.SuspendLayout();
            // 
            // the settings of the set: one label and one box a row
            // 
            int iRow = 0;
            foreach (Control[] row in new Control[][] {
                new Control[] { this.LblModelKind, this.CboModelKind }, new Control[] { this.LblModelComment, this.TxtModelComment },
                new Control[] { this.LblAutoDispOff, this.CboAutoDispOff }, new Control[] { this.LblInterval, this.CboInterval },
                new Control[] { this.LblRecStartMethod, this.CboRecStartMethod }, new Control[] { null, this.DtpStartTime },
                new Control[] { this.LblRecStopMethod, this.CboRecStopMethod }, new Control[] { null, this.DtpStopTime },
                new Control[] { null, this.ChkPrecontractTime }, new Control[] { this.label9, this.CboRecMode }, new Control[] { null, this.ChkSendSeting } })
            {
                if (row[0] != null)
                {
                    row[0].Location = new System.Drawing.Point(12, 16 + iRow * 30);
                    row[0].Size = new System.Drawing.Size(130, 16);
                    this.Controls.Add(row[0]);
                }
                row[1].Location = new System.Drawing.Point(146, 12 + iRow * 30);
                row[1].Size = new System.Drawing.Size(220, 20);
                row[1].TabIndex = iRow;
                this.Controls.Add(row[1]);
                iRow++;
            }
            this.LblModelKind.Text = resoManger.GetString("Res_lbl1");
            this.LblModelComment.Text = resoManger.GetString("Res_lbl2");
            this.LblAutoDispOff.Text = resoManger.GetString("Res_lbl3");
            this.LblInterval.Text = resoManger.GetString("Res_lbl4");
            this.LblRecStartMethod.Text = resoManger.GetString("Res_lbl6");
            this.LblRecStopMethod.Text = resoManger.GetString("Res_lbl7");
            this.label9.Text = resoManger.GetString("Res_lbl8");
            this.ChkPrecontractTime.Text = resoManger.GetString("Res_ChkPrecontractTime");
            this.ChkSendSeting.Text = resoManger.GetString("Res_ChkSendSeting");
            foreach (ComboBox comboBox in new ComboBox[] { this.CboModelKind, this.CboAutoDispOff, this.CboInterval, this.CboOneDayHour, this.CboRecStartMethod, this.CboRecStopMethod, this.CboRecMode })
            {
                comboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            }
            this.CboModelKind.SelectedIndexChanged += new System.EventHandler(this.CboModelKind_SelectedIndexChanged);
            this.TxtModelComment.MaxLength = 20;
            // 
            // CboOneDayHour (LR5061: the hour of the daily record, beside the interval)
            // 
            this.CboOneDayHour.Location = new System.Drawing.Point(372, 102);
            this.CboOneDayHour.Size = new System.Drawing.Size(80, 20);
            this.CboOneDayHour.Visible = false;
            this.Controls.Add(this.CboOneDayHour);
            this.DtpStartTime.CustomFormat = "yyyy/MM/dd HH:mm";
            this.DtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.DtpStopTime.CustomFormat = "yyyy/MM/dd HH:mm";
            this.DtpStopTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            // 
            // GrpCH1, GrpCH2: the comment and the panels of each channel
            // 
            this.GrpCH1.Controls.Add(this.LblCH1Comment);
            this.GrpCH1.Controls.Add(this.TxtCH1Comment);
            this.GrpCH1.Controls.AddRange(new Control[] { this.LR50X1CH1, this.LR504XCH1, this.LR5061CH1, this.LR5021CH1, this.LR5051CH1 });
            this.GrpCH1.Location = new System.Drawing.Point(470, 8);
            this.GrpCH1.Size = new System.Drawing.Size(340, 196);
            this.GrpCH1.Text = resoManger.GetString("Res_GrpCH1");
            this.LblCH1Comment.Location = new System.Drawing.Point(10, 22);
            this.LblCH1Comment.Size = new System.Drawing.Size(100, 16);
            this.LblCH1Comment.Text = resoManger.GetString("Res_lblCH1");
            this.TxtCH1Comment.Location = new System.Drawing.Point(112, 18);
            this.TxtCH1Comment.MaxLength = 20;
            this.TxtCH1Comment.Size = new System.Drawing.Size(218, 19);
            this.GrpCH2.Controls.Add(this.LblCH2Comment);
            this.GrpCH2.Controls.Add(this.TxtCH2Comment);
            this.GrpCH2.Controls.AddRange(new Control[] { this.LR5001CH2, this.LR5021CH2, this.LR5051CH2 });
            this.GrpCH2.Location = new System.Drawing.Point(470, 210);
            this.GrpCH2.Size = new System.Drawing.Size(340, 196);
            this.GrpCH2.Text = resoManger.GetString("Res_GrpCH2");
            this.LblCH2Comment.Location = new System.Drawing.Point(10, 22);
            this.LblCH2Comment.Size = new System.Drawing.Size(100, 16);
            this.LblCH2Comment.Text = resoManger.GetString("Res_lblCH2");
            this.TxtCH2Comment.Location = new System.Drawing.Point(112, 18);
            this.TxtCH2Comment.MaxLength = 20;
            this.TxtCH2Comment.Size = new System.Drawing.Size(218, 19);
            foreach (Control panel in new Control[] { this.LR50X1CH1, this.LR504XCH1, this.LR5061CH1, this.LR5021CH1, this.LR5051CH1, this.LR5001CH2, this.LR5021CH2, this.LR5051CH2 })
            {
                panel.Location = new System.Drawing.Point(10, 46);
                panel.Visible = false;
            }
            // 
            // buttons: Add and Update close the editor with OK unless a check stops them
            // 
            int iButton = 0;
            foreach (Button button in new Button[] { this.BtnConsultMDMSet, this.BtnSetOpen, this.BtnSetSaving, this.BtnAdd, this.BtnUpdate, this.BtnCance })
            {
                button.Location = new System.Drawing.Point(12 + iButton * 134, 420);
                button.Size = new System.Drawing.Size(128, 32);
                button.TabIndex = 20 + iButton;
                this.Controls.Add(button);
                iButton++;
            }
            this.BtnConsultMDMSet.Text = resoManger.GetString("Res_BtnConsultMDMSet");
            this.BtnConsultMDMSet.Click += new System.EventHandler(this.BtnConsultMDMSet_Click);
            this.BtnSetOpen.Text = resoManger.GetString("Res_BtnSetOpen");
            this.BtnSetOpen.Click += new System.EventHandler(this.BtnSetOpen_Click);
            this.BtnSetSaving.Text = resoManger.GetString("Res_BtnSetSaving");
            this.BtnSetSaving.Click += new System.EventHandler(this.BtnSetSaving_Click);
            this.BtnAdd.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.BtnAdd.Text = resoManger.GetString("Res_BtnAdd2");
            this.BtnAdd.Click += new System.EventHandler(this.BtnAdd_Click);
            this.BtnUpdate.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.BtnUpdate.Text = resoManger.GetString("Res_BtnUpdate1");
            this.BtnUpdate.Click += new System.EventHandler(this.BtnUpdate_Click);
            this.BtnCance.Text = resoManger.GetString("Res_BtnCance");
            this.BtnCance.Click += new System.EventHandler(this.BtnCance_Click);
            // 
            // IDataCollectorSetEdit
            // 
            this.Controls.Add(this.GrpCH1);
            this.Controls.Add(this.GrpCH2);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.BtnCance;
            this.ClientSize = new System.Drawing.Size(822, 464);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "IDataCollectorSetEdit";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Load += new System.EventHandler(this.IDataCollectorSetEdit_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.IDataCollectorSetEdit_FormClosing);
            this.GrpCH1.ResumeLayout(false);
            this.GrpCH2.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
