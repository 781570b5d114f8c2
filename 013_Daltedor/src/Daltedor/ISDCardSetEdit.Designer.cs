using System;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using LR5092;

namespace Daltedor
{
    /// <summary>
    /// The members of the SD card set editor that its pieces use and do not declare. Its channel
    /// panels have the names and kinds of the data collector set editor's
    /// (IDataCollectorSetEdit.ModelKindPanels.cs).
    /// </summary>
    public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
        private ResourceManager resoManger = ResClass.GetResourceManager("JalvoZa.Res_DataCollectorSet.Res_DataCollectorSetEdit");
        private ResourceManager resoMangers = ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSScalingSeting");
        private ResourceManager resoMangert = ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetEdit");

        /// <summary>
        /// Where the set edited is kept: 1 on the SD card (LR5092SDCardSet.LRSettingsList), 2 on
        /// the PC (LR5092SDCardSet.LRSettingsXML).
        /// </summary>
        public int flag;

        /// <summary>
        /// True when an existing set is edited, false when a new one is added.
        /// </summary>
        public bool dANDe;

        /// <summary>
        /// The number of the set edited in its list.
        /// </summary>
        private int _Index;
        private int _MessageID;
        private int _MessageType;

        /// <summary>
        /// True while the controls are filled by the program, not by the user.
        /// </summary>
        private bool m_bIsOperation;

        /// <summary>
        /// The .conf file last opened.
        /// </summary>
        private string strPath;

        /// <summary>
        /// The settings shown by the scaling and alarm dialogs.
        /// </summary>
        private ClassLR5000Info.LR5000Settings LRSet;

        /// <summary>
        /// Texts of the SD card sets (unit prefixes).
        /// </summary>
        private LR5092SDCardSet set = new LR5092SDCardSet();

        public ISDCardSetScalingSeting SetScalingSeting;
        public ISDCardSetAlarmSeting SetAlarm;
        public ISDCardSetConsultMDMSeting SetConsultMDMSeting;

        private IDataCollectorSetX1 LR50X1CH1;
        private IDataCollectorSetX1 LR5001CH2;
        private IDataCollectorSet4X LR504XCH1;
        private IDataCollectorSet61 LR5061CH1;
        private IDataCollectorSet21 LR5021CH1;
        private IDataCollectorSet21 LR5021CH2;
        private IDataCollectorSet51 LR5051CH1;
        private IDataCollectorSet51 LR5051CH2;

        private System.Windows.Forms.ComboBox CboModelKind;
        private System.Windows.Forms.TextBox TxtModelComment;
        private System.Windows.Forms.TextBox TxtCH1Comment;
        private System.Windows.Forms.TextBox TxtCH2Comment;
        private System.Windows.Forms.ComboBox CboAutoDispOff;
        private System.Windows.Forms.ComboBox CboInterval;
        private System.Windows.Forms.ComboBox CboOneDayHour;
        private System.Windows.Forms.ComboBox CboRecMode;
        private System.Windows.Forms.ComboBox CboRecStartMethod;
        private System.Windows.Forms.ComboBox CboRecStopMethod;
        private System.Windows.Forms.DateTimePicker DtpStartTime;
        private System.Windows.Forms.DateTimePicker DtpStopTime;
        private System.Windows.Forms.CheckBox ChkPrecontractTime;
        private System.Windows.Forms.CheckBox m_DataCollectorSetIsSendSetingCheckBox;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.SaveFileDialog SfdSaveConf;
        private System.Windows.Forms.OpenFileDialog OfdConf;
        public System.Windows.Forms.Button BtnAdd;
        public System.Windows.Forms.Button BtnUpdate;
        public System.Windows.Forms.Button BtnSetOpen;
        public System.Windows.Forms.Button BtnSetSaving;
        private System.Windows.Forms.Button BtnConsultMDMSet;
        private System.Windows.Forms.Button BtnCancel;
        private System.Windows.Forms.GroupBox GrpCH1;
        private System.Windows.Forms.GroupBox GrpCH2;
        private System.Windows.Forms.Label LblCH1Comment;
        private System.Windows.Forms.Label LblCH2Comment;
        private System.Windows.Forms.Label LblModelKind;
        private System.Windows.Forms.Label LblModelComment;
        private System.Windows.Forms.Label LblAutoDispOff;
        private System.Windows.Forms.Label LblInterval;
        private System.Windows.Forms.Label LblRecStartMethod;
        private System.Windows.Forms.Label LblRecStopMethod;

        public ISDCardSetEdit()
        {
            InitializeComponent();
        }

        /// <param name="iIndex">The number of the set edited in its list.</param>
        public ISDCardSetEdit(int iIndex)
        {
            _Index = iIndex;
            InitializeComponent();
        }

        /// <summary>
        /// Binds the choice lists, shows the defaults of the model chosen first and, when an
        /// existing set is edited (dANDe), that set (showMessage).
        /// </summary>
        private void ISDCardSetEdit_Load(object sender, EventArgs e)
        {
            CboAutoDispOff.DisplayMember = "DispOff";
            CboAutoDispOff.ValueMember = "Auto";
            CboAutoDispOff.DataSource = LR5092CollectorSet.GetAutoDispOff();
            CboInterval.DisplayMember = "RecInterval";
            CboInterval.ValueMember = "Second";
            CboInterval.DataSource = LR5092CollectorSet.GetRecIntervalNoDay();
            CboOneDayHour.DisplayMember = "StrHour";
            CboOneDayHour.ValueMember = "Hour";
            CboOneDayHour.DataSource = LR5092CollectorSet.GetOneDayHour();
            CboRecStartMethod.DisplayMember = "RecordMethod";
            CboRecStartMethod.ValueMember = "Index";
            CboRecStartMethod.DataSource = LR5092CollectorSet.GetRecStartMethod();
            CboRecStopMethod.DisplayMember = "RecordMethod";
            CboRecStopMethod.ValueMember = "Index";
            CboRecStopMethod.DataSource = LR5092CollectorSet.GetRecStopMethod();
            CboRecMode.DisplayMember = "RecordMod";
            CboRecMode.ValueMember = "Index";
            CboRecMode.DataSource = LR5092CollectorSet.GetRecMode();
            CboModelKind.DisplayMember = "ModelComment";
            CboModelKind.ValueMember = "ModelKind";
            CboModelKind.DataSource = LR5092CollectorSet.GetModelKindList();
            CboModelKind_SelectedIndexChanged(CboModelKind, EventArgs.Empty);
            if (dANDe)
            {
                showMessage();
            }
        }

        /// <summary>
        /// Shows the channel panels of the model chosen, with its intervals, and its defaults
        /// (InavlidIDataCollectorSetEdit).
        /// </summary>
        private void CboModelKind_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!(CboModelKind.SelectedValue is LR500ModelKind))
            {
                return;
            }
            LR500ModelKind kind = (LR500ModelKind)CboModelKind.SelectedValue;
            LR50X1CH1.Visible = kind == LR500ModelKind.LR5001 || kind == LR500ModelKind.LR5011 || kind == LR500ModelKind.LR5031;
            LR5001CH2.Visible = kind == LR500ModelKind.LR5001;
            LR504XCH1.Visible = kind == LR500ModelKind.LR5041 || kind == LR500ModelKind.LR5042 || kind == LR500ModelKind.LR5043;
            LR5061CH1.Visible = kind == LR500ModelKind.LR5061;
            LR5021CH1.Visible = LR5021CH2.Visible = kind == LR500ModelKind.LR5021;
            LR5051CH1.Visible = LR5051CH2.Visible = kind == LR500ModelKind.LR5051;
            GrpCH2.Visible = LR5001CH2.Visible || LR5021CH2.Visible || LR5051CH2.Visible;
            CboOneDayHour.Visible = kind == LR500ModelKind.LR5061;
            CboInterval.DataSource = kind == LR500ModelKind.LR5061 ? LR5092CollectorSet.GetRecInterval() : LR5092CollectorSet.GetRecIntervalNoDay();
            InavlidIDataCollectorSetEdit(kind);
        }

        /// <summary>
        /// Add (Yes) and Update (OK): the set shown goes into LR5092CollectorSet.LRSettings, which
        /// ISDCardSetManipulate writes to the card or the PC; the channel choices come from the
        /// panels shown (as IDataCollectorSetEdit's MemoryAddBase takes them).
        /// </summary>
        private void BtnAddOrUpdate_Click(object sender, EventArgs e)
        {
            ClassLR5000Info.LR5000Settings settings = LR5092CollectorSet.LRSettings;
            settings.ModuleKind = Convert.ToInt32(CboModelKind.SelectedValue);
            settings.ModuleComment = TxtModelComment.Text;
            settings.AutoDispOff = Convert.ToBoolean(CboAutoDispOff.SelectedValue);
            settings.CH1_Comment = TxtCH1Comment.Text;
            settings.CH2_Comment = TxtCH2Comment.Text;
            settings.IntervalSec = Convert.ToInt32(CboInterval.SelectedValue);
            settings.SaveHour = Convert.ToInt32(CboOneDayHour.SelectedValue);
            settings.RecStartMethod = Convert.ToInt32(CboRecStartMethod.SelectedValue);
            settings.RecStopMethod = Convert.ToInt32(CboRecStopMethod.SelectedValue);
            settings.RecStartTime = (int)PublicClass.ToTime(DtpStartTime.Value);
            settings.RecStopTime = (int)PublicClass.ToTime(DtpStopTime.Value);
            settings.SaveLastData = ChkPrecontractTime.Checked;
            settings.RecMode = Convert.ToInt32(CboRecMode.SelectedValue);
            settings.LR5092_SendComment = m_DataCollectorSetIsSendSetingCheckBox.Checked;
            if (LR5021CH1.Visible)
            {
                settings.CH1.Enabled = Convert.ToBoolean(LR5021CH1.CboCHIsUse.SelectedValue);
                settings.CH1.Range = Convert.ToInt32(LR5021CH1.CboMeasuringRange.SelectedValue);
                settings.CH2.Enabled = Convert.ToBoolean(LR5021CH2.CboCHIsUse.SelectedValue);
                settings.CH2.Range = Convert.ToInt32(LR5021CH2.CboMeasuringRange.SelectedValue);
            }
            if (LR504XCH1.Visible)
            {
                settings.CH1.PreheatSec = Convert.ToInt32(LR504XCH1.CboWarmupTime.SelectedValue);
            }
            if (LR5051CH1.Visible)
            {
                settings.CH1.Enabled = Convert.ToBoolean(LR5051CH1.CboCHIsUse.SelectedValue);
                settings.CH1.Filter = Convert.ToBoolean(LR5051CH1.CboFilter.SelectedValue);
                settings.CH1.Range = Convert.ToInt32(LR5051CH1.CboMeasuringRange.SelectedValue);
                settings.CH2.Enabled = Convert.ToBoolean(LR5051CH2.CboCHIsUse.SelectedValue);
                settings.CH2.Filter = Convert.ToBoolean(LR5051CH2.CboFilter.SelectedValue);
                settings.CH2.Range = Convert.ToInt32(LR5051CH2.CboMeasuringRange.SelectedValue);
            }
            if (LR5061CH1.Visible)
            {
                settings.CH1.Filter = Convert.ToBoolean(LR5061CH1.CboFilter.SelectedValue);
            }
        }

        /// <summary>
        /// The unit prefix of an exponent, as the SD card sets show it.
        /// </summary>
        private string LR5092Exp(int exp)
        {
            return set.LR5092Exp(exp);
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
            this.m_DataCollectorSetIsSendSetingCheckBox = new System.Windows.Forms.CheckBox();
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
            this.BtnCancel = new System.Windows.Forms.Button();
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
                new Control[] { null, this.ChkPrecontractTime }, new Control[] { this.label9, this.CboRecMode }, new Control[] { null, this.m_DataCollectorSetIsSendSetingCheckBox } })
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
            this.LblModelKind.Text = resoMangert.GetString("Res_lblMeter");
            this.LblModelComment.Text = resoMangert.GetString("Res_lblComment");
            this.LblAutoDispOff.Text = resoMangert.GetString("Res_lbl1");
            this.LblInterval.Text = resoMangert.GetString("Res_lbl2");
            this.LblRecStartMethod.Text = resoMangert.GetString("Res_lbl3");
            this.LblRecStopMethod.Text = resoMangert.GetString("Res_lbl4");
            this.label9.Text = resoMangert.GetString("Res_lbl6");
            this.ChkPrecontractTime.Text = resoMangert.GetString("Res_ChkTime");
            this.m_DataCollectorSetIsSendSetingCheckBox.Text = resoMangert.GetString("Res_chb");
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
            this.GrpCH1.Text = "CH1";
            this.LblCH1Comment.Location = new System.Drawing.Point(10, 22);
            this.LblCH1Comment.Size = new System.Drawing.Size(100, 16);
            this.LblCH1Comment.Text = resoMangert.GetString("Res_lbl7");
            this.TxtCH1Comment.Location = new System.Drawing.Point(112, 18);
            this.TxtCH1Comment.MaxLength = 20;
            this.TxtCH1Comment.Size = new System.Drawing.Size(218, 19);
            this.GrpCH2.Controls.Add(this.LblCH2Comment);
            this.GrpCH2.Controls.Add(this.TxtCH2Comment);
            this.GrpCH2.Controls.AddRange(new Control[] { this.LR5001CH2, this.LR5021CH2, this.LR5051CH2 });
            this.GrpCH2.Location = new System.Drawing.Point(470, 210);
            this.GrpCH2.Size = new System.Drawing.Size(340, 196);
            this.GrpCH2.Text = "CH2";
            this.LblCH2Comment.Location = new System.Drawing.Point(10, 22);
            this.LblCH2Comment.Size = new System.Drawing.Size(100, 16);
            this.LblCH2Comment.Text = resoMangert.GetString("Res_lbl8");
            this.TxtCH2Comment.Location = new System.Drawing.Point(112, 18);
            this.TxtCH2Comment.MaxLength = 20;
            this.TxtCH2Comment.Size = new System.Drawing.Size(218, 19);
            foreach (Control panel in new Control[] { this.LR50X1CH1, this.LR504XCH1, this.LR5061CH1, this.LR5021CH1, this.LR5051CH1, this.LR5001CH2, this.LR5021CH2, this.LR5051CH2 })
            {
                panel.Location = new System.Drawing.Point(10, 46);
                panel.Visible = false;
            }
            // 
            // buttons: Add closes the editor with Yes, Update with OK
            // 
            int iButton = 0;
            foreach (Button button in new Button[] { this.BtnConsultMDMSet, this.BtnSetOpen, this.BtnSetSaving, this.BtnAdd, this.BtnUpdate, this.BtnCancel })
            {
                button.Location = new System.Drawing.Point(12 + iButton * 134, 420);
                button.Size = new System.Drawing.Size(128, 32);
                button.TabIndex = 20 + iButton;
                this.Controls.Add(button);
                iButton++;
            }
            this.BtnConsultMDMSet.Text = resoMangert.GetString("Res_btnSet");
            this.BtnConsultMDMSet.Click += new System.EventHandler(this.BtnConsultMDMSet_Click);
            this.BtnSetOpen.Text = resoMangert.GetString("Res_btnOpen");
            this.BtnSetOpen.Click += new System.EventHandler(this.BtnSetOpen_Click);
            this.BtnSetSaving.Text = resoMangert.GetString("Res_btnSave");
            this.BtnSetSaving.Click += new System.EventHandler(this.BtnSetSaving_Click);
            this.BtnAdd.DialogResult = System.Windows.Forms.DialogResult.Yes;
            this.BtnAdd.Text = resoMangert.GetString("Res_btnAdd");
            this.BtnAdd.Click += new System.EventHandler(this.BtnAddOrUpdate_Click);
            this.BtnUpdate.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.BtnUpdate.Text = resoMangert.GetString("Res_btnUpdata");
            this.BtnUpdate.Click += new System.EventHandler(this.BtnAddOrUpdate_Click);
            this.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.BtnCancel.Text = resoMangert.GetString("Res_btnCanel");
            // 
            // ISDCardSetEdit
            // 
            this.Controls.Add(this.GrpCH1);
            this.Controls.Add(this.GrpCH2);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.BtnCancel;
            this.ClientSize = new System.Drawing.Size(822, 464);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "ISDCardSetEdit";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Load += new System.EventHandler(this.ISDCardSetEdit_Load);
            this.GrpCH1.ResumeLayout(false);
            this.GrpCH2.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
